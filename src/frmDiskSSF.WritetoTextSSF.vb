' Writes a fixed-layout text file of per-person amounts for a chosen month, year and optional pay
' period, making one pass per selected branch. Each branch pass refills PRT_TmpPayment with
' candidate persons and loads them into the PersonCode table. A first loop over those persons adds
' their E7, A21 and weighted income sums to branch totals, and appends each person's query rows to
' shared DataSets. A second loop finds those rows again through DataViews and writes one "2"
' detail line per person who has an A0 payment, after a "1" header line of totals. Form-level
' fields such as TM, TY, sqlStr and the Total and TTSSF counters carry state between the steps and
' the helper calls.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json.Linq
Imports ClosedXML.Excel
Imports System.Globalization.CultureInfo
Imports System
Imports System.Data
Imports System.Globalization.DateTimeFormatInfo
Imports System.Text.RegularExpressions

Partial Public Class frmDiskSSF
    Inherits System.Windows.Forms.Form
#Region "Function"
    Private Sub WritetoTextSSF()

        Dim aProgressBar(2) As Long
        ' No separator is inserted, so the drive text must end with one: "D:\" and "ssf.txt" give
        ' "D:\ssf.txt".
        Dim FileName As String = Trim(txtDrive.Text) & Trim(txtFileName.Text)
        Dim TextLine As String
        Dim DrPerson As DataRow

        Dim DsName As DataSet
        Dim Myrec As Mydata, myRec2 As Mydata
        Myrec = New Mydata(adoConn)
        DsName = New DataSet

        myRec2 = New Mydata(adoConn)
        Dim dsWage As New DataSet

        ' When chkMaxMin is checked, every header and detail line is collected here and written
        ' only after all branch passes finish, so the first header can still be replaced.
        Dim Arr_Detail As New ArrayList
        Dim SaveFailed As Boolean = False
        Dim i As Integer = 0
        Dim MinLine As Integer = 0
        Dim MaxLIne As Integer = 0

        Line = ""

        Dim WhUser As String = ""
        Dim TmpWhUser As String
        Dim Cnt1 As Integer
        Dim Cnt2 As Integer
        Dim Cnt3 As Integer
        Dim Tmpdate As String
        Dim DateCode As Integer
        Dim TmpWh As String
        Dim WhDay As String
        Dim New_YY As String
        Dim WhQ As String

        ' Both selections are checked before the StreamWriter is created, so a rejected run does
        ' not create or truncate the output file.
        If cmbMonth.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง,
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If cmbYear.Text = "" Then
            MessageBox.Show(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.ปี & " " & Tmsg.ให้เรียบร้อย, Tmsg.แจ้ง,
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Append is False, so an existing file is overwritten. Encoding.Default is the system's
        ' default code page on .NET Framework. If the file cannot be opened, the exception leaves
        ' the method before the Try starts.
        Dim objWriter As New System.IO.StreamWriter(FileName, False, Encoding.Default)
        Try
        ' SelectedIndex is zero-based, so the first month becomes "01" and the twelfth becomes
        ' "12". TP and TY double any single quote because they are placed inside SQL string
        ' literals.
        TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        TP = Trim(ccmPeriod.Text).Replace("'", "''")
        TY = Trim(cmbYear.Text).Replace("'", "''")

        ''============ สาขา =========================
        Dim loopBranchSSF As Integer
        Dim TmpBranch As String
        TmpBranch = ""
        ' With all branches, the loop runs once per row of the BranchSSF table. Otherwise it runs
        ' once, and TmpBranch stays "" when no branch is picked, which later drops the branch
        ' filter.
        If chkBranchAll.Checked = True Then
            loopBranchSSF = ds.Tables("BranchSSF").Rows.Count
        Else
            loopBranchSSF = 1
            If cmbBranchSSF.Text <> "" Then
                TmpBranch = cmbBranchSSF.Value
            End If
        End If

        For w1 As Integer = 0 To loopBranchSSF - 1
            '============ เลือกข้าม รายการเลี้ยงชำระเบี้ยประกัน =======================
            If ChkNoPay.Checked = True Then
                ' TmpNoPay is rebuilt on every pass and added to the person, E7 and A21 queries to
                ' leave out PayTypeID 'X' rows.
                TmpNoPay = " and PRT_DataPay.PayTypeID <> 'X' "
            Else
                TmpNoPay = ""
            End If
            Dim Tw As String = ""
            Dim PPeriod As String = ""
            ' A period of "1" becomes "01". Tw filters PRT_Payment by PayPeriod and PPeriod
            ' filters PRT_ChkPayment by PPeriod. Both stay empty when no period is entered.
            If Trim(TP) <> "" Then
                Tw = " and PayPeriod = '" & TP.PadLeft(2, "0") & "' "
                PPeriod = " and PPeriod = '" & TP.PadLeft(2, "0") & "' "
            End If
            ' GetWhGroup is called before WhGroup is added to the subquery below.
            GetWhGroup()
            ' This clause limits persons to those with a ChkSSF = 1 DataPay row who also pass the
            ' user, company and group filters. Here it is prefixed with Pnt_Person for the person
            ' query. It is rebuilt with a PRT_Payment prefix before the income query.
            TmpWhUser = " And Pnt_Person.PersonID " & " in " & " (SELECT DISTINCT PNT_Person.PersonID FROM      PRT_DataPay INNER JOIN    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkSSF = 1  and  " & _
                        WhereUser & WhereCompany & WhGroup & " ) "

            ' This clause leaves out persons already recorded in PRT_ChkPayment for the same
            ' month, year, ChkSSF flag and period. It is rebuilt twice more below with a different
            ' table prefix, so that it matches the query it is appended to.
            TmpWh = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and " & "PYear = '" & TY & "' and ChkSSF = 1 " & PPeriod & " ) "
            '---------------------------------------------------------------------------------
            '------------------- ตรวจสอบส่วนที่ไม่โอนเงิน----------->2551-09-20----------
            '---------------------------------------------------------------------------------
            sqlStr = " delete PRT_TmpPayment "
            ' The temporary table is emptied on every branch pass. The person query inner-joins
            ' PRT_TmpPayment, so only the persons inserted next can appear.
            cmdExecute(sqlStr)

            ' With ChkNoZero checked, candidates are persons with a non-zero E7 amount. Otherwise
            ' any person with an A0 row qualifies. Both variants require notawi50 <> 1 and the
            ' company.
            If ChkNoZero.Checked = True Then
                sqlStr = " Insert into PRT_TmpPayment (PersonID) select distinct personid from        PRT_Payment where   PRT_payment.PayMonth  = '" & TM & "'" & _
                         "      and PRT_payment.PayYear = '" & TY & "'  " & Tw & _
                         "  and (incomeauto ='E7'   and amount <> 0) " & _
                         " and   personid in (select personid from PNT_Person where companyid = " & CompanyID & ") and  notawi50 <> 1 " & _
                         TmpWh
                cmdExecute(sqlStr)
            Else
                sqlStr = " Insert into PRT_TmpPayment (PersonID) select distinct personid from        PRT_Payment where   PRT_payment.PayMonth  = '" & TM & "'" & _
                         "      and PRT_payment.PayYear = '" & TY & "'  " & Tw & _
                         "  and incomeauto ='A0'   " & _
                         "and   personid in (select personid from PNT_Person where companyid = " & CompanyID & ") and  notawi50 <> 1 " & _
                         TmpWh
                cmdExecute(sqlStr)
            End If
            '-----------------------------------------------------------------------------------------------------
            '-----------------------------------------------------------------------------------------------------
            TmpWh = " and PNT_Person.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and " & "PYear = '" & TY & "' and ChkSSF = 1 " & PPeriod & " ) "
            '================================================================================================
            SEQ = 0
            CompanyCode = Trim(txtComCode.Text)
            BranchCode = Trim(txtBranchCode.Text)

            If chkBranchAll.Checked = True Then
                ' In all-branch mode each pass takes its branch ID from row w1. In single-branch
                ' mode TmpBranch keeps the combo value set before the loop.
                TmpBranch = ds.Tables("BranchSSF").Rows(w1).Item("BranchSSFID")
                TmpBranchSSF = ""
                TmpBranchSSF = " and PRT_DataPay.BranchSSFID " & "= " & " '" & Replace(TmpBranch, "'", "''") & "' "
            Else
                TmpBranchSSF = ""
                If cmbBranchSSF.Text <> "" Then
                    TmpBranchSSF = " and PRT_DataPay.BranchSSFID " & "= " & " '" & Replace(TmpBranch, "'", "''") & "' "
                End If
            End If
            ' Every filter built above narrows this list, and the list is ordered by PersonCode.
            ' Its rows drive both loops and supply the SSFID, initial and name columns for the
            ' detail lines.
            sqlStr = " SELECT DISTINCT         PNT_Person.PersonID , PNT_Person.SSFID, PNT_Person.PersonCode, PNM_Initial.InitialCode, PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE, PNT_Person.LnameE, PNT_Person.ChkNation " & _
                     "  FROM         PNT_Person INNER JOIN                       PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID INNER JOIN                      PRT_TmpPayment ON PNT_Person.PersonID = PRT_TmpPayment.PersonID  where   PRT_DataPAy.chkssf  = 1  " & _
                     "  and  " & WhereUser & WhereCompany & TmpNoPay & TmpBranchSSF & TmpWh & TmpWhUser & " Order by PNT_Person.PersonCode  "

            Try
                ' DataTableCollection returns Nothing for a table that has not been filled yet.
                ' The empty Catch absorbs the resulting error on a first run and lets the fill
                ' create the table.
                dsPersonCode.Tables("PersonCode").Clear()
            Catch ex As Exception
            End Try
            daPersonCode.GetDataset(dsPersonCode, sqlStr, "PersonCode")

            ' These three tables are cleared once per branch, not once per person. During the loop
            ' they build up one row per person, and the second loop relies on that.
            Try
                dsEmpSSF.Tables("EmpSSF").Clear()
            Catch ex As Exception
            End Try
            Try
                dsComSSF.Tables("ComSSF").Clear()
            Catch ex As Exception
            End Try
            Try
                dsConfigCom.Tables("ConfigCom").Clear()
            Catch ex As Exception
            End Try

            '======================================================================================================================
            TmpWhUser = " And PRT_Payment.PersonID " & " in " & " (SELECT DISTINCT PNT_Person.PersonID FROM      PRT_DataPay INNER JOIN    PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN                      PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN                      PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN                      PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN                      PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN                      PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN                      PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkSSF = 1  and  " & _
                        WhereUser & WhereCompany & WhGroup & " ) "
            Try
                dsIncomeSSF.Tables("IncSSF").Clear()
            Catch ex As Exception
            End Try
            sqlStr = "SELECT PR_ConfigCompany.SSFCom,      PR_ConfigPayroll.ssfemppay , ssfcompay ,BranchSSFID , SSFEmpPay   FROM PR_ConfigCompany INNER JOIN PR_ConfigPayroll ON PR_ConfigPayroll.ID_Company = PR_ConfigCompany.ID_Company  where  PR_ConfigCompany.id_company = '" & CompanyID & "' "
            daConfigCom.GetDataset(dsConfigCom, sqlStr, "ConfigCom")
            '====== ค้นหา Max Min ============================
            aProgressBar(0) = 0
            aProgressBar(1) = 0
            aProgressBar(2) = 0
            ' The person count is the progress denominator. For example, after 3 of 12 persons,
            ' Int(3 / 12 * 100) gives 25.
            aProgressBar(0) = dsPersonCode.Tables("PersonCode").Rows.Count
            XtraProgressBar1.Visible = True
            XtraProgressBar1.BarValue = 0

            ' Branch totals start at zero on every pass. The TTSSF counters are not reset here, so
            ' they keep adding across all branch passes.
            TotalComSSF = 0
            TotalEmpSSF = 0
            TotalEmp = 0
            TotalWage = 0
            TotalSSF = 0

            ' Third form of the exclusion clause, prefixed with Prt_Payment for the per-person
            ' payment queries.
            TmpWh = " and Prt_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and " & "PYear = '" & TY & "' and ChkSSF = 1 " & PPeriod & " ) "
            Cnt1 = 0 : Cnt2 = 0 : Cnt3 = 0

            '==== Inserst detail in text line ================================
            sqlStr = " Select * From PR_ConfigPayroll where id_company = " & CompanyID & "  "
            Try
                dsWage.Tables("MaxMin").Clear()
            Catch ex As Exception
            End Try
            myRec2.GetDataset(dsWage, sqlStr, "MaxMin")


            ' First pass. It sums every person into the branch totals, and TotalEmp counts each
            ' person row even when that person's sums turn out to be zero.
            For Each dr In dsPersonCode.Tables("PersonCode").Rows
                Application.DoEvents()
                aProgressBar(1) = aProgressBar(1) + 1
                If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                    XtraProgressBar1.BarValue = Int(aProgressBar(1) / aProgressBar(0) * 100)
                    XtraProgressBar1.TextBegin = dr("PersonCode") & "  "
                    XtraProgressBar1.BarPerformStep()
                End If

                sqlStr = " SELECT distinct PersonCode   FROM         PNT_Person INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID where  (NoTawi50 = 0 or NoTawi50 is null ) and Paymonth =  '" & TM & "'  and Payyear =  '" & TY & "'   " & _
                         Tw & " and  (PRT_DataPay.ChkSSF = 1) and amount <> 0 and PRT_Payment.PersonID = " & dr("PersonID") & "  " & TmpWh & WhereCompany
                Try
                    ds.Tables("Payment").Clear()
                Catch ex As Exception
                End Try
                da.GetDataset(ds, sqlStr, "Payment")
                ' WhDay narrows the E7, A21 and income queries to the current person.
                WhDay = " and PRT_Payment.PersonID = " & dr("PErsonID") & " "
                TotalEmp = TotalEmp + 1
                TTSSFCount = TTSSFCount + 1

                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as SumSSF    FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  where  PRT_DataPAy.ChkSSF =1  and (NoTawi50 = 0 or NoTawi50 is null ) and (IncomeAuto = 'E7' )  and PayMonth = '" & TM & "' and PayYear = '" & TY & "'   " & _
                         Tw & " and  " & WhereUser & WhereCompany & TmpNoPay & TmpBranchSSF & WhDay & " Group by PRT_Payment.PersonID "
                Try
                    ' The row count is taken before the fill. Because the table is not cleared per
                    ' person, a grown count means this person's grouped row was appended, and that
                    ' row is the last one.
                    Cnt1 = dsEmpSSF.Tables("EmpSSF").Rows.Count
                Catch ex As Exception
                End Try
                daEmpSSF.GetDataset(dsEmpSSF, sqlStr, "EmpSSF")


                Dim Money As Double = 0
                If dsEmpSSF.Tables("EmpSSF").Rows.Count <> Cnt1 Then
                    ' Appending an empty string before Val turns a DBNull sum into 0 instead of
                    ' raising an error.
                    Money = Val(dsEmpSSF.Tables("EmpSSF").Rows(dsEmpSSF.Tables("EmpSSF").Rows.Count - 1)("SumSSF") & "")
                End If
                TotalEmpSSF = TotalEmpSSF + Money

                ' Same approach as the E7 sum, using IncomeAuto 'A21' and its own counter Cnt2.
                sqlStr = " Select PRT_Payment.Personid , Sum(Amount) as ComSSF  FROM         PNT_Person INNER JOIN    PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID INNER JOIN  PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID  where  PRT_DataPAy.chkSSF = 1 and (NoTawi50 = 0 or NoTawi50 is null )   and (IncomeAuto = 'A21' )  and PayMonth = '" & TM & "' and PayYear = '" & TY & "'   " & _
                         Tw & " and  " & WhereUser & WhereCompany & TmpNoPay & TmpBranchSSF & WhDay & " Group by PRT_Payment.PersonID "

                Try
                    Cnt2 = dsComSSF.Tables("ComSSF").Rows.Count
                Catch ex As Exception

                End Try
                daComSSF.GetDataset(dsComSSF, sqlStr, "ComSSF")
                Money = 0

                If dsComSSF.Tables("ComSSF").Rows.Count <> Cnt2 Then
                    Money = Val(dsComSSF.Tables("ComSSF").Rows(dsComSSF.Tables("ComSSF").Rows.Count - 1)("ComSSF") & "")
                End If
                TotalComSSF = TotalComSSF + Money
                '-------------------------------- ฐานเงินเดือน ----------------------------------------
                If chkMaxMin.Checked = True Then
                    ' Income is each Amount multiplied by its PR_ConfigIncome.IncomeTypeNum
                    ' weight, so the sign and scale of each income type come from that setting.
                    ' The capped variant only adds a conversion to numeric(18,4).
                    sqlStr = "SELECT prt_payment.personid ,convert(numeric(18,4),SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) )as SumIncSSF  FROM         PRT_Payment INNER JOIN   PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  where(prt_Payment.ChkSSF = 1) and (NoTawi50 = 0 or NoTawi50 is null ) and PayMonth = '" & TM & "' and PayYear = '" & TY & "'    " & _
                              Tw & " and PR_ConfigIncome.ID_Company = " & CompanyID & " " & TmpNoPay & TmpBranchSSF & TmpWhUser & WhDay & TmpWh & _
                              "   and prt_payment.personid in ( select personid from pnt_person where CompanyID = " & CompanyID & "  ) group by prt_payment.personid "
                Else
                    sqlStr = "SELECT prt_payment.personid ,SUM(PRT_Payment.Amount * PR_ConfigIncome.IncomeTypeNum) as SumIncSSF FROM         PRT_Payment INNER JOIN   PRT_DataPay ON PRT_Payment.PersonID = PRT_DataPay.PersonID INNER JOIN   PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto  where(prt_Payment.ChkSSF = 1) and (NoTawi50 = 0 or NoTawi50 is null ) and PayMonth = '" & TM & "' and PayYear = '" & TY & "'    " & _
                             Tw & " and PR_ConfigIncome.ID_Company = " & CompanyID & " " & TmpNoPay & TmpBranchSSF & TmpWhUser & WhDay & TmpWh & _
                             "   and prt_payment.personid in ( select personid from pnt_person where CompanyID = " & CompanyID & "  ) group by prt_payment.personid "
                End If
                Try
                    Cnt3 = dsIncomeSSF.Tables("IncSSF").Rows.Count
                Catch ex As Exception
                End Try
                daIncomeSSF.GetDataset(dsIncomeSSF, sqlStr, "IncSSF")
                Money = 0
                ' Here a new row is detected with > rather than <>. Without a new row, Money stays
                ' 0.
                If dsIncomeSSF.Tables("IncSSF").Rows.Count > Cnt3 Then
                    Money = Val(dsIncomeSSF.Tables("IncSSF").Rows(dsIncomeSSF.Tables("IncSSF").Rows.Count - 1)("SumIncSSF") & "")
                    If chkMaxMin.Checked = True Then
                        ' Clamping: with an example max of 500 and min of 50, a sum of 800 becomes
                        ' 500, a sum of 20 becomes 50, and a sum of 0 or below becomes 0 rather
                        ' than being raised to the minimum.
                        If Money > dsWage.Tables("MaxMin").Rows(0)("SSF_SalaryMax") Then
                            Money = dsWage.Tables("MaxMin").Rows(0)("SSF_SalaryMax")
                        ElseIf Money < dsWage.Tables("MaxMin").Rows(0)("SSF_SalaryMin") Then
                            If Money <= 0 Then
                                Money = 0
                            Else
                                Money = dsWage.Tables("MaxMin").Rows(0)("SSF_SalaryMin")
                            End If
                        End If
                    End If
                End If
                '--------------------------------------------------------------
                If Money < 0 Then Money = 0
                TotalWage = TotalWage + Money

                '==============================================
            Next
            ' Each total is rounded to two decimals and then scaled to whole hundredths: 1234.5
            ' formats as "1234.50" and becomes 123450. chk135 picks the widths passed to ChkSpace,
            ' which are 14, 12, 12 and 15 here and 12, 10, 10 and 12 otherwise.
            If TotalWage < 0 Then TotalWage = 0
            If chk135.Checked = True Then
                TotalSSF = Format(Val(TotalComSSF) + Val(TotalEmpSSF), "#0.00") * 100
                TotalSSF = ChkSpace(TotalSSF, 14, "0")
                TotalComSSF = Format(Val(TotalComSSF), "#0.00") * 100
                TotalComSSF = ChkSpace(TotalComSSF, 12, "0")
                TotalEmpSSF = Format(Val(TotalEmpSSF), "#0.00") * 100
                TotalEmpSSF = ChkSpace(TotalEmpSSF, 12, "0")
                TotalWage = Format(Val(TotalWage), "#0.00") * 100
                TotalWage = ChkSpace(TotalWage, 15, "0")
            Else
                TotalSSF = Format(Val(TotalComSSF) + Val(TotalEmpSSF), "#0.00") * 100
                TotalSSF = ChkSpace(TotalSSF, 12, "0")
                TotalComSSF = Format(Val(TotalComSSF), "#0.00") * 100
                TotalComSSF = ChkSpace(TotalComSSF, 10, "0")
                TotalEmpSSF = Format(Val(TotalEmpSSF), "#0.00") * 100
                TotalEmpSSF = ChkSpace(TotalEmpSSF, 10, "0")
                TotalWage = Format(Val(TotalWage), "#0.00") * 100
                TotalWage = ChkSpace(TotalWage, 12, "0")
            End If

            ' From here TotalEmp holds the string returned by ChkSpace. The "000000" test below
            ' relies on that result for a count of zero.
            TotalEmp = Val(TotalEmp)
            TotalEmp = ChkSpace(TotalEmp, 6, "0")

            '===== ตรวจสอบ message box======================
            Try
                ' With no persons in the branch, no header is written. The detail loop then has no
                ' rows either, since both come from PersonCode.
                If TotalEmp = "000000" Then
                Else
                    PrepareHeadData()
                    ' Exit Sub inside the Try still runs the Finally, so the writer is closed. The
                    ' success message is skipped.
                    If HeadFailed Then XtraProgressBar1.Visible = False : Exit Sub
                    ' Fields are joined with no separators, so each piece must already have its
                    ' fixed width. ComSSFID, PayDate, PayPeriod, ComName and Rate are read as they
                    ' stand after PrepareHeadData runs.
                    TextLine = "1" & ComSSFID & _
                             ChkSpace(TmpBranch, 6, "0") & _
                             PayDate & _
                             PayPeriod & _
                             ComName & _
                             Rate & _
                             TotalEmp & _
                             TotalWage & _
                             TotalSSF & _
                             TotalEmpSSF & _
                             TotalComSSF
                    If chkMaxMin.Checked = True Then
                        Arr_Detail.Add(TextLine)
                    Else
                        objWriter.WriteLine(TextLine)
                    End If
                End If
                Line = ""
                Dim TotalMoneySSF As Double = 0
                aProgressBar(0) = 0
                aProgressBar(1) = 0
                aProgressBar(2) = 0
                ' The padded TotalEmp string is converted back to a number here. Only persons with
                ' an A0 payment advance the counter, so the bar can stop short of full.
                aProgressBar(0) = TotalEmp
                XtraProgressBar1.Visible = True
                XtraProgressBar1.BarValue = 0

                ' The DataViews filter the tables that built up during the first pass. This lets
                ' each person's sums be found again without running the queries a second time.
                Dim dvPersonCode As New DataView(dsPersonCode.Tables("Personcode"))
                Dim dvEmpSSF As New DataView(dsEmpSSF.Tables("EmpSSF"))
                Dim dvComSSF As New DataView(dsComSSF.Tables("ComSSF"))
                Dim dvIncomeSSF As New DataView(dsIncomeSSF.Tables("IncSSF"))
                TmpMoneyDV = 0
                Dim mMoneyDV As Double = 0
                For Each DrPerson In dsPersonCode.Tables("PersonCode").Rows
                    ' A detail line is written only when the person has at least one A0 payment
                    ' row for the month and year.
                    sqlStr = " SELECT distinct PersonCode   FROM         PNT_Person INNER JOIN                      PRT_Payment ON PNT_Person.PersonID = PRT_Payment.PersonID INNER JOIN                      PRT_DataPay ON PNT_Person.PersonID = PRT_DataPay.PersonID where incomeauto = 'A0' and Paymonth =  '" & TM & "'  and Payyear =  '" & TY & "'   " & _
                             "and  (PRT_DataPay.ChkSSF = 1)  and PRT_Payment.PersonID = " & DrPerson("PersonID") & "  "

                    Try
                        ds.Tables("Payment").Clear()
                    Catch ex As Exception

                    End Try
                    da.GetDataset(ds, sqlStr, "Payment")
                    If ds.Tables("Payment").Rows.Count > 0 Then
                        Application.DoEvents()
                        aProgressBar(1) = aProgressBar(1) + 1
                        If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                            XtraProgressBar1.BarValue = Int(aProgressBar(1) / aProgressBar(0) * 100)
                            XtraProgressBar1.TextBegin = DrPerson("PersonCode") & "  "
                            XtraProgressBar1.BarPerformStep()
                        End If

                        '--------------------------------------------------------------------------
                        dvPersonCode.RowFilter = "PersonID = " & DrPerson("PersonID") & " "
                        SSFID = dvPersonCode(0).Row("SSFID") & ""
                        PreFIX = dvPersonCode(0).Row("InitialCode") & ""
                        ' When ChkNation is True the English names are used; otherwise the Thai
                        ' names are used.
                        If DrPerson("ChkNation") = True Then
                            FName = dvPersonCode(0).Row("FNameE") & ""
                            LName = dvPersonCode(0).Row("LNameE") & ""
                        Else
                            FName = dvPersonCode(0).Row("FNameT") & ""
                            LName = dvPersonCode(0).Row("LNameT") & ""
                        End If
                        dvEmpSSF.RowFilter = "PersonID = " & DrPerson("PersonID") & " "

                        ' A person with no grouped E7 or A21 row gets 0, so a missing sum never
                        ' stops the line from being written.
                        If dvEmpSSF.Count > 0 Then
                            EmpSSF = Val(dvEmpSSF(0).Row("SumSSF") & "")
                            TmpMoneyDV = TmpMoneyDV + EmpSSF
                        Else
                            EmpSSF = 0
                        End If
                        TotalMoneySSF = TotalMoneySSF + EmpSSF
                        TTSSF = TTSSF + EmpSSF

                        dvComSSF.RowFilter = "PersonID = " & DrPerson("PersonID") & " "
                        If dvComSSF.Count > 0 Then
                            ComSSF = Val(dvComSSF(0).Row("ComSSF") & "")
                        Else
                            ComSSF = 0
                        End If
                        TTSSFCom = TTSSFCom + ComSSF
                        dvIncomeSSF.RowFilter = "PersonID = " & DrPerson("PersonID") & " "

                        ' This applies the same clamping as the first pass, so each detail wage
                        ' agrees with the wage that went into the header total.
                        If dvIncomeSSF.Count > 0 Then
                            IncSSF = Val(dvIncomeSSF(0).Row("SumIncSSF") & "")
                            If chkMaxMin.Checked = True Then
                                If IncSSF > dsWage.Tables("MaxMin").Rows(0)("SSF_SalaryMax") Then
                                    IncSSF = dsWage.Tables("MaxMin").Rows(0)("SSF_SalaryMax")
                                ElseIf IncSSF < dsWage.Tables("MaxMin").Rows(0)("SSF_SalaryMin") Then
                                    If IncSSF <= 0 Then
                                        IncSSF = 0
                                    Else
                                        IncSSF = dsWage.Tables("MaxMin").Rows(0)("SSF_SalaryMin")
                                    End If
                                End If
                            End If
                        Else
                            IncSSF = 0
                        End If

                        If IncSSF < 0 Then IncSSF = 0
                        mMoneyDV = mMoneyDV + IncSSF
                        TTSSFInc = TTSSFInc + IncSSF
                        ' PrepareDetailData is called after SSFID, the names, EmpSSF and IncSSF
                        ' are set. The Wage value and the other fields are then read as they stand
                        ' to build the line.
                        PrepareDetailData()


                        ' Detail records start with "2". The trailing padding is 27 spaces with
                        ' chk135 and 29 without, following the same layout switch as the header
                        ' widths.
                        If chk135.Checked = True Then
                            TextLine = "2" & SSFID & _
                                    PreFIX & _
                                    FName & _
                                    LName & _
                                    Wage & _
                                    EmpSSF & Space(27)
                        Else
                            TextLine = "2" & SSFID & _
                                    PreFIX & _
                                    FName & _
                                    LName & _
                                    Wage & _
                                    EmpSSF & Space(29)
                        End If

                        If chkMaxMin.Checked = True Then
                            Arr_Detail.Add(TextLine)
                        Else
                            objWriter.WriteLine(TextLine)
                        End If

                    End If
                Next
                XtraProgressBar1.Visible = False
            Catch Exp As Exception
                SaveFailed = True
                MsgBox(Err.Description)
            End Try
        Next

        If chkMaxMin.Checked = True Then
            ' In single-branch mode, the buffered first line is replaced by a header rebuilt from
            ' the final totals. An empty buffer is left as it is.
            If chkBranchAll.Checked = False Then
                TextLine = "1" & ComSSFID & _
                                  TmpBranch & _
                                  PayDate & _
                                  PayPeriod & _
                                  ComName & _
                                  Rate & _
                                  TotalEmp & _
                                  TotalWage & _
                                  TotalSSF & _
                                  TotalEmpSSF & _
                                  TotalComSSF
                If Arr_Detail.Count > 0 Then
                    Arr_Detail.Item(0) = TextLine
                End If
            End If
            ' All buffered lines are written here in the order they were produced, across all
            ' branch passes.
            For i = 0 To Arr_Detail.Count - 1
                objWriter.WriteLine(Arr_Detail.Item(i))
            Next
            ' The form shows the totals that built up over every pass. For example, "#,##0.00#"
            ' shows 5.5 as "5.50".
            txtCnt.Text = TTSSFCount
            ' "#,##0.00#" shows at least one integer digit and two or three decimals. For
            ' example, 5.5 shows as "5.50" and 1234.567 as "1,234.567".
            txtEmpSSF.Text = Format(TTSSF, "#,##0.00#")
            txtComSSF.Text = Format(TTSSFCom, "#,##0.00#")
            txtTotalWage.Text = Format(TTSSFInc, "#,##0.00#")
            objWriter.Close()
        Else
            txtCnt.Text = TTSSFCount
            txtEmpSSF.Text = Format(TTSSF, "#,##0.00#")
            txtComSSF.Text = Format(TTSSFCom, "#,##0.00#")
            txtTotalWage.Text = Format(TTSSFInc, "#,##0.00#")
            objWriter.Close()
        End If
        ' The success message appears only when no branch pass failed.
        If Not SaveFailed Then MsgBox("บันทึกเรียบร้อย", MsgBoxStyle.OkOnly, "")
        Finally
            ' Close also runs on the early exit and after an error. A second Close on a
            ' StreamWriter that is already closed has no further effect.
            objWriter.Close()
        End Try

    End Sub
#End Region

    ' Members this part uses whose own copy is not in the source, taken from frmDiskPFAIA.
    Dim TmpNoPay As String
End Class
