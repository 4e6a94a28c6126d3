Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' The employee record (frmPersonDetail) through its screen.
''' </summary>
Public Class EmployeeTests

    ''' <summary>Runs one statement with parameters (@p0, @p1 ...) on the program's database; the first value of its result.</summary>
    Friend Shared Function Sql(ByVal text As String, ByVal ParamArray values() As Object) As Object
        Using cn As New SqlConnection(sqlcon), cmd As New SqlCommand(text, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>The values of a one-column query, joined with commas.</summary>
    Friend Shared Function Values(ByVal text As String, ByVal ParamArray args() As Object) As String
        Dim t As New DataTable
        Using cn As New SqlConnection(sqlcon), da As New SqlDataAdapter(text, cn)
            For i As Integer = 0 To args.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@p" & i, args(i))
            Next
            da.Fill(t)
        End Using
        Return String.Join(",", t.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()))
    End Function

    ''' <summary>An active employee as the README adds one (PayrollData.SeedEmployee, salary 15000) with the given first name; the new PersonID.</summary>
    Friend Shared Function AddEmployee(ByVal code As String, ByVal name As String) As Integer
        Return SeedEmployee(code, 15000, firstName:=name)
    End Function

    ''' <summary>Clicks a button of a screen's toolbar (System.Windows.Forms.ToolBar) as a user does.</summary>
    Friend Shared Sub ClickToolbar(ByVal bar As ToolBar, ByVal index As Integer)
        Dim b As ToolBarButton = bar.Buttons(index)
        Assert.True(b.Enabled AndAlso b.Visible, "toolbar button " & index & " is not available")
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(bar, New Object() {New ToolBarButtonClickEventArgs(b)})
        Application.DoEvents()
    End Sub

    ''' <summary>The employee record screen as the menu opens it (frmMainCyber.MenuItem2).</summary>
    Private Shared Function OpenPersonDetail(ByVal m As frmMainCyber) As frmPersonDetail
        m.MenuItem2.PerformClick()
        Application.DoEvents()
        Return m.MdiChildren.OfType(Of frmPersonDetail)().Single()
    End Function

    ' The employee record. A new employee can't be entered: the toolbar's Add does nothing in this source (its
    ' button stays off). The screen opens on the employees of PNT_Person; Edit and Save run the
    ' customer's own step, e.g. the savings rate a customer setting (garrivex) writes to PRT_DataPay.
    <Fact>
    Public Sub Employee_record_shows_the_employee_and_saves_the_edit_its_code_holds()
        Dim id As Integer
        Try
            Ui.Run(Sub()
                       Dim m As frmMainCyber = StartBehindLicence(1)
                       ChkCust = "garrivex"
                       id = AddEmployee("E001", "สมชาย")
                       Dim f As frmPersonDetail = OpenPersonDetail(m)
                       Assert.Equal("E001", f.txtPersonCode.Text)
                       Assert.Equal("สมชาย", f.txtFNameT.Text)
                       Assert.False(f.tlbMenubar.Buttons(0).Enabled)
                       ClickToolbar(f.tlbMenubar, 1)
                       f.txtrateempB.Text = "5"
                       f.cksaving.Checked = True
                       ClickToolbar(f.tlbMenubar, 3)
                       f.Close()
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.Equal({CStr(Tmsg.บันทึกข้อมูลเรียบร้อย)}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal(5.0, CDbl(Sql("SELECT Saving FROM PRT_DataPay WHERE PersonID = @p0", id)))
        Assert.True(CBool(Sql("SELECT chkSaving FROM PRT_DataPay WHERE PersonID = @p0", id)))
    End Sub

    ' The employee record and the run: E002 married (MaritalID 2, as the HR program writes it) is shown so; his spouse's work
    ' N chosen from its list sets the spouse tax type C and is saved; January's run gives him the spouse allowance of
    ' 60,000 a year: on 50,000 a month 1,216.67 tax where single E001 pays 1,716.67 (10 % of 5,000 a month less).
    <Fact>
    Public Sub Spouse_without_work_chosen_on_the_record_gives_the_married_employee_the_spouse_allowance()
        Dim unmarried, married As Integer
        Dim shown As String = ""
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   unmarried = SeedEmployee("E001", 50000)
                   married = SeedEmployee("E002", 50000)
                   Sql("UPDATE PNT_PersonDetail SET MaritalID = 2 WHERE PersonID = @p0", married)
                   Checked(Sub()
                               Dim f As frmPersonDetail = OpenPersonDetail(m)
                               ' Next, Edit (buttons 8, 2); the spouse's work on the tab วิธีคำนวณ/ค่าลดหย่อน; Save (4).
                               ClickToolbar(f.tlbMenubar, 7)
                               ClickToolbar(f.tlbMenubar, 1)
                               f.TabControl1.SelectedTab = f.TabPage3
                               Dim combo As ComboBox = f.cmbSpouseWS.Controls.OfType(Of ComboBox)().Single()
                               combo.SelectedIndex = combo.FindStringExact("N")
                               GetType(ComboBox).GetMethod("OnDropDownClosed", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(combo, New Object() {EventArgs.Empty})
                               shown = f.mccMaritalID.Text & " " & f.cmbTaxTypeSP.Value
                               ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
                   RunPayroll("2026", 1, "01")
               End Sub)
        Assert.Equal("สมรส C", shown)
        Assert.Equal("N C", Values("SELECT WorkSpouseID + ' ' + SpouseTaxTypeID FROM PRT_DataPay WHERE PersonID = @p0", married))
        Assert.Equal(1716.67, Payment(unmarried, "2026", "01", "01")("E5"))
        Assert.Equal(1216.67, Payment(married, "2026", "01", "01")("E5"))
    End Sub

    ' The employee record, refused saves: a customer check of Save stops it with the program's message instead of
    ' the saved one (a child's ID not of 13 digits; a salary over the employee's ceiling, which
    ' also puts the stored salary back).
    <Theory>
    <InlineData("dalvato", "เลขที่บัตรประชาชนบุตรไม่ครบ 13 หลัก")>
    <InlineData("zenritra", " จำนวนเงินเดือนที่ระบุเกินที่กำหนด  (Limit = 20000 )")>
    Public Sub Employee_save_is_refused_with_the_message_of_the_failed_check(ByVal customer As String, ByVal message As String)
        Dim shownSalary As String = ""
        Try
            Ui.Run(Sub()
                       Dim m As frmMainCyber = StartBehindLicence(1)
                       ChkCust = customer
                       Dim id As Integer = AddEmployee("E001", "สมชาย")
                       ' The salary ceiling applies to employee type 2 for users outside group 2.
                       Sql("UPDATE PNT_Person SET EmpTypeID = 2, MaxSalary = 20000 WHERE PersonID = @p0", id)
                       Sql("UPDATE ADM_User SET ID_GroupUser = 1")
                       Dim f As frmPersonDetail = OpenPersonDetail(m)
                       ClickToolbar(f.tlbMenubar, 1)
                       If customer = "dalvato" Then f.txtIdenStu1.Text = "310010012345" Else f.txtSalary.Text = "30000"
                       ClickToolbar(f.tlbMenubar, 3)
                       shownSalary = f.txtSalary.Text
                       f.Close()
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.Equal({message}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal(15000, CDbl(shownSalary))
    End Sub

    ' The employee record, refused save: a father's ID typed with its dashes, not 13 characters, stops the save with
    ' its message like the other ID checks, and nothing of it is stored.
    <Fact>
    Public Sub Employee_save_with_a_fathers_ID_typed_with_dashes_is_refused_with_its_message()
        Dim id As Integer
        Try
            Ui.Run(Sub()
                       Dim m As frmMainCyber = StartBehindLicence(1)
                       ChkCust = "dalvato"
                       id = AddEmployee("E001", "สมชาย")
                       Dim f As frmPersonDetail = OpenPersonDetail(m)
                       ClickToolbar(f.tlbMenubar, 1)
                       f.txtFather.Text = "3-1001-00123-45-6"
                       ClickToolbar(f.tlbMenubar, 3)
                       f.Close()
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.Equal({"เลขที่บัตรประชาชนบิดาไม่ครบ 13 หลัก"}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal("", Values("SELECT FatherIden FROM PNT_Person WHERE PersonID = @p0", id))
    End Sub

    ' The employee record, provident-fund shares over several funds (tab 2, Button5, edition 1): two fund rows of
    ' 4 / 6 and 3 / 5 typed in (the second into the grid's new-row line, Tab after each value) are saved for the employee,
    ' and ตกลง (Button6) puts their totals in the new rates.
    <Fact>
    Public Sub Employee_fund_shares_over_several_funds_total_into_the_new_rates()
        Dim rates As String = "", owner As String = ""
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = AddEmployee("E001", "สมชาย")
                   Dim f As frmPersonDetail = OpenPersonDetail(m)
                   ClickToolbar(f.tlbMenubar, 1)
                   f.TabControl1.SelectedTab = f.TabPage2
                   Application.DoEvents()
                   f.Button5.PerformClick()
                   LoanBonusTests.TypeRow(f.GridEX2, "BranchPFID", "01", "EPay", 4, "CPay", 6)
                   Dim grid As DataGridView = f.GridEX2.Controls.OfType(Of DataGridView)().First()
                   grid.Focus()
                   grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.OwningColumn.DataPropertyName = "BranchPFID")
                   For Each typed In {"02", "3", "5"}
                       grid.BeginEdit(True)
                       grid.EditingControl.Text = typed
                       GetType(DataGridView).GetMethod("ProcessDialogKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, New Object() {Keys.Tab})
                   Next
                   grid.CurrentCell = grid.Rows(0).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
                   Application.DoEvents()
                   owner = f.GridEX2.GetValue("PersonID") & ""
                   f.Button6.PerformClick()
                   rates = f.txtPF_ERateNew.Text & " " & f.txtPF_CRateNew.Text
                   f.Close()
               End Sub)
        Assert.Equal("07.00 11.00 " & id, rates & " " & owner)
        Dim saved = Query("SELECT * FROM PRT_PFOvr ORDER BY BranchPFID").Rows.Cast(Of DataRow)()
        Assert.Equal({id & " 01 4 6", id & " 02 3 5"}, saved.Select(Function(r) r("PersonID") & " " & r("BranchPFID") & " " & r("EPay") & " " & r("CPay")))
    End Sub

    ' The employee record, fund shares typed into the grid's new-row line: after two rows typed (each ended by Down), a click on
    ' the new-row line and away from it leaves no row, and a third row typed is saved too: exactly the three rows. The user
    ' then clicks the last, its cell in edit, and ลบ with the mouse: ลบ has the focus, the share is deleted, a share typed next is
    ' saved, and "..." shows the three (a click on a button takes the focus from the grid).
    <Fact>
    Public Sub Fund_shares_typed_around_a_new_row_line_left_blank_are_saved_once_each_and_one_deleted_and_one_added_after()
        Dim typed As String = "", shown As String = ""
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = AddEmployee("E001", "สมชาย")
                   Dim f As frmPersonDetail = OpenPersonDetail(m)
                   ClickToolbar(f.tlbMenubar, 1)
                   f.TabControl1.SelectedTab = f.TabPage2
                   Application.DoEvents()
                   f.Button5.PerformClick()
                   Dim grid As DataGridView = f.GridEX2.Controls.OfType(Of DataGridView)().First()
                   grid.Focus()
                   Checked(Sub()
                               For Each share As Keys() In {({Keys.D0, Keys.D1, Keys.Tab, Keys.D4, Keys.Tab, Keys.D6}), ({Keys.D0, Keys.D2, Keys.Tab, Keys.D3, Keys.Tab, Keys.D5}), Nothing, ({Keys.D0, Keys.D3, Keys.Tab, Keys.D2, Keys.Tab, Keys.D1})}
                                   grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.OwningColumn.DataPropertyName = "BranchPFID")
                                   If share Is Nothing Then grid.CurrentCell = grid.Rows(0).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible) Else LoanBonusTests.Press(grid, share.Concat({Keys.Down}).ToArray())
                               Next
                           End Sub)
                   typed = String.Join(",", Query("SELECT * FROM PRT_PFOvr ORDER BY BranchPFID").Rows.Cast(Of DataRow)().Select(Function(r) r("PersonID") & " " & r("BranchPFID") & " " & r("EPay") & " " & r("CPay")))
                   grid.Focus()
                   grid.CurrentCell = grid.Rows(2).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
                   grid.BeginEdit(True)
                   Application.DoEvents()
                   For Each wm As Integer In {&H201, &H202}
                       GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.Button10, {Message.Create(f.Button10.Handle, wm, New IntPtr(If(wm = &H201, 1, 0)), New IntPtr(5 << 16 Or 5))})
                   Next
                   Assert.True(f.Button10.Focused, "ลบ clicked has no focus")
                   grid.Focus()
                   grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.OwningColumn.DataPropertyName = "BranchPFID")
                   Checked(Sub() LoanBonusTests.Press(grid, Keys.D0, Keys.D4, Keys.Tab, Keys.D1, Keys.Tab, Keys.D2, Keys.Down))
                   f.Button5.Focus()
                   f.Button5.PerformClick()
                   Application.DoEvents()
                   shown = String.Join(" ", f.GridEX2.GetRows().Select(Function(r) r.Cells("BranchPFID").Value & ""))
                   f.Close()
               End Sub)
        Assert.Equal(String.Join(",", {id & " 01 4 6", id & " 02 3 5", id & " 03 2 1"}), typed)
        Assert.Equal("01 02 04", shown)
        Assert.Equal("01,02,04", Values("SELECT BranchPFID FROM PRT_PFOvr WHERE PersonID = @p0 ORDER BY BranchPFID", id))
    End Sub

    ' The employee record, fund shares: after two clicks on the cell of share 01 (4 / 6), the second of which starts its edit,
    ' a click on the new-row line and 02, 7, 8 typed there add a second share and leave 01 as it was.
    <Fact>
    Public Sub Fund_share_typed_after_a_click_on_another_share_is_added()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = AddEmployee("E001", "สมชาย")
                   Dim f As frmPersonDetail = OpenPersonDetail(m)
                   ClickToolbar(f.tlbMenubar, 1)
                   f.TabControl1.SelectedTab = f.TabPage2
                   Application.DoEvents()
                   f.Button5.PerformClick()
                   LoanBonusTests.TypeRow(f.GridEX2, "BranchPFID", "01", "EPay", 4, "CPay", 6)
                   Dim grid As DataGridView = f.GridEX2.Controls.OfType(Of DataGridView)().First()
                   grid.Focus()
                   Dim branch = grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "BranchPFID").Index
                   Checked(Sub()
                               For Each row In {0, 0, grid.NewRowIndex}
                                   EmployeeScreenTests.ClickCell(grid, branch, row)
                               Next
                               LoanBonusTests.Press(grid, Keys.D0, Keys.D2, Keys.Tab, Keys.D7, Keys.Tab, Keys.D8, Keys.Down)
                           End Sub)
                   f.Close()
               End Sub)
        Assert.Equal("01 4 6,02 7 8", Values("SELECT BranchPFID + ' ' + CAST(CAST(EPay AS int) AS varchar(9)) + ' ' + CAST(CAST(CPay AS int) AS varchar(9)) FROM PRT_PFOvr WHERE PersonID = @p0 ORDER BY PFOverID", id))
    End Sub

End Class
