' Splits provident fund deductions for the people assigned to a selected fund, records what is
' sent for each person, and opens the fund report. Button6_Click sets the shared period values TY,
' TM and TP. It then rebuilds the PRT_TmpPF and PRT_TmpPFCom work tables from payroll payments and
' tags those people with the fund. getTempPF_Log caches the PRT_TmpSendPF rows already logged for
' that period, and SaveLogPF uses that cache to decide between updating and inserting, so the
' period must be set and the cache loaded before saving. String comparisons here are
' case-insensitive under Option Compare Text.
Option Compare Text

Imports PayrollNet.ModulClass
Imports System.Data.SqlClient
Imports System
Imports Excel = Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word
Imports Janus.Windows.GridEX
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine


Partial Public Class frmDiskPFNFS
    Inherits System.Windows.Forms.Form

    Private EmpCode As String
    Private EmpPFstr As String
    Private ComPFstr As String
    Private PFCode As String

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents cry1 As AxCrystal.AxCrystalReport

    ''' <summary>
    ''' Concatenating with an empty string turns Nothing into "", and each single quote is doubled
    ''' so the text stays inside a SQL string literal, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace("" & value, "'", "''")
    End Function

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        ' The fund name is required only when the override box is checked.
        If chkOvrPF.Checked = True And mccBankName.Text = "" Then
            MsgBox("เลือกชื่อกองทุน")
            Exit Sub
        End If
        ' Turns the OK button back on after checking the override box turned it off.
        btnOK.Enabled = True


        ' SelectedIndex is zero-based, so index 2 gives month 3, which is padded to "03".
        TM = Trim(cmbMonth.SelectedIndex + 1).PadLeft(2, "0")

        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)

        ' Both work tables are emptied first, so each run holds only the selected period and fund.
        cmdExecute(" Delete From PRT_TmpPF ")
        cmdExecute(" Delete From PRT_TmpPFCom ")

        ' E8 payment rows become the employee totals and A22 rows (next statement) become the
        ' company totals, limited to the people listed for the chosen fund in PRT_PFOvr.
        sqlStr = "  INSERT INTO PRT_TmpPF  (PersonID, EPFAll )  select PersonID  as PersonID , Amount  as EPFAll  from PRT_Payment where PayYear = '" & SqlText(TY) & "' and PayMonth = '" & TM & "'  and PayPeriod = '" & SqlText(TP) & "'" & " and IncomeAuto = 'E8' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & SqlText(mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)
        sqlStr = "  INSERT INTO PRT_TmpPFCom  (PersonID, CPFAll )  select PersonID  as PersonID , Amount  as CPFAll  from PRT_Payment where PayYear = '" & SqlText(TY) & "' and PayMonth = '" & TM & "'  and PayPeriod = '" & SqlText(TP) & "'" & " and IncomeAuto = 'A22' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & SqlText(mccBankName.Value) & "' ) "
        cmdExecute(sqlStr)

        ' Scales each total by the person's share, so EPFAll 1000, EPay 300 and PFPay 1000 give
        ' EPF 300. Rows whose PFPay (or PFCPay below) is zero are left out, which avoids dividing
        ' by zero.
        sqlStr = " Update PRT_TmpPF set EPF = (EPFAll * EPay) / PFPay From PRT_DataPay , PRT_PFOvr , PRT_TmpPF where  PRT_TmpPF.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID and PRT_DataPay.PFPay <> 0 " & " and PRT_PFOvr.BranchPFID   = '" & SqlText(mccBankName.Value) & "' "
        cmdExecute(sqlStr)
        sqlStr = " Update PRT_TmpPFCom set CPF = (CPFAll * CPay) / PFCPay From PRT_DataPay , PRT_PFOvr , PRT_TmpPFCom where  PRT_TmpPFCom.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID and PRT_DataPay.PFCPay <> 0 " & " and PRT_PFOvr.BranchPFID   = '" & SqlText(mccBankName.Value) & "' "
        cmdExecute(sqlStr)

        ' Marks these people's payroll data with the chosen fund ID.
        sqlStr = "Update PRT_DataPay  set BranchPFID = '" & SqlText(mccBankName.Value) & "' where  PRT_DataPay.PersonId in (Select Distinct Personid From PRT_PFOvr Where BranchPFID = '" & SqlText(mccBankName.Value) & "' )  "
        cmdExecute(sqlStr)


        ' Keeps the fund used for this run in the shared TmpPFName.
        TmpPFName = mccBankName.Value
        MsgBox("คำนวณเรียบร้อย")

    End Sub

    Private Sub chkOvrPF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOvrPF.CheckedChanged
        ' With the override on, OK stays off until the calculation button turns it back on.
        If chkOvrPF.Checked = True Then
            btnOK.Enabled = False
        End If
        If chkOvrPF.Checked <> True Then
            btnOK.Enabled = True
        End If
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim fNew As New FrmReportPayroll

        ChkForm = "บลจ.ธนชาต"

        ' Quotes in the text are doubled because the values go inside quoted report formula
        ' literals.
        fNew.cry1.set_Formulas(1, "TXT_ReportName = '" & Replace(mccBankName.Text, "'", "''") & "'")
        fNew.cry1.set_Formulas(40, "PFCode = '" & Replace(txtComCode.Text, "'", "''") & "'")
        fNew.TmpPFNameRpt = mccBankName.Value
        fNew.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
        fNew.ShowDialog()
    End Sub

    Sub getTempPF_Log()

        Try
            ' Clearing fails when the table is not yet in the dataset; that error is ignored and
            ' the load below fills the table.
            ds.Tables("TempPF_Log").Clear()
        Catch ex As Exception

        End Try
        ' Depends on TY, TM and TP already being set for the period.
        sqlStr = " select * From PRT_TmpSendPF  where  PayYearPF = '" & SqlText(TY) & "' and  PayMonthPF ='" & TM & "' and  PayPeriodPF ='" & SqlText(TP) & "' and CompanyID=" & CompanyID
        da.GetDataset(ds, sqlStr, "TempPF_Log")

    End Sub

    ''' <summary>
    ''' The parameter names shadow the class fields of the same names, so those fields are left
    ''' untouched. The two amounts are written into the SQL as bare numbers, not quoted.
    ''' </summary>
    Sub SaveLogPF(ByVal PersonID_PF As Integer, ByVal EmpCode As String, ByVal EmpPFstr As Double, ByVal ComPFstr As Double, ByVal PF_Send As String)
        cExecute = New connExecute("")
        cExecute.BeginTransaction()
        Try

            Dim row() As DataRow
            ' The cached table is not changed here; only getTempPF_Log reloads it.
            row = ds.Tables("TempPF_Log").Select("PersonIDPF = " & PersonID_PF)
            ' Update when a logged row matches the person (every such row); otherwise a new row is
            ' inserted.
            If row.Length >= 1 Then
                cmdsqlStr = "Update PRT_TmpSendPF set PersonCodePF = '" & SqlText(EmpCode) & "' ,PF_Send = '" & SqlText(PF_Send) & "' ,EmpPF_S = " & EmpPFstr & ",ComPF_S = " & ComPFstr & " ,Savedate = '" & ConvertDate(Now.Date) & "', usersave = '" & SqlText(UserName) & "', comname = '" & SqlText(ComName) & "' where  PersonIDPF = " & PersonID_PF & " and PayYearPF = '" & SqlText(TY) & "' and  PayMonthPF ='" & TM & "' and  PayPeriodPF ='" & SqlText(TP) & "' and CompanyID=" & CompanyID
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            Else
                cmdsqlStr = "Insert Into PRT_TmpSendPF (PersonIDPF,PayPeriodPF,PayMonthPF,PayYearPF,PersonCodePF,EmpPF_S,ComPF_S,PF_Send,Savedate,CompanyID,usersave,comname)  values(" & PersonID_PF & ",'" & SqlText(TP) & "' ,'" & TM & "' ,'" & SqlText(TY) & "' ,'" & SqlText(EmpCode) & "' ," & EmpPFstr & " ," & ComPFstr & " ,'" & SqlText(PF_Send) & "','" & ConvertDate(Now.Date) & "' ," & CompanyID & ",'" & SqlText(UserName) & "','" & SqlText(ComName) & "')"
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            End If
            ' Each call commits its own single statement; on error it rolls back and passes the
            ' error on to the caller.
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
            Throw
        End Try

    End Sub

End Class
