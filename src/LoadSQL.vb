' Holds SQL text as public string fields for other code to read, extend and run, and nothing here
' executes a query. Most entries are complete SELECT statements, many ending in a space so a WHERE
' or ORDER BY can be appended. sqlForm and sqlExcel are FROM fragments that need a select list
' placed before them. Instance initializers fill the fields in declaration order when a LoadSQL is
' created. So the sqlDistinctCm fields depend on sqlForm sitting above them, and sqlConfigPayroll
' captures the company ID at that moment.
Option Compare Text

Public Class LoadSQL

    ''' <summary>
    ''' Unfiltered read of PR_ConfigIncome; the trailing space lets further clauses be appended
    ''' directly.
    ''' </summary>
    Public sqlPeriod As String = "select * From PR_ConfigIncome "
    ''' <summary>
    ''' The inner join keeps only persons with a PRT_DataPay row, and DISTINCT collapses the repeats
    ''' the join yields when a person has several, so each person appears once.
    ''' </summary>
    Public sqlPersonAddPeriod As String = "select DISTINCT PNT_Person.PersonID, PersonCode,FNameT,LNameT from PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID "
    ''' <summary>
    ''' NName joins InitialT, FnameT and LnameT with single spaces (initial 'A', first 'B', last 'C'
    ''' gives 'A B C'); there is one row per PRT_TimeSheet row of a person who also has a
    ''' PNM_Initial match.
    ''' </summary>
    Public sqlPersonTimeSheet As String = "select 0 as ckh,PNT_Person.Salary,PNT_Person.PersonCode,PNM_Initial.InitialT + ' ' +  PNT_Person.FnameT + ' ' +  PNT_Person.LnameT AS NName,PRT_TimeSheet.* from PNM_Initial Inner Join PNT_Person ON PNM_Initial.InitialID=PNT_Person.InitialID " & _
                "Inner Join PRT_TimeSheet ON PRT_TimeSheet.PersonID=PNT_Person.PersonID "
    ''' <summary>
    ''' Same rows and columns as sqlPersonTimeSheet; only NName is built from the E name columns.
    ''' </summary>
    Public sqlPersonTimeSheetE As String = "select 0 as ckh,PNT_Person.Salary,PNT_Person.PersonCode,PNM_Initial.InitialE + ' ' +  PNT_Person.FnameE + ' ' +  PNT_Person.LnameE AS NName,PRT_TimeSheet.* from PNM_Initial Inner Join PNT_Person ON PNM_Initial.InitialID=PNT_Person.InitialID " & _
                "Inner Join PRT_TimeSheet ON PRT_TimeSheet.PersonID=PNT_Person.PersonID "
    ''' <summary>
    ''' Reads TAP_TimeSheet and has no ckh column; the PRT_datapay join adds no columns but drops
    ''' persons without a PRT_DataPay row and repeats a time-sheet row once per matching one.
    ''' </summary>
    Public sqlTimeSheetTime As String = "select PNT_Person.Salary,PNT_Person.PersonCode,PNM_Initial.InitialT + ' ' +  PNT_Person.FnameT + ' ' +  PNT_Person.LnameT AS NName,TAP_TimeSheet.* from PNM_Initial Inner Join PNT_Person ON PNM_Initial.InitialID=PNT_Person.InitialID " & _
                "Inner Join TAP_TimeSheet ON TAP_TimeSheet.PersonID=PNT_Person.PersonID " & _
                          "Inner join PRT_datapay On PNT_Person.personid=prt_datapay.Personid  "

    ''' <summary>
    ''' Same joins and rows as sqlTimeSheetTime; NName uses the E name columns.
    ''' </summary>
    Public sqlTimeSheetTimeE As String = "select PNT_Person.Salary,PNT_Person.PersonCode,PNM_Initial.InitialE + ' ' +  PNT_Person.FnameE + ' ' +  PNT_Person.LnameE AS NName,TAP_TimeSheet.* from PNM_Initial Inner Join PNT_Person ON PNM_Initial.InitialID=PNT_Person.InitialID " & _
               "Inner Join TAP_TimeSheet ON TAP_TimeSheet.PersonID=PNT_Person.PersonID " & _
                         "Inner join PRT_datapay On PNT_Person.personid=prt_datapay.Personid  "

    ''' <summary>
    ''' Unlike sqlPeriodDateTime this has no trailing space, so appended text needs its own leading
    ''' space.
    ''' </summary>
    Public sqlDataTimeSheet As String = "select * from PRT_TimeSheet"
    Public sqlDataCompany As String = "select * from PR_ConfigCompany"
    ''' <summary>
    ''' ckh is 1 here and in sqlAllowPrilato and sqlWageSheet, but 0 in the other queries that
    ''' select it.
    ''' </summary>
    Public sqlAllow As String = "SELECT 1 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PRT_Amount.AmountMoney,PRT_Amount.CurrencyID  FROM PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN PRT_Amount ON PNT_Person.PersonID = PRT_Amount.PersonID   "

    ''' <summary>
    ''' Matches sqlAllow up to AmountMoney but reads PRT_AmountTmpPrilato and ends with PRno and
    ''' LineItem instead of CurrencyID.
    ''' </summary>
    Public sqlAllowPrilato As String = "SELECT 1 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PRT_AmountTmpPrilato.AmountMoney,PRT_AmountTmpPrilato.PRno,PRT_AmountTmpPrilato.LineItem  FROM PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN PRT_AmountTmpPrilato ON PNT_Person.PersonID = PRT_AmountTmpPrilato.PersonID   "

    ''' <summary>
    ''' One row per person and PRT_DataPay row, carrying the pay, tax, fund, overtime and share
    ''' settings. Unqualified names such as TotalPeriod are resolved from whichever joined table has
    ''' them, so adding a same-named column to the other table would make them ambiguous. PersonID
    ''' comes from both tables, with equal values because of the join condition.
    ''' </summary>
    Public sqlDataPay As String = "SELECT 0 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PRT_DataPay.PersonID,TotalPeriod,MaxPeriod,Salary,PRT_Datapay.MonthProcess,PRT_Datapay.HourMProcess,PNT_Person.TypeProcessSalary,PRT_DataPay.ChkSSF,PRT_DataPay.Chk20,PRT_DataPay.ChkPF,PRT_DataPay.ChkTax,PRT_DataPay.TaxMode,PRT_DataPay.TaxTypeID,PRT_DataPay.TaxFix,PRT_DataPay.TaxPer,PRT_DataPay.PFPay,PRT_DataPay.PFCPay,PRT_DataPay.PFEmpCal,PRT_DataPay.PFComCal,PRT_DataPay.OT6 ,StartDate,PayTypeID ,PRT_Datapay.MonthProcessOT ,PRT_Datapay.HourMProcessOT ,ChkFC,FCPay , FCCPay,FCDateStart,FCDateExit,FCStarTage,chkSaving,Saving,ChkTax95,Savingcom,ShareType,ShareEBaht,ShareCBaht,ShareEPer,ShareCPer,PNT_Person.ChkNation,PNT_Person.FatherIden,PNT_Person.MotherIden  FROM PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID =PRT_DataPay.PersonID "
    ''' <summary>
    ''' Same joins as sqlDataPay; selects ChkTaxpwcIAS where that selects chkSaving, drops
    ''' FatherIden and MotherIden, and adds MonthTax.
    ''' </summary>
    Public sqlDataPayPWCIAS As String = "SELECT 0 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PRT_DataPay.PersonID,TotalPeriod,MaxPeriod,Salary,PRT_Datapay.MonthProcess,PRT_Datapay.HourMProcess,PNT_Person.TypeProcessSalary,PRT_DataPay.ChkSSF,PRT_DataPay.Chk20,PRT_DataPay.ChkPF,PRT_DataPay.ChkTax,PRT_DataPay.TaxMode,PRT_DataPay.TaxTypeID,PRT_DataPay.TaxFix,PRT_DataPay.TaxPer,PRT_DataPay.PFPay,PRT_DataPay.PFCPay,PRT_DataPay.PFEmpCal,PRT_DataPay.PFComCal,PRT_DataPay.OT6 ,StartDate,PayTypeID ,PRT_Datapay.MonthProcessOT ,PRT_Datapay.HourMProcessOT ,ChkFC,FCPay , FCCPay,FCDateStart,FCDateExit,FCStarTage,ChkTaxpwcIAS,Saving,ChkTax95,Savingcom,ShareType,ShareEBaht,ShareCBaht,ShareEPer,ShareCPer,PNT_Person.ChkNation,PRT_Datapay.MonthTax   FROM PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID =PRT_DataPay.PersonID "

    ''' <summary>
    ''' sqlDataPay's columns plus MonthTax and bank details; the bank lookup is a LEFT OUTER JOIN,
    ''' so a person whose BankNameID matches nothing still appears with null BankName and
    ''' BankNameCode.
    ''' </summary>
    Public sqlDataPayOutsource As String = "SELECT 0 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PRT_DataPay.PersonID,TotalPeriod,MaxPeriod,Salary,PRT_Datapay.MonthProcess,PRT_Datapay.HourMProcess,PNT_Person.TypeProcessSalary,PRT_DataPay.ChkSSF,PRT_DataPay.Chk20,PRT_DataPay.ChkPF,PRT_DataPay.ChkTax,PRT_DataPay.TaxMode,PRT_DataPay.TaxTypeID,PRT_DataPay.TaxFix,PRT_DataPay.TaxPer,PRT_DataPay.PFPay,PRT_DataPay.PFCPay,PRT_DataPay.PFEmpCal,PRT_DataPay.PFComCal,PRT_DataPay.OT6 ,StartDate,PayTypeID ,PRT_Datapay.MonthProcessOT ,PRT_Datapay.HourMProcessOT ,ChkFC,FCPay , FCCPay,FCDateStart,FCDateExit,FCStarTage,chkSaving,Saving,ChkTax95,Savingcom,ShareType,ShareEBaht,ShareCBaht,ShareEPer,ShareCPer,PNT_Person.ChkNation,PNT_Person.FatherIden,PNT_Person.MotherIden,PRT_Datapay.MonthTax, PRT_DataPay.AccountNO, PRM_BankName.BankName,  PRM_BankName.BankNameCode  FROM PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID =PRT_DataPay.PersonID LEFT OUTER JOIN   PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "

    ''' <summary>
    ''' NamePT joins FNameT and LNameT with two spaces (first 'B', last 'C' gives 'B  C'); the Cmb1,
    ''' Cmb2 and EmpType inner joins drop any person whose ID has no matching lookup row.
    ''' </summary>
    Public sqlDataPayMaster As String = "SELECT 0 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PRT_DataPay.PersonID ,PNT_Person.FNameT+ '  ' + PNT_Person.LNameT as NamePT ,TotalPeriod,MaxPeriod,Salary,PRT_DataPay.MonthProcess,PRT_DataPay.HourMProcess,PNT_Person.TypeProcessSalary,PRT_DataPay.ChkSSF,PRT_DataPay.ChkPF,PRT_DataPay.ChkTax,PRT_DataPay.TaxMode,PRT_DataPay.TaxTypeID,PRT_DataPay.TaxFix,PRT_DataPay.TaxPer,PRT_DataPay.PFPay,PRT_DataPay.PFCPay,PRT_DataPay.PFEmpCal,PRT_DataPay.PFComCal,PRT_DataPay.OT6 ,PNM_Cmb1.Cmb1NameT,PNM_Cmb1.Cmb1NameE,PNM_Cmb2.Cmb2NameT,PNM_Cmb2.Cmb2NameE,PNM_EmpType.EmpTypeNameT,PNM_EmpType.EmpTypeNameE  ,StartDate     FROM ( ( ( PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID ) INNER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID ) INNER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID ) INNER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID  "

    ''' <summary>
    ''' sqlDataPayMaster narrowed by one more inner join to persons whose PersonID equals some
    ''' PNT_Resign.ResignID, with each such person repeated once per matching PNT_Resign row.
    ''' </summary>
    Public sqlDataPayMasterResign As String = "SELECT 0 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PRT_DataPay.PersonID ,PNT_Person.FNameT+ '  ' + PNT_Person.LNameT as NamePT ,TotalPeriod,MaxPeriod,Salary,PRT_DataPay.MonthProcess,PRT_DataPay.HourMProcess,PNT_Person.TypeProcessSalary,PRT_DataPay.ChkSSF,PRT_DataPay.ChkPF,PRT_DataPay.ChkTax,PRT_DataPay.TaxMode,PRT_DataPay.TaxTypeID,PRT_DataPay.TaxFix,PRT_DataPay.TaxPer,PRT_DataPay.PFPay,PRT_DataPay.PFCPay,PRT_DataPay.PFEmpCal,PRT_DataPay.PFComCal,PRT_DataPay.OT6 ,PNM_Cmb1.Cmb1NameT,PNM_Cmb1.Cmb1NameE,PNM_Cmb2.Cmb2NameT,PNM_Cmb2.Cmb2NameE,PNM_EmpType.EmpTypeNameT,PNM_EmpType.EmpTypeNameE  ,StartDate     FROM ( ( ( ( PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID ) INNER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID ) INNER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID ) INNER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID ) INNER JOIN PNT_Resign ON PNT_Person.PersonID =   PNT_Resign.ResignID  "

    ''' <summary>
    ''' Only the work quantities and StatusType per PRT_TimeSheet row; persons without time-sheet
    ''' rows are absent.
    ''' </summary>
    Public sqlTimeSheet As String = "select PNT_Person.PersonID,PRT_TimeSheet.WorkDec,PRT_TimeSheet.WorkD,PRT_TimeSheet.WorkH,PRT_TimeSheet.WorkM,PRT_TimeSheet.WorkB,PRT_TimeSheet.StatusType from PNT_Person Inner Join PRT_TimeSheet On PNT_Person.PersonID=PRT_TimeSheet.PersonID "
    ''' <summary>
    ''' Same as sqlTimeSheet plus the two Brilanix columns at the end.
    ''' </summary>
    Public sqlTimeSheettana As String = "select PNT_Person.PersonID,PRT_TimeSheet.WorkDec,PRT_TimeSheet.WorkD,PRT_TimeSheet.WorkH,PRT_TimeSheet.WorkM,PRT_TimeSheet.WorkB,PRT_TimeSheet.StatusType,PRT_TimeSheet.Brilanix_MLI,PRT_TimeSheet.Brilanix_MLD from PNT_Person Inner Join PRT_TimeSheet On PNT_Person.PersonID=PRT_TimeSheet.PersonID "
    Public sqlPersonAddPeriodE As String = "select DISTINCT PNT_Person.PersonID, PersonCode,FNameE,LNameE from PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID "
    ''' <summary>
    ''' Filters to IncomeType 'A' with IncomeCodeFix '1' and adds three columns holding 0 on every
    ''' row, so the result already carries them.
    ''' </summary>
    Public sqlConfigAllow As String = "select * , 0 as AmountTotalnissinthai, 0 as AmountTotalBaseOTFix, 0 as AmountTotalBaseAB_LFix  from PR_ConfigIncome where IncomeType='A' and IncomeCodeFix='1'  "
    Public sqlConfigExp As String = "select * , 0 as AmountTotalBaseOTFix  from PR_ConfigIncome where IncomeType='E' and  IncomeCodeFix='1'  "
    ''' <summary>
    ''' ModulClass.CompanyID is concatenated in when this initializer runs at construction, so a
    ''' later company change needs a new LoadSQL instance; the '' column gives each row a text
    ''' AmountTotalnissinthai.
    ''' </summary>
    Public sqlConfigPayroll As String = "select * , '' as AmountTotalnissinthai from PR_ConfigPayroll where ID_Company='" & ModulClass.CompanyID & "'"
    Public sqlPeriodDatePayroll As String = "select * from PR_ConfigSetPeriod "
    Public sqlPeriodDateTime As String = "select * from PRT_TimeSheet "
    Public sqlPayment As String = "SELECT * From PRT_Payment "
    ''' <summary>
    ''' Only payments whose InComeAuto matches a PR_ConfigIncome row are summed; when no row
    ''' qualifies, SQL SUM returns NULL rather than 0, so the Sum column can be null.
    ''' </summary>
    Public sqlSumAmount As String = "select sum(PRT_Payment.Amount) as Sum from  PRT_Payment Inner Join PR_ConfigIncome ON PRT_Payment.InComeAuto=PR_ConfigIncome.InComeAuto "
    ''' <summary>
    ''' ORDER BY is already in place and there is no trailing space, so appended text must start
    ''' with a space and be valid after ORDER BY.
    ''' </summary>
    Public sqlPerson As String = "select PersonID,FNameT From PNT_Person   Order by PersonID"
    ''' <summary>
    ''' Every lookup (Cmb1 to Cmb6, hospital, initial, position, employment type, sex) is an inner
    ''' join, so a person missing a match in any one of them contributes no rows to queries built on
    ''' this fragment.
    ''' </summary>
    Public sqlForm As String = " FROM         PNT_Person INNER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN     PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN         PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN PNM_Hospital ON PNT_Person.HospitalID = PNM_Hospital.HospitalID INNER JOIN    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN   PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID INNER JOIN  PNM_Sex ON PNT_Person.SexID = PNM_Sex.SexID"
    ''' <summary>
    ''' PNM_Position, PRT_DataPay and PNT_PersonDetail are inner joins and so required; all other
    ''' lookups are LEFT OUTER JOINs, so a missing lookup gives nulls instead of dropping the person
    ''' as sqlForm would.
    ''' </summary>
    Public sqlExcel As String = " FROM         PNT_Person INNER JOIN     PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID INNER JOIN   PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN         PNT_PersonDetail ON PNT_Person.PersonID = PNT_PersonDetail.PersonID LEFT OUTER JOIN  PRM_CostCenter ON PRT_DataPay.CostCenterID = PRM_CostCenter.CostCenterID LEFT OUTER JOIN PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN       PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN     PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  PNM_Hospital ON PNT_Person.HospitalID = PNM_Hospital.HospitalID LEFT OUTER JOIN    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    PNM_Sex ON PNT_Person.SexID = PNM_Sex.SexID LEFT OUTER JOIN    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN       PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PRM_SpouseTaxType ON PRT_DataPay.SpouseTaxTypeID = PRM_SpouseTaxType.SpouseTaxTypeID LEFT OUTER JOIN       PRM_WorkSpouse ON PRT_DataPay.WorkSpouseID = PRM_WorkSpouse.WorkSpouseID LEFT OUTER JOIN     PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID LEFT OUTER JOIN     PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID "

    ''' <summary>
    ''' Omits Chk20 and the saving and share columns of sqlDataPay and adds position data through a
    ''' LEFT OUTER JOIN, so persons without a matching position keep their row.
    ''' </summary>
    Public sqlDataPaydaicel As String = "SELECT 0 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PRT_DataPay.PersonID,TotalPeriod,MaxPeriod,Salary,PRT_Datapay.MonthProcess,PRT_Datapay.HourMProcess,PNT_Person.TypeProcessSalary,PRT_DataPay.ChkSSF,PRT_DataPay.ChkPF,PRT_DataPay.ChkTax,PRT_DataPay.TaxMode,PRT_DataPay.TaxTypeID,PRT_DataPay.TaxFix,PRT_DataPay.TaxPer,PRT_DataPay.PFPay,PRT_DataPay.PFCPay,PRT_DataPay.PFEmpCal,PRT_DataPay.PFComCal,PRT_DataPay.OT6 ,StartDate,PayTypeID ,PRT_Datapay.MonthProcessOT ,PRT_Datapay.HourMProcessOT ,ChkFC,FCPay , FCCPay,FCDateStart,FCDateExit,FCStarTage,PNM_Position.PositionID , PNM_Position.PositionID ,PNT_Person.ChkNation,PNT_Person.FatherIden,PNT_Person.MotherIden  FROM   PNT_Person INNER JOIN  PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID "
    ''' <summary>
    ''' Same join as sqlDataPay, so it returns the same rows; adds PFMoney and PFCMoney and omits
    ''' Chk20 and the saving and share columns.
    ''' </summary>
    Public sqlDataPayvanda As String = "SELECT 0 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PRT_DataPay.PersonID,TotalPeriod,MaxPeriod,Salary,PRT_Datapay.MonthProcess,PRT_Datapay.HourMProcess,PNT_Person.TypeProcessSalary,PRT_DataPay.ChkSSF,PRT_DataPay.ChkPF,PRT_DataPay.ChkTax,PRT_DataPay.TaxMode,PRT_DataPay.TaxTypeID,PRT_DataPay.TaxFix,PRT_DataPay.TaxPer,PRT_DataPay.PFPay,PRT_DataPay.PFCPay,PRT_DataPay.PFEmpCal,PRT_DataPay.PFComCal,PRT_DataPay.OT6 ,StartDate,PayTypeID ,PRT_Datapay.MonthProcessOT ,PRT_Datapay.HourMProcessOT ,ChkFC,FCPay , FCCPay,FCDateStart,FCDateExit,FCStarTage, PRT_DataPay.PFMoney, PRT_DataPay.PFCMoney,PNT_Person.ChkNation,PNT_Person.FatherIden,PNT_Person.MotherIden  FROM PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID =PRT_DataPay.PersonID "

    ''' <summary>
    ''' One row per PRT_Wagesheet row; the Cmb1 to Cmb6 and PNM_Position inner joins add no columns
    ''' but drop persons lacking any of those lookups and allow an appended WHERE on them.
    ''' </summary>
    Public sqlWageSheet As String = "SELECT 1 as ckh, PNT_Person.Personcode,PNT_Person.PersonID,PNT_Person.FNameT,PNT_Person.LNameT,PNT_Person.FNameE,PNT_Person.LNameE,PNT_Person.Salary,PNT_Person.TypeProcessSalary,PRT_Wagesheet.WagesheetID,PRT_Wagesheet.WorkD,PRT_Wagesheet.WorkH,PRT_Wagesheet.WorkM,PRT_Wagesheet.Amount,PRT_Wagesheet.WageBase " & _
        " FROM         PNT_Person INNER JOIN PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN PRT_Wagesheet ON PNT_Person.PersonID = PRT_Wagesheet.PersonID INNER JOIN PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID INNER JOIN PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN  PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN  PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID  "

    ''' <summary>
    ''' Distinct Cmb1 values used by persons who pass every join in sqlForm; CmCode_Name is the
    ''' code, a space and the name (code 'A01', name 'X' gives 'A01 X'). The &amp; sqlForm is
    ''' evaluated during initialization, so moving sqlForm below would leave this text without its
    ''' FROM clause.
    ''' </summary>
    Public sqlDistinctCm1 As String = " SELECT DISTINCT PNM_Cmb1.Cmb1ID as ID, PNM_Cmb1.Cmb1Code as cmCode, PNM_Cmb1.Cmb1NameT as cmName , PNM_Cmb1.Cmb1Code + ' ' +  PNM_Cmb1.Cmb1NameT as CmCode_Name  " & sqlForm
    ''' <summary>
    ''' sqlDistinctCm2 to sqlDistinctCm6 repeat this pattern for their own lookup table, all sharing
    ''' sqlForm's joins and thus the same qualifying persons.
    ''' </summary>
    Public sqlDistinctCm2 As String = " SELECT DISTINCT PNM_Cmb2.Cmb2ID as ID, PNM_Cmb2.Cmb2Code as cmCode, PNM_Cmb2.Cmb2NameT as cmName , PNM_Cmb2.Cmb2Code + ' ' +  PNM_Cmb2.Cmb2NameT as CmCode_Name  " & sqlForm
    Public sqlDistinctCm3 As String = " SELECT DISTINCT PNM_Cmb3.Cmb3ID as ID, PNM_Cmb3.Cmb3Code as cmCode, PNM_Cmb3.Cmb3NameT as cmName , PNM_Cmb3.Cmb3Code + ' ' +  PNM_Cmb3.Cmb3NameT as CmCode_Name   " & sqlForm
    Public sqlDistinctCm4 As String = " SELECT DISTINCT PNM_Cmb4.Cmb4ID as ID, PNM_Cmb4.Cmb4Code as cmCode, PNM_Cmb4.Cmb4NameT as cmName , PNM_Cmb4.Cmb4Code + ' ' +  PNM_Cmb4.Cmb4NameT as CmCode_Name   " & sqlForm
    Public sqlDistinctCm5 As String = " SELECT DISTINCT PNM_Cmb5.Cmb5ID as ID, PNM_Cmb5.Cmb5Code as cmCode, PNM_Cmb5.Cmb5NameT as cmName , PNM_Cmb5.Cmb5Code + ' ' +  PNM_Cmb5.Cmb5NameT as CmCode_Name   " & sqlForm
    Public sqlDistinctCm6 As String = " SELECT DISTINCT PNM_Cmb6.Cmb6ID as ID, PNM_Cmb6.Cmb6Code as cmCode, PNM_Cmb6.Cmb6NameT as cmName , PNM_Cmb6.Cmb6Code + ' ' +  PNM_Cmb6.Cmb6NameT as CmCode_Name   " & sqlForm

End Class
