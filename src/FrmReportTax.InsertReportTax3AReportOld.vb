' Rebuilds the temporary tax report table for one pay year by emptying PRT_TmpReportTax and
' writing at most one row per listed person. A shared employee subquery (TmpTaxEmp) limits every
' payment query to persons whose pay data is flagged for this form and who pass the user, company
' and optional branch tax filters. The sort choice, or Ord when no sort is chosen, sets the
' grouping and order of the income query and the order of the person list. Each person in that
' list is matched by PersonID against in-memory DataViews to collect four allowance totals by
' report code, an E5 total and an E6 total. Each row is inserted and committed on its own, so a
' failure stops the run but keeps the rows already written. The method relies on form fields such
' as CompanyID, TYY, WhereUser, WhereCompany, Wh, Ord and TmpOrder.
Option Compare Text

Partial Public Class FrmReportTax
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns nothing. Its result is the rows left in PRT_TmpReportTax plus the progress bar it
    ''' shows while working. An insert error hides the bar and is rethrown to the caller, and errors
    ''' from the delete or the selects are not caught here.
    ''' </summary>
    Public Sub InsertReportTax3AReportOld()

        Dim Days As Double
        Dim dbVacation As New Mydata(adoConn)
        Dim dbVacationMoveMainMon As New Mydata(adoConn)
        Dim dtVacationMoveMainMon As New DataSet
        Dim dbCPFChk5 As New Mydata(adoConn)
        Dim dtCPFPerDay As New DataSet
        Dim dbPersonCodeTax As New Mydata(adoConn)
        Dim dtPersonCodeTax As New DataSet
        Dim dtTmp As System.Data.DataRow

        Dim dtTaxCPS As DataSet
        Dim dbTaxCPS As Mydata

        Dim dtTaxCOM As DataSet
        Dim dbTaxCOM As Mydata

        Dim dtT1 As New DataSet
        Dim dbT1 As New Mydata(adoConn)
        Dim dtT2 As New DataSet
        Dim dbT2 As New Mydata(adoConn)
        Dim dvPaymentT1 As DataView
        Dim dvPaymentT2 As DataView
        Dim dvCPSTax As DataView

        Dim AmountOrgA As Double

        Dim Record(2) As Long

        Dim dbPayment As New Mydata(adoConn)
        Dim dvPaymentA As DataView
        Dim dvPaymentTCom As DataView
        Dim TmpTaxEmp As String
        Dim TmpGr As String
        Dim TmpSel1 As String
        Dim TmpSel3 As String
        Dim dt2 As New DataSet
        ' TmpOrderx orders the grouped income query and TmpOrdery orders the person list. Both are
        ' set only in the sort box branch.
        Dim TmpOrderx As String
        Dim TmpOrdery As String
        Dim TmpTax As String

        ' The delete runs in its own transaction and is committed before anything is read. Rows
        ' from an earlier run therefore never mix with this one, even if a later step fails and
        ' leaves the table partly filled.
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        cmdsqlStr = "delete From PRT_TmpReportTax "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()

        ' TmpTax stays empty when no branch tax ID is chosen, so the subquery then covers all
        ' branches. Single quotes in the typed value are doubled so they stay inside the SQL
        ' string literal.
        TmpTax = ""
        TmpSel3 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode "
        If mccTax.Text <> "" Then
            TmpTax = " and PRT_DataPay.BranchTaxID ='" & Replace(mccTax.Text, "'", "''") & "'"
        End If
        ' TmpTaxEmp is appended to every payment query below, so all of them cover the same
        ' persons: those with a PRT_DataPay row where ChkTax = 1 and TaxEmp3 = 1. The inner joins
        ' to PRM_PayType and COM_Company also drop persons whose pay type or company row has no
        ' match. The text after the trailing "and" must begin with a condition, because WhereUser,
        ' WhereCompany, Wh and TmpTax are joined exactly as given.
        TmpTaxEmp = " And PRT_Payment.PersonID  in  " & _
        "(SELECT DISTINCT PNT_Person.PersonID " & _
        "FROM         PRT_DataPay INNER JOIN  " & _
        "  PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN  " & _
        "PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN " & _
        " COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN " & _
        "    PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN " & _
        "   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN " & _
        "       PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN " & _
        " PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN " & _
        " PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN" & _
        "    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN " & _
        " PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN " & _
        " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN    " & _
        " PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
        " PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
        " PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID " & _
        "Where  PRT_Datapay.ChkTax = 1 and TaxEmp3 = 1  and  " & _
        WhereUser & WhereCompany & Wh & TmpTax & " ) "
        ' This branch runs whenever a sort is chosen or Ord is 0. Only an empty sort box with a
        ' non-zero Ord uses the Ord cases further down.
        If cmbOrd.Text <> "" Or Ord = 0 Then
            ' An empty order box sorts by person code, its first choice.
            Select Case cmbOrd.SelectedIndex
                ' Each case sets five strings that must agree: TmpSel1, TmpGr and TmpOrderx for
                ' the income query, and TmpSel3 and TmpOrdery for the person list. The sort column
                ' appears in the select, group and order lists alike, because SQL rejects ordering
                ' a grouped or DISTINCT query by a column it neither selects nor groups.
                Case 0, -1
                    ' Case 0 groups by person and ReportCode1 only, giving one summed row per
                    ' person and report code. Each amount is multiplied by IncomeTypeNum before
                    ' summing, so a type with a factor of -1 reduces the total: 1000 at factor 1
                    ' and 200 at factor -1 sum to 800.
                    TmpGr = " Group by  PNT_Person.PersonCode  , PR_ConfigIncome.ReportCode1 , PNT_Person.PersonID  "
                    TmpSel1 = " sum(Amount * IncomeTypeNum) as AmountA ,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1 , PNT_Person.PersonID "
                    TmpOrderx = " Order by PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1 , PNT_Person.PersonID  "
                    TmpOrdery = " Order by PNT_Person.PersonCode ,  PNT_Person.PersonID  "
                    TmpSel3 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode "
                ' Cases 1 to 7 repeat case 0 with one leading sort column added to every list.
                ' Here the column is IdentityID, and cases 2 to 7 use Cmb1Code through Cmb6Code.
                Case 1
                    TmpGr = " Group by  IdentityID , PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpSel1 = " sum(Amount * IncomeTypeNum) as AmountA  ,IdentityID ,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    TmpOrderx = " Order by  IdentityID , PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    TmpOrdery = " Order by  IdentityID , PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TmpSel3 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode, IdentityID "
                Case 2
                    TmpGr = " Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    TmpSel1 = "sum(Amount * IncomeTypeNum ) as AmountA  ,PNM_Cmb1.Cmb1Code , PR_ConfigIncome.ReportCode1, PNT_Person.PersonCode  , PNT_Person.PersonID "
                    TmpOrderx = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpOrdery = " Order by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode ,Pnt_Person.PersonID "
                    TmpSel3 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb1.Cmb1Code  "
                Case 3
                    TmpGr = " Group by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpSel1 = "sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    TmpOrderx = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    TmpOrdery = " Order by  PNM_Cmb2.Cmb2Code,  PNT_Person.PersonCode , Pnt_Person.PersonID "
                    TmpSel3 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb2.Cmb2Code  "
                Case 4
                    TmpGr = " Group by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpSel1 = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb3.Cmb3Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    TmpOrderx = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    TmpOrdery = " Order by  PNM_Cmb3.Cmb3Code,  PNT_Person.PersonCode ,   Pnt_Person.PersonID "
                    TmpSel3 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb3.Cmb3Code  "
                Case 5
                    TmpGr = " Group by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpSel1 = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb4.Cmb4Code,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    TmpOrderx = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode ,   PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpOrdery = " Order by  PNM_Cmb4.Cmb4Code,  PNT_Person.PersonCode ,    Pnt_Person.PersonID "
                    TmpSel3 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb4.Cmb4Code  "
                Case 6
                    TmpGr = " Group by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID "
                    TmpSel1 = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb5.Cmb5Code,PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    TmpOrderx = " Order  by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpOrdery = " Order  by  PNM_Cmb5.Cmb5Code,  PNT_Person.PersonCode ,   Pnt_Person.PersonID "
                    TmpSel3 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb5.Cmb5Code  "
                Case 7
                    TmpGr = " Group by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpSel1 = " sum(Amount * IncomeTypeNum ) as AmountA  , PNM_Cmb6.Cmb6Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID "
                    TmpOrderx = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID "
                    TmpOrdery = " Order by  PNM_Cmb6.Cmb6Code,  PNT_Person.PersonCode ,   Pnt_Person.PersonID "
                    TmpSel3 = "SELECT DISTINCT PNT_Person.PersonID ,PersonCode ,PNM_Cmb6.Cmb6Code  "
            End Select
            ' Selects payments of company CompanyID and year TYY that are not marked NoTawi50 and
            ' are either tax-flagged or have IncomeAuto A18, A19 or A20. The Cmb tables are
            ' left-joined, so a person without a grouping code still gets totals, with a NULL
            ' code. WhereCompany is appended both here and inside the subquery, so it must read
            ' correctly in both places.
            sqlStr = " SELECT " & TmpSel1 & _
            "   FROM         PRT_Payment INNER JOIN  " & _
                    "                    PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                    "                    PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID LEFT OUTER JOIN  " & _
                    "                    PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  " & _
                    "                    PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID LEFT OUTER JOIN  " & _
                    "                    PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN  " & _
                    "                    PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  " & _
                    "                    PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN  " & _
                    "                    PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID " & _
            " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                      "      and PRT_payment.PayYear = '" & TYY & "' " & _
                      " and (NoTawi50 = 0 or NoTawi50 is null )  " & _
                     " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
                     "  or Prt_Payment.IncomeAuto =  'A19'  ))   " & _
                       TmpTaxEmp & WhereCompany & _
                         TmpGr & TmpOrderx
        Else
            ' These queries differ from the sort box ones. They inner-join Cmb1 and Cmb2, so
            ' persons lacking either code drop out. They also require ChkTax = 1 and IncomeType
            ' 'A', which means the A18, A19 and A20 alternative adds no rows. They sum Amount
            ' without the IncomeTypeNum factor and order by the TmpOrder field.
            Select Case Ord
                Case 1
                    ' Case 1 groups by Cmb1Code and then Cmb2Code ahead of the person and report
                    ' code.
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID " & _
                             " FROM         PRT_Payment INNER JOIN  " & _
                    "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                    "  PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                    " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                    "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " & _
                                       " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                          "   and PRT_payment.PayYear = '" & TYY & "' " & _
                                           " and   ChkTax = 1 " & _
                                           " and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                                       " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
                    "  or Prt_Payment.IncomeAuto =  'A19'  ))  and IncomeType = 'A'  " & _
                                       TmpTaxEmp & WhereCompany & _
                                            "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID   " & _
                                               TmpOrder

                ' Case 2 groups by Cmb1Code only. Cmb2 is still inner-joined, so it filters rows
                ' but does not group them.
                Case 2
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  PNT_Person.PersonID " & _
                             " FROM         PRT_Payment INNER JOIN  " & _
                             "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                             "  PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                             " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                             "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " & _
                                                " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                                   "  and PRT_payment.PayYear = '" & TYY & "' " & _
                                                    " and   ChkTax = 1 " & _
                                                    " and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                                                " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
                    "  or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " & _
                                                TmpTaxEmp & WhereCompany & _
                                                     "   Group by  PNM_Cmb1.Cmb1Code,  PNT_Person.PersonCode ,  PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID   " & _
                                                        TmpOrder
                ' Case 3 groups by Cmb2Code only, and Cmb1 is joined as a filter.
                Case 3
                    sqlStr = " SELECT sum(Amount) as AmountA  ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID " & _
                             " FROM         PRT_Payment INNER JOIN  " & _
                    "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                    "  PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                    " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                    "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " & _
                                               " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                                  "      and PRT_payment.PayYear = '" & TYY & "' " & _
                                                   " and   ChkTax = 1 " & _
                                                   " and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                                               " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
                    "  or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " & _
                                                TmpTaxEmp & WhereCompany & _
                                                     "   Group by  PNM_Cmb2.Cmb2Code ,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID   " & _
                                                        TmpOrder
                ' Case 4 groups by person and report code alone, and both Cmb joins act only as
                ' filters.
                Case 4
                    sqlStr = " SELECT sum(Amount) as AmountA  , PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  PNT_Person.PersonID " & _
                             " FROM         PRT_Payment INNER JOIN  " & _
                    "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                    "  PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                    " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                    "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " & _
                                                        " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                                           "    and PRT_payment.PayYear = '" & TYY & "' " & _
                                                        " and   ChkTax = 1 " & _
                                                         " and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                                               " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
                    "  or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " & _
                                                   TmpTaxEmp & WhereCompany & _
                                                                 "   Group by  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID   " & _
                                                                    TmpOrder
                ' Case 5 groups by IdentityID first. Unlike cases 1 to 4 it does not append
                ' WhereCompany, leaving the company limit to ID_Company and the employee subquery.
                Case 5
                    sqlStr = " SELECT sum(Amount) as AmountA  , IdentityID, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID " & _
                             " FROM         PRT_Payment INNER JOIN  " & _
                        "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                        "  PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                        " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                        "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID " & _
                                         " Where PR_ConfigIncome.ID_Company = " & CompanyID & _
                                               "     and PRT_payment.PayYear = '" & TYY & "' " & _
                                                " and   ChkTax = 1  " & _
                                                " and (NoTawi50 = 0 or NoTawi50 is null ) " & _
                                               " and   (PRT_Payment.ChkTax = 1 or (  Prt_Payment.IncomeAuto =  'A20' or Prt_Payment.IncomeAuto =  'A18' " & _
    "  or Prt_Payment.IncomeAuto =  'A19'  )) and IncomeType = 'A'  " & _
                                                   TmpTaxEmp & _
                                             "   Group by   IdentityID ,  PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, Pnt_Person.PersonID   " & _
                                                 TmpOrder
            End Select
        End If
        ' dt2 is new, so PaymentTaxA does not exist yet. Tables returns Nothing, Clear throws, and
        ' the empty Catch ignores that. The same guard precedes each of the other loads below.
        Try
            dt2.Tables("PaymentTaxA").Clear()
        Catch ex As Exception
        End Try
        ' The grouped income rows are held in memory and read per person through the RowFilter of
        ' dvPaymentA, instead of one database call per person.
        dbPayment.GetDataset(dt2, sqlStr, "PaymentTaxA")
        dvPaymentA = New DataView(dt2.Tables("PaymentTaxA"))


        ' This person list drives the loop. Unlike the income query, it inner-joins PRT_DataPay
        ' and all six Cmb tables, so a person missing any Cmb code gets no report row even with
        ' income. It has no IncomeType filter, so a listed person may have no allowance rows and
        ' get zeros. In the Ord branch TmpSel3 keeps its default and TmpOrdery is Nothing, which &
        ' treats as empty, so the list has no ORDER BY there.
        sqlStr = TmpSel3 & _
                    "   FROM        PRT_Payment INNER JOIN  " & _
                    "                      PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                    "                     PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID INNER JOIN  " & _
                    "                      PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                      "                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID INNER JOIN  " & _
                    "                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID INNER JOIN  " & _
                    "                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID INNER JOIN  " & _
                   "                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN   " & _
                    "                     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID INNER JOIN  " & _
                    "                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID  where PR_ConfigIncome.ID_Company = " & CompanyID & _
                         "    and PRT_payment.PayYear = '" & TYY & "'" & _
                        " and     (PRT_Payment.ChkTax = 1 or  ( Prt_Payment.IncomeAuto =  'A20' or  Prt_Payment.IncomeAuto =  'A18' or Prt_Payment.IncomeAuto =  'A19' ) ) " & _
                       " and (NoTawi50 = 0 or NoTawi50 is null )  " & _
                  TmpTaxEmp & WhereCompany & " " & _
                  TmpOrdery
        Try
            dtPersonCodeTax.Tables("PersonCodeTax").Clear()
        Catch ex As Exception
        End Try
        ' The row count of this table later becomes Record(0), the scale for the progress bar.
        dbPersonCodeTax.GetDataset(dtPersonCodeTax, sqlStr, "PersonCodeTax")

        dbTaxCOM = New Mydata(adoConn)
        dtTaxCOM = New DataSet
        ' Sums A20 payments per person for lookup by PersonID. Because ReportCode1 and the Cmb
        ' codes are grouped too, a person can get more than one row, and the loop reads only the
        ' first.
        sqlStr = "    SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID " & _
                " FROM         PRT_Payment INNER JOIN  " & _
                "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                "  PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " & _
                             " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                          "     and PRT_payment.PayYear = '" & TYY & "' " & _
                           " and (NoTawi50 = 0 or NoTawi50 is null )  " & _
                "  and Prt_Payment.IncomeAuto = 'A20'  " & _
                 TmpTaxEmp & WhereCompany & _
                   "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID   " & _
                      TmpOrder

        Try
            dtTaxCOM.Tables("PaymentTaxCom").Clear()
        Catch ex As Exception
        End Try
        dbTaxCOM.GetDataset(dtTaxCOM, sqlStr, "PaymentTaxCom")

        dbTaxCPS = New Mydata(adoConn)
        dtTaxCPS = New DataSet
        ' Has the same shape for A18 and A19 together. Two IncomeAuto values with different report
        ' codes give a person two rows here.
        sqlStr = "    SELECT sum(Amount) as AmountA  ,PNM_Cmb1.Cmb1Code , PNM_Cmb2.Cmb2Code,PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1, PNT_Person.PersonID " & _
                " FROM         PRT_Payment INNER JOIN  " & _
                "        PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto INNER JOIN  " & _
                "  PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID INNER JOIN  " & _
                " PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID INNER JOIN  " & _
                "  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID   " & _
                             " where PR_ConfigIncome.ID_Company = " & CompanyID & _
                          "    and PRT_payment.PayYear = '" & TYY & "' " & _
                           " and (NoTawi50 = 0 or NoTawi50 is null )  " & _
                "  and ( Prt_Payment.IncomeAuto = 'A18' or Prt_Payment.IncomeAuto = 'A19'   ) " & _
                    TmpTaxEmp & WhereCompany & _
                          "   Group by  PNM_Cmb1.Cmb1Code ,PNM_Cmb2.Cmb2Code, PNT_Person.PersonCode , PR_ConfigIncome.ReportCode1,  Pnt_Person.PersonID   " & _
                              TmpOrder

        Try
            dtTaxCPS.Tables("PaymentCPS").Clear()
        Catch ex As Exception
        End Try
        dbTaxCPS.GetDataset(dtTaxCPS, sqlStr, "PaymentCPS")

        ' Sums E5 payments per person; this total becomes IncTax. Rows are also grouped by
        ' IDAllwSect, so a person paid under several sections gets several rows, ordered only by
        ' PersonID. The loop takes whichever comes first.
        sqlStr = "SELECT sum(Amount) as IncTax ,PersonID ,IDAllwSect  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & _
                    "    and PRT_payment.PayYear = '" & TYY & "'    and (NoTawi50 = 0 or NoTawi50 is null ) and   PRT_Payment.IncomeAuto = 'E5' " & TmpTaxEmp & _
            " Group by  PRT_Payment.PersonId , IDAllwSect  order by PRT_Payment.PersonId "
        Try
            dtT1.Tables("PaymentTaxT1").Clear()
        Catch ex As Exception
        End Try
        dbT1.GetDataset(dtT1, sqlStr, "PaymentTaxT1")
        dvPaymentT1 = New DataView(dtT1.Tables("PaymentTaxT1"))

        ' Views over the A20 and the A18/A19 totals, filtered to one person at a time in the loop.
        dvPaymentTCom = New DataView(dtTaxCOM.Tables("PaymentTaxCom"))
        dvCPSTax = New DataView(dtTaxCPS.Tables("PaymentCPS"))

        ' Sums E6 payments per person; this total becomes TaxCPS. Unlike the E5 query it has no
        ' NoTawi50 condition, so payments marked NoTawi50 still count here.
        sqlStr = "SELECT sum(Amount) as IncTax ,PersonID  FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where PR_ConfigIncome.ID_Company = " & CompanyID & _
                    "     and PRT_payment.PayYear = '" & TYY & "' and   PRT_Payment.IncomeAuto = 'E6' " & TmpTaxEmp & _
            " Group by  PRT_Payment.PersonId  order by PRT_Payment.PersonId "
        Try
            dtT2.Tables("PaymentTaxT2").Clear()
        Catch ex As Exception
        End Try
        dbT2.GetDataset(dtT2, sqlStr, "PaymentTaxT2")
        dvPaymentT2 = New DataView(dtT2.Tables("PaymentTaxT2"))
        Days = 0
        AmountOrgA = 0
        Record(0) = 0
        Record(1) = 0
        Record(2) = 0
        ' Record(0) counts persons in the PersonCodeTax list, while Record(1) counts persons
        ' done so far. Dividing two Long values with / gives a Double, so nothing is cut off
        ' before the * 100. For example, the 50th person with Record(0) = 200 shows Int(50 / 200 *
        ' 100) = 25.
        Record(0) = dtPersonCodeTax.Tables("PersonCodeTax").Rows.Count()
        ' With an empty person list the loop body never runs, so Record(0) = 0 never reaches the
        ' division.
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        ' Persons are handled in the order of the person list, and each one yields at most one
        ' insert.
        For Each dtTmp In dtPersonCodeTax.Tables("PersonCodeTax").Rows

            ' DoEvents lets the form repaint the bar between persons. It also lets other UI events
            ' run while this method is still working.
            Application.DoEvents()

            Record(1) = Record(1) + 1
            ' BarValue gets a percentage from 0 to 100. Once it reaches BarMax, the bar and its
            ' person code label stop updating for the rest of the run.
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(Record(1) / Record(0) * 100)
                XtraProgressBar1.TextBegin = dtTmp.Item("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            ' Reset for each person so that someone without an E5 row gets 0 rather than the
            ' previous person's total. The three initialized Dim lines below reset their values
            ' each pass for the same reason.
            AmountOrgA = 0

            Dim dtCPSTax As Double = 0
            Dim TaxEmployee As Double = 0
            Dim tmpTaxAAA As Double = 0

            ' Each lookup reads only the first row the filter leaves, and with no match the value
            ' stays 0. Joining the cell with "" before Val turns a DBNull sum into 0 instead of an
            ' error.
            dvPaymentT2.RowFilter = "PersonID= '" & dtTmp("PersonID") & "' "
            If dvPaymentT2.Count <> 0 Then
                TaxEmployee = Val(dvPaymentT2(0).Row.Item("IncTax") & "")
            End If
            dvPaymentT1.RowFilter = "PersonID = '" & dtTmp("PersonID") & "' "
            If dvPaymentT1.Count <> 0 Then
                AmountOrgA = Val(dvPaymentT1(0).Row.Item("IncTax") & "")
            End If
            dvPaymentT1.RowFilter = "PersonID = '" & dtTmp("PersonID") & "' "
            dvPaymentTCom.RowFilter = "PersonID = '" & dtTmp("PersonID") & "' "
            If dvPaymentTCom.Count <> 0 Then
                tmpTaxAAA = Val(dvPaymentTCom(0).Row.Item("AmountA") & "")
            End If

            dvCPSTax.RowFilter = "PersonID = '" & dtTmp("PersonID") & "' "
            If dvCPSTax.Count <> 0 Then
                dtCPSTax = Val(dvCPSTax(0).Row.Item("AmountA") & "")
            End If

            ''Calculate Tax
            Dim Allw1 As Double = 0
            Dim Allw2 As Double = 0
            Dim Allw3 As Double = 0
            Dim Allw4 As Double = 0
            ' Each of the four filters picks the total for one ReportCode1 value, feeding
            ' AllwType1A to AllwType4A. Rows with any other report code are loaded but never
            ' written. For example, a person with rows for codes 1 and 3 gets Allw1 and Allw3
            ' filled, while Allw2 and Allw4 stay 0.
            dvPaymentA.RowFilter = "PersonID = " & dtTmp("PersonID") & "  and  ReportCode1 = 1 "
            If dvPaymentA.Count <> 0 Then
                Allw1 = Val(dvPaymentA(0).Row.Item("AmountA") & "")
            End If
            dvPaymentA.RowFilter = "PersonID = " & dtTmp("PersonID") & "  and  ReportCode1 = 2 "
            If dvPaymentA.Count <> 0 Then
                Allw2 = Val(dvPaymentA(0).Row.Item("AmountA") & "")
            End If
            dvPaymentA.RowFilter = "PersonID = " & dtTmp("PersonID") & "  and  ReportCode1 = 3 "
            If dvPaymentA.Count <> 0 Then
                Allw3 = Val(dvPaymentA(0).Row.Item("AmountA") & "")
            End If
            dvPaymentA.RowFilter = "PersonID = " & dtTmp("PersonID") & "  and  ReportCode1 = 4 "
            If dvPaymentA.Count <> 0 Then
                Allw4 = Val(dvPaymentA(0).Row.Item("AmountA") & "")
            End If

            'IN Condition Of NO ZERO TAX
            If chkNoZeroTax.Checked = True Then
                If AmountOrgA = 0 Then
                    ' The jump goes to the label at the end of this branch, which skips the insert
                    ' and moves on to the next person.
                    GoTo next_move
                End If
                'IN Condition Of NO ZERO TAX
                cExecute = New connExecute("")
                ' Each insert gets its own connExecute and transaction and is committed at once.
                ' Rows already inserted therefore stay if a later person fails.
                cExecute.BeginTransaction()
                Try
                    ' The ? placeholders can only be bound by position, so the sqlParameter_Value
                    ' calls must stay in the column order of this list. IDAllwSect is written as
                    ' the fixed text "4010" for every row.
                    cmdsqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ,TaxCPS) values( ?,?,?,?,?,?,?,?)  "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "DO", Allw1)
                    cExecute.sqlParameter_Value("@p2", "DO", Allw2)
                    cExecute.sqlParameter_Value("@p3", "DO", Allw3)
                    cExecute.sqlParameter_Value("@p4", "DO", Allw4)
                    cExecute.sqlParameter_Value("@p5", "NM", dtTmp.Item("PersonID"))
                    cExecute.sqlParameter_Value("@p6", "NV", "4010")
                    ' AmountOrgA, the E5 total, is stored as IncTax, and TaxEmployee, the E6
                    ' total, is stored as TaxCPS.
                    cExecute.sqlParameter_Value("@p7", "DO", AmountOrgA)
                    cExecute.sqlParameter_Value("@p8", "DO", TaxEmployee)
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    ' Only this one insert is rolled back. The bar is hidden here because the
                    ' rethrow ends the loop before the final hide below.
                    cExecute.Rollback()
                    XtraProgressBar1.Visible = False
                    Throw
                End Try
next_move:
            Else
                ' Without the box, every listed person gets a row, including one whose totals are
                ' all 0. The insert matches the ticked branch column for column.
                cExecute = New connExecute("")
                cExecute.BeginTransaction()
                Try
                    cmdsqlStr = "insert into PRT_TmpReportTax (AllwType1A ,AllwType2A,AllwType3A,AllwType4A ,PersonID , IDAllwSect,IncTax ,TaxCPS) values( ?,?,?,?,?,?,?,?)  "
                    cExecute.sqlStr = cmdsqlStr
                    cExecute.cmdConnection()
                    cExecute.sqlParameter_Value("@p1", "DO", Allw1)
                    cExecute.sqlParameter_Value("@p2", "DO", Allw2)
                    cExecute.sqlParameter_Value("@p3", "DO", Allw3)
                    cExecute.sqlParameter_Value("@p4", "DO", Allw4)
                    cExecute.sqlParameter_Value("@p5", "NM", dtTmp.Item("PersonID"))
                    cExecute.sqlParameter_Value("@p6", "NV", "4010")
                    cExecute.sqlParameter_Value("@p7", "DO", AmountOrgA)
                    cExecute.sqlParameter_Value("@p8", "DO", TaxEmployee)
                    cExecute.Transaction()
                    cExecute.ExecuteNonQuery("")
                    cExecute.Commit()
                Catch ex As Exception
                    ' Failure handling matches the ticked branch: roll back this insert, hide the
                    ' bar, rethrow.
                    cExecute.Rollback()
                    XtraProgressBar1.Visible = False
                    Throw
                End Try
            End If
            Days = 0
        Next

        ' Reached only when every person was inserted.
        XtraProgressBar1.Visible = False
    End Sub

End Class
