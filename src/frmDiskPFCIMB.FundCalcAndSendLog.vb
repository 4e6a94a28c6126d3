Option Compare Text
Imports CrystalDecisions.Shared

Imports CrystalDecisions.ReportSource
Imports Microsoft.Office.Interop
Imports excel = Microsoft.Office.Interop.Excel
Imports Tiger.Report.DataUtils
Partial Public Class frmDiskPFCIMB
    Inherits System.Windows.Forms.Form

    Dim daPersonID As New Mydata(adoConn)
    Dim dsPersonID As New DataSet


    Friend WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents cry1 As AxCrystal.AxCrystalReport

    Private Sub rdiPersonCode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdiPersonCode.CheckedChanged
        If rdiPersonCode.Checked = True Then

            TM = Trim((cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
            TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
            TY = Trim(cmbYear.Text)


            ComboPayroll.GetPersonPayment(dsPersonID, daPersonID, TP, TM, TY)

            If dsPersonID.Tables("PersonPayment").Rows.Count = 0 Then
                Exit Sub
            End If

            cmbPerson1.DataSource = dsPersonID.Tables("PersonPayment")
            cmbPerson2.DataSource = dsPersonID.Tables("PersonPayment")

        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        TM = Trim((cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)
        PFMM = TM
        PFYY = TY
        PFPP = TP

        ChkForm = "NewRENVENEX"

        Dim frm As New frmNewEmp
        frm.TmpHReport = mccBankName.Text

        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub frmDiskPF_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        FMain.Text = ModuleNameCompany
    End Sub

    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If chkOvrPF.Checked And mccBankName.Text = "" Then
            MsgBox("เลือกชื่อกองทุน")
            Exit Sub
        End If

        Dim SqlWhere As String

        btnOK.Enabled = True

        TM = Trim((cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)


        If chkAll.Checked = True Then
            SqlWhere = " PayMonth = '" & TM & "' and PayYear = '" & TY & "' "
        Else
            SqlWhere = " PayMonth = '" & TM & "' and PayYear = '" & TY & "' and PayPeriod = '" & TP & "' "
        End If


        cmdExecute(" Delete From PRT_TmpPF ")
        cmdExecute(" Delete From PRT_TmpPFCom ")


        If chkAll.Checked = True Then
            sqlStr = "  INSERT INTO PRT_TmpPF  (PersonID, EPFAll )  select PersonID  as PersonID , SUM(Amount) as EPFALL  from PRT_Payment where " & SqlWhere & " and IncomeAuto = 'E8' and PersonId in (Select  Personid FRom PRT_PFOvr Where BranchPFID = '" & mccBankName.Value & "' )  group by PersonID  "
            cmdExecute(sqlStr)
            sqlStr = "  INSERT INTO PRT_TmpPFCom  (PersonID, CPFAll )  select PersonID  as PersonID , SUM(Amount) as CPFAll  from PRT_Payment where " & SqlWhere & " and IncomeAuto = 'A22' and PersonId in (Select Personid FRom PRT_PFOvr Where BranchPFID = '" & mccBankName.Value & "' ) group by PersonID   "
            cmdExecute(sqlStr)
            sqlStr = " Update PRT_TmpPF set EPF = (EPFAll * EPay) / PFPay From PRT_DataPay , PRT_PFOvr , PRT_TmpPF where  PRT_TmpPF.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFPay <> 0 and PRT_PFOvr.BranchPFID   = '" & mccBankName.Value & "' "
            cmdExecute(sqlStr)
            sqlStr = " Update PRT_TmpPFCom set CPF = (CPFAll * CPay) / PFCPay From PRT_DataPay , PRT_PFOvr , PRT_TmpPFCom where  PRT_TmpPFCom.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFCPay <> 0 and PRT_PFOvr.BranchPFID   = '" & mccBankName.Value & "' "
            cmdExecute(sqlStr)
            sqlStr = "Update PRT_DataPay  set BranchPFID = '" & mccBankName.Value & "' where  PRT_DataPay.PersonId in (Select Distinct Personid From PRT_PFOvr Where BranchPFID = '" & mccBankName.Value & "' )  "
            cmdExecute(sqlStr)
        Else
            sqlStr = "  INSERT INTO PRT_TmpPF  (PersonID, EPFAll )  select PersonID  as PersonID , Amount  as EPFAll  from PRT_Payment where " & SqlWhere & " and IncomeAuto = 'E8' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & mccBankName.Value & "' ) "
            cmdExecute(sqlStr)
            sqlStr = "  INSERT INTO PRT_TmpPFCom  (PersonID, CPFAll )  select PersonID  as PersonID , Amount  as CPFAll  from PRT_Payment where " & SqlWhere & " and IncomeAuto = 'A22' and PersonId in (Select Distinct Personid FRom PRT_PFOvr Where BranchPFID = '" & mccBankName.Value & "' ) "
            cmdExecute(sqlStr)
            sqlStr = " Update PRT_TmpPF set EPF = (EPFAll * EPay) / PFPay From PRT_DataPay , PRT_PFOvr , PRT_TmpPF where  PRT_TmpPF.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFPay <> 0 and PRT_PFOvr.BranchPFID   = '" & mccBankName.Value & "' "
            cmdExecute(sqlStr)
            sqlStr = " Update PRT_TmpPFCom set CPF = (CPFAll * CPay) / PFCPay From PRT_DataPay , PRT_PFOvr , PRT_TmpPFCom where  PRT_TmpPFCom.PersonId = PRT_DataPay.Personid and   PRT_DataPay.PersonID =  PRT_PFOvr.PersonID  and PRT_DataPay.PFCPay <> 0 and PRT_PFOvr.BranchPFID   = '" & mccBankName.Value & "' "
            cmdExecute(sqlStr)
            sqlStr = "Update PRT_DataPay  set BranchPFID = '" & mccBankName.Value & "' where  PRT_DataPay.PersonId in (Select Distinct Personid From PRT_PFOvr Where BranchPFID = '" & mccBankName.Value & "' )  "
            cmdExecute(sqlStr)
        End If

        TmpPFName = mccBankName.Value
        MsgBox("คำนวณเรียบร้อย")
    End Sub

    Private Sub chkOvrPF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOvrPF.CheckedChanged
        If chkOvrPF.Checked = True Then
            btnOK.Enabled = False
        End If
        If chkOvrPF.Checked = False Then
            btnOK.Enabled = True
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frm As New FrmReportPayroll

        ChkForm = "renvenex"

        If ChkCust = "ci" Then
            frm.cry1.Formulas(1) = "TXT_ReportName = '" & Replace(mccBankName.Value, "'", "''") & "  " & Replace(mccBankName.Text, "'", "''") & "'"
        Else
            frm.cry1.Formulas(1) = "TXT_ReportName = '" & Replace(mccBankName.Text, "'", "''") & "'"
        End If

        frm.cry1.Formulas(40) = "PFCode = '" & Replace(txtComCode.Text, "'", "''") & "'"
        frm.TmpPFNameRpt = mccBankName.Value
        frm.rpt_Name = Report_Name.รายงานกองทุนสำรองเลี้ยงชีพ
        frm.ShowDialog()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        TM = Trim((cmbMonth.SelectedIndex + 1)).PadLeft(2, "0")
        TP = Trim(cmbPeriod.Text).PadLeft(2, "0")
        TY = Trim(cmbYear.Text)
        PFMM = TM
        PFYY = TY
        PFPP = TP

        ChkForm = "NewRENVENEX"


        Dim frm As New frmOutEmp
        frm.TmpHReport = mccBankName.Text

        frm.ShowDialog()

    End Sub

    Public Sub getTempPF_Log()
        Try
            ds.Tables("TempPF_Log").Clear()
        Catch ex As Exception

        End Try

        sqlStr = " select * From PRT_TmpSendPF  where  PayYearPF = '" & TY & "' and  PayMonthPF ='" & TM & "' and  PayPeriodPF ='" & TP & "' and CompanyID=" & CompanyID
        da.GetDataset(ds, sqlStr, "TempPF_Log")
    End Sub

    Public Sub SaveLogPF(ByVal PersonID_PF As Integer, ByVal EmpCode As String, ByVal EmpPFstr As Double, ByVal ComPFstr As Double, ByVal PF_Send As String)

        cExecute = New connExecute("")
        cExecute.BeginTransaction()

        Try
            Dim TmpLogPF As DataRow() = ds.Tables("TempPF_Log").Select("PersonIDPF = " & PersonID_PF)

            If TmpLogPF.Length >= 1 Then
                cmdsqlStr = "Update PRT_TmpSendPF set PersonCodePF = '" & EmpCode & "' ,PF_Send = '" & PF_Send & "' ,EmpPF_S = " & EmpPFstr & ",ComPF_S = " & ComPFstr & " ,Savedate = '" + ConvertDate(Now.Date) + "', usersave = '" & UserName & "', comname = '" & ComName & "' where  PersonIDPF = " & PersonID_PF & " and PayYearPF = '" & TY & "' and  PayMonthPF ='" & TM & "' and  PayPeriodPF ='" & TP & "' and CompanyID=" & CompanyID
                cExecute.sqlStr = cmdsqlStr
                cExecute.cmdConnection()
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            Else
                cmdsqlStr = "Insert Into PRT_TmpSendPF (PersonIDPF,PayPeriodPF,PayMonthPF,PayYearPF,PersonCodePF,EmpPF_S,ComPF_S,PF_Send,Savedate,CompanyID,usersave,comname)  values(" & PersonID_PF & ",'" & TP & "' ,'" & TM & "' ,'" & TY & "' ,'" & EmpCode & "' ," & EmpPFstr & " ," & ComPFstr & " ,'" & PF_Send & "','" + ConvertDate(Now.Date) + "' ," & CompanyID & ",'" & UserName & "','" & ComName & "')"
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
