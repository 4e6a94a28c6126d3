' Builds per-person PF amounts for one pay period and fund, opens related forms and a report, and
' keeps a per-person send log for the period. Most handlers first read the period into TM, TP and
' TY: the month comes from the month combo's position, and the period and year from combo text.
' Button5 refills PRT_TmpPF and PRT_TmpPFCom from PRT_Payment, scales the amounts with PRT_DataPay
' rates and stamps the chosen fund on PRT_DataPay. getTempPF_Log loads the PRT_TmpSendPF rows for
' TY, TM and TP into ds. SaveLogPF reads that loaded table and the same fields, so getTempPF_Log
' must run after the period is set and before any SaveLogPF call.
Option Compare Text


Partial Public Class frmDiskPFBKK
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents chkOvrPF As System.Windows.Forms.CheckBox
    Public WithEvents cry1 As AxCrystal.AxCrystalReport

    ''' <summary>
    ''' The PersonID pair feeds the two person combos; da and ds hold the TempPF_Log table that
    ''' SaveLogPF searches.
    ''' </summary>
    Private daPersonID As New Mydata(adoConn)
    Private dsPersonID As New DataSet
    Private da As New Mydata(adoConn)
    Private ds As New DataSet

    ''' <summary>
    ''' Period and year as text, kept between handlers so the log queries in getTempPF_Log and
    ''' SaveLogPF see the last period read.
    ''' </summary>
    Private TP As String
    Private TY As String

    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        If rdiPersonCode.Checked = True Then

            ' SelectedIndex is zero-based, so index 2 gives 3 and then "03"; with nothing
            ' selected, -1 + 1 gives "00". A period of "1" pads to "01".
            TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
            TY = Trim(cmbYear.Text)

            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)
            ' With no payments in the period, the person combos are bound to the empty result.
            cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
            cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")
            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then
                Exit Sub
            End If
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)
        ' The period is copied into the shared PFMM, PFYY and PFPP fields, and ChkForm is set,
        ' before frmNewEmp opens modally; Dispose runs only after the dialog closes.
        PFMM = TM
        PFYY = TY
        PFPP = TP
        ChkForm = "NewBAY"
        Dim frmNewEmp As New frmNewEmp
        frmNewEmp.ShowDialog()
        frmNewEmp.Dispose()
    End Sub

    Private Sub frmDiskPF_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Puts the main form's caption back when this form closes.
        FMain.Text = ModuleNameCompany
    End Sub

    Private Sub GroupBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Enter
    End Sub

    Private Sub cmbPeriod_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPeriod.LostFocus

    End Sub

    Private Sub cmbMonth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMonth.LostFocus

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' ChkBtn is set before GetBay runs.
        ChkBtn = "New"
        GetBay()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' When the override box is checked, a fund must be chosen before the calculation runs. The
        ' handler shows a message and stops.
        If chkOvrPF.Checked = True And mccBankName.Text = "" Then
            MsgBox("เลือกชื่อกองทุน")
            Exit Sub
        End If

        ' btnOK stays disabled while the override box is checked, and this calculation enables it
        ' again.
        btnOK.Enabled = True
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)

        ' Both temp tables are emptied first, so they hold only this period and fund, and a second
        ' run replaces rows instead of adding duplicates.
        cmdExecute(" Delete From PRT_TmpPF ")
        cmdExecute(" Delete From PRT_TmpPFCom ")
        ' Payment rows with income code E8 go to PRT_TmpPF as EPFAll. Only people listed in
        ' PRT_PFOvr under the chosen fund are taken.
        sqlStr = "  INSERT INTO PRT_TmpPF  (PersonID, EPFAll )  select PersonID  as PersonID , Amount  as EPFAll  from PRT_Payment where PayYear = '" & SqlText(TY) & "' and PayMonth = '" & SqlText(TM) & "'  and PayPeriod = '" & SqlText(TP) _
                   & "' and IncomeAuto = 'E8' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & SqlText(mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)
        ' The same selection with code A22 fills CPFAll in PRT_TmpPFCom.
        sqlStr = "  INSERT INTO PRT_TmpPFCom  (PersonID, CPFAll )  select PersonID  as PersonID , Amount  as CPFAll  from PRT_Payment where PayYear = '" & SqlText(TY) & "' and PayMonth = '" & SqlText(TM) & "'  and PayPeriod = '" & SqlText(TP) _
                  & "' and IncomeAuto = 'A22' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & SqlText(mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)

        ' Scales the total by EPay/PFPay. For example, EPFAll 3000 with EPay 5 and PFPay 10 gives
        ' EPF 1500. The CPF update below does the same with CPay/PFCPay. A zero rate leaves the
        ' row unset.
        sqlStr = " Update PRT_TmpPF set EPF = (EPFAll * EPay) / PFPay From PRT_DataPay , PRT_PFOvr , PRT_TmpPF where  PRT_TmpPF.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFPay <> 0 and PRT_PFOvr.BranchPFID   = '" & SqlText(mccBankName.Value) & "' "
        cmdExecute(sqlStr)
        sqlStr = " Update PRT_TmpPFCom set CPF = (CPFAll * CPay) / PFCPay From PRT_DataPay , PRT_PFOvr , PRT_TmpPFCom where  PRT_TmpPFCom.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFCPay <> 0 and PRT_PFOvr.BranchPFID   = '" & SqlText(mccBankName.Value) & "' "
        cmdExecute(sqlStr)

        ' Every person listed under the fund in PRT_PFOvr gets this fund on PRT_DataPay, whatever
        ' the period.
        sqlStr = "Update PRT_DataPay  set BranchPFID = '" & SqlText(mccBankName.Value) & "' where  PRT_DataPay.PersonId in (Select Distinct Personid From PRT_PFOvr Where BranchPFID = '" & SqlText(mccBankName.Value) & "' )  "
        cmdExecute(sqlStr)
        ' TmpPFName keeps the fund of the last calculation.
        TmpPFName = mccBankName.Value
        MsgBox("คำนวณเรียบร้อย")

    End Sub


    Private Sub chkOvrPF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOvrPF.CheckedChanged
        ' Together the two checks enable btnOK exactly when the box is unchecked.
        If chkOvrPF.Checked Then btnOK.Enabled = False
        If chkOvrPF.Checked = False Then btnOK.Enabled = True

    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim frmReportPayrollPF As New FrmReportPayroll
        ChkForm = "ธนาคารเอเชีย"

        frmReportPayrollPF.cry1.ParameterFieldName = "TXT_ReportName"
        ' Single quotes are doubled so the names can sit inside the quoted formula strings of
        ' formula slots 1 and 40.
        frmReportPayrollPF.cry1.Formulas(1) = "TXT_ReportName = '" & Convert.ToString(mccBankName.Text).Replace("'", "''") & "'"
        frmReportPayrollPF.cry1.ParameterFieldName = "PFCode"
        frmReportPayrollPF.cry1.Formulas(40) = "PFCode = '" & Convert.ToString(txtComCode.Text).Replace("'", "''") & "'"
        frmReportPayrollPF.TmpPFNameRpt = mccBankName.Value
        frmReportPayrollPF.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
        frmReportPayrollPF.ShowDialog()
    End Sub

    Public Sub getTempPF_Log()
        Try
            ' On the first call the table does not exist yet, and the empty Catch lets the load go
            ' on. On later calls, clearing stops rows of an earlier period from remaining.
            ds.Tables("TempPF_Log").Clear()
        Catch ex As Exception

        End Try
        ' The filter uses the period from the last handler that set TY, TM and TP, limited to the
        ' current CompanyID.
        sqlStr = " select * From PRT_TmpSendPF  where  PayYearPF = '" & SqlText(TY) & "' and  PayMonthPF ='" & SqlText(TM) & "' and  PayPeriodPF ='" & SqlText(TP) & "' and CompanyID=" & CompanyID
        da.GetDataset(ds, sqlStr, "TempPF_Log")
    End Sub
    Public Sub SaveLogPF(ByVal PersonID_PF As Integer, ByVal EmpCode As String, ByVal EmpPFstr As Double, ByVal ComPFstr As Double, ByVal PF_Send As String)
        ' Each call opens its own connExecute. The transaction begins before Try so that Rollback
        ' in the Catch always has a transaction to undo.
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            ' The lookup uses the loaded log, not the database. A match updates the logged
            ' rows of the person and period; no match inserts a new row.
            Dim row_log() As DataRow = ds.Tables("TempPF_Log").Select("PersonIDPF = " & PersonID_PF)
            ' A person with two or more loaded rows still gets a single Update, which rewrites
            ' every row of that person and period.
            If row_log.Length >= 1 Then
                'update
                cmdsqlStr = "Update PRT_TmpSendPF set PersonCodePF = '" & SqlText(EmpCode) & "' ,PF_Send = '" & SqlText(PF_Send) & "' ,EmpPF_S = " & EmpPFstr & ",ComPF_S = " & ComPFstr & " ,Savedate = '" & ConvertDate(Now.Date) & "', usersave = '" & SqlText(UserName) & "', comname = '" & SqlText(ComName) & "' where  PersonIDPF = " & PersonID_PF & " and PayYearPF = '" & SqlText(TY) & "' and  PayMonthPF ='" & SqlText(TM) & "' and  PayPeriodPF ='" & SqlText(TP) & "' and CompanyID=" & CompanyID
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            Else
                'insert 
                cmdsqlStr = "Insert Into PRT_TmpSendPF (PersonIDPF,PayPeriodPF,PayMonthPF,PayYearPF,PersonCodePF,EmpPF_S,ComPF_S,PF_Send,Savedate,CompanyID,usersave,comname) " & _
                                         " values(" & PersonID_PF & ",'" & SqlText(TP) & "' ,'" & SqlText(TM) & "' ,'" & SqlText(TY) & "' ,'" & SqlText(EmpCode) & "' ," & EmpPFstr & " ," & ComPFstr & " ,'" & SqlText(PF_Send) & "','" & ConvertDate(Now.Date) & "' ," & CompanyID & ",'" & SqlText(UserName) & "','" & SqlText(ComName) & "')"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            End If
            ' Commit covers either branch. Any failure rolls back and is passed on to the
            ' caller.
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            Throw
        End Try
    End Sub

End Class
