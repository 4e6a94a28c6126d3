' Recomputes provident-fund amounts for members listed under a chosen fund in PRT_PFOvr, opens the
' fund report, and logs each person's submission in PRT_TmpSendPF. Both calculate handlers read
' the period from the combo boxes into the shared TM, TP and TY. They then refill PRT_TmpPF and
' PRT_TmpPFCom from PRT_Payment, taking E8 rows into the EPF columns and A22 rows into the CPF
' columns, and scale the amounts by rate ratios from PRT_DataPay. getTempPF_Log caches the
' period's log rows, and SaveLogPF reads that cache to choose between update and insert, so the
' cache must be loaded first for the same TM, TP, TY and CompanyID. Option Compare Text makes
' string comparisons in this file ignore case.
Option Compare Text

Partial Public Class frmDiskPFBay
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents cry1 As AxCrystal.AxCrystalReport

    Dim PFCode As String

    ''' <summary>
    ''' Builds the inside of a quoted SQL literal: Nothing or DBNull gives an empty string, and each
    ''' single quote is doubled, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlQuote(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Replace(CStr(value), "'", "''")
    End Function

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The month comes from the list position, not the text: index 0 gives "1", which is padded
        ' to "01". With no selection, the index -1 gives "00".
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)
        ' Both temp tables are emptied first so they hold only this run's period and fund.
        cmdExecute(" Delete From PRT_TmpPF ")
        cmdExecute(" Delete From PRT_TmpPFCom ")
        ' The raw E8 amounts are copied before the update below changes PRT_Payment, so PRT_TmpPF
        ' keeps the unscaled values.
        sqlStr = "  INSERT INTO PRT_TmpPF  " & _
                 "  (PersonID, EPF) " & _
                 " select PersonID  as PersonID , " & _
                 " Amount  as EPF " & _
                 " from PRT_Payment where PayYear = '" & SqlQuote(TY) & "' and PayMonth = '" & SqlQuote(TM) & "' " & _
                 " and PayPeriod = '" & SqlQuote(TP) & "' and IncomeAuto = 'E8' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & SqlQuote(mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)
        sqlStr = "  INSERT INTO PRT_TmpPFCom  " & _
                 "  (PersonID, CPF) " & _
                 " select PersonID  as PersonID , " & _
                 " Amount  as EPF " & _
                 " from PRT_Payment where PayYear = '" & SqlQuote(TY) & "' and PayMonth = '" & SqlQuote(TM) & "' " & _
                 " and PayPeriod = '" & SqlQuote(TP) & "' and IncomeAuto = 'A22' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & SqlQuote(mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)
        ' Rewrites PRT_Payment in place. For example, an amount of 3000 with EPay 2 and PFPay 5
        ' becomes 3000*2/5 = 1200. Running it again applies the ratio to the already scaled
        ' amount.
        sqlStr = " Update PRT_Payment set Amount = (Amount * EPay) / PFPay From " & _
                 " PRT_Payment , PRT_DataPay , PRT_PFOvr  where  " & _
                 " PRT_Payment.PersonID =  PRT_DataPay.PersonID  and  " & _
                 " PRT_Payment.PersonID =  PRT_PFOvr.PersonID " & _
                 " and PayYear = '" & SqlQuote(TY) & "' and PayMonth = '" & SqlQuote(TM) & "' " & _
                 " and PayPeriod = '" & SqlQuote(TP) & "' and IncomeAuto = 'E8' " & _
                 " and PRT_PFOvr.BranchPFID   = '" & SqlQuote(mccBankName.Value) & "' "
        cmdExecute(sqlStr)
        sqlStr = " Update PRT_Payment set Amount = (Amount * CPay) / PFCPay  From " & _
                 " PRT_Payment , PRT_DataPay , PRT_PFOvr  where  " & _
                 " PRT_Payment.PersonID =  PRT_DataPay.PersonID  and  " & _
                 " PRT_Payment.PersonID =  PRT_PFOvr.PersonID " & _
                 " and PayYear = '" & SqlQuote(TY) & "' and PayMonth = '" & SqlQuote(TM) & "' " & _
                 " and PayPeriod = '" & SqlQuote(TP) & "' and IncomeAuto = 'A22' " & _
                 "  and PRT_PFOvr.BranchPFID  = '" & SqlQuote(mccBankName.Value) & "' "
        cmdExecute(sqlStr)

        ' Tags every member listed under the fund with that fund's BranchPFID in PRT_DataPay.
        sqlStr = "Update PRT_DataPay  set BranchPFID = '" & SqlQuote(mccBankName.Value) & "' where  PRT_DataPay.PersonId in (Select Distinct Personid From PRT_PFOvr Where BranchPFID = '" & SqlQuote(mccBankName.Value) & "' )  "
        cmdExecute(sqlStr)
        MsgBox("คำนวณเรียบร้อย")
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The fund name is required only when the override box is checked. A successful run
        ' re-enables btnOK, which the checkbox handler disabled.
        If chkOvrPF.Checked = True And mccBankName.Text = "" Then
            MsgBox("เลือกชื่อกองทุน")
            Exit Sub
        Else
            Me.btnOK.Enabled = True
        End If
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)
        cmdExecute(" Delete From PRT_TmpPF ")
        cmdExecute(" Delete From PRT_TmpPFCom ")
        ' Unlike Button4, this path leaves PRT_Payment untouched and stores the full amounts in
        ' EPFAll and CPFAll, so the scaled results live only in the temp tables.
        sqlStr = "  INSERT INTO PRT_TmpPF  " & _
                 "  (PersonID, EPFAll )" & _
                 " select PersonID  as PersonID , " & _
                 " Amount  as EPFAll " & _
                 " from PRT_Payment where PayYear = '" & SqlQuote(TY) & "' and PayMonth = '" & SqlQuote(TM) & "' " & _
                 " and PayPeriod = '" & SqlQuote(TP) & "' and IncomeAuto = 'E8' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & SqlQuote(mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)
        sqlStr = "  INSERT INTO PRT_TmpPFCom  " & _
                 "  (PersonID, CPFAll )" & _
                 " select PersonID  as PersonID , " & _
                 " Amount  as CPFAll " & _
                 " from PRT_Payment where PayYear = '" & SqlQuote(TY) & "' and PayMonth = '" & SqlQuote(TM) & "' " & _
                 " and PayPeriod = '" & SqlQuote(TP) & "' and IncomeAuto = 'A22' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & SqlQuote(mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)
        ' Only members listed under the chosen fund in PRT_PFOvr get an EPF. Other rows, and
        ' rows with a zero rate, keep whatever EPF the insert left.
        sqlStr = " Update PRT_TmpPF set EPF = (EPFAll * EPay) / PFPay From " & _
                 " PRT_DataPay , PRT_PFOvr , PRT_TmpPF  where  " & _
                 " PRT_TmpPF.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFPay <> 0 " & _
                 " and PRT_PFOvr.BranchPFID   = '" & SqlQuote(mccBankName.Value) & "' "
        cmdExecute(sqlStr)
        ' The rule mirrors the EPF update: for example, a CPFAll of 1500 with CPay 1 and PFCPay 3
        ' gives a CPF of 500. Rows with PFCPay of 0 are skipped, so no division by zero occurs.
        sqlStr = " Update PRT_TmpPFCom set CPF = (CPFAll * CPay) / PFCPay From " & _
                 " PRT_DataPay , PRT_PFOvr , PRT_TmpPFCom  where  " & _
                 " PRT_TmpPFCom.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFCPay <> 0 " & _
                 " and PRT_PFOvr.BranchPFID   = '" & SqlQuote(mccBankName.Value) & "' "
        cmdExecute(sqlStr)
        sqlStr = "Update PRT_DataPay  set BranchPFID = '" & SqlQuote(mccBankName.Value) & "' where  PRT_DataPay.PersonId in (Select Distinct Personid From PRT_PFOvr Where BranchPFID = '" & SqlQuote(mccBankName.Value) & "' )  "
        cmdExecute(sqlStr)
        MsgBox("คำนวณเรียบร้อย")

    End Sub

    ''' <summary>
    ''' Checking the override box disables btnOK until Button5 completes a calculation, and
    ''' unchecking it enables btnOK again.
    ''' </summary>
    Private Sub chkOvrPF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOvrPF.CheckedChanged
        If chkOvrPF.Checked = True Then
            btnOK.Enabled = False
        End If
        If chkOvrPF.Checked = False Then
            btnOK.Enabled = True
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim FrmReportPayrollPF As New FrmReportPayroll
        ChkForm = "ธนาคารกรุงศรีอยุธยา"
        ' The fund's display text becomes the report title formula, and txtComCode becomes PFCode.
        ' Quotes are doubled inline because these values go into Crystal formula literals.
        FrmReportPayrollPF.cry1.Formulas(Crystal.FormulaIndexConstants.crFormulaManualSort1) = "TXT_ReportName = '" & Replace(mccBankName.Text, "'", "''") & "'"
        FrmReportPayrollPF.cry1.Formulas(Crystal.FormulaIndexConstants.crFormulaManualSort10) = "PFCode = '" & Replace(txtComCode.Text, "'", "''") & "'"
        ' The report form gets the fund's value, which is its key and not its display text.
        FrmReportPayrollPF.TmpPFNameRpt = mccBankName.Value
        FrmReportPayrollPF.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
        FrmReportPayrollPF.ShowDialog()

    End Sub
    Private Sub ChkNew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkNew.CheckedChanged
        If ChkNew.Checked Then
            Chkexcel.Visible = True
        Else
            Chkexcel.Visible = False
        End If

    End Sub
    Sub getTempPF_Log()
        Try
            ' Clearing fails when the table has not been loaded yet, and the empty Catch lets the
            ' first call go on to load it.
            ds.Tables("TempPF_Log").Clear()
        Catch ex As Exception
        End Try
        ' Loads only the current TM, TP and TY period and company, which is the scope SaveLogPF
        ' uses to find existing rows.
        sqlStr = " select * From PRT_TmpSendPF " & _
                 " where  PayYearPF = '" & SqlQuote(TY) & "' and  PayMonthPF ='" & SqlQuote(TM) & "' and  PayPeriodPF ='" & SqlQuote(TP) & "' and CompanyID=" & CompanyID
        da.GetDataset(ds, sqlStr, "TempPF_Log")
    End Sub
    ''' <summary>
    ''' Writes one log row for a person inside its own transaction. On any failure it rolls back and
    ''' rethrows, so the caller sees the error and no partial write remains.
    ''' </summary>
    Sub SaveLogPF(ByVal PersonID_PF As Integer, ByVal EmpCode As String, ByVal EmpPFstr As Double, ByVal ComPFstr As Double, ByVal PF_Send As String)
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try
            Dim row() As DataRow

            'ตรวจสอบ PersonIDPF ใน Temp
            row = ds.Tables("TempPF_Log").Select("PersonIDPF = " & PersonID_PF)
            ' One or more cached rows lead to an update. Zero rows lead to an
            ' insert. Inserted rows are not added to the cached table, so saving the same person
            ' twice without reloading inserts twice.
            If row.Length >= 1 Then
                ' The amounts are Doubles concatenated without quotes. Savedate is today's date
                ' only, passed through ConvertDate, and the user and computer names record who
                ' saved the row.
                cmdsqlStr = "Update PRT_TmpSendPF set PersonCodePF = '" & SqlQuote(EmpCode) & "' ,PF_Send = '" & SqlQuote(PF_Send) & "' ,EmpPF_S = " & EmpPFstr & ",ComPF_S = " & ComPFstr & " ,Savedate = '" _
                                & ConvertDate(Now.Date) & "', usersave = '" _
                                & SqlQuote(UserName) & "', comname = '" & SqlQuote(ComName) & "' where  PersonIDPF = " & PersonID_PF & " and PayYearPF = '" & SqlQuote(TY) & "' and  PayMonthPF ='" & SqlQuote(TM) & "' and  PayPeriodPF ='" & SqlQuote(TP) & "' and CompanyID=" & CompanyID
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                ' Each branch sets the SQL, connection and transaction in this order before
                ' executing, and the single Commit below covers whichever branch ran.
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            Else
                cmdsqlStr = "Insert Into PRT_TmpSendPF " & _
                      "(PersonIDPF,PayPeriodPF,PayMonthPF,PayYearPF,PersonCodePF,EmpPF_S,ComPF_S,PF_Send,Savedate,CompanyID,usersave,comname) " & _
                      " values(" & PersonID_PF & ",'" & SqlQuote(TP) & "' ,'" & SqlQuote(TM) & "' ,'" & SqlQuote(TY) & "' ,'" & SqlQuote(EmpCode) & "' ," & EmpPFstr & " ," & ComPFstr & " ,'" & SqlQuote(PF_Send) & "','" _
                      & ConvertDate(Now.Date) & "' ," & CompanyID & ",'" & SqlQuote(UserName) & "','" & SqlQuote(ComName) & "')"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            End If

            cExecute.Commit()

        Catch ex As Exception
            cExecute.Rollback()
            Throw
        End Try
    End Sub

End Class
