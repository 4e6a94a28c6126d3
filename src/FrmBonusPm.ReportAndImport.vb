' Option Compare Text makes this file's string comparisons, such as the blank checks, ignore case.
' The code opens a payroll report dialog filtered by record date and round, and opens an import
' dialog that shares dsConfigBonus. It shows or hides a panel holding GridEX2, which edits plan
' rows. daPlan and dsPlan are shared by loading, saving and deleting, and ComboBox1.Text picks
' which plan name is loaded and stamped on new rows. Another handler prints all plans through the
' cry1 report control.
Option Compare Text

Partial Public Class FrmBonusPm
    Inherits System.Windows.Forms.Form

    Public WithEvents cry1 As AxCrystal.AxCrystalReport
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents rdbBonus As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSalary As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox

#Region "ให้ใบย่อ"
    ''' <summary>
    ''' Blank or whitespace-only date text, or an empty round, stops the handler before the report
    ''' form is shown.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New FrmReportPayroll

        If (Trim(mccRecDate.Text) = "") Or (mccOrd.Text = "") Then
            MsgBox("กรุณาระบุวันที่ และ ครั้งที่ ", MsgBoxStyle.OkOnly, "แจ้ง")
            Exit Sub
        End If

        ' If neither radio button is checked, rpt_Name keeps whatever value FrmReportPayroll
        ' starts with.
        If rdbBonus.Checked = True Then
            frm.rpt_Name = Report_Name.รายงานการจ่ายโบนัสพนักงาน
        ElseIf rdbSalary.Checked = True Then
            frm.rpt_Name = Report_Name.รายงานการปรับเงินเดือน
        End If

        If mccRecDate.Text <> "" Then
            ' Val reads the leading number of the round text, so "3x" gives 3 and non-numeric text
            ' gives 0. The fragment begins with "and", so it extends an existing condition rather
            ' than forming a whole where clause.
            frm.TmpWhReport = " and RecDate = '" & ConvertDate(CDate(mccRecDate.Text)) & "' and Ord = " & Val(mccOrd.Text) & " "
        Else
            frm.TmpWhReport = ""
        End If

        If CheckBox3.Checked = True Then
            frm.ckNoweb = True
        Else
            frm.ckNoweb = False
        End If

        frm.ShowDialog()
    End Sub
#End Region
#Region "Import Excel เพื่อ update"
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New frmChangeSalaryImport
        ' The import form is given dsConfigBonus before it is shown modally.
        frm.ds_tmp = dsConfigBonus
        frm.ShowDialog()
    End Sub
#End Region

    Private Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Centres the panel vertically; for example, a form height of 600 and a panel height of
        ' 200 give a Top of 200.
        XpGradientPanel1.Top = CInt((Me.Height / 2) - (XpGradientPanel1.Height / 2))
        XpGradientPanel1.Visible = True
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        XpGradientPanel1.Visible = False
    End Sub

    Private Sub ComboBox1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedValueChanged
        ' Writes the chosen plan name into the grid's current row before the rows for that plan
        ' are reloaded.
        GridEX2.SetValue("PlanName", ComboBox1.Text)
        loadPlan()
    End Sub
    Sub loadPlan()
        Try
            ' Tables returns Nothing before the first load, so Clear throws, and the empty Catch
            ' lets the first load proceed.
            dsPlan.Tables("EVM_configPlan").Clear()
        Catch ex As Exception

        End Try

        ' Doubling single quotes keeps a plan name containing a quote inside the SQL literal; rows
        ' come back highest S_Score first.
        sqlStr = "select * from EVM_configPlan where PlanName = '" & Replace(ComboBox1.Text, "'", "''") & "' order by S_Score desc"
        daPlan.GetDataset(dsPlan, sqlStr, "EVM_configPlan")
        GridEX2.SetDataBinding(dsPlan, "EVM_configPlan")
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If MessageBox.Show("คุณต้องการลบข้อมูลนี้ใช่หรือไม่?", "คำยืนยัน", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            ' Deletion is enabled only around the Delete call and switched off again before the
            ' change is written through daPlan.
            GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
            GridEX2.RootTable.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.True
            GridEX2.RootTable.AllowAddNew = Janus.Windows.GridEX.InheritableBoolean.True
            GridEX2.Delete()
            GridEX2.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
            GridEX2.RootTable.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False
            daPlan.UpdateNoTry(dsPlan, "EVM_configPlan")
            GridEX2.RootTable.AllowDelete = Janus.Windows.GridEX.InheritableBoolean.False

            GridEX2.MoveToNewRecord()

            MessageBox.Show("ลบข้อมูลเรียบร้อย", "ผลการทำงาน")

            ' Reloading refreshes the grid from the database after the delete has been saved.
            loadPlan()
        End If
    End Sub

    Private Sub GridEX2_AddingRecord(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles GridEX2.AddingRecord
        ' Each new grid row is stamped with the selected plan name so it is saved under that plan.
        GridEX2.SetValue("PlanName", ComboBox1.Text)
    End Sub

    Private Sub GridEX2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridEX2.KeyUp
        If e.KeyCode = Keys.Enter Or e.KeyValue = Keys.Enter Then
            ' Enter commits the grid edit into dsPlan, writes it through daPlan, ends the binding
            ' edit, then reloads the rows.
            GridEX2.UpdateData()
            daPlan.Update(dsPlan, "EVM_configPlan")
            Me.BindingContext(dsPlan).EndCurrentEdit()
            loadPlan()
        End If
    End Sub

    ''' <summary>
    ''' Adapter and dataset shared by loadPlan, the delete handler and the Enter-key save.
    ''' </summary>
    Dim daPlan As New Mydata(adoConn)
    Dim dsPlan As New DataSet


    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Rpt As String
        Rpt = Report_Name.รายงานPlan

        ' The report connects through the SyrilioSybase DSN with the TUID and TPW credentials.
        cry1.Connect = "dsn=SyrilioSybase;uid=" & TUID & ";pwd=" & TPW

        cry1.ReportFileName = Application.StartupPath & "\ReportPayroll\" & "ReportPlan.rpt"

        cry1.Formulas(1) = "TXT_ReportName = '" & Rpt & "'"
        cry1.Formulas(2) = "TXT_Company = '" & CompanyNameT & "'"

        ' The query text starts at FROM and sorts plans by name, then by S_Score descending.
        sqlStr = "  FROM  EVM_ConfigPlan order by PlanName, S_Score Desc"

        cry1.SQLQuery = sqlStr

        ' Setting Action to 1 runs the report with the connection, file, formulas and query set
        ' above.
        cry1.Action = 1
    End Sub

    Private Sub mccOrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccOrd.Click

    End Sub

    Private Sub mccRecDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mccRecDate.Click

    End Sub

    Private Sub GridEX2_FormattingRow(ByVal sender As Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX2.FormattingRow

    End Sub

    Private Sub cmbPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPeriod.SelectedIndexChanged

    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged

    End Sub
End Class
