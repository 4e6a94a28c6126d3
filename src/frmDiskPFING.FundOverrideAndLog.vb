' Prepares provident-fund amounts for a chosen fund override and keeps a per-employee log of what
' was sent. Button6 fills two scratch tables with the period's payroll amounts for people listed
' under the fund in PRT_PFOvr. It then scales those amounts and tags each person's PRT_DataPay row
' with the fund. getTempPF_Log and SaveLogPF read the TY, TM and TP values that Button6 sets, so
' the calculation must run first, and the log must be loaded before SaveLogPF runs.
Option Compare Text
Imports Janus.Windows.GridEX
Imports Microsoft.Office.Interop.Excel
Partial Public Class frmDiskPFING
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents cry1 As AxCrystal.AxCrystalReport

    'รหัสประจำตัวพนักงาน
    Dim EmpCode As String
    'เลขที่บัญชีพนักงานใน KTB
    Dim EmpPFstr As String
    'เลขที่บัญชีบริษัทใน KTB
    Dim ComPFstr As String
    Dim PFCode As String

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil; Nothing and DBNull give an empty string.
    ''' </summary>
    Private Function QuoteSql(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("'", "''")
    End Function

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        ' With override checked, a fund must be chosen because every query below filters on its
        ' value.
        If chkOvrPF.Checked = True And mccBankName.Text = "" Then MsgBox("เลือกชื่อกองทุน") : Exit Sub


        ' chkOvrPF disables OK while override is checked, so OK stays blocked until this
        ' calculation runs.
        btnOK.Enabled = True

        ' The month comes from the list position, so index 0 gives "01" and index 11 gives "12";
        ' the period is padded the same way, e.g. "1" becomes "01".
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)

        ' Both scratch tables are emptied whole, not per fund, so only the latest calculation
        ' remains.
        cmdExecute(" Delete From PRT_TmpPF ")
        cmdExecute(" Delete From PRT_TmpPFCom ")

        ' E8 payment lines fill the employee table and A22 lines fill the company table.
        sqlStr = "  INSERT INTO PRT_TmpPF  (PersonID, EPFAll )  " & _
                    "select PersonID  as PersonID , Amount  as EPFAll  from PRT_Payment " & _
                    "where PayYear = '" & QuoteSql(TY) & "' and PayMonth = '" & TM & "' " & _
                    " and PayPeriod = '" & QuoteSql(TP) & "' and IncomeAuto = 'E8' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & QuoteSql(Me.mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)

        sqlStr = "  INSERT INTO PRT_TmpPFCom  (PersonID, CPFAll )  " & _
                    "select PersonID  as PersonID , Amount  as CPFAll  from PRT_Payment " & _
                    "where PayYear = '" & QuoteSql(TY) & "' and PayMonth = '" & TM & "' " & _
                    " and PayPeriod = '" & QuoteSql(TP) & "' and IncomeAuto = 'A22' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & QuoteSql(Me.mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)

        '4.	เอา PRT _DataPay.EPay มาคำนวณส่วนลดหย่อนภาษี
        sqlStr = " Update PRT_TmpPF" & _
                     " set EPF = (EPFAll * EPay) / PFPay" & _
                     " From PRT_DataPay , PRT_PFOvr , PRT_TmpPF" & _
                     " where  PRT_TmpPF.PersonId = PRT_DataPay.Personid and " & _
                     "  PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFPay <> 0 and PRT_PFOvr.BranchPFID   = '" & QuoteSql(Me.mccBankName.Value) & "' "
        cmdExecute(sqlStr)


        sqlStr = " Update PRT_TmpPFCom" & _
                      " set CPF = (CPFAll * CPay) / PFCPay" & _
                      " From PRT_DataPay , PRT_PFOvr , PRT_TmpPFCom" & _
                      " where  PRT_TmpPFCom.PersonId = PRT_DataPay.Personid and " & _
                      "  PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFCPay <> 0 and PRT_PFOvr.BranchPFID   = '" & QuoteSql(Me.mccBankName.Value) & "' "
        cmdExecute(sqlStr)

        ' Stamps the fund on each listed person's pay record; TmpPFName keeps the fund for later
        ' use.
        sqlStr = "Update PRT_DataPay " & _
                        " set BranchPFID = '" & QuoteSql(Me.mccBankName.Value) & "' where  PRT_DataPay.PersonId in (Select Distinct Personid From PRT_PFOvr Where BranchPFID = '" & QuoteSql(Me.mccBankName.Value) & "' )  "
        cmdExecute(sqlStr)
        TmpPFName = Me.mccBankName.Value

        MsgBox("คำนวณเรียบร้อย")
    End Sub



    Private Sub chkOvrPF_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOvrPF.CheckedChanged
        If chkOvrPF.Checked = True Then btnOK.Enabled = False
        If chkOvrPF.Checked = False Then btnOK.Enabled = True
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Dim cry As New FrmReportPayroll
        ChkForm = "บลจ. ING"
        ' Formulas 1 and 40 receive the fund name and company code as quoted report strings, with
        ' single quotes doubled.
        cry.cry1.Formulas(1) = "TXT_ReportName = '" & Replace(mccBankName.Text, "'", "''") & "'"
        cry.cry1.Formulas(40) = "PFCode = '" & Replace(txtComCode.Text, "'", "''") & "'"
        cry.TmpPFNameRpt = mccBankName.Value
        cry.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
        cry.ShowDialog()
    End Sub
    Public Sub getTempPF_Log()
        Try
            ' Clear throws when the table is not yet in the dataset; that case is ignored, and the
            ' fill below creates the table.
            ds.Tables("TempPF_Log").Clear()
        Catch ex As Exception

        End Try
        ' Loads the send log for the current period and company, which SaveLogPF then searches by
        ' person.
        sqlStr = " select * From PRT_TmpSendPF " & _
                  " where  PayYearPF = '" & QuoteSql(TY) & "' and  PayMonthPF ='" & TM & "' and  PayPeriodPF ='" & QuoteSql(TP) & "' and CompanyID=" & CompanyID
        da.GetDataset(ds, sqlStr, "TempPF_Log")
    End Sub
    ''' <summary>
    ''' Writes one person's log entry for the period inside one transaction; any failure rolls back
    ''' and rethrows to the caller. The parameters hide the form fields that share their names.
    ''' </summary>
    Public Sub SaveLogPF(ByVal PersonID_PF As Integer, ByVal EmpCode As String, ByVal EmpPFstr As Double, ByVal ComPFstr As Double, ByVal PF_Send As String)
        cExecute = New connExecute("")
        Dim dr As DataRow()
        cExecute.BeginTransaction()
        Try
            ' Any matching row updates every row for this person and period; no match inserts a new row. This
            ' lookup relies on getTempPF_Log having loaded the same year, month and period first.
            dr = ds.Tables("TempPF_Log").Select("PersonIDPF = " & PersonID_PF)
            If dr.Length >= 1 Then
                cmdsqlStr = "Update PRT_TmpSendPF set PersonCodePF = '" & QuoteSql(EmpCode) & "' ,PF_Send = '" & QuoteSql(PF_Send) & "' ,EmpPF_S = " & EmpPFstr & ",ComPF_S = " & ComPFstr & " ,Savedate = '" & ConvertDate(Now.Date) & "', usersave = '" & QuoteSql(UserName) & "', comname = '" & QuoteSql(ComName) & "' where  PersonIDPF = " & PersonID_PF & " and PayYearPF = '" & QuoteSql(TY) & "' and  PayMonthPF ='" & TM & "' and  PayPeriodPF ='" & QuoteSql(TP) & "' and CompanyID=" & CompanyID
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            Else
                cmdsqlStr = "Insert Into PRT_TmpSendPF (PersonIDPF,PayPeriodPF,PayMonthPF,PayYearPF,PersonCodePF,EmpPF_S,ComPF_S,PF_Send,Savedate,CompanyID,usersave,comname)  values(" & PersonID_PF & ",'" & QuoteSql(TP) & "' ,'" & TM & "' ,'" & QuoteSql(TY) & "' ,'" & QuoteSql(EmpCode) & "' ," & EmpPFstr & " ," & ComPFstr & " ,'" & QuoteSql(PF_Send) & "','" & ConvertDate(Now.Date) & "' ," & CompanyID & ",'" & QuoteSql(UserName) & "','" & QuoteSql(ComName) & "')"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            End If
            ' Commit is reached only after the chosen statement succeeds, so the update and insert
            ' paths share one commit.
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            Throw
        End Try
    End Sub
End Class
