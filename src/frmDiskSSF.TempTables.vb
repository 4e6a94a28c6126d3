' Builds the social security report rows for one month, year and optional period of the current
' company. InsertReportSSF first empties PRT_TmpReportSSF for the company's people. It then calls
' InsertTmpPayment to list in PRT_TmpPayment each person with a qualifying payment line. Next it
' reads back those people who also have SSF-flagged pay data and are not already marked in
' PRT_ChkPayment. For each of them it sums payments by income type and writes one base amount and
' one E7 total per person in a single transaction. Both methods share the form's progress bar and
' the form-level sqlStr, cExecuteBUT, ds and da, so they must run one after the other on the UI
' thread.
Option Compare Text
Partial Public Class frmDiskSSF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When checked, each person's base amount is held between SSF_SalaryMin and SSF_SalaryMax from
    ''' the company's payroll configuration before it is written.
    ''' </summary>
    Friend WithEvents chkMaxMin As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Chooses which payment lines qualify a person: when checked, nonzero E7 lines; otherwise any
    ''' A0 line.
    ''' </summary>
    Friend WithEvents ChkNoZero As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Reads the month, period, year, branch and filter checkboxes from the form and rebuilds
    ''' PRT_TmpReportSSF. When no person qualifies it exits early without showing the progress bar,
    ''' and the table stays emptied.
    ''' </summary>
    Sub InsertReportSSF()
        Dim da2 As New Mydata(adoConn)
        Dim dr As DataRow
        Dim ds2 As New DataSet
        Dim da3 As New Mydata(adoConn)
        Dim dc2 As New DataSet
        Dim da5 As New Mydata(adoConn)
        Dim ds3 As New DataSet
        ' SelectedIndex is zero-based, so index 2 gives Str(3) = " 3", trimmed to "3" and padded
        ' to "03", the two-digit form that PayMonth and PMonth are compared against.
        TM = Trim(Str(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        ' Quotes are doubled because TP and TY are spliced into SQL string literals below.
        TP = Trim(cmbPeriod.Text).Replace("'", "''")
        TY = cmbYear.Text.Replace("'", "''")
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        ' The delete is committed in its own transaction before any new rows are built, so it
        ' stays in effect even if the later insert transaction does not commit.
        cmdsqlStr = "delete From PRT_TmpReportSSF where personid in (select personid from PNT_Person where companyid = " & CompanyID & ")   "
        cExecute.sqlStr = cmdsqlStr
        cExecute.cmdConnection()
        cExecute.Transaction()
        cExecute.ExecuteNonQuery("")
        cExecute.Commit()
        Dim ds4 As DataSet
        Dim opv1 As DataView
        Dim opv2 As DataView
        Dim opv3 As DataView
        Dim i As Double
        Dim duplicate As Boolean
        Dim row1 As Integer
        Dim current1 As Double
        Dim row As Integer
        Dim zAmount As Double
        Dim Personcmd As Long()
        Dim m, s, sqltmp, Dateup As String
        Dim PayPeriod, BranchSSF As Long
        Dim CurPayRoll, PayRoll, KeyID, PNPayRoll, IncCode, Amt, Sal As String, CurDeduct As Double
        Dim sqlRe1 As String
        Dim WR2 As String = " and PRT_Payment.Personid not In (Select Personid from PRT_ChkPayment where  PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkSSF = 1) "
        Dim tmpPeriod As String = ""
        Dim tmpDPeriod As String = ""
        ' With no period chosen both filters stay empty and all periods of the month are included;
        ' a period of "1" becomes "01".
        If Trim(TP) <> "" Then
            tmpPeriod = " and PayPeriod = '" & TP.PadLeft(2, "0") & "' "
            tmpDPeriod = " and PPeriod = '" & TP.PadLeft(2, "0") & "' "
        End If
        Dim strOrder As String = ""
        Dim tmp As String = ""
        If cmbBranchSSF.Text <> "" Then
            tmp = " and PRT_DataPay.BranchSSFID =  '" & cmbBranchSSF.Value & "' "
        End If
        Dim SsfWhere As String = " And PNT_Person.PersonID  in  (SELECT DISTINCT PNT_Person.PersonID FROM         PRT_DataPay INNER JOIN                      PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN    PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN  COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company LEFT OUTER JOIN     PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN   PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN        PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN  PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN  PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID LEFT OUTER JOIN     PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID Where  PRT_Datapay.ChkSSF = 1  and  " & WhereUser & WhereCompany & Wh & " ) "

        Dim da_ssf As New Mydata(adoConn)
        Dim ds_ssf As New DataSet
        Dim sqlStringCmd3 As String = " Group by  PNT_Person.PersonCode , Pnt_Person.PersonID "
        Dim sqlselectname As String = " sum(Amount) as AmountA ,PNT_Person.PersonCode ,PNT_Person.PersonID  "
        Dim sqlselectgroup As String = " PNT_Person.PersonCode ,PNT_Person.PersonID  "
        Dim sqlselect3 As String = " Order by PNT_Person.PersonCode ,  Pnt_Person.PersonID "
        Dim tmp1 As String = "  "

        ReDim Personcmd(2)

        Dim da_MaxMin As New Mydata(adoConn)
        Dim ds_MaxMin As New DataSet

        Try
            ds2.Tables("PaymentSSFA").Clear()
        Catch ex As Exception
        End Try
        Try
            dc2.Tables("PaymentSSFE").Clear()
        Catch ex As Exception
        End Try
        Try
            ds3.Tables("PaymentSSF").Clear()
        Catch ex As Exception
        End Try
        Try
            ds_ssf.Tables("P").Clear()
        Catch ex As Exception
        End Try
        ' When no branch is chosen tmp_BS stays Nothing, which VB concatenates as an empty string,
        ' so the branch filter drops out of the query.
        Dim tmp_BS As String
        If cmbBranchSSF.Text <> "" Then
            tmp_BS = " and  BranchSSFID = '" & cmbBranchSSF.Value & "' "
        End If

        ' Excludes people already flagged with ChkSSF = 1 in PRT_ChkPayment for this month, year
        ' and, if given, period. It ends in "and" so the next condition can follow directly.
        Dim SsfWhere1 As String = "   PNT_Person.PersonID  not In (Select Personid from PRT_ChkPayment   where    PMonth = '" & TM & "' and PYear = '" & TY & "' and ChkSSF = 1  " & tmpDPeriod & "   )   and "

        ' PRT_TmpPayment is emptied before InsertTmpPayment refills it; the person query below
        ' inner-joins it, so leftover rows would let earlier people through.
        sqlStr = " delete PRT_TmpPayment "
        cmdExecute(sqlStr)
        ' Both branches start with "where", which InsertTmpPayment needs because it appends the
        ' clause right after FROM and then adds "and PersonID=".
        If ChkNoZero.Checked = True Then
            sqlStr = " where   PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "'  " & tmpPeriod & "   and (incomeauto ='E7'   and amount <> 0)  and  PRT_payment.notawi50 <> 1   "
        Else
            sqlStr = " where   PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "'  " & tmpPeriod & "  and PRT_payment.incomeauto ='A0'  and  PRT_payment.notawi50 <> 1   "
        End If
        InsertTmpPayment(sqlStr, tmpDPeriod)
        Dim tmpd As String = "        LEFT OUTER JOIN  PNM_Cmb3 ON PNT_Person.Cmb3ID = PNM_Cmb3.Cmb3ID LEFT OUTER JOIN  PNM_Cmb2 ON PNT_Person.Cmb2ID = PNM_Cmb2.Cmb2ID LEFT OUTER JOIN  PNM_Cmb1 ON PNT_Person.Cmb1ID = PNM_Cmb1.Cmb1ID LEFT OUTER JOIN     PNM_Cmb6 ON PNT_Person.cmb6ID = PNM_Cmb6.cmb6ID LEFT OUTER JOIN   PNM_Cmb5 ON PNT_Person.Cmb5ID = PNM_Cmb5.Cmb5ID LEFT OUTER JOIN   PNM_Cmb4 ON PNT_Person.Cmb4ID = PNM_Cmb4.Cmb4ID "
        ' DISTINCT collapses repeated rows from the PRT_DataPay and PRT_TmpPayment joins to one
        ' per person. The ORDER BY on PersonCode sets the order in which people are processed and
        ' shown on the bar.
        Dim SqlstrP As String = " SELECT distinct " & sqlselectgroup & _
                         "         FROM         PRT_DataPay INNER JOIN                       PNT_Person ON PRT_DataPay.PersonID = PNT_Person.PersonID INNER JOIN                      PRM_PayType ON PRT_DataPay.PayTypeID = PRM_PayType.PayTypeID INNER JOIN                      COM_Company ON PNT_Person.CompanyID = COM_Company.ID_Company INNER JOIN                      PRT_TmpPayment ON PRT_DataPay.PersonID = PRT_TmpPayment.PersonID LEFT OUTER JOIN                       PNM_Initial ON PNT_Person.InitialID = PNM_Initial.InitialID LEFT OUTER JOIN                      PNM_Position ON PNT_Person.PositionID = PNM_Position.PositionID LEFT OUTER JOIN                      PNM_EmpType ON PNT_Person.EmpTypeID = PNM_EmpType.EmpTypeID LEFT OUTER JOIN                      PRM_BankName ON PRT_DataPay.BankNameID = PRM_BankName.BankNameID LEFT OUTER JOIN                      PRM_BranchBank ON PRT_DataPay.BranchBankID = PRM_BranchBank.BranchBankID  " & _
                         tmpd & "  Where    " & SsfWhere1 & " PRT_Datapay.ChkSSF = 1  and  " & WhereUser & WhereCompany & Wh & tmp_BS & TmpNation & sqlselect3

        da_ssf.GetDataset(ds_ssf, SqlstrP, "P")

        If ds_ssf.Tables("P").Rows.Count <= 0 Then
            Exit Sub
        End If
        ' Personcmd(0) holds the person count and Personcmd(1) the steps done; Personcmd(2) is
        ' only reset.
        Personcmd(0) = 0
        Personcmd(1) = 0
        Personcmd(2) = 0
        Personcmd(0) = ds_ssf.Tables("P").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        i = 0
        ' Each person advances Personcmd(1) twice, so the bar is Personcmd(1) / (count * 2) * 100.
        ' With 50 people the first step shows Int(1 / 100 * 100) = 1 and the last shows 100.
        For Each dr1 As DataRow In ds_ssf.Tables("P").Rows
            Application.DoEvents()
            Personcmd(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(Personcmd(1) / (Personcmd(0) * 2) * 100)
                XtraProgressBar1.TextBegin = dr1("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            tmp1 = " "
            tmpd = " And PRT_Payment.PersonID = " & dr1("PersonID")
            ' AmountA sums this person's type A incomes that are flagged Chkssf = 1 and not
            ' excluded by NoTawi50, using the company's own PR_ConfigIncome rows.
            sqlRe1 = "SELECT sum(Amount) as AmountA ,PersonID FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "' " & tmpPeriod & " and   Chkssf = 1  and (NoTawi50 = 0 or NoTawi50 is null )  and IncomeType = 'A'    " & tmpd & " Group by  PRT_Payment.PersonId order by PRT_Payment.PersonId "
            sqlStr = sqlRe1
            ' The three datasets are reused for every person and later filtered by PersonID, so
            ' the loop depends on each call adding the person's row to the same named table.
            da2.GetDataset(ds2, sqlStr, "PaymentSSFA")
            ' AmountE sums the type E incomes under the same filters; the second pass subtracts it
            ' from AmountA.
            sqlRe1 = "SELECT sum(Amount) as AmountE ,PersonID FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "' " & tmpPeriod & "  and   Chkssf = 1  and (NoTawi50 = 0 or NoTawi50 is null )  and IncomeType = 'E'    " & tmpd & " Group by  PRT_Payment.PersonId order by PRT_Payment.PersonId "

            sqlStr = sqlRe1
            da3.GetDataset(dc2, sqlStr, "PaymentSSFE")

            ' IncSSF is the person's E7 total, taken without the Chkssf or income type filters
            ' used above.
            sqlRe1 = "SELECT sum(Amount) as IncSSF,PersonID FROM PRT_Payment INNER JOIN PR_ConfigIncome ON PRT_Payment.IncomeAuto = PR_ConfigIncome.IncomeAuto where  PR_ConfigIncome.ID_Company = " & CompanyID & " and  PRT_payment.PayMonth  = '" & TM & "'      and PRT_payment.PayYear = '" & TY & "'  " & tmpPeriod & " and (NoTawi50 = 0 or NoTawi50 is null )  and   PRT_Payment.IncomeAuto = 'E7' " & tmpd & " Group by  PRT_Payment.PersonId  order by PRT_Payment.PersonId "

            sqlStr = sqlRe1
            da5.GetDataset(ds3, sqlStr, "PaymentSSF")

            Application.DoEvents()
            Personcmd(1) += 1
            i += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(Personcmd(1) / (Personcmd(0) * 2) * 100)
                XtraProgressBar1.TextBegin = " SUM Payment.... " & dr1("PersonCode") & "    " & i & "/" & Personcmd(0)
                XtraProgressBar1.BarPerformStep(False)
            End If

        Next
        ' Views over the accumulated per-person sums let the second pass look up each person by
        ' RowFilter instead of querying again.
        Dim dv2 As DataView = New DataView(ds2.Tables("PaymentSSFA"))
        Dim dv3 As DataView = New DataView(dc2.Tables("PaymentSSFE"))
        Dim dv4 As DataView = New DataView(ds3.Tables("PaymentSSF"))

        ' Only the first row of the company's PR_ConfigPayroll is read for the limits, and only
        ' when chkMaxMin is checked.
        sqlStr = " Select * From PR_ConfigPayroll where id_company = " & CompanyID & "  "

        Try
            ds_MaxMin.Tables("MaxMin").Clear()
        Catch ex As Exception
        End Try
        da_MaxMin.GetDataset(ds_MaxMin, sqlStr, "MaxMin")
        current1 = 0
        zAmount = 0
        ' The counters restart, so the bar runs from 0 to 100 again for the insert pass.
        Personcmd(0) = 0
        Personcmd(1) = 0
        Personcmd(2) = 0
        Personcmd(0) = ds_ssf.Tables("P").Rows.Count
        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        i = 0
        ' All inserts share one transaction and one statement, which are committed once after the
        ' loop.
        cExecuteBUT = New connExecuteBut(0)
        cExecuteBUT.BeginTransaction()
        ' The three ? placeholders are positional, so the parameters below must be set in the
        ' order @p1, @p2, @p3.
        cExecuteBUT.sqlStr = "insert into PRT_TmpReportSSF (IncomeSSF ,PersonID ,IncSSF ) values( ?,?,?)  "
        cExecuteBUT.cmdConnection()
        cExecuteBUT.Transaction()
        For Each dr1 As DataRow In ds_ssf.Tables("P").Rows
            Application.DoEvents()
            Personcmd(1) += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(Personcmd(1) / (Personcmd(0) * 2) * 100)
                XtraProgressBar1.TextBegin = dr1("PersonCode") & "  "
                XtraProgressBar1.BarPerformStep(False)
            End If

            ' A person with no A row keeps current1 at 0, because it is reset after each insert.
            dv2.RowFilter = "PersonID = " & dr1("PersonID") & " "
            If dv2.Count <> 0 Then
                current1 = Val(dv2(0).Row.Item("AmountA") & "")
            End If
            dv3.RowFilter = "PersonID = " & dr1("PersonID") & " "
            If dv3.Count <> 0 Then
                ' Example: an AmountA of 18000 and an AmountE of 2000 give 16000. An AmountE above
                ' AmountA is floored to 0 rather than going negative.
                current1 -= Val(dv3(0).Row.Item("AmountE") & "")
                If current1 < 0 Then current1 = 0
            End If
            zAmount = 0
            dv4.RowFilter = "PersonID = '" & dr1("PersonID") & "' "
            If dv4.Count <> 0 Then
                zAmount = Val(dv4(0).Row.Item("IncSSF") & "")
            End If
            ' Example with a max of 15000 and a min of 1650: 16000 becomes 15000, 1000 becomes
            ' 1650, and 0 stays 0, because a zero base is kept at 0 instead of being raised to the
            ' minimum.
            If chkMaxMin.Checked = True Then
                If current1 > ds_MaxMin.Tables("MaxMin").Rows(0).Item("SSF_SalaryMax") Then
                    current1 = ds_MaxMin.Tables("MaxMin").Rows(0).Item("SSF_SalaryMax")
                Else
                    If current1 < ds_MaxMin.Tables("MaxMin").Rows(0).Item("SSF_SalaryMin") Then
                        If current1 <= 0 Then
                            current1 = 0
                        Else
                            current1 = ds_MaxMin.Tables("MaxMin").Rows(0).Item("SSF_SalaryMin")
                        End If
                    End If
                End If
            End If
            cExecuteBUT.sqlParameter_Value("@p1", "DO", current1)
            cExecuteBUT.sqlParameter_Value("@p2", "NM", dr1("PersonID"))
            cExecuteBUT.sqlParameter_Value("@p3", "DO", zAmount)
            cExecuteBUT.ExecuteNonQuery()

            ' Reset here so the next person does not inherit this amount when they have no A row.
            current1 = 0
            Application.DoEvents()
            Personcmd(1) += 1
            i += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                XtraProgressBar1.BarValue = Int(Personcmd(1) / (Personcmd(0) * 2) * 100)
                XtraProgressBar1.TextBegin = "Insert To Report.....  " & dr1("PersonCode") & "  " & i & "/" & Personcmd(0)
                XtraProgressBar1.BarPerformStep(False)
            End If
        Next
        cExecuteBUT.Commit()
        XtraProgressBar1.Visible = False
    End Sub
    ''' <summary>
    ''' Fills PRT_TmpPayment with the PersonID of each company person who has at least one
    ''' PRT_Payment line matching Tmpsql, one row per person. Tmpsql must begin with a where clause.
    ''' </summary>
    Sub InsertTmpPayment(ByVal Tmpsql As String, ByVal TmpP As String)
        Dim daTmp As New Mydata(adoConn)
        Dim dr As DataRow
        Dim dsTmp As New DataSet
        Dim i As Double

        Dim Personcmd(2) As Long
        Personcmd(0) = 0
        Personcmd(1) = 0
        Personcmd(2) = 0
        Personcmd(0) = 0
        Personcmd(1) = 0
        Personcmd(2) = 0
        Dim row As Integer
        Dim current As Double
        Try
            ' Clear fails when the table does not exist yet, and the empty Catch lets the first
            ' run continue.
            ds.Tables("Person").Clear()
        Catch ex As Exception
        End Try
        ' Uses the form-level ds and da, so the Person and maxid tables persist between calls.
        sqlStr = "  SELECT   PersonID  FROM   PNT_Person  where companyid = " & CompanyID
        da.GetDataset(ds, sqlStr, "Person")

        Personcmd(0) = ds.Tables("Person").Rows.Count

        XtraProgressBar1.Visible = True
        XtraProgressBar1.BarValue = 0
        i = 0
        ' Reassigns the shared cExecuteBUT. InsertReportSSF opens its own statement only after
        ' this method returns, so the two do not overlap.
        cExecuteBUT = New connExecuteBut(0)
        cExecuteBUT.BeginTransaction()
        cExecuteBUT.sqlStr = " Insert into PRT_TmpPayment (PersonID) values(?)"
        cExecuteBUT.cmdConnection()
        cExecuteBUT.Transaction()
        For Each dr1 As DataRow In ds.Tables("Person").Rows
            ' Cleared for each person so that Rows.Count below reflects only this person's query.
            Try
                ds.Tables("maxid").Clear()
            Catch ex As Exception
            End Try
            ' Top 1 is enough because only the existence of a matching line matters. Tmpsql
            ' supplies the where clause, and the PersonID condition is appended after it.
            sqlStr = "  SELECT Top 1 PRT_Payment.PersonID  FROM  PRT_Payment  " & Tmpsql & " and  PersonID=" & dr1("PersonID")
            da.GetDataset(ds, sqlStr, "maxid")
            If ds.Tables("maxid").Rows.Count > 0 Then
                cExecuteBUT.sqlParameter_Value("@P1", "NM", dr1("PersonID"))
                cExecuteBUT.ExecuteNonQuery()
            End If
            Personcmd(1) += 1
            i += 1
            If XtraProgressBar1.BarValue < XtraProgressBar1.BarMax Then
                ' One step per person, so with 200 people the bar first reaches 1 after the second
                ' person, since Int(1 / 200 * 100) is 0.
                XtraProgressBar1.BarValue = Int(Personcmd(1) / Personcmd(0) * 100)
                XtraProgressBar1.TextBegin = " หาจำนวนคน........   " & i & " / " & ds.Tables("Person").Rows.Count & "    "
                XtraProgressBar1.BarPerformStep(False)
            End If
            Application.DoEvents()

        Next
        cExecuteBUT.Commit()
        XtraProgressBar1.Visible = False
    End Sub

    ' Members this part uses whose own copy is not in the source, taken from frmDiskTax91.
    Private Wh As String
End Class
