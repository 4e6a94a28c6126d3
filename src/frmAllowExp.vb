Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAllowExp
    Inherits System.Windows.Forms.Form

    Dim daLoad As New Mydata(adoConn)
    Dim dsLoad As New DataSet
    Dim da As New Mydata(adoConn)
    Dim ds As New DataSet

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tlbMenubar As System.Windows.Forms.ToolBar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbGroup As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbDetail As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPeriod2 As System.Windows.Forms.ComboBox
    Friend WithEvents df As System.Windows.Forms.ComboBox
    Friend WithEvents cmbYear2 As System.Windows.Forms.ComboBox
    Friend WithEvents GridEX2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents cmbPeriod21 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents txtPersonCode As System.Windows.Forms.TextBox
    Friend WithEvents cmbPerson32 As Janus.Windows.GridEX.EditControls.MultiColumnCombo
    Friend WithEvents cmbGroup2 As Janus.Windows.GridEX.EditControls.MultiColumnCombo

    Private Sub frmAllowExp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Lang = "E" Then
            GetMain.Text = ModuleNameCompany & " [ Record income / deduction Individual ] "
        Else
            GetMain.Text = ModuleNameCompany & " [ บันทึกรายได้/หัก แต่ละคน ] "
        End If
        Me.Dock = DockStyle.Fill
        LoadCombo()
        ' Program types 2 and 3 use the Eco toolbar, which takes no rights flags. Other types pass
        ' add, edit and delete rights for entry 16.
        If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
            ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)
        Else
            ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(16), CkEdit(16), CkDel(16))
        End If
        ' The grid stays read-only until Edit is pressed. Cancel disables it again.
        GridEX1.Enabled = False
        If Lang = "E" Then
            SetCtrl(Me, GroupBox1, GroupBox2, GroupBox3, GroupBox4, GroupBox5, Panel2, TabControl1, TabPage1, TabPage2)
            ' This overwrites the twelve designer items in place, with index 0 as January. If the
            ' list holds fewer than twelve items, this throws.
            cmbMonth.Items.Item(0) = "January"
            cmbMonth.Items.Item(1) = "Feruary"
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


            df.Items.Item(0) = "January"
            df.Items.Item(1) = "Feruary"
            df.Items.Item(2) = "March"
            df.Items.Item(3) = "April"
            df.Items.Item(4) = "May"
            df.Items.Item(5) = "June"
            df.Items.Item(6) = "July"
            df.Items.Item(7) = "August"
            df.Items.Item(8) = "September"
            df.Items.Item(9) = "October"
            df.Items.Item(10) = "November"
            df.Items.Item(11) = "December"

            ' The bound tables must carry these English columns, or the lists show nothing useful.
            Me.cmbGroup.DropDownList.DisplayMember = "tblLabelE"
            Me.cmbGroup2.DropDownList.DisplayMember = "tblLabelE"

            ' Columns are addressed by position, so reordering grid columns changes which fields
            ' receive the English name members.
            GridEX1.RootTable.Columns(2).DataMember = "FnameE"
            GridEX1.RootTable.Columns(3).DataMember = "LnameE"
            cmbPerson32.DropDownList.DisplayMember = "personcode"

            Me.cmbDetail.DropDownList.DisplayMember = "IncomeNameE"
        End If

        If ChkCust = "aa" Then
            sqlStr = "select * from PRT_AmountCapmax "
            Try
                ' The table indexer returns Nothing before the first load, so Clear throws and is
                ' swallowed. On later loads it drops the old rows before the refill.
                ds.Tables("PRT_AmountCapmax").Clear()
            Catch ex As Exception
            End Try
            da.GetDataset(ds, sqlStr, "PRT_AmountCapmax")
        End If

        If ChkCust = "brasafen" Then   ' show currency list
            ' Column 5 is the currency column in both grids. GetCurrency binds dropdown 0, so that
            ' dropdown must belong to this column.
            GridEX1.RootTable.Columns(5).Visible = True
            GridEX2.RootTable.Columns(5).Visible = True
            GetCurrency()
        End If

        GroupBox3.Enabled = False
    End Sub
    Private Sub GetCurrency()
        Module1.GetPersonMaster.GetCurrency(ds, da)
        GridEX1.DropDowns(0).DataSource = ds.Tables("Currency")
        GridEX2.DropDowns(0).DataSource = ds.Tables("Currency")

    End Sub
    Private Sub LoadCombo()

        GetLabelGroup()
        ComboDetailAllow()
        GetPeriod()


    End Sub
    Private Sub GetLabelGroup()
        Try
            ' The same clear-if-present step as the other loads. The first call finds no table and
            ' lands in the empty Catch.
            ds.Tables("LabelGroup").Clear()
        Catch ex As Exception
        End Try

        Module1.ComboPayroll.GetLabelGroup(ds, da)
        cmbGroup.SetDataBinding(ds, "LabelGroup")
        cmbGroup2.SetDataBinding(ds, "LabelGroup")


    End Sub
    Private Sub ComboDetailAllow()
        Dim strBlock As String
        ' The checkbox is read only when this method runs. Ticked, the list adds Contri1 and
        ' TaxContri items to code 1 items.
        If chkshowcontri.Checked = True Then
            strBlock = " and (IncomeCodeFix='1' or IncomeCodeFix = 'Contri1' or IncomeCodeFix = 'TaxContri') "
        Else
            strBlock = " and IncomeCodeFix='1'"
        End If
        Try
            ds.Tables("DetailAll").Clear()
        Catch ex As Exception
        End Try
        ' For this customer, the E3 auto item is also listed. It still has to be in the same
        ' company, but it skips the show, fix and block filters.
        If ChkCust = "gartenix" Then
            sqlStr = Module1.LoadSQLPayroll.sqlPeriod & "where (InComeShow=1  and ID_Company=" & CompanyID & "  and IncomeFix = 0  " & strBlock & ") or (Incomeauto = 'E3' and ID_Company=" & CompanyID & ") order by IncomeType , IncomeAuto "
        Else
            sqlStr = Module1.LoadSQLPayroll.sqlPeriod & "where InComeShow=1  and ID_Company=" & CompanyID & "  and IncomeFix = 0  " & strBlock & "  order by IncomeType , IncomeAuto "
        End If
        da.GetDataset(ds, sqlStr, "DetailAll")
        cmbDetail.SetDataBinding(ds, "DetailAll")
        ' This gives a distinct, sorted period list for this company only, bound to cmbPeriod21.
        sqlStr = "Select Distinct SetPeriodPeriod from PR_ConfigSetPeriod where Id_Company = " & CompanyID & " order by SetPeriodPeriod  "
        da.GetDataset(ds, sqlStr, "Period1")
        cmbPeriod21.SetDataBinding(ds, "Period1")
    End Sub
    Private Sub GetPeriod()
        Dim i As Integer
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        cmbPeriod.Items.Clear()
        Me.cmbPeriod2.Items.Clear()
        i = 0

        Module1.ComboPayroll.GetPeriod(ds, da)
        ' Both period combos are filled from the same rows, so their indexes match.
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbPeriod.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
            cmbPeriod2.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodPeriod"))
        Next


        ' "Period" is reused for years. The period rows must be copied into the combos before this
        ' clear discards them.
        Try
            ds.Tables("Period").Clear()
        Catch ex As Exception
        End Try
        sqlStr = "select distinct SetPeriodYear from PR_ConfigSetPeriod order by SetPeriodYear "
        da.GetDataset(ds, sqlStr, "Period")
        For i = 0 To ds.Tables("Period").Rows.Count - 1
            cmbYear.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
            cmbYear2.Items.Insert(i, ds.Tables("Period").Rows(i).Item("SetPeriodYear"))
        Next

    End Sub
    Private Sub GetPersonAll()
        Try
            ds.Tables("PersonPeriod").Clear()
        Catch ex As Exception
        End Try

        ' Val gives 0 when the period text is empty or not numeric.
        Module1.ComboPayroll.GetPersonPeriod(ds, da, CInt(Val(cmbPeriod2.Text)))
        If ds.Tables("PersonPeriod").Rows.Count = 0 Then

        End If
    End Sub

    Private Sub tlbMenubar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMenubar.ButtonClick
        ' Buttons are matched by their 1-based position in the toolbar, so adding, removing or
        ' reordering a button shifts every case below: 3 Edit, 5 Save, 6 Cancel, 7 to 10
        ' navigation, 14 Close.
        Select Case tlbMenubar.Buttons.IndexOf(e.Button) + 1
            Case 3   ' Edit   
                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.Save_Cancel)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.Save_Cancel, CkAdd(16), CkEdit(16), CkDel(16))
                End If
                GridEX1.Enabled = True
                GridEX2.Enabled = True
                ChkSave = "Edit"

            Case 5 ' save
                ' Save acts on the selected tab only, and each tab has its own save and reload.
                ' Any other tab index saves nothing.
                If TabControl1.SelectedIndex() = 0 Then
                    SaveData()
                    ShowData()
                ElseIf TabControl1.SelectedIndex() = 1 Then
                    SaveData2()
                    Showdata2new()
                End If

            Case 6  ' Cancel

                If Ck_TypeProgram_Eco = 2 Or Ck_TypeProgram_Eco = 3 Then
                    ToolsBarADEEco(tlbMenubar, mDBType.EditOnly_NoData)
                Else
                    ToolsBarADE(tlbMenubar, mDBType.EditOnly_NoData, CkAdd(16), CkEdit(16), CkDel(16))
                End If
                GridEX2.Enabled = False
                GridEX1.Enabled = False
                GridEX1.Enabled = False
                ChkSave = ""
            Case 7  ' First
                dsLoad = daLoad.DS_MoveFirst(Me, dsLoad, "Load")
                txtPersonCode.Text = ""
            Case 8  ' Perviou
                dsLoad = daLoad.DS_MovePervious(Me, dsLoad, "Load")
                txtPersonCode.Text = ""
            Case 9  ' Next
                dsLoad = daLoad.DS_MoveNext(Me, dsLoad, "Load")
                txtPersonCode.Text = ""
            Case 10  ' Last
                dsLoad = daLoad.DS_MoveLast(Me, dsLoad, "Load")
                txtPersonCode.Text = ""
            Case 14  ' Close
                Me.Close()
        End Select
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ShowData()
        ChkClosePeriod()
    End Sub

    ' ChkClosePeriod's code is not in this source.
    Private Sub ChkClosePeriod()
    End Sub

    ' ShowData's code is not in this source.
    Private Sub ShowData()
    End Sub

    ' Showdata2new's code is not in this source.
    Private Sub Showdata2new()
    End Sub
End Class
