' Shows, per employee, guarantee amounts after payroll processing, with Thai or English labels
' chosen by Lang. On load it fills the selection combos from one shared DataSet, gives the toolbar
' only an exit action and relabels controls when Lang is "E". The Show button sets whether the
' Guarantee_bring column is visible and then calls ShowData. Option Compare Text makes string
' comparisons here case-insensitive, so Lang = "e" also counts as English.
Option Compare Text
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Partial Public Class frmCheckIncomeAfterALL
    Inherits System.Windows.Forms.Form
    ' 1-based positions of the tlbMenubar buttons (11 and 12 are separators).
    Private Enum mDBToolBar
        tbAdd = 1
        tbEdit = 2
        tbDelete = 3
        tbSave = 4
        tbCancel = 5
        tbFirst = 6
        tbPre = 7
        tbNext = 8
        tbLast = 9
        tbExit = 13
    End Enum

    ''' <summary>
    ''' The data access helper and the DataSet are shared by every loader in the form; each loader
    ''' owns one named table: LabelGroup, DetailAll or Period.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbDetail As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmbPeriod_To As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth_TO As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear_TO As System.Windows.Forms.ComboBox
    Friend WithEvents ChkBring As System.Windows.Forms.CheckBox

#Region "Form & ToolBar"
    Private Sub frmCheckIncomeAfterALL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Lang = "E" Then
            ' The caption goes on the main host form FMain rather than on this form, which fills
            ' the host because of Dock = Fill.
            FMain.Text = ModuleNameCompany & " [ Checking after processing the guarantees(By employee) ] "
        Else
            FMain.Text = ModuleNameCompany & " [ ตรวจสอบข้อมูลเงินค้ำประกันหลังการประมวลผล แต่ละคน ] "
        End If
        Me.Dock = DockStyle.Fill
        LoadCombo()

        ModuleToolBar.ToolsBarADE(tlbMenubar, mDBType.ExitOnly, CkAdd(16), CkEdit(16), CkDel(16))
        GridEX1.Enabled = False
        If Lang = "E" Then
            App.SetCtrl(Me, GroupBox1, GroupBox2, GroupBox4, Panel2, TabControl1, TabPage1)
            ' Items are replaced by index, so both month combos must already hold at least twelve
            ' entries; otherwise these assignments throw.
            cmbMonth.Items.Item(0) = "January"
            cmbMonth.Items.Item(1) = "February"
            cmbMonth.Items.Item(2) = "March"
            cmbMonth.Items.Item(3) = "April"
            cmbMonth.Items.Item(4) = "May"
            cmbMonth.Items.Item(5) = "June"
            cmbMonth.Items.Item(6) = "July"
            cmbMonth.Items.Item(7) = "August"
            cmbMonth.Items.Item(8) = "September"
            cmbMonth.Items.Item(9) = "October"
            cmbMonth.Items.Item(10) = "November"
            cmbMonth.Items.Item(11) = "December"

            cmbMonth_TO.Items.Item(0) = "January"
            cmbMonth_TO.Items.Item(1) = "February"
            cmbMonth_TO.Items.Item(2) = "March"
            cmbMonth_TO.Items.Item(3) = "April"
            cmbMonth_TO.Items.Item(4) = "May"
            cmbMonth_TO.Items.Item(5) = "June"
            cmbMonth_TO.Items.Item(6) = "July"
            cmbMonth_TO.Items.Item(7) = "August"
            cmbMonth_TO.Items.Item(8) = "September"
            cmbMonth_TO.Items.Item(9) = "October"
            cmbMonth_TO.Items.Item(10) = "November"
            cmbMonth_TO.Items.Item(11) = "December"

            cmbGroup.DropDownList.DisplayMember = "tblLabelE"
            cmbGroup2.DropDownList.DisplayMember = "tblLabelE"
            ' Grid columns 2 and 3 are rebound by position to the English first and last name
            ' fields, so reordering the grid's columns would bind the wrong data.
            GridEX1.RootTable.Columns(2).DataMember = "FnameE"
            GridEX1.RootTable.Columns(3).DataMember = "LnameE"
            cmbDetail.DropDownList.DisplayMember = "IncomeNameE"
        End If

    End Sub

    Private Sub LoadCombo()
        ' Order matters only inside GetPeriod; these three loaders fill separate tables.
        GetLabelGroup()
        ComboDetailAllow()
        GetPeriod()
    End Sub
    Private Sub GetLabelGroup()
        Try
            ' On the first load the table does not exist yet, so Tables("LabelGroup") returns
            ' Nothing and Clear throws; the empty Catch lets loading go on, and on later calls old
            ' rows are cleared so they are not appended twice.
            ds.Tables("LabelGroup").Clear()
        Catch ex As Exception
        End Try
        ' Both group combos bind to the same LabelGroup table, so they always offer the same
        ' choices.
        ComboPayroll.GetLabelGroup(ds, da)
        cmbGroup.SetDataBinding(ds, "LabelGroup")
        cmbGroup2.SetDataBinding(ds, "LabelGroup")
    End Sub

    Private Sub ComboDetailAllow()
        Try
            ds.Tables("DetailAll").Clear()
        Catch ex As Exception
        End Try
        ' Only income items that are shown, fixed and of type 'E', and whose number appears in
        ' PRT_Guarantee_lannorio, are offered for selection.
        sqlStr = LoadSQLPayroll.sqlPeriod + _
                                                     "where InComeShow=1 " + _
                                                     " and ID_Company=" & CompanyID & "" + _
                                                      "  and IncomeFix = 1 " + _
                                                      " and IncomeType = 'E'  and " + _
                                                      " cast([Incomeauto] as int) " + _
                                                      "  in ( select distinct Incomeauto from PRT_Guarantee_lannorio ) order by IncomeType , IncomeAuto "
        ' The result is loaded into DetailAll, which is then bound to the income-item combo.
        da.GetDataset(ds, sqlStr, "DetailAll")
        cmbDetail.SetDataBinding(ds, "DetailAll")
    End Sub

    Private Sub GetPeriod()
        Dim i As Integer = 0
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        cmbPeriod.Items.Clear()
        cmbPeriod_To.Items.Clear()
        i = 0
        ' The Period table is used twice: first for period numbers, copied into both period
        ' combos, then cleared and refilled with the distinct years. The copy must happen before
        ' the second Clear, or the period combos would get no rows.
        ComboPayroll.GetPeriod(ds, da)
        ' The loop starts at 0; with an empty table the upper bound is -1, so nothing is inserted.
        For i = i To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables.Item("Period").Rows(i).Item("SetPeriodPeriod"))
            cmbPeriod_To.Items.Insert(i, ds.Tables.Item("Period").Rows(i).Item("SetPeriodPeriod"))
        Next

        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        i = 0
        For i = i To ds.Tables("Period").Rows.Count - 1
            ' The year combos are not cleared before inserting, unlike the period combos just
            ' above.
            cmbYear.Items.Insert(i, ds.Tables.Item("Period").Rows(i).Item("SetPeriodYear"))
            cmbYear_TO.Items.Insert(i, ds.Tables.Item("Period").Rows(i).Item("SetPeriodYear"))
        Next
    End Sub


    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' IndexOf is zero-based, so 1 is added to match the enum; for example, the first button
        ' has index 0, giving 1 = tbAdd. Only tbExit does anything.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case mDBToolBar.tbAdd
            Case mDBToolBar.tbDelete
            Case mDBToolBar.tbEdit
            Case mDBToolBar.tbSave
            Case mDBToolBar.tbCancel
            Case mDBToolBar.tbFirst
            Case mDBToolBar.tbPre
            Case mDBToolBar.tbNext
            Case mDBToolBar.tbLast
            Case mDBToolBar.tbExit
                Me.Close()
        End Select
    End Sub

#End Region

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' Column visibility is set before ShowData is called, so the grid appears with the
        ' Guarantee_bring column already shown or hidden.
        If ChkBring.Checked = True Then
            GridEX1.RootTable.Columns("Guarantee_bring").Visible = True
        Else
            GridEX1.RootTable.Columns("Guarantee_bring").Visible = False
        End If

        ShowData()
    End Sub

End Class
