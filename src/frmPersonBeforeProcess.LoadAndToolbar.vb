' Backs a form that lists employees in a grouped Janus grid and lets the user move through them
' with a toolbar. On load it fills one shared DataSet, ds, through da with dropdown code tables,
' payroll years and the Person table, then binds the grid and groups it by Cmb1ID when any person
' is found. Toolbar buttons switch the toolbar between modes, clear or save the Bonus table
' through daBonus, and step through the Person table using helpers on da. Context menu items add
' or clear grid grouping levels named by GroupBy. Option Compare Text makes the Lang = "E" checks
' case-insensitive.
Option Compare Text
Partial Public Class frmPersonBeforeProcess
    Inherits System.Windows.Forms.Form

    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents ButtonBar1 As Janus.Windows.ButtonBar.ButtonBar
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents XpGradientPanel1 As mdobler.XPCommonControls.XPGradientPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents gexBeforeProcess As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Set by FindPersonName to the display name of the last matched person; left unchanged when no
    ''' row matches.
    ''' </summary>
    Dim TmpName As String
    Private da As New Mydata(adoConn)
    Private daBonus As New Mydata(adoConn)
    ''' <summary>
    ''' Shared by every loader in the form. Each table is addressed by name: Person, Period,
    ''' PersonName, Bonus, ShowGrid and the *_Code tables. Most loaders clear their table before
    ''' refilling it.
    ''' </summary>
    Private ds As New DataSet
    Private ndr() As DataRow
    Private dv As DataView

    ''' <summary>
    ''' chkCommand records whether Insert or Update was last chosen on the toolbar; GroupBy names
    ''' the grid column that SetGroup groups on next.
    ''' </summary>
    Dim chkCommand, GroupBy As String
    Dim sql As String

    Dim GetMasterData As GetMasterData
    Dim i As Integer
    Private Sub frmPersonBeforeProcess_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Restores the main window title, dropping the bracketed suffix added on load.
        FMain.Text = ModuleNameCompany
    End Sub
    Private Sub frmPersonBeforeProcess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Lang = "E" Then
            FMain.Text = ModuleNameCompany & " [ Checking after processing the data(By employee) ]"
        Else
            FMain.Text = ModuleNameCompany & " [ ตรวจสอบข้อมูลหลังการประมวลผล (แยกตามพนักงาน) ]"
        End If

        GetBeforeProcess()
        GetAllowExp()

        Me.Top = 0
        Me.Left = 0
        SetLabel()

        ' Moves GridEX2 into the first ButtonBar group so the employee list fills that panel.
        ButtonBar1.Groups.Item(0).ContainerControl.Controls.Add(GridEX2)
        GridEX2.Dock = DockStyle.Fill
        Me.Dock = DockStyle.Fill
        GetCombo()
        Getyear()
        GetPerson()
        ' Editions 2 and 3 use the Eco toolbar without permission flags; others pass the add, edit
        ' and delete rights for entry 190. Either way the toolbar starts in NoEdit, and only a
        ' non-empty Person table also gets grouped by Cmb1ID.
        If ck_TypeProgram_Eco = 2 Or ck_TypeProgram_Eco = 3 Then
            If ds.Tables("Person").Rows.Count = 0 Then
                ToolsBarADEEco(Me.tlbMenubar, mDBType.NoEdit)
            Else
                ToolsBarADEEco(Me.tlbMenubar, mDBType.NoEdit)
                GroupBy = "Cmb1ID"
                SetGroup()
            End If
        Else
            If ds.Tables("Person").Rows.Count = 0 Then
                ToolsBarADE(Me.tlbMenubar, mDBType.NoEdit, ModulClass.CkAdd(190), ModulClass.CkEdit(190), ModulClass.CkDel(190))
            Else
                ToolsBarADE(Me.tlbMenubar, mDBType.NoEdit, ModulClass.CkAdd(190), ModulClass.CkEdit(190), ModulClass.CkDel(190))
                GroupBy = "Cmb1ID"
                SetGroup()
            End If
        End If
        If Lang = "E" Then
            ' Columns 4 and 5 show the English name fields instead of the Thai ones.
            GridEX2.RootTable.Columns(4).DataMember = "FnameE"
            GridEX2.RootTable.Columns(5).DataMember = "LnameE"
            SetCtrl(Me, XpGradientPanel1, Me.TabControl1, Me.TabPage1, Me.TabPage2, ButtonBar1)
        End If
        gexBeforeProcess.Refresh()
    End Sub
    Sub Getyear()
        Try
            ' On the first call the Period table does not exist yet, so Tables returns Nothing and
            ' Clear throws; the empty Catch lets loading go on.
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear desc "
        da.GetDataset(ds, sqlStr, "Period")
        ' Items are inserted at positions 0 onward, keeping the query's newest-first order.
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next
        ' The query sorts years descending, so the newest payroll year becomes the default. An
        ' empty PR_ConfigSetPeriod leaves no Rows(0), so no default is set.
        If ds.Tables("Period").Rows.Count > 0 Then
            cmbYear.Text = ds.Tables("Period").Rows(0).Item("SetPeriodYear")
        End If
    End Sub
    ''' <summary>
    ''' Fills all seven grid dropdowns. The call order does not matter, because each loader writes
    ''' its own table and its own dropdown index.
    ''' </summary>
    Private Sub GetCombo()
        GetCmb1()
        GetCmb2()
        GetCmb3()
        GetCmb4()
        GetCmb5()
        GetCmb6()
        GetPosition()
    End Sub
    Private Sub GetPerson()
        Dim i As Integer
        If Lang = "E" Then
            ' Both language branches run the same query; the English branch differs only in
            ' pointing grid columns 4 and 5 at FnameE and LnameE. The Where* fragments are
            ' appended straight after "where", so together they must form one valid condition.
            ' personpic comes back as null for every row.
            sqlStr = "select PNT_Person.ChkNation,PNT_Person.PositionID,PNT_Person.SexID ,PNT_Person.PersonID, null as personpic , " & _
                "PNT_Person.PersonCode,PNT_Person.PersonCardID, PNT_Person.InitialID,PNT_Person.FnameT, PNT_Person.LnameT, " & _
                "PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, " & _
                "PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.Cmb6ID, PNT_Person.IdentityID, PNT_Person.StartDate, " & _
                "PNT_Person.PassDate, PNT_Person.TaxID, PNT_Person.SSFID, PNT_Person.PFID,PNT_Person.TypeProcessSalary,PNT_Person.EmpTypeID " & _
                ", MateFname, MateLname , MateInitial , MateIdentity ,FatherIden , MotherIden " & _
                "FROM PNT_Person  where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode"
            GridEX2.RootTable.Columns(4).DataMember = "FnameE"
            GridEX2.RootTable.Columns(5).DataMember = "LnameE"
        Else
            sqlStr = "select PNT_Person.ChkNation,PNT_Person.PositionID,PNT_Person.SexID ,PNT_Person.PersonID, null as personpic , " & _
               "PNT_Person.PersonCode,PNT_Person.PersonCardID, PNT_Person.InitialID,PNT_Person.FnameT, PNT_Person.LnameT, " & _
               "PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary, PNT_Person.Cmb1ID, PNT_Person.Cmb2ID, PNT_Person.Cmb3ID, " & _
               "PNT_Person.Cmb4ID, PNT_Person.Cmb5ID, PNT_Person.Cmb6ID, PNT_Person.IdentityID, PNT_Person.StartDate, " & _
               "PNT_Person.PassDate, PNT_Person.TaxID, PNT_Person.SSFID, PNT_Person.PFID,PNT_Person.TypeProcessSalary,PNT_Person.EmpTypeID " & _
               ", MateFname, MateLname , MateInitial , MateIdentity ,FatherIden , MotherIden " & _
               "FROM PNT_Person  where " & WhereUser & WhereCompany & WherePersonStatus1 & WhereChkDelete1 & " order by Pnt_Person.Personcode"
        End If
        Try
            ' Clearing first keeps a reload from stacking onto old rows; on the first call the
            ' table is missing and the resulting exception is ignored.
            ds.Tables("Person").Clear()
        Catch ex As Exception
        End Try
        da.GetDataset(ds, sqlStr, "Person")
        ' Rebinding after each reload lets Delete reuse this method to refresh the list.
        GridEX2.SetDataBinding(ds, "Person")
    End Sub

    Private Sub FindPersonName(ByVal TmpPersonID As String)
        Try
            ds.Tables("PersonName").Clear()
        Catch ex As Exception
        End Try

        ' The lookup uses the PersonCode variable, with single quotes doubled for the SQL literal.
        ' It is limited to the current companies, the user scope and rows with ChkDeletePerson =
        ' 1. The CASE gives TypeProcess one label for TypeProcessSalary 'D' and the other label
        ' for any other value, including null.
        sql = "SELECT PNT_Person.PersonID,PNT_Person.PersonCode,PNT_Person.FnameT,PNT_Person.LnameT,PNT_Person.FnameE,PNT_Person.LnameE,PNT_Person.Salary,PNT_Person.JGID,PNM_JG.JG," & _
             "CASE WHEN TypeProcessSalary = 'D' THEN 'รายวัน' ELSE 'รายเดือน' END AS TypeProcess " & _
            "FROM PNT_Person LEFT OUTER JOIN PNM_JG ON PNT_Person.JGID = PNM_JG.JGID where " & _
            "(CompanyID IN(" & CompanyID & ")) and PersonCOde='" & Replace(PersonCode, "'", "''") & "' and " & WhereUser & WherePersonStatus1 & " And ChkDeletePerson = 1"

        da.GetDataset(ds, sql, "PersonName")

        ' The same code is matched again in the local table, and doubled quotes also suit
        ' DataTable.Select filters. No match exits and leaves TmpName as it was.
        ndr = ds.Tables("PersonName").Select("PersonCode='" & Replace(PersonCode, "'", "''") & "'")

        If Lang = "E" Then
            If ndr.Length = 0 Then
                Exit Sub
            Else
                TmpName = (ndr(0)("FnameE") & "   " & ndr(0)("LnameE"))
            End If
        Else
            If ndr.Length = 0 Then
                Exit Sub
            Else
                TmpName = (ndr(0)("FnameT") & "   " & ndr(0)("LnameT"))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Positions the Bonus binding on the row whose PersonID equals col. The sorted DataView gives
    ''' the row's index in sorted order, or -1. The CurrencyManager lists rows in the table's own
    ''' order, so a linear scan compares row references to find the matching position; for example,
    ''' sorted index 3 may be position 7 in cm. An empty col or no match leaves the position
    ''' unchanged.
    ''' </summary>
    Private Sub FindDetail(ByVal col As String)
        If col = "" Then Exit Sub
        Dim cValue As Double
        dv = New DataView(ds.Tables("Bonus"))
        dv.Sort = "PersonID"
        cValue = dv.Find(col)
        If cValue >= 0 Then
            Dim cm As CurrencyManager = CType(Me.BindingContext(ds, "Bonus"), CurrencyManager)
            For j As Integer = 0 To cm.Count - 1
                If CType(cm.List(j), DataRowView).Row Is dv(CInt(cValue)).Row Then
                    cm.Position = j
                    Exit For
                End If
            Next
        End If
    End Sub
    Private Sub tlbMenubar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick

        ' Buttons are numbered from 1 by their place in the toolbar; 4 and 11 do nothing and 12
        ' has no case.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 1
                chkCommand = "Insert"
                If ck_TypeProgram_Eco = 2 Or ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(Me.tlbMenubar, mDBType.Add)
                Else
                    ToolsBarADE(Me.tlbMenubar, mDBType.Add, ModulClass.CkAdd(190), ModulClass.CkEdit(190), ModulClass.CkDel(190))
                End If
                ' Entering Insert empties ShowGrid and Bonus; a missing table throws and is
                ' ignored.
                Try
                    ds.Tables("ShowGrid").Clear()
                    ds.Tables("Bonus").Clear()
                Catch ex As Exception
                End Try
                ' The employee grid is disabled so the selected person cannot change during entry.
                GridEX2.Enabled = False
            Case 2
                chkCommand = "Update"
                If ck_TypeProgram_Eco = 2 Or ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(Me.tlbMenubar, mDBType.Edit)
                Else
                    ToolsBarADE(Me.tlbMenubar, mDBType.Edit, ModulClass.CkAdd(190), ModulClass.CkEdit(190), ModulClass.CkDel(190))
                End If
            Case 3 ' Delete
                If msgBoxNew.msgChkDelete Then
                    Try
                        ' Deletion is saved by pushing the Bonus table's pending changes through
                        ' daBonus. Any failure there or in the reload lands in the Catch and shows
                        ' the cannot-delete message.
                        daBonus.Update(ds, "Bonus")
                        msgBoxNew.msgDeleteComplete()
                        GetPerson()
                        ' With no people left the toolbar goes to NODATA; otherwise navigation
                        ' moves to the next person.
                        If ds.Tables("Person").Rows.Count = 0 Then
                            If ck_TypeProgram_Eco = 2 Or ck_TypeProgram_Eco = 3 Then
                                ToolsBarADEEco(Me.tlbMenubar, mDBType.NODATA)
                            Else
                                ToolsBarADE(Me.tlbMenubar, mDBType.NODATA, ModulClass.CkAdd(190), ModulClass.CkEdit(190), ModulClass.CkDel(190))
                            End If
                        Else
                            da.DS_MoveNext(Me, ds, "Person")
                        End If
                    Catch ex As Exception
                        msgBoxNew.msgDoNotDelete()
                    End Try
                End If
            Case 4
            Case 5 ' Cancel
                If ck_TypeProgram_Eco = 2 Or ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(Me.tlbMenubar, mDBType.NORMAL)
                Else
                    ToolsBarADE(Me.tlbMenubar, mDBType.NORMAL, ModulClass.CkAdd(190), ModulClass.CkEdit(190), ModulClass.CkDel(190))
                End If
            Case 6 ' First
                da.DS_MoveFirst(Me, ds, "Person")
            Case 7 ' Pervious
                da.DS_MovePervious(Me, ds, "Person")
            Case 8 ' Next
                da.DS_MoveNext(Me, ds, "Person")
            Case 9 ' Last
                da.DS_MoveLast(Me, ds, "Person")
            Case 10 ' Find
                ' SearchForm is set before the search dialog opens.
                SearchForm = "Person"
                Dim f As New frmSearchPerson2
                f.ShowDialog()
                f.Dispose()
                ' After the dialog, the Person binding is reset to the first row and then moved to
                ' the row matching PersonID. Val turns non-numeric text into 0.
                da.DS_MoveFirst(Me, ds, "Person")
                da.FindNavigation(Me, Val(PersonID), "PersonID", "Person", ds, False)
            Case 11
            Case 13 ' Exit
                Me.Close()
        End Select
    End Sub
    Private Sub InsertData()
    End Sub
    Private Sub UpdateData()
    End Sub
    Private Sub GridEX2_FormattingRow(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX2.FormattingRow
        ' Group headers get a count of their records appended; for example, a group of 12 reads
        ' "<caption> (12 Person)" in English.
        If e.Row.RowType = Janus.Windows.GridEX.RowType.GroupHeader Then
            If Lang = "E" Then
                e.Row.GroupCaption &= " (" & e.Row.GetRecordCount(e.Row.Table) & " Person)"
            Else
                e.Row.GroupCaption &= " (" & e.Row.GetRecordCount(e.Row.Table) & " คน)"
            End If
        ElseIf e.Row.RowType = Janus.Windows.GridEX.RowType.Record Then
            ' Appending an empty string lets Val read an empty value as 0, so any SexID other than
            ' 1 gets image 4.
            If Val(e.Row.Cells("SexID").Value & "") = 1 Then
                e.Row.Cells("Icon").ImageIndex = 2
            Else
                e.Row.Cells("Icon").ImageIndex = 4
            End If
            ' Record rows only; always the Thai name fields, whatever Lang is.
            e.Row.Cells("PersonCode").Text = e.Row.Cells("PersonCode").Text & " - " & e.Row.Cells("FnameT").Text & "  " & e.Row.Cells("LnameT").Text
        End If
    End Sub
    ''' <summary>
    ''' Adds one more grouping level on the GroupBy column and keeps the existing groups, so
    ''' repeated menu choices nest. For example, Cmb1ID then PositionID groups positions inside each
    ''' Cmb1ID group. The empty prefix leaves each header as the bare value.
    ''' </summary>
    Private Sub SetGroup()
        Dim Col As New Janus.Windows.GridEX.GridEXGroup
        Col.Column = GridEX2.RootTable.Columns(GroupBy)
        Col.GroupPrefix = ""

        GridEX2.RootTable.Groups.Add(Col)

        With GridEX2
            Dim i As Integer = .RootTable.Groups.Count
            If i <> 0 Then
                ' After the Add the count is at least 1, and the level just added is the last one;
                ' it gets text grouping.
                .RootTable.Groups(i - 1).GroupInterval = Janus.Windows.GridEX.GroupInterval.Text
            End If
        End With

    End Sub
    Private Sub FillterGroup()
        Dim Fc As New Janus.Windows.GridEX.GridEXFilterCondition()
        Fc.Column = GridEX2.RootTable.Columns(GroupBy)

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Removes every grouping level, returning the grid to a flat list.
        GridEX2.RootTable.Groups.Clear()

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' Menu items 2 to 8 each set GroupBy and add a level under any existing grouping.
        GroupBy = "PositionID"
        SetGroup()

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        GroupBy = "Cmb1ID"
        SetGroup()

    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        GroupBy = "Cmb2ID"
        SetGroup()

    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        GroupBy = "Cmb3ID"
        SetGroup()

    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        GroupBy = "Cmb4ID"
        SetGroup()

    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        GroupBy = "Cmb5ID"
        SetGroup()

    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        GroupBy = "Cmb6ID"
        SetGroup()

    End Sub

    Private Sub SetLabel()
        If Lang = "E" Then
            ' Context menu items at indexes 2 to 7 take the six configurable labels in order;
            ' items 0 and 1 keep their designer text.
            ContextMenu1.MenuItems.Item(2).Text = LabelE(0)
            ContextMenu1.MenuItems.Item(3).Text = LabelE(1)
            ContextMenu1.MenuItems.Item(4).Text = LabelE(2)
            ContextMenu1.MenuItems.Item(5).Text = LabelE(3)
            ContextMenu1.MenuItems.Item(6).Text = LabelE(4)
            ContextMenu1.MenuItems.Item(7).Text = LabelE(5)
        Else
            ContextMenu1.MenuItems.Item(2).Text = LabelT(0)
            ContextMenu1.MenuItems.Item(3).Text = LabelT(1)
            ContextMenu1.MenuItems.Item(4).Text = LabelT(2)
            ContextMenu1.MenuItems.Item(5).Text = LabelT(3)
            ContextMenu1.MenuItems.Item(6).Text = LabelT(4)
            ContextMenu1.MenuItems.Item(7).Text = LabelT(5)
        End If
    End Sub
    Private Sub GetPosition()
        ' Dropdown 0 takes position codes and dropdowns 1 to 6 take the Cmb1 to Cmb6 codes. Each
        ' table is loaded into ds through da before it is attached.
        GetMasterData.GetPosition_Code(ds, da)
        GridEX2.DropDowns(0).DataSource = ds.Tables("Position_Code")
    End Sub
    Private Sub GetCmb1()
        GetMasterData.GetCmb1_Code(ds, da)
        GridEX2.DropDowns(1).DataSource = ds.Tables("Cmb1_Code")
    End Sub
    Private Sub GetCmb2()
        GetMasterData.GetCmb2_Code(ds, da)
        GridEX2.DropDowns(2).DataSource = ds.Tables("Cmb2_Code")
    End Sub
    Private Sub GetCmb3()
        GetMasterData.GetCmb3_Code(ds, da)
        GridEX2.DropDowns(3).DataSource = ds.Tables("Cmb3_Code")
    End Sub
    Private Sub GetCmb4()
        GetMasterData.GetCmb4_Code(ds, da)
        GridEX2.DropDowns(4).DataSource = ds.Tables("Cmb4_Code")
    End Sub
    Private Sub GetCmb5()
        GetMasterData.GetCmb5_Code(ds, da)
        GridEX2.DropDowns(5).DataSource = ds.Tables("Cmb5_Code")
    End Sub
    Private Sub GetCmb6()
        GetMasterData.GetCmb6_Code(ds, da)
        GridEX2.DropDowns(6).DataSource = ds.Tables("Cmb6_Code")
    End Sub

End Class
