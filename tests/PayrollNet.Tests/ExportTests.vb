Imports System.IO
Imports System.Reflection

''' <summary>
''' The exports of income/deductions to Excel through their screens (frmExportAllowExpEmp).
''' </summary>
Public Class ExportTests

    ' Menu ส่งออกรายได้/รายหัก (MenuItem117): the user double-clicks the employee in the list to
    ' choose him, picks month, period and year and clicks Excel: the workbook has a column per
    ' item of the employees' amounts and a row for him with his amount of that period.
    <Fact>
    Public Sub Income_of_the_chosen_employee_and_period_is_exported_to_Excel()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", dir)
        Dim chosen As Integer
        Try
            Ui.Run(Sub()
                       Dim m As frmMainCyber = StartBehindLicence(1)
                       Dim id As Integer = SeedEmployee("E001", 30000)
                       SeedEmployee("E002", 20000)
                       For Each p As Integer In {id, id + 1}
                           Insert("TAP_DataTime", "PersonID", p)
                       Next
                       Insert("PRT_Amount", "PersonID", id, "AmountPeriod", "01", "AmountMonth", "01", "AmountYear", "2026", "IncomeAuto", "A5", "AmountMoney", 1200)
                       Insert("PRT_Amount", "PersonID", id, "AmountPeriod", "01", "AmountMonth", "02", "AmountYear", "2026", "IncomeAuto", "A5", "AmountMoney", 999)
                       Checked(Sub()
                                   m.MenuItem117.Enabled = True
                                   m.MenuItem117.PerformClick()
                                   Application.DoEvents()
                                   Dim f As frmExportAllowExpEmp = m.MdiChildren.OfType(Of frmExportAllowExpEmp)().Single()
                                   GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.GridEX1, {EventArgs.Empty})
                                   chosen = f.GridEX2.RowCount
                                   f.cbbMonth.SelectedIndex = 0
                                   f.cbbPeriod.SelectedIndex = 0
                                   f.CalendarCombo1.Value = New Date(2026, 1, 1)
                                   f.Button8.PerformClick()
                                   f.Close()
                               End Sub)
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", Nothing)
        End Try
        Assert.Equal(1, chosen)
        Dim files As String() = If(Directory.Exists(dir), Directory.GetFiles(dir, "*.xlsx"), New String() {})
        Assert.True(files.Length = 1, "no workbook; messages: " & String.Join(" / ", Messages))
        Using book As New ClosedXML.Excel.XLWorkbook(files(0))
            Dim sheet = book.Worksheet(1)
            Assert.Equal("ค่าล่วงเวลา 4", sheet.Cell(1, 17).GetString()) ' the heading is the item's name (A5 overtime 4)
            Dim rows = sheet.RowsUsed().Skip(1).ToList()
            Assert.Equal({"E001"}, rows.Select(Function(r) r.Cell(1).GetString().TrimStart("'"c)).ToArray())
            Assert.Equal(1200.0, rows(0).Cell(17).GetDouble())
        End Using
    End Sub

    ' Menu MenuItem117: the user chooses E001 with ">", clicks E002 in the list and chooses him with ">":
    ' the workbook has rows for E001 and E002.
    <Fact>
    Public Sub Employees_chosen_one_by_one_are_exported_to_Excel()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", dir)
        Try
            Ui.Run(Sub()
                       Dim m As frmMainCyber = StartBehindLicence(1)
                       For Each code In {"E001", "E002", "E003"}
                           Dim id As Integer = SeedEmployee(code, 30000)
                           Insert("TAP_DataTime", "PersonID", id)
                           Insert("PRT_Amount", "PersonID", id, "AmountPeriod", "01", "AmountMonth", "01", "AmountYear", "2026", "IncomeAuto", "A5", "AmountMoney", 1200)
                       Next
                       Checked(Sub()
                                   m.MenuItem117.Enabled = True
                                   m.MenuItem117.PerformClick()
                                   Application.DoEvents()
                                   Dim f As frmExportAllowExpEmp = m.MdiChildren.OfType(Of frmExportAllowExpEmp)().Single()
                                   f.Button4.PerformClick()
                                   Dim list As DataGridView = f.GridEX1.Controls.OfType(Of DataGridView)().First()
                                   list.Focus()
                                   list.CurrentCell = list.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells("PersonCode").Value = "E002").Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
                                   Application.DoEvents()
                                   f.Button4.PerformClick()
                                   f.cbbMonth.SelectedIndex = 0
                                   f.cbbPeriod.SelectedIndex = 0
                                   f.CalendarCombo1.Value = New Date(2026, 1, 1)
                                   f.Button8.PerformClick()
                                   f.Close()
                               End Sub)
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", Nothing)
        End Try
        Dim files As String() = If(Directory.Exists(dir), Directory.GetFiles(dir, "*.xlsx"), New String() {})
        Assert.True(files.Length = 1, "no workbook; messages: " & String.Join(" / ", Messages))
        Using book As New ClosedXML.Excel.XLWorkbook(files(0))
            Assert.Equal({"E001", "E002"}, book.Worksheet(1).RowsUsed().Skip(1).Select(Function(r) r.Cell(1).GetString().TrimStart("'"c)).ToArray())
        End Using
    End Sub

    ' Menu MenuItem117 on a list sorted by two clicks on its header (E003 first): a click on E003 and ">", then
    ' on E001 and ">" choose those two, and the list keeps E002.
    <Fact>
    Public Sub Employees_chosen_from_a_sorted_list_leave_the_others_in_it()
        Dim chosen As String = "", left As String = ""
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   For Each code In {"E001", "E002", "E003"}
                       Insert("TAP_DataTime", "PersonID", SeedEmployee(code, 30000))
                   Next
                   m.MenuItem117.Enabled = True
                   m.MenuItem117.PerformClick()
                   Application.DoEvents()
                   Dim f As frmExportAllowExpEmp = m.MdiChildren.OfType(Of frmExportAllowExpEmp)().Single()
                   Dim list As DataGridView = f.GridEX1.Controls.OfType(Of DataGridView)().First()
                   Dim col = list.Columns("PersonCode").Index
                   EmployeeScreenTests.ClickCell(list, col, -1)
                   EmployeeScreenTests.ClickCell(list, col, -1)
                   For Each pick In {"E003", "E001"}
                       EmployeeScreenTests.ClickCell(list, col, list.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells(col).Value = pick).Index)
                       f.Button4.PerformClick()
                   Next
                   chosen = String.Join(",", f.GridEX2.GetRows().Select(Function(r) r.Cells("PersonCode").Value))
                   left = String.Join(",", list.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(col).Value))
                   f.Close()
               End Sub)
        Assert.Equal("E003,E001 | E002", chosen & " | " & left)
    End Sub

    ' Menu MenuItem176 (frmExportPayment): search all employees, choose them all (>>), pick month,
    ' period and year and click Excel: a row per chosen employee with his salary and recurring pay,
    ' and the processed period's amounts each under its item's heading.
    <Fact>
    Public Sub Payment_of_the_chosen_employees_is_exported_to_Excel()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", dir)
        Try
            Ui.Run(Sub()
                       Dim m As frmMainCyber = StartBehindLicence(1)
                       Dim id As Integer = SeedEmployee("E001", 30000)
                       Insert("TAP_DataTime", "PersonID", id)
                       Insert("PRT_AmountFix", "PersonID", id, "IncomeAuto", "A1", "AmountMoney", 30000)
                       RunPayroll("2026", 1, "01")
                       Checked(Sub()
                                   WhenShown(Of frmExportPayment)(
                                       Sub(f)
                                           f.chkFix.Checked = False
                                           f.Button3.PerformClick()
                                           f.Button5.PerformClick()
                                           f.mccMonth.Value = 1
                                           f.ccmPeriod.Text = "01"
                                           f.ccmYear.Value = New Date(2026, 1, 1)
                                           f.Button8.PerformClick()
                                           f.Close()
                                       End Sub)
                                   m.MenuItem176.Enabled = True
                                   m.MenuItem176.PerformClick()
                               End Sub)
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", Nothing)
        End Try
        Dim files As String() = If(Directory.Exists(dir), Directory.GetFiles(dir, "*.xlsx"), New String() {})
        Assert.True(files.Length = 1, "no workbook; messages: " & String.Join(" / ", Messages))
        Using book As New ClosedXML.Excel.XLWorkbook(files(0))
            Dim row = book.Worksheet(1).RowsUsed().First(Function(r) r.Cell(1).GetString().TrimStart("'"c) = "E001")
            Assert.Equal(30000.0, row.Cell(13).GetDouble())
            Dim under As Func(Of String, Double) = Function(h) row.Cell(book.Worksheet(1).Row(1).CellsUsed().First(Function(c) c.GetString() = h).Address.ColumnNumber).GetDouble()
            Assert.Equal(170.83, under("ภาษี"))
            Assert.Equal(750.0, under("ประกันสังคม"))
        End Using
    End Sub

    ' Menu MenuItem176 (frmExportPayment): search all, choose them all (>>) and click Excel, where E001 has no
    ' time-attendance row (TAP_DataTime) and E002 has one: the workbook is made, with E002's row.
    <Fact>
    Public Sub Payment_export_goes_on_past_an_employee_without_time_data()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", dir)
        Try
            Ui.Run(Sub()
                       Dim m As frmMainCyber = StartBehindLicence(1)
                       SeedEmployee("E001", 30000)
                       Insert("TAP_DataTime", "PersonID", SeedEmployee("E002", 20000))
                       Checked(Sub()
                                   WhenShown(Of frmExportPayment)(
                                       Sub(f)
                                           f.chkFix.Checked = False
                                           f.Button3.PerformClick()
                                           f.Button5.PerformClick()
                                           f.mccMonth.Value = 1
                                           f.ccmPeriod.Text = "01"
                                           f.ccmYear.Value = New Date(2026, 1, 1)
                                           f.Button8.PerformClick()
                                           f.Close()
                                       End Sub)
                                   m.MenuItem176.Enabled = True
                                   m.MenuItem176.PerformClick()
                               End Sub)
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", Nothing)
        End Try
        Dim files As String() = If(Directory.Exists(dir), Directory.GetFiles(dir, "*.xlsx"), New String() {})
        Assert.True(files.Length = 1, "no workbook; messages: " & String.Join(" / ", Messages))
        Using book As New ClosedXML.Excel.XLWorkbook(files(0))
            Dim rows = book.Worksheet(1).RowsUsed().Skip(1).ToList()
            Assert.Equal({"E002"}, rows.Select(Function(r) r.Cell(1).GetString().TrimStart("'"c)).ToArray())
            Assert.Equal(20000.0, rows(0).Cell(13).GetDouble())
        End Using
    End Sub

End Class
