' Builds temporary PF tables for one pay period and the fund picked in mccBankName, opens the
' matching report, and keeps a per-person send log for that period. Button6_Click refills
' PRT_TmpPF and PRT_TmpPFCom from PRT_Payment, scales the amounts by PRT_DataPay ratios and stamps
' PRT_DataPay with the BranchPFID. It also sets the shared TM, TP and TY values that getTempPF_Log
' and SaveLogPF read, so it has to run before them. getTempPF_Log caches the period's log rows in
' ds, and SaveLogPF reads that cache to choose between an update and an insert.
Option Compare Text

Partial Public Class frmDiskPFKTC
    Inherits System.Windows.Forms.Form

    Dim PayYear, PayMonth, PFCode As String

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkOvrPF As System.Windows.Forms.CheckBox
    Public WithEvents cry1 As AxCrystal.AxCrystalReport

    ''' <summary>
    ''' Gives an empty string for Nothing or DBNull and doubles every single quote, so the value can
    ''' sit inside a quoted SQL literal; for example, O'Neil becomes O''Neil.
    ''' </summary>
    Private Function QuoteSqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return CStr(value).Replace("'", "''")
    End Function

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click


        ' The fund name is required only when chkOvrPF is ticked. The And operator evaluates both
        ' operands.
        If chkOvrPF.Checked = True And mccBankName.Text = "" Then
            MsgBox("เลือกชื่อกองทุน")
            Exit Sub
        End If

        ' Re-enables btnOK, which chkOvrPF_CheckedChanged turns off while chkOvrPF is ticked.
        btnOK.Enabled = True

        ' SelectedIndex is zero-based, so index 2 becomes "3" and then "03". A period of "1"
        ' becomes "01", which matches the two-character PayMonth and PayPeriod values in the
        ' queries.
        TM = Trim(CStr(cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)

        ' Emptying both temp tables first keeps rows from an earlier run out of the inserts below.
        cmdExecute(" Delete From PRT_TmpPF ")
        cmdExecute(" Delete From PRT_TmpPFCom ")


        ' Copies the period's E8 payment amounts into EPFAll, but only for people listed in
        ' PRT_PFOvr under the chosen BranchPFID.
        sqlStr = "  INSERT INTO PRT_TmpPF " & _
                 " (PersonID, EPFAll ) " & _
                 " select PersonID  as PersonID , Amount  as EPFAll " & _
                 " from PRT_Payment where PayYear = '" & QuoteSqlText(TY) & "' and PayMonth = '" & TM & "' " & _
                 " and PayPeriod = '" & QuoteSqlText(TP) & "' and IncomeAuto = 'E8' and PersonId in " & _
                 "(Select Distinct Personid FRom PRT_PFOvr " & _
                 "Where BranchPFID = '" & QuoteSqlText(mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)

        ' Does the same with A22 amounts, which go into CPFAll in PRT_TmpPFCom.
        sqlStr = "  INSERT INTO PRT_TmpPFCom " & _
                 " (PersonID, CPFAll ) " & _
                 " select PersonID  as PersonID , Amount  as CPFAll " & _
                 " from PRT_Payment where PayYear = '" & QuoteSqlText(TY) & "' and PayMonth = '" & TM & "' " & _
                 " and PayPeriod = '" & QuoteSqlText(TP) & "' and IncomeAuto = 'A22' and PersonId in " & _
                 "(Select Distinct Personid FRom PRT_PFOvr " & _
                 "Where BranchPFID = '" & QuoteSqlText(mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)

        ' Scales each person's total by EPay/PFPay. For example, EPFAll 1000, EPay 300 and PFPay
        ' 600 give EPF 500. Rows where PFPay is 0 are excluded, so their EPF is left unset.
        sqlStr = " Update PRT_TmpPF set EPF = (EPFAll * EPay) / PFPay " & _
                 "From PRT_DataPay , PRT_PFOvr , PRT_TmpPF " & _
                 "where  PRT_TmpPF.PersonId = PRT_DataPay.Personid and  " & _
                 " PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFPay <> 0 and PRT_PFOvr.BranchPFID   = '" & QuoteSqlText(mccBankName.Value) & "' "
        cmdExecute(sqlStr)

        ' Uses the same scaling for the company share: CPFAll times CPay, divided by PFCPay.
        sqlStr = " Update PRT_TmpPFCom set CPF = (CPFAll * CPay) / PFCPay " & _
                 "From PRT_DataPay , PRT_PFOvr , PRT_TmpPFCom " & _
                 "where  PRT_TmpPFCom.PersonId = PRT_DataPay.Personid and  " & _
                 " PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFCPay <> 0 and PRT_PFOvr.BranchPFID   = '" & QuoteSqlText(mccBankName.Value) & "' "
        cmdExecute(sqlStr)

        ' Stamps the chosen BranchPFID on every PRT_DataPay row of the people listed for that fund
        ' in PRT_PFOvr.
        sqlStr = "Update PRT_DataPay  set BranchPFID = '" & QuoteSqlText(mccBankName.Value) & "' " & _
                 "where  PRT_DataPay.PersonId in " & _
                 "(Select Distinct Personid From PRT_PFOvr " & _
                 "Where BranchPFID = '" & QuoteSqlText(mccBankName.Value) & "' )  "
        cmdExecute(sqlStr)

        ' Keeps the fund ID in TmpPFName after the calculation finishes.
        TmpPFName = mccBankName.Value
        MsgBox("คำนวณเรียบร้อย")

    End Sub

    ''' <summary>
    ''' btnOK is disabled while chkOvrPF is ticked and enabled when it is cleared. A completed
    ''' Button6_Click run also enables it.
    ''' </summary>
    Private Sub chkOvrPF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOvrPF.CheckedChanged
        Select Case chkOvrPF.Checked
            Case True
                btnOK.Enabled = False
        End Select

        Select Case chkOvrPF.Checked = False
            Case True
                btnOK.Enabled = True
        End Select
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim FrmRpt1 As New FrmReportPayroll
        ChkForm = "ศูนย์รับฝากหลักทรัพย์"
        ' Single quotes are doubled so the names stay valid inside the quoted Crystal formula
        ' strings set at slots 1 and 40.
        FrmRpt1.cry1.Formulas(1) = "TXT_ReportName = '" & Replace(mccBankName.Text, "'", "''") & "'"
        FrmRpt1.cry1.Formulas(40) = "PFCode = '" & Replace(txtComCode.Text, "'", "''") & "'"
        FrmRpt1.TmpPFNameRpt = mccBankName.Value
        FrmRpt1.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
        FrmRpt1.ShowDialog()

    End Sub

    ''' <summary>
    ''' The Try ignores the error raised when TempPF_Log does not exist in ds yet, as on the first
    ''' call. The query then reloads the log rows for the current TY/TM/TP and CompanyID.
    ''' </summary>
    Sub getTempPF_Log()
        Try
            ds.Tables("TempPF_Log").Clear()
        Catch ex As Exception

        End Try

        sqlStr = " select * From PRT_TmpSendPF " & _
                 " where  PayYearPF = '" & QuoteSqlText(TY) & "' and  PayMonthPF ='" & TM & "' and  PayPeriodPF ='" & QuoteSqlText(TP) & "' and CompanyID=" & CompanyID
        da.GetDataset(ds, sqlStr, "TempPF_Log")
    End Sub

    ''' <summary>
    ''' Updates when the cached log holds a row for the person, and inserts otherwise.
    ''' Load the log for the same period first, or an existing row gets a second insert.
    ''' </summary>
    Sub SaveLogPF(ByVal PersonID_PF As Integer, ByVal EmpCode As String, ByVal EmpPFstr As Double, ByVal ComPFstr As Double, ByVal PF_Send As String)
        Dim rs() As DataRow
        Dim rsT() As DataRow

        ' Each call creates its own connExecute and transaction. The command is attached to that
        ' transaction before it runs.
        cExecute = New connExecute("")
        cExecute.BeginTransaction()

        Try


            rs = ds.Tables("TempPF_Log").Select("PersonIDPF = " & PersonID_PF)

            ' The UPDATE matches on person, period and CompanyID, so every stored row with those
            ' keys gets the new amounts, user and save date.
            If rs.Length >= 1 Then
                cmdsqlStr = "Update PRT_TmpSendPF set PersonCodePF = '" & QuoteSqlText(EmpCode) & "' ," & _
                            "PF_Send = '" & QuoteSqlText(PF_Send) & "' ," & _
                            "EmpPF_S = " & EmpPFstr & "," & _
                            "ComPF_S = " & ComPFstr & " ," & _
                            "Savedate = '" & ConvertDate(Now.Date) & "', " & _
                            "usersave = '" & QuoteSqlText(UserName) & "', " & _
                            "comname = '" & QuoteSqlText(ComName) & "' " & _
                            "where  PersonIDPF = " & PersonID_PF & " and " & _
                            "PayYearPF = '" & QuoteSqlText(TY) & "' and  PayMonthPF ='" & TM & "' and " & _
                            " PayPeriodPF ='" & QuoteSqlText(TP) & "' and CompanyID=" & CompanyID
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            Else
                cmdsqlStr = "Insert Into PRT_TmpSendPF " & _
                                "(PersonIDPF,PayPeriodPF,PayMonthPF,PayYearPF,PersonCodePF,EmpPF_S," & _
                                "ComPF_S,PF_Send,Savedate,CompanyID,usersave,comname) " & _
                               " values(" & PersonID_PF & ",'" & QuoteSqlText(TP) & "' ,'" & TM & "' ,'" & _
                                QuoteSqlText(TY) & "' ,'" & QuoteSqlText(EmpCode) & "' ," & EmpPFstr & " ," & ComPFstr & _
                                " ,'" & QuoteSqlText(PF_Send) & "','" & ConvertDate(Now.Date) & "' " & _
                                " ," & CompanyID & ",'" & QuoteSqlText(UserName) & "','" & QuoteSqlText(ComName) & "')"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            End If
            ' The commit covers the single statement. Any exception, including a missing log
            ' table, rolls it back and is rethrown to the caller.
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            ' A bare Throw passes the original exception on with its stack trace intact.
            Throw
        End Try
    End Sub
End Class
