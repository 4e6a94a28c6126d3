' Works out provident-fund amounts for one chosen fund and pay period, shows the fund report and a
' status form, and records what was sent per person. The Button5 handler refills the two temp
' tables from PRT_Payment, scales the amounts by each person's pay ratio, and tags PRT_DataPay
' with the fund. TM, TP and TY are shared period values set by the button handlers and read by the
' log methods. getTempPF_Log must load the TempPF_Log table for the same period before SaveLogPF
' runs. Option Compare Text makes every string "=" here case-insensitive.
Option Compare Text

Partial Public Class frmDiskPFTMB
    Inherits System.Windows.Forms.Form

    Public WithEvents cry1 As AxCrystal.AxCrystalReport
    Friend WithEvents btnOK As System.Windows.Forms.Button

    ''' <summary>
    ''' Doubles each single quote so the value stays inside a SQL string literal; Nothing becomes an
    ''' empty string.
    ''' </summary>
    Private Function SqlQuote(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

            ' The fund check applies only when the override box is ticked; unticked, the run goes
            ' on even with no fund name.
            If chkOvrPF.Checked = True And mccBankName.Text = "" Then
                MsgBox("เลือกชื่อกองทุน")
                Exit Sub
            End If

            ' Re-enables OK, which ticking the override box disabled, so a run must happen before
            ' OK is usable in override mode.
            btnOK.Enabled = True

            ' SelectedIndex is zero-based, so the first month (index 0) becomes "01" and index 2
            ' becomes "03".
            TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
            TY = Trim(cmbYear.Text)

            ' ลบTMP
            cmdExecute(" Delete From PRT_TmpPF ")
            ' Both temp tables are emptied first, so each run holds only this period and fund.
            cmdExecute(" Delete From PRT_TmpPFCom ")
            ' ลูกจ้าง
            sqlStr = "  INSERT INTO PRT_TmpPF  (PersonID, EPFAll )  " & _
               "select PersonID  as PersonID , Amount  as EPFAll  from PRT_Payment where " & _
               "PayYear = '" & SqlQuote(TY) & "' and PayMonth = '" & SqlQuote(TM) & "'  and PayPeriod = '" & SqlQuote(TP) & "' and IncomeAuto = 'E8'" & _
               " and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & SqlQuote(mccBankName.Value) & "' ) "
            ' Employee side takes income code E8 and company side A22, only for people listed
            ' under the chosen fund in PRT_PFOvr.
            cmdExecute(sqlStr)
            ' บริษัท
            sqlStr = "  INSERT INTO PRT_TmpPFCom  (PersonID, CPFAll )  " & _
               "select PersonID  as PersonID , Amount  as CPFAll  from PRT_Payment where " & _
               "PayYear = '" & SqlQuote(TY) & "' and PayMonth = '" & SqlQuote(TM) & "'  and PayPeriod = '" & SqlQuote(TP) & "' and IncomeAuto = 'A22'" & _
               " and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & SqlQuote(mccBankName.Value) & "' ) "
            cmdExecute(sqlStr)
            ' Update Data
            sqlStr = " Update PRT_TmpPF set EPF = (EPFAll * EPay) / PFPay " & _
                     "From PRT_DataPay , PRT_PFOvr , PRT_TmpPF where  PRT_TmpPF.PersonId = PRT_DataPay.Personid" & _
                     " and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFPay <> 0 and PRT_PFOvr.BranchPFID   = " & _
                     "'" & SqlQuote(mccBankName.Value) & "' "
            ' Scales the full amount by EPay/PFPay, e.g. EPFAll 1000, EPay 300, PFPay 1000 gives
            ' EPF 300; rows with PFPay 0 are skipped and keep whatever EPF was inserted.
            cmdExecute(sqlStr)

            ' บริษัท
            sqlStr = " Update PRT_TmpPFCom set CPF = (CPFAll * CPay) / PFCPay " & _
                     "From PRT_DataPay , PRT_PFOvr , PRT_TmpPFCom where  PRT_TmpPFCom.PersonId = PRT_DataPay.Personid" & _
                     " and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFCPay <> 0 and PRT_PFOvr.BranchPFID   = '" & SqlQuote(mccBankName.Value) & "' "
            ' Same proration for the company share using CPay/PFCPay, skipping PFCPay 0.
            cmdExecute(sqlStr)


            ' Update DataPay For use
            sqlStr = "Update PRT_DataPay  set BranchPFID = '" & SqlQuote(mccBankName.Value) & "'" & _
                        " where  PRT_DataPay.PersonId in (Select Distinct Personid From PRT_PFOvr Where BranchPFID = '" & SqlQuote(mccBankName.Value) & "' )  "
            ' Runs after the proration, which joins PRT_PFOvr rather than PRT_DataPay.BranchPFID,
            ' so the order does not change the amounts.
            cmdExecute(sqlStr)

            ' Keeps the fund of the last run for later use outside this handler.
            TmpPFName = mccBankName.Value

            MsgBox("คำนวณเรียบร้อย")


    End Sub

    Private Sub chkOvrPF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOvrPF.CheckedChanged
        If chkOvrPF.Checked = True Then
            ' Ticking the override box blocks OK until the Button5 handler recalculates; unticking
            ' restores it.
            btnOK.Enabled = False
        End If
        If chkOvrPF.Checked = False Then
            btnOK.Enabled = True
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frmRPT As New FrmReportPayroll()
        ChkForm = "ธนาคารทหารไทย"

        ' ChkForm was set on the line above, so this branch runs on every click.
        If ChkForm = "ธนาคารทหารไทย" Then
            '' Report
            frmRPT.cry1.Formulas(1) = "TXT_ReportName = '" & Replace(mccBankName.Text, "'", "''") & "'"
            frmRPT.cry1.Formulas(40) = "PFCode = '" & Replace(txtComCode.Text, "'", "''") & "'"
            ' Formula slots 1 and 40 must match the report's formula indexes; the fund value is
            ' passed separately for the report form's own use.
            frmRPT.TmpPFNameRpt = mccBankName.Value
        End If

        frmRPT.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
        frmRPT.ShowDialog()



    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)

        ' Copies the padded period into the PF* values that frmNewEmp reads.
        PFMM = TM
        PFYY = TY
        PFPP = TP

        ChkForm = "StatusTMB"
        Dim frm As New frmNewEmp
        frm.TmpHReport = mccBankName.Text
        frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when closed, so it is disposed here.
        frm.Dispose()
    End Sub

    Sub getTempPF_Log()
        Try
            ' The first call has no TempPF_Log table yet; the error is ignored and GetDataset
            ' creates it.
            ds.Tables("TempPF_Log").Clear()
        Catch ex As Exception
        End Try
        sqlStr = " select * From PRT_TmpSendPF  where  PayYearPF = '" & SqlQuote(TY) & "' " & _
                 "and  PayMonthPF ='" & SqlQuote(TM) & "' and  PayPeriodPF ='" & SqlQuote(TP) & "'" & _
                 " and CompanyID=" & CompanyID & ""
        ' Loads the send log for the current TY/TM/TP and company, which SaveLogPF searches to
        ' pick update or insert.
        da.GetDataset(ds, sqlStr, "TempPF_Log")
    End Sub

    Sub SaveLogPF(ByVal PersonID_PF As Integer, ByVal EmpCode As String, ByVal EmpPFstr As Double _
                             , ByVal ComPFstr As Double, ByVal PF_Send As String)

        Dim foundRows() As DataRow

        cExecute = New connExecute
        cExecute.BeginTransaction()
        Try
            ' Searches only the in-memory copy, which this method never refreshes, so it reflects
            ' the database as of the last getTempPF_Log call.
            foundRows = ds.Tables("TempPF_Log").Select("PersonIDPF = " & PersonID_PF)

            ' Any existing match updates every row for this person and period. No match inserts a new row.
            If foundRows.Length >= 1 Then
                cmdsqlStr = "Update PRT_TmpSendPF set PersonCodePF = '" & SqlQuote(EmpCode) & _
                              "' ,PF_Send = '" & SqlQuote(PF_Send) & _
                              "' ,EmpPF_S = " & EmpPFstr & _
                              ",ComPF_S = " & ComPFstr & _
                              " ,Savedate = '" & ConvertDate(Now.Date) & _
                              "', usersave = '" & SqlQuote(UserName) & "', comname = '" & SqlQuote(ComName) & "'" & _
                              " where  PersonIDPF = " & PersonID_PF & " and PayYearPF = '" & SqlQuote(TY) & "' " & _
                              "and  PayMonthPF ='" & SqlQuote(TM) & "' and  PayPeriodPF ='" & SqlQuote(TP) & "'" & _
                              " and CompanyID=" & CompanyID & ""

                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                ' Each branch sets the SQL, connects, joins the transaction, and executes in that
                ' order.
                cExecute.ExecuteNonQuery()
            Else
                cmdsqlStr = "Insert Into PRT_TmpSendPF (PersonIDPF,PayPeriodPF,PayMonthPF,PayYearPF" & _
                            ",PersonCodePF,EmpPF_S,ComPF_S,PF_Send,Savedate,CompanyID,usersave,comname) " & _
                            " values(" & PersonID_PF & ",'" & SqlQuote(TP) & "' ,'" & SqlQuote(TM) & "' ,'" & SqlQuote(TY) & "' ,'" & SqlQuote(EmpCode) & _
                            "' ," & EmpPFstr & " ," & ComPFstr & " ,'" & SqlQuote(PF_Send) & _
                            "','" & ConvertDate(Now.Date) & _
                            "' ," & CompanyID & ",'" & SqlQuote(UserName) & "','" & SqlQuote(ComName) & _
                            "')"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery()
            End If

            ' One statement per call, committed before returning.
            cExecute.Commit()
        Catch ex As Exception
            ' A failure undoes both statements and is passed on to the caller.
            cExecute.Rollback()
            Throw

        End Try

    End Sub


End Class
