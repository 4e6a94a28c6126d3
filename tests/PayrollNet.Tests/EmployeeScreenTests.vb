''' <summary>
''' The employee record, the resigned-staff record and the per-employee settings through their screens: the employee record opening, the resigned-staff
''' records' toolbar, the per-employee settings (frmComfigPersonData).
''' </summary>
Public Class EmployeeScreenTests

    ' The employee record opens and closes without an error on a database with no
    ' employees, and opens on the first employee once there is one.
    <Fact>
    Public Sub Employee_record_opens_and_closes_without_an_error_with_no_employee_and_with_one()
        Dim shown As New List(Of String)
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   PayrollData.Checked(Sub()
                                           For Each code As String In {"", "E001"}
                                               If code <> "" Then EmployeeTests.AddEmployee(code, "สมชาย")
                                               m.MenuItem2.PerformClick()
                                               Application.DoEvents()
                                               Dim f As frmPersonDetail = m.MdiChildren.OfType(Of frmPersonDetail)().Single()
                                               shown.Add(f.txtPersonCode.Text)
                                               f.Close()
                                               Application.DoEvents()
                                           Next
                                       End Sub)
               End Sub)
        Assert.Equal({"", "E001"}, shown.ToArray())
    End Sub

    ' The employee record, the bank fields a customer locks (lanbedor): in edit mode the bank, branch and account
    ' number stay closed; a double-click on their box and the user's password open them.
    <Fact>
    Public Sub Employee_bank_fields_open_after_a_double_click_on_them_and_the_password()
        Dim before, after As Boolean
        Try
            Ui.Run(Sub()
                       Dim m As frmMainCyber = StartBehindLicence(1)
                       ChkCust = "lanbedor"
                       EmployeeTests.AddEmployee("E001", "สมชาย")
                       PayrollData.Checked(Sub()
                                               m.MenuItem2.PerformClick()
                                               Application.DoEvents()
                                               Dim f As frmPersonDetail = m.MdiChildren.OfType(Of frmPersonDetail)().Single()
                                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                                               before = f.txtAccountNO.Enabled
                                               WhenShown(Of frmInputPWS)(Sub(p)
                                                                             p.txtPassword.Text = "admin"
                                                                             p.btnOK.PerformClick()
                                                                         End Sub)
                                               GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.GroupBox4, New Object() {EventArgs.Empty})
                                               after = f.txtAccountNO.Enabled AndAlso f.cmbBankName.Enabled AndAlso f.cmbBranchBank.Enabled
                                               f.Close()
                                           End Sub)
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.False(before)
        Assert.True(after)
    End Sub

    ' The resigned-staff record (Cyber MenuItem132: frmPersonDetailOut_Smart; Eco PR1_2:
    ' frmPersonDetailOut) opens on the first resigned employee; Last, Previous, First and Next
    ' show the rows they name, and Exit starts the close.
    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    Public Sub Resigned_staff_record_toolbar_moves_to_the_rows_it_names_and_exits(ByVal edition As Integer)
        Dim shown As New List(Of String)
        Dim closing As Boolean
        Ui.Run(Sub()
                   Dim m As Form = StartBehindLicence(edition)
                   For Each code As String In {"E001", "E002", "E003"}
                       PayrollData.SeedEmployee(code, 15000, True)
                   Next
                   PayrollData.Checked(Sub()
                                           If edition = 1 Then CType(m, frmMainCyber).MenuItem132.PerformClick() Else CType(m, frmMainEco).PR1_2.PerformClick()
                                           Application.DoEvents()
                                           Dim screen As Form, code As TextBox, bar As ToolBar
                                           If edition = 1 Then
                                               Dim f As frmPersonDetailOut_Smart = m.MdiChildren.OfType(Of frmPersonDetailOut_Smart)().Single()
                                               screen = f : code = f.txtPersonCode : bar = f.tlbMenubar
                                           Else
                                               Dim f As frmPersonDetailOut = m.MdiChildren.OfType(Of frmPersonDetailOut)().Single()
                                               screen = f : code = f.txtPersonCode : bar = f.tlbMenubar
                                           End If
                                           shown.Add(code.Text)
                                           ' Last, Previous, First, Next (buttons 9, 7, 6, 8), then Exit (13).
                                           For Each i As Integer In {8, 6, 5, 7}
                                               EmployeeTests.ClickToolbar(bar, i)
                                               shown.Add(code.Text)
                                           Next
                                           AddHandler screen.FormClosing, Sub(s, e) closing = True
                                           EmployeeTests.ClickToolbar(bar, 12)
                                       End Sub)
               End Sub)
        Assert.Equal({"E001", "E003", "E002", "E001", "E002"}, shown.ToArray())
        Assert.True(closing, "Exit did not close the screen")
    End Sub

    ' The employee and resigned-staff records from each window's menu (Cyber MenuItem2, MenuItem132; Eco and e-TelbeLio PR1_1,
    ' PR1_2) for two employees as the README makes them (no fund number): the list shows and draws each
    ' one's code and name; an account number and salary saved go to that employee and their old values
    ' are logged; Next and First show each one's own pay part (its account number) and the saved
    ' salary, which a save with nothing changed keeps; after Cancel, Exit closes the screen.
    <Theory>
    <InlineData(1, False)>
    <InlineData(1, True)>
    <InlineData(2, False)>
    <InlineData(2, True)>
    <InlineData(3, False)>
    <InlineData(3, True)>
    Public Sub Employee_screens_show_save_and_log_each_employees_pay_part_and_exit(ByVal edition As Integer, ByVal resigned As Boolean)
        Dim shown As New List(Of String)
        Dim listed As String = ""
        Dim inked As New List(Of Integer)
        Dim closed As Boolean
        Ui.Run(Sub()
                   Dim m As Form = StartBehindLicence(edition)
                   For Each code As String In {"E001", "E002"}
                       PayrollData.Execute("UPDATE PRT_DataPay SET AccountNO = @a WHERE PersonID = @p", "@a", code & "0", "@p", PayrollData.SeedEmployee(code, 15000, resigned))
                   Next
                   PayrollData.Checked(Sub()
                                           Dim item As ToolStripMenuItem
                                           If edition = 1 Then
                                               item = If(resigned, CType(m, frmMainCyber).MenuItem132, CType(m, frmMainCyber).MenuItem2)
                                           ElseIf edition = 2 Then
                                               item = If(resigned, CType(m, frmMainEco).PR1_2, CType(m, frmMainEco).PR1_1)
                                           Else
                                               item = If(resigned, CType(m, frmMainETelbeLio).PR1_2, CType(m, frmMainETelbeLio).PR1_1)
                                           End If
                                           item.PerformClick()
                                           Application.DoEvents()
                                           Dim f As Form = m.MdiChildren.Single(Function(c) c.Name.StartsWith("frmPersonDetail"))
                                           Dim bar = CType(f.Controls.Find("tlbMenubar", True)(0), ToolBar)
                                           Dim account = f.Controls.Find("txtAccountNO", True)(0)
                                           Dim list = f.Controls.Find("GridEX1", True)(0).Controls.OfType(Of DataGridView)().Single()
                                           listed = String.Join(",", list.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(" ", list.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Select(Function(c) r.Cells(c.Index).FormattedValue)).Trim()))
                                           ' Each cell with text is drawn with it: pixels other than its background inside it.
                                           Using shot As New Drawing.Bitmap(list.Width, list.Height)
                                               list.DrawToBitmap(shot, New Drawing.Rectangle(0, 0, shot.Width, shot.Height))
                                               For Each cell In list.Rows.Cast(Of DataGridViewRow)().SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)()).Where(Function(c) c.Visible AndAlso CStr(c.FormattedValue) <> "")
                                                   Dim box = list.GetCellDisplayRectangle(cell.ColumnIndex, cell.RowIndex, False)
                                                   box.Inflate(-3, -3)
                                                   Dim back = shot.GetPixel(box.Right - 1, box.Top)
                                                   inked.Add(Enumerable.Range(box.Left, box.Width).Sum(Function(x) Enumerable.Range(box.Top, box.Height).Count(Function(y) shot.GetPixel(x, y) <> back)))
                                               Next
                                           End Using
                                           Dim salary = f.Controls.Find("txtSalary", True)(0)
                                           ' Edit, Save, Cancel (buttons 2, 4, 5); Next (8), Edit, a salary saved there; First (6);
                                           ' Edit, Save with nothing changed; a new salary, Save, Cancel and Exit (13).
                                           EmployeeTests.ClickToolbar(bar, 1)
                                           account.Text = "999"
                                           salary.Text = "31500"
                                           For Each i As Integer In {3, 4, 7, 1}
                                               EmployeeTests.ClickToolbar(bar, i)
                                           Next
                                           shown.Add(account.Text)
                                           salary.Text = "20500"
                                           For Each i As Integer In {3, 4, 5, 1, 3}
                                               EmployeeTests.ClickToolbar(bar, i)
                                           Next
                                           shown.Add(account.Text)
                                           shown.Add(Val(salary.Text) & " " & EmployeeTests.Values("SELECT Salary FROM PNT_Person WHERE PersonCode = 'E001'"))
                                           salary.Text = "32000"
                                           For Each i As Integer In {3, 4, 12}
                                               EmployeeTests.ClickToolbar(bar, i)
                                           Next
                                           closed = f.IsDisposed
                                       End Sub)
               End Sub)
        Assert.Equal("E001 สมชาย  ใจดี,E002 สมชาย  ใจดี", listed)
        Assert.Equal(2, inked.Where(Function(n) n > 20).Count())
        Assert.Equal({"E0020", "999", "31500 31500"}, shown.ToArray())
        Assert.Equal("999,E0020", EmployeeTests.Values("SELECT AccountNO FROM PRT_DataPay ORDER BY PersonID"))
        Assert.Equal("E001 E0010 999", EmployeeTests.Values("SELECT PersonCode + ' ' + OldValue + ' ' + NewValue FROM PRT_LogFile WHERE EditType = @p0", "เลขที่บัญชี"))
        Assert.Equal("15000 31500,15000 20500,31500 32000", EmployeeTests.Values("SELECT OldValue + ' ' + NewValue FROM PRT_LogFile WHERE EditType = @p0 ORDER BY LogID", "เงินเดือน"))
        Assert.True(closed, "Exit did not close the screen")
    End Sub

    ' The setting "คิดภาษี" (tax) set to "ไม่คิดภาษี" (no tax): แสดง lists the employees
    ' taxed now, > moves two of them into the chosen list, บันทึก saves: only those two are no
    ' longer taxed in PRT_DataPay.
    <Fact>
    Public Sub Per_employee_setting_is_saved_for_the_employees_moved_into_it()
        Dim ids As New List(Of Integer)
        Dim offered As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   For Each code As String In {"E001", "E002", "E003"}
                       ids.Add(EmployeeTests.AddEmployee(code, "สมชาย"))
                   Next
                   PayrollData.Checked(Sub()
                                           WhenShown(Of frmComfigPersonData)(Sub(f)
                                                                                 f.ComboBox1.SelectedIndex = 0
                                                                                 f.cbbTypeSelect.SelectedIndex = 0
                                                                                 f.Button3.PerformClick()
                                                                                 offered = f.GridEX1.RowCount
                                                                                 f.Button4.PerformClick()
                                                                                 f.Button4.PerformClick()
                                                                                 f.Button1.PerformClick()
                                                                                 f.Close()
                                                                             End Sub)
                                           m.MenuItem10.PerformClick()
                                       End Sub)
               End Sub)
        Assert.Equal(3, offered)
        Assert.Equal({CStr(Tmsg.บันทึกข้อมูลเรียบร้อย)}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal("False,False,True", EmployeeTests.Values("SELECT ChkTax FROM PRT_DataPay WHERE PersonID IN (@p0, @p1, @p2) ORDER BY ChkTax", ids(0), ids(1), ids(2)))
    End Sub

    ' The per-employee settings in English (Lang as the login's English choice sets it): each list shows an employee as
    ' "code - first name  last name" in its one column of text, the names those its columns 2 and 3
    ' are switched to; E002 picked in the list and > move him to the chosen list, < takes him back.
    <Fact>
    Public Sub Per_employee_setting_lists_show_each_employee_by_code_and_English_name_and_take_him_back()
        Dim listed As String() = Nothing, back As String = Nothing
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Lang = "E"
                   EmployeeTests.AddEmployee("E001", "สมชาย")
                   EmployeeTests.AddEmployee("E002", "สมหญิง")
                   PayrollData.Checked(Sub()
                                           WhenShown(Of frmComfigPersonData)(Sub(f)
                                                                                 Dim lists = {f.GridEX1, f.GridEX2}.Select(Function(g) g.Controls.OfType(Of DataGridView)().Single()).ToArray()
                                                                                 lists(0).CurrentCell = lists(0).Rows(1).Cells("PersonCode")
                                                                                 f.Button4.PerformClick()
                                                                                 listed = lists.Select(Function(l) String.Join(",", l.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", l.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Select(Function(c) r.Cells(c.Index).FormattedValue))))).ToArray()
                                                                                 f.Button6.PerformClick()
                                                                                 back = String.Join(",", lists(0).Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("PersonCode").FormattedValue)) & " | " & lists(1).Rows.Count
                                                                                 f.Close()
                                                                             End Sub)
                                           m.MenuItem10.PerformClick()
                                       End Sub)
               End Sub)
        Assert.Equal({"E001 - Somchai  Jaidee", "E002 - Somchai  Jaidee"}, listed)
        Assert.Equal("E001 - Somchai  Jaidee,E002 - Somchai  Jaidee | 0", back)
    End Sub

    ' The employee record in English (Lang as the login's English choice sets it): the employee record opens
    ' without an error, its list gives the employee's position and level 1 their English names and
    ' its second tab offers the tax-branch box (MultiColumnCombo1) instead of the old one.
    <Fact>
    Public Sub Employee_record_opens_in_English_with_English_positions_and_the_tax_branch_box()
        Dim names As String = Nothing, taxBranch As Boolean
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Lang = "E"
                   EmployeeTests.AddEmployee("E001", "สมชาย")
                   PayrollData.Checked(Sub()
                                           m.MenuItem2.PerformClick()
                                           Application.DoEvents()
                                           Dim f As frmPersonDetail = m.MdiChildren.OfType(Of frmPersonDetail)().Single()
                                           Dim g = f.GridEX1.Controls.OfType(Of DataGridView)().Single()
                                           names = g.Rows(0).Cells("PositionID").FormattedValue & "|" & g.Rows(0).Cells("Cmb1ID").FormattedValue
                                           f.TabControl1.SelectedTab = f.TabPage2
                                           taxBranch = f.MultiColumnCombo1.Visible AndAlso Not f.cmbBranchTax.Visible
                                           f.Close()
                                       End Sub)
               End Sub)
        Assert.Equal("01 Staff|01 Head office", names)
        Assert.True(taxBranch)
    End Sub

    ' The employee record, the change log (Cyber MenuItem2): a save of a new salary and account writes one
    ' PRT_LogFile row for each, with the employee's code and the old and new values, under the edit
    ' types the resigned-staff screens write; a save that changes nothing writes none.
    <Fact>
    Public Sub Employee_record_save_logs_each_changed_field_once()
        Dim logged As String = Nothing
        Const log As String = "SELECT PersonCode + ' ' + EditType + ' ' + OldValue + ' ' + NewValue FROM PRT_LogFile WHERE PersonCode = 'E001' ORDER BY LogID"
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   PayrollData.SeedEmployee("E001", 25000)
                   PayrollData.Checked(Sub()
                                           m.MenuItem2.PerformClick()
                                           Application.DoEvents()
                                           Dim f As frmPersonDetail = m.MdiChildren.OfType(Of frmPersonDetail)().Single()
                                           ' Edit, Save (buttons 2, 4); Save again changes nothing.
                                           EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                                           f.txtSalary.Text = "26000"
                                           f.txtAccountNO.Text = "5550001"
                                           EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                                           logged = EmployeeTests.Values(log)
                                           EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                                           f.Close()
                                       End Sub)
               End Sub)
        Assert.Equal("E001 เงินเดือน 25000 26000,E001 เลขที่บัญชี 1234567890 5550001", logged)
        Assert.Equal(logged, EmployeeTests.Values(log))
    End Sub

    ' The resigned-staff record (Cyber MenuItem132), provident-fund shares over several funds (tab 2, Button5): two fund
    ' rows of 4 / 6 and 3 / 5 typed in belong to the employee, and ตกลง (Button6) totals them in the rates.
    <Fact>
    Public Sub Resigned_staff_fund_shares_over_several_funds_total_into_the_rates()
        Dim rates As String = "", owner As String = ""
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = PayrollData.SeedEmployee("E001", 15000, True)
                   m.MenuItem132.PerformClick()
                   Application.DoEvents()
                   Dim f As frmPersonDetailOut_Smart = m.MdiChildren.OfType(Of frmPersonDetailOut_Smart)().Single()
                   EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                   f.TabControl1.SelectedTab = f.TabPage2
                   Application.DoEvents()
                   f.Button5.PerformClick()
                   LoanBonusTests.TypeRow(f.GridEX2, "BranchPFID", "01", "EPay", 4, "CPay", 6)
                   LoanBonusTests.TypeRow(f.GridEX2, "BranchPFID", "02", "EPay", 3, "CPay", 5)
                   owner = f.GridEX2.GetValue("PersonID") & ""
                   f.Button6.PerformClick()
                   rates = f.txtPF_ERate.Text & " " & f.txtPF_CRate.Text
                   f.Close()
               End Sub)
        Assert.Equal("07.00 11.00 " & id, rates & " " & owner)
    End Sub

    ' The resigned-staff record (Eco PR1_2: frmPersonDetailOut, customer Workplaze), fund shares over several funds (tab 2, Button5):
    ' two fund rows of 4 / 6 and 3 / 5 typed in are saved to the employee, and ปิด (Button6) totals them.
    <Fact>
    Public Sub Eco_resigned_staff_fund_shares_typed_are_saved_to_the_employee()
        Dim rates As String = ""
        Dim id As Integer
        Try
            Ui.Run(Sub()
                       Dim m As frmMainEco = StartBehindLicence(2)
                       ChkCust = "Workplaze"
                       id = PayrollData.SeedEmployee("E001", 15000, True)
                       m.PR1_2.PerformClick()
                       Application.DoEvents()
                       Dim f As frmPersonDetailOut = m.MdiChildren.OfType(Of frmPersonDetailOut)().Single()
                       EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                       f.TabControl1.SelectedTab = f.TabPage2
                       Application.DoEvents()
                       f.Button5.PerformClick()
                       LoanBonusTests.TypeRow(f.GridEX2, "BranchPFID", "01", "EPay", 4, "CPay", 6)
                       LoanBonusTests.TypeRow(f.GridEX2, "BranchPFID", "02", "EPay", 3, "CPay", 5)
                       f.Button6.PerformClick()
                       rates = f.txtPF_ERate.Text & " " & f.txtPF_CRate.Text
                       f.Close()
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.Equal("07.00 11.00", rates)
        Assert.Equal(id & " 01 4 6," & id & " 02 3 5", EmployeeTests.Values("SELECT CAST(CAST(PersonID AS int) AS varchar(9)) + ' ' + BranchPFID + ' ' + CAST(CAST(EPay AS int) AS varchar(9)) + ' ' + CAST(CAST(CPay AS int) AS varchar(9)) FROM PRT_PFOvr ORDER BY BranchPFID"))
    End Sub

    ' The resigned-staff record (Cyber MenuItem132) on a list sorted by clicks on its header "พนักงาน" (twice: E004 above E003):
    ' the salary saved after a click on E004, แก้ไข and บันทึก goes to E004.
    <Fact>
    Public Sub Resigned_staff_salary_saved_from_a_sorted_list_goes_to_the_employee_clicked()
        Dim order As String = ""
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   For Each code As String In {"E001", "E002", "E003", "E004"}
                       PayrollData.SeedEmployee(code, 40000, True)
                   Next
                   PayrollData.Checked(Sub()
                                           m.MenuItem132.PerformClick()
                                           Application.DoEvents()
                                           Dim f As frmPersonDetailOut_Smart = m.MdiChildren.OfType(Of frmPersonDetailOut_Smart)().Single()
                                           Dim list = f.GridEX1.Controls.OfType(Of DataGridView)().Single()
                                           Dim code = list.Columns.Cast(Of DataGridViewColumn)().Single(Function(c) c.Visible AndAlso c.HeaderText = "พนักงาน").Index
                                           ClickCell(list, code, -1)
                                           ClickCell(list, code, -1)
                                           order = String.Join(",", list.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Left(CStr(r.Cells(code).FormattedValue), 4)))
                                           ClickCell(list, code, list.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(code).FormattedValue).StartsWith("E004")).Index)
                                           EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                                           f.txtSalary.Text = "45678"
                                           EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                                       End Sub)
               End Sub)
        Assert.Equal("E004,E003,E002,E001", order)
        Assert.Equal("E001 40000,E002 40000,E003 40000,E004 45678", EmployeeTests.Values("SELECT PersonCode + ' ' + CAST(CAST(Salary AS int) AS varchar(10)) FROM PNT_Person ORDER BY PersonCode"))
    End Sub

    ' A click of the mouse on a cell of the grid (row -1: the column's header).
    Friend Shared Sub ClickCell(ByVal grid As DataGridView, ByVal column As Integer, ByVal row As Integer)
        Dim box = grid.GetCellDisplayRectangle(column, row, False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, box.X + box.Width \ 2, box.Y + box.Height \ 2, 0)
        For Each name As String In {"OnMouseDown", "OnMouseUp", "OnClick", "OnMouseClick"}
            GetType(DataGridView).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, New Object() {e})
        Next
        Application.DoEvents()
    End Sub

End Class
