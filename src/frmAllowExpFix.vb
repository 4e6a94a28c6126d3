' Shows a person list in GridEX1 and, for the person in its current row, fills three detail grids
' with that person's fixed allowances, fixed deductions and change log. The Load handler sets this
' up in order: main window caption, a null fix in PR_ConfigIncome, lookup tables, the person list,
' the toolbar, grouping and English labels. Detail SQL is built by joining strings with
' [CompanyID] and TmpID. The toolbar turns editing on and off by enabling or disabling the detail
' grids. Menu items choose a column into GroupBy, and SetGroup groups the person list by it.
Option Compare Text
Option Strict Off
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAllowExpFix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the person list as table "Load", which GridEX1 is bound to and which _Find searches.
    ''' </summary>
    Dim daLoad As New Mydata(adoConn)
    Dim dsLoad As New DataSet
    ''' <summary>
    ''' Each detail grid has its own adapter and DataSet, so clearing one grid's data leaves the
    ''' other grids' tables alone.
    ''' </summary>
    Dim daLoadAllow As New Mydata(adoConn)
    Dim dsLoadAllow As New DataSet
    Dim daLoadExp As New Mydata(adoConn)
    Dim dsLoadExp As New DataSet
    ''' <summary>
    ''' Shared by the lookup loaders (position, Cmb1–Cmb6, currency) and by the ChkPeramountfix flag
    ''' read, each in its own table of ds.
    ''' </summary>
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet
    ''' <summary>
    ''' Column name that SetGroup groups GridEX1 by. Callers set it first.
    ''' </summary>
    Dim GroupBy As String
    ''' <summary>
    ''' String holding the selected PersonID. Under Option Strict Off, assigning 0 stores "0", and
    ''' comparing it with 0 converts it to a number.
    ''' </summary>
    Dim TmpID As String
    Dim sqlstr2 As String
    Dim daLoadLog As New Mydata(adoConn)
    Dim dsLoadLog As New DataSet
    Dim daLoadLogE As New Mydata(adoConn)
    Dim dsLoadLogE As New DataSet

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents ButtonBar1 As Janus.Windows.ButtonBar.ButtonBar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grpAllow As Janus.Windows.GridEX.GridEX
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents grpExp As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents XpGradientPanel6 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents XpGradientPanel3 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents grpLog As Janus.Windows.GridEX.GridEX
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX

    ''' <summary>
    ''' Hands the search to FindNavigation on dsLoad's "Load" table, matching ID against the
    ''' PersonID column.
    ''' </summary>
    Public Sub _Find(ByVal ID As String)
        Me.daLoad.FindNavigation(Me, ID, "PersonID", "Load", Me.dsLoad, False)
    End Sub
    Private Sub ShowDetailFix()
        ' grpAllow
        Try
            ' Try/Catch ignores any error from Clear, so a refresh still goes on.
            dsLoadAllow.Clear()
        Catch ex As Exception
        End Try
        ' Column 1 of GridEX1's current row gives the person ID used in every query below.
        TmpID = GridEX1.GetValue(1)
        grpAllow.DataSource = Nothing
        ' Turns a blank ID into "0", so the SQL gets "PersonID=0" instead of "PersonID=" with
        ' nothing after it.
        If TmpID = "" Then TmpID = 0

        ' First fetch: allowance codes (type 'A', fix flag '1') already assigned to this person,
        ' marked ckh = 1.
        sqlStr = "select 1 as ckh,* from PRT_AmountFix inner join PR_ConfigIncome on PRT_AmountFix.incomeauto=PR_ConfigIncome.incomeauto where incometype='A' and incomecodefix='1' and Id_company = " & [CompanyID] & " and  PRT_AmountFix.PersonID=" & TmpID & "  order by incomeid"
        Me.daLoadAllow.GetDataset(dsLoadAllow, sqlStr, "LoadAllow")
        ' If the person has none, every shown fixed allowance code is offered with ckh = 0.
        ' Otherwise the NOT IN subquery leaves out codes the first fetch already returned, so no
        ' code is offered twice.
        If dsLoadAllow.Tables("LoadAllow").Rows.Count = 0 Then
            sqlstr2 = "select 0 as ckh,* from  PR_ConfigIncome  where incometype='A' and incomecodefix='1' and incomeshow='1' and Id_company = " & [CompanyID] & " order by incomeid"
        Else
            If TmpID = "" Then TmpID = 0
            sqlstr2 = "select 0 as ckh,* from  PR_ConfigIncome  where incometype='A' and incomecodefix='1' and  incomeshow='1' and Id_company = " & [CompanyID] & " and (PR_ConfigIncome.incomeAuto Not IN (select PRT_AmountFix.incomeAuto  from PRT_AmountFix inner join PR_ConfigIncome on PRT_AmountFix.incomeauto=PR_ConfigIncome.incomeauto where incometype='A' and incomecodefix='1' and  incomeshow='1' and Id_company = " & [CompanyID] & " and  PRT_AmountFix.PersonID=" & TmpID & "  )) order by incomeType , incomeAuto"
        End If
        ' Both fetches go into the same "LoadAllow" table name before the grid is bound.
        Me.daLoadAllow.GetDataset(dsLoadAllow, sqlstr2, "LoadAllow")
        grpAllow.SetDataBinding(Me.dsLoadAllow, "LoadAllow")
        If TmpID = "" Then TmpID = 0
        ' log
        Try
            dsLoadLog.Clear()
        Catch ex As Exception
        End Try
        ' Skips the log for a missing person. For example, a blank ID becomes "0" above, equals 0
        ' here, and no log query runs.
        If Not TmpID = 0 Then
            ' No income-type filter, so this log covers allowance and deduction changes together,
            ' oldest save first.
            sqlStr = "select 1 as ckh,* from PRT_AmountFix_Log inner join PR_ConfigIncome on PRT_AmountFix_Log.incomeauto=PR_ConfigIncome.incomeauto where PR_ConfigIncome.Id_company = " & [CompanyID] & " and  PRT_AmountFix_Log.PersonID=" & TmpID & "  order by  PRT_AmountFix_Log.DateSave ,PR_ConfigIncome.incomeid"
            Me.daLoadLog.GetDataset(dsLoadLog, sqlStr, "LoadLog")
            ' Binds only when grpLog has no source yet. Later calls rely on Refetch to redisplay
            ' the refilled table.
            If Me.grpLog.DataSource Is Nothing Then
                Me.grpLog.SetDataBinding(Me.dsLoadLog, "LoadLog")
            End If
            grpLog.Refetch()
        End If
        ' grpExp
        Try
            dsLoadExp.Clear()
        Catch ex As Exception
        End Try
        grpExp.DataSource = Nothing
        If TmpID = "" Then TmpID = 0
        ' Same two-step fetch as the allowances, with type 'E': assigned deductions first (ckh =
        ' 1), then unassigned ones (ckh = 0).
        sqlStr = "select 1 as ckh,* from PRT_AmountFix inner join PR_ConfigIncome on PRT_AmountFix.incomeauto=PR_ConfigIncome.incomeauto where incometype='E' and incomecodefix='1' and Id_company = " & [CompanyID] & " and  PRT_AmountFix.PersonID=" & TmpID & "  order by incomeid"
        Me.daLoadExp.GetDataset(dsLoadExp, sqlStr, "LoadExp")
        If dsLoadExp.Tables("LoadExp").Rows.Count = 0 Then
            sqlstr2 = "select 0 as ckh,* from  PR_ConfigIncome  where incometype='E' and Id_company = " & [CompanyID] & " and incomecodefix='1' and incomeshow='1' order by incomeid"
        Else
            If TmpID = "" Then TmpID = 0
            sqlstr2 = "select 0 as ckh,* from  PR_ConfigIncome  where incometype='E' and incomecodefix='1' and  incomeshow='1' and Id_company = " & [CompanyID] & "   and (PR_ConfigIncome.incomeAuto Not IN (select PRT_AmountFix.incomeAuto  from PRT_AmountFix inner join PR_ConfigIncome on PRT_AmountFix.incomeauto=PR_ConfigIncome.incomeauto where incometype='E' and Id_company = " & [CompanyID] & " and incomecodefix='1' and  incomeshow='1' and  PRT_AmountFix.PersonID=" & TmpID & " ) )order by IncomeType , IncomeAuto "
        End If
        Me.daLoadExp.GetDataset(dsLoadExp, sqlstr2, "LoadExp")
        grpExp.SetDataBinding(Me.dsLoadExp, "LoadExp")
        Try
            ' Loads the same log query a second time, into dsLoadLogE.
            dsLoadLogE.Clear()
        Catch ex As Exception
        End Try
        If Not TmpID = 0 Then
            sqlStr = "select 1 as ckh,* from PRT_AmountFix_Log inner join PR_ConfigIncome on PRT_AmountFix_Log.incomeauto=PR_ConfigIncome.incomeauto where PR_ConfigIncome.Id_company = " & [CompanyID] & " and  PRT_AmountFix_Log.PersonID=" & TmpID & "  order by PRT_AmountFix_Log.DateSave , PR_ConfigIncome.incomeid"
            Me.daLoadLogE.GetDataset(dsLoadLogE, sqlStr, "LoadLogE")
            If Me.grpLog.DataSource Is Nothing Then
                Me.grpLog.SetDataBinding(Me.dsLoadLogE, "LoadLogE")
            End If
            grpLog.Refetch()
        End If

        ' After both log blocks, grpLog is always bound to "LoadLogE" in the end.
        Me.grpLog.SetDataBinding(Me.dsLoadLogE, "LoadLogE")
    End Sub
    Private Sub frmAllowExpFix_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Dock = DockStyle.Fill
        ' Moves the person grid into the first button-bar group and fills it.
        ButtonBar1.Groups(0).ContainerControl.Controls.Add(GridEX1)
        GridEX1.Dock = DockStyle.Fill
        Me.Dock = DockStyle.Fill
        If Lang = "E" Then
            ' Sets the main window caption in English or Thai, depending on Lang.
            FMain.Text = [ModuleName] & " - " & [CompanyNameE] & " [ Record income / deduction regular ] "
        Else
            FMain.Text = [ModuleName] & " - " & [CompanyNameE] & " [ บันทึกรายได้/หัก ประจำ ] "
        End If
        ' Replaces NULL IncomeFix with 0 before any grid loads income configuration.
        sqlStr = " update PR_ConfigIncome  set IncomeFix = 0 where IncomeFix is null "
        cmdExecute(sqlStr)
        ' The currency column and its dropdown are set up only for this customer value.
        If ChkCust = "brasafen" Then
            grpAllow.RootTable.Columns("Typecur").Visible = True
            grpExp.RootTable.Columns("Typecur").Visible = True
            GetCurrency()
        End If
        Call LoadNavigation()
        LoadCombo()
        SetLabel()
        ' Program types 2 and 3 use the Eco toolbar. Others use ToolsBarADE with the add, edit and
        ' delete rights at index 15.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            Call ToolsBarADEEco(tlbMenubar, mDBType.Edit_Serch)
        Else
            ToolsBarADE(tlbMenubar, mDBType.Edit_Serch, CkAdd(15), CkEdit(15), CkDel(15))
        End If
        ' Groups by Cmb1ID, and the next step clears all groups, so the person grid starts
        ' ungrouped.
        GroupBy = "Cmb1ID"
        SetGroup()
        GridEX1.RootTable.Groups.Clear()
        ' In English mode, person-name, income-name and dropdown columns switch to their "…E"
        ' fields. Dropdown indices 7–13 match those set up in LoadCombo.
        If Lang = "E" Then
            App.SetCtrl(Me, XpGradientPanel3, Panel2, ButtonBar1, TabControl1, GroupBox2, TabPage1, TabPage2, TabPage3, grpLog, XpGradientPanel6)
            MenuItem2.Text = "Position"
            MenuItem3.Text = LabelE(0)
            MenuItem4.Text = LabelE(1)
            MenuItem5.Text = LabelE(2)
            MenuItem6.Text = LabelE(3)
            MenuItem7.Text = LabelE(4)
            MenuItem8.Text = LabelE(5)
            GridEX1.RootTable.Columns(3).DataMember = "FNameE"
            GridEX1.RootTable.Columns(4).DataMember = "LNameE"
            grpAllow.RootTable.Columns(1).DataMember = "IncomeNameE"
            grpExp.RootTable.Columns(1).DataMember = "IncomeNameE"
            grpLog.RootTable.Columns(2).DataMember = "IncomeNameE"
            GridEX1.DropDowns(7).DataMember = "PositionNameE"
            GridEX1.DropDowns(8).DataMember = "Cmb1NameE"
            GridEX1.DropDowns(9).DataMember = "Cmb2NameE"
            GridEX1.DropDowns(10).DataMember = "Cmb3NameE"
            GridEX1.DropDowns(11).DataMember = "Cmb4NameE"
            GridEX1.DropDowns(12).DataMember = "Cmb5NameE"
            GridEX1.DropDowns(13).DataMember = "Cmb6NameE"
            GridEX1.DropDowns(7).DisplayMember = "PositionNameE"
            GridEX1.DropDowns(8).DisplayMember = "Cmb1NameE"
            GridEX1.DropDowns(9).DisplayMember = "Cmb2NameE"
            GridEX1.DropDowns(10).DisplayMember = "Cmb3NameE"
            GridEX1.DropDowns(11).DisplayMember = "Cmb4NameE"
            GridEX1.DropDowns(12).DisplayMember = "Cmb5NameE"
            GridEX1.DropDowns(13).DisplayMember = "Cmb6NameE"
        End If
        ' Shows extra column 8 in the income grids and column 9 in the log for this customer.
        If ChkCust = "miralin" Then
            grpAllow.RootTable.Columns(8).Visible = True
            grpExp.RootTable.Columns(8).Visible = True
            grpLog.RootTable.Columns(9).Visible = True
        End If
        getconfigChkPeramountfix()
    End Sub

    ''' <summary>
    ''' Reads the company's ChkPeramountfix setting. "Y" shows the PercentSalary column in both
    ''' income grids, and any other value hides it. With no row, visibility is left as it was.
    ''' </summary>
    Private Sub getconfigChkPeramountfix()
        sqlStr = " Select ChkPeramountfix from PR_ConfigPayroll Where ID_Company=" & [CompanyID]
        Try
            ' Empties the earlier result. The Try ignores the error on the first call, when the
            ' table doesn't exist yet.
            Me.ds.Tables("ChkPeramountfix").Clear()
        Catch ex As Exception
        End Try
        Me.da.GetDataset(ds, sqlStr, "ChkPeramountfix")
        If Not ds.Tables("ChkPeramountfix").Rows.Count = 0 Then
            ' Appending "" turns a DBNull value into an empty string before Trim and the compare.
            If Trim(ds.Tables("ChkPeramountfix").Rows(0)("ChkPeramountfix") & "") = "Y" Then
                grpAllow.RootTable.Columns("PercentSalary").Visible = True
                grpExp.RootTable.Columns("PercentSalary").Visible = True
            Else
                grpAllow.RootTable.Columns("PercentSalary").Visible = False
                grpExp.RootTable.Columns("PercentSalary").Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads currency codes into ds and uses them for dropdown 0 of both income grids.
    ''' </summary>
    Private Sub GetCurrency()
        GetPersonMaster.GetCurrency(ds, da)
        grpAllow.DropDowns(0).DataSource = ds.Tables("Currency")
        grpExp.DropDowns(0).DataSource = ds.Tables("Currency")

    End Sub

    ''' <summary>
    ''' The user, company and status filters are joined directly after "where", so together they
    ''' must form one complete condition.
    ''' </summary>
    Public Sub LoadNavigation()
        sqlStr = "select PNT_Person.PositionID,PNT_Person.SexID,PNT_Person.PersonID,PNT_Person.PersonCode," _
        & " PNT_Person.InitialID,PNT_Person.FnameT, PNT_Person.LnameT, PNT_Person.FnameE,PNT_Person.LnameE," _
        & " PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID," _
        & " PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.Cmb6ID ,PNT_Person.Salary" _
        & " from PNT_Person where " & WhereUser & WhereCompany & WherePersonStatus1 & " Order by PersonCode"

        Me.daLoad.GetDataset(dsLoad, sqlStr, "Load")
        GridEX1.SetDataBinding(Me.dsLoad, "Load")
    End Sub
    ''' <summary>
    ''' Each loader fills a table in ds and binds it to a fixed GridEX1 dropdown index (Cmb1–Cmb6 →
    ''' 8–13, position → 7).
    ''' </summary>
    Private Sub LoadCombo()
        GetCmb1()
        GetCmb2()
        GetCmb3()
        GetCmb4()
        GetCmb5()
        GetCmb6()
        GetPosition()
    End Sub
    Private Sub GetPosition()
        GetPersonMaster.GetPosition_Code(ds, da)
        GridEX1.DropDowns(7).DataSource = ds.Tables("Position_Code")
    End Sub
    Private Sub GetCmb1()
        GetPersonMaster.GetCmb1_Code(ds, da)
        GridEX1.DropDowns(8).DataSource = ds.Tables("Cmb1_Code")
    End Sub
    Private Sub GetCmb2()
        GetPersonMaster.GetCmb2_Code(ds, da)
        GridEX1.DropDowns(9).DataSource = ds.Tables("Cmb2_Code")
    End Sub
    Private Sub GetCmb3()
        GetPersonMaster.GetCmb3_Code(ds, da)
        GridEX1.DropDowns(10).DataSource = ds.Tables("Cmb3_Code")
    End Sub
    Private Sub GetCmb4()
        GetPersonMaster.GetCmb4_Code(ds, da)
        GridEX1.DropDowns(11).DataSource = ds.Tables("Cmb4_Code")
    End Sub
    Private Sub GetCmb5()
        GetPersonMaster.GetCmb5_Code(ds, da)
        GridEX1.DropDowns(12).DataSource = ds.Tables("Cmb5_Code")
    End Sub
    Private Sub GetCmb6()
        GetPersonMaster.GetCmb6_Code(ds, da)
        GridEX1.DropDowns(13).DataSource = ds.Tables("Cmb6_Code")
    End Sub

    Private Sub tlbMenubar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' Button index plus one picks the case. Buttons with no case here, and New (1), do
        ' nothing.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1

            Case 1 : ' New
            ' Edit switches the toolbar to Save/Cancel and enables the detail grids for input.
            Case 2 : ' Edit
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    Call ToolsBarADEEco(tlbMenubar, mDBType.Save_Cancel)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Save_Cancel, CkAdd(15), CkEdit(15), CkDel(15))
                End If
                grpAllow.Enabled = True
                grpExp.Enabled = True
                grpLog.Enabled = True
            Case 4 : 'Save 
                SaveData()
            ' Cancel puts back the Edit/Search toolbar and locks the detail grids again. No data
            ' is reloaded here.
            Case 5 : ' Cancel
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    Call ToolsBarADEEco(tlbMenubar, mDBType.Edit_Serch)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Edit_Serch, CkAdd(15), CkEdit(15), CkDel(15))
                End If
                grpAllow.Enabled = False
                grpExp.Enabled = False
                grpLog.Enabled = False
            ' Sets ChkSearch and SearchValue for the search form and gives it a reference to this
            ' form before showing it modally.
            Case 10 : ' Serch
                Dim F As New frmSearchPerson
                ChkSearch = "FrmAmountFix"
                SearchValue = ""
                F.fMe = Me
                F.ShowDialog()

            Case 13 : ' Close EXIT
                Me.Close()
        End Select
    End Sub
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        GroupBy = "PositionID"
        SetGroup()
    End Sub
    ''' <summary>
    ''' Adds a group on the GroupBy column without removing existing ones, so repeated menu choices
    ''' stack groups. Text interval applies to the group just added.
    ''' </summary>
    Private Sub SetGroup()
        Dim gIndex As New Janus.Windows.GridEX.GridEXGroup
        gIndex.Column = GridEX1.RootTable.Columns(GroupBy)
        gIndex.GroupPrefix = ""
        GridEX1.RootTable.Groups.Add(gIndex)
        Dim gStart = GridEX1.RootTable.Groups.Count
        If Not gStart = 0 Then GridEX1.RootTable.Groups(gStart - 1).GroupInterval = Janus.Windows.GridEX.GroupInterval.Text
    End Sub
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        GroupBy = "Cmb1ID"
        SetGroup()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        GroupBy = "Cmb2ID"
        SetGroup()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        GroupBy = "Cmb3ID"
        SetGroup()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        GroupBy = "Cmb4ID"
        SetGroup()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        GroupBy = "Cmb5ID"
        SetGroup()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        GroupBy = "Cmb6ID"
        SetGroup()
    End Sub
    ''' <summary>
    ''' Removes every grouping from the person grid.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        GridEX1.RootTable.Groups.Clear()
    End Sub
End Class
