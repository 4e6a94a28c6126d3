''' <summary>
''' The screens around the payroll run: the screen before the run (frmBeforeProcess, menu MenuItem69)
''' with its per-period items and the amounts edited after the run, and the check of one employee's
''' periods (frmPersonBeforeProcess, menu MenuItem290).
''' </summary>
Public Class BeforeProcessTests

    ''' <summary>An item entered per period (IncomeCodeFix 1) as the company settings add one, with its stored amount.</summary>
    Private Shared Sub SeedPeriodItem(ByVal auto As String, ByVal type As String)
        InsertSetting("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", auto, "IncomeCode", "X" & auto, "IncomeType", type,
                      "IncomeNameT", "I" & auto, "IncomeNameE", "I" & auto, "IncomeShow", 1, "IncomeCodeFix", "1",
                      "IncomeTypeNum", If(type = "A", 1, -1), "IncomeTax", 1)
    End Sub

    Private Shared Sub SeedAmount(ByVal id As Integer, ByVal month As String, ByVal auto As String, ByVal amount As Double)
        Insert("PRT_Amount", "PersonID", id, "AmountYear", "2026", "AmountMonth", month, "AmountPeriod", "01", "IncomeAuto", auto, "AmountMoney", amount)
    End Sub

    <Fact>
    Public Sub An_amount_edited_after_the_run_is_kept_for_the_next_run_and_listed_with_the_period_items()
        Dim id As Integer
        Dim items As New List(Of String)
        Dim editedRows, editedTotal, otRates As String
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   SeedAmount(id, "01", "301", 1000) ' the seed's per-period items: 301 other income, 302 other deduction
                   Dim f = RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               For Each g In {f.GridEX3, f.GridEX5}
                                   For Each r In g.GetRows() : items.Add(r.Cells("IncomeAuto").Value & "=" & r.Cells("AmountMoney").Value & "/" & r.Cells("ckh").Value) : Next
                               Next
                               otRates = f.txtOT1.Text & "/" & f.TxtOT3.Text
                               f.TabControl1.SelectedIndex = 1
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.GridAllow.Find(f.GridAllow.RootTable.Columns("IncomeAuto"), Janus.Windows.GridEX.ConditionOperator.Equal, "A1")
                               f.GridAllow.SetValue("Amount", 31000)
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               editedRows = f.GridEX7.RowCount & "/" & f.GridEX6.RowCount
                               editedTotal = f.txtSumAllow_Temp.Text
                           End Sub)
               End Sub)
        Assert.Equal({"301=1000/1", "302=/0"}, items)
        Assert.Equal("1.5/2", otRates)
        Dim temp = Query("SELECT IncomeAuto, Amount, Amountbefore, PersonEdit FROM PRT_Payment_Temp WHERE PersonID = @p AND PayYear = '2026' AND PayMonth = '01' AND PayPeriod = '01'", "@p", id)
        Assert.Equal(1, temp.Rows.Count)
        Assert.Equal({"A1", "31000", "30000", "admin"}, temp.Rows(0).ItemArray.Select(Function(v) v & "").ToArray())
        Assert.Equal("1/0", editedRows)
        Assert.Equal("31000.00", editedTotal)
    End Sub

    <Fact>
    Public Sub A_per_period_amount_saved_on_its_tab_is_stored_with_its_log_line()
        Dim id As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   Dim f = RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               f.TabControl1.SelectedIndex = 2
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.GridEX3.SetValue("AmountMoney", 1500)
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                           End Sub)
               End Sub)
        Dim amount = Query("SELECT AmountMoney FROM PRT_Amount WHERE PersonID = @p AND AmountYear = '2026' AND AmountMonth = '01' AND AmountPeriod = '01' AND IncomeAuto = '301'", "@p", id)
        Assert.True(amount.Rows.Count = 1, "not stored; messages: " & String.Join(" / ", Messages))
        Assert.Equal(1500.0, CDbl(amount.Rows(0)(0)))
        Dim log = Query("SELECT EditType, OldValue, NewValue FROM PRT_LogFile WHERE PersonCode = 'E001'")
        Assert.Equal({"ประมวลผล>>เพิ่มรายได้ต่องวด>>รายได้อื่น", "-", "1500"}, log.Rows(0).ItemArray.Select(Function(v) v & "").ToArray())
    End Sub

    ' The time system's normal (N) and prepared (P) time rows of E001; on the first tab OT1H of the P row changed
    ' to 5 and saved: the P log line lists that change.
    <Fact>
    Public Sub A_prepared_time_row_saved_on_the_first_tab_logs_its_own_change()
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Dim id = SeedEmployee("E001", 30000)
                   PayrollRuleTests.SeedTimeSheet(id, "E001", "OT1H", 0)
                   Insert("PRT_TimeSheet", "PersonID", id, "PersonCode", "E001", "TSYear", "2026", "TSMonth", "01", "TSPeriod", "01", "StatusType", "P", "WorkD", 30, "OT1H", 0)
                   Dim f = RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               f.TabControl1.SelectedIndex = 0
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.GridEX4.SetValue("OT1H", 5)
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                           End Sub)
               End Sub)
        Assert.Equal("OT1H 0 -> 5, ", EmployeeTests.Values("SELECT Mem FROM PRT_LogFile WHERE PersonCode = 'E001' AND EditType LIKE @p0", "ก่อนประมวลผล(P)%"))
    End Sub

    ' E001: 30,000 and OT1 20:40 (3,875) less social security 750 and tax 364.58 (PayrollRuleTests).
    <Fact>
    Public Sub The_after_run_tab_totals_the_income_and_the_deductions_of_the_employee()
        Dim sums As String = ""
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Dim id = SeedEmployee("E001", 30000)
                   PayrollRuleTests.SeedTimeSheet(id, "E001", "OT1H", 20)
                   Execute("UPDATE PRT_TimeSheet SET OT1M = 40 WHERE PersonID = @p", "@p", id)
                   Dim f = RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               f.TabControl1.SelectedIndex = 1
                               sums = f.txtSumAllow.Text & "/" & f.txtSumExp.Text
                           End Sub)
               End Sub)
        Assert.Equal("33875.00/1114.58", sums)
    End Sub

    ' E002: 301 typed with no stored row and 302 changed, saved; 301 changed again and saved again.
    <Fact>
    Public Sub A_new_per_period_amount_saved_twice_on_its_tab_keeps_the_second_amount()
        Dim id As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   id = SeedEmployee("E002", 20000)
                   SeedAmount(id, "01", "302", 500)
                   Dim f = RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               f.TabControl1.SelectedIndex = 2
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.GridEX3.SetValue("AmountMoney", 1000)
                               f.GridEX5.SetValue("AmountMoney", 550)
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.GridEX3.SetValue("AmountMoney", 1200)
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                           End Sub)
               End Sub)
        Dim amounts = Query("SELECT IncomeAuto, AmountMoney FROM PRT_Amount WHERE PersonID = @p ORDER BY IncomeAuto", "@p", id)
        Assert.Equal({"301=1200", "302=550"}, amounts.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "=" & CDbl(r(1))).ToArray())
        Dim log = Query("SELECT OldValue, NewValue FROM PRT_LogFile WHERE PersonCode = @c AND EditType LIKE @t", "@c", "E002", "@t", "%รายได้ต่องวด%")
        Assert.Equal({"-:1000", "1000:1200"}, log.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ":" & r(1)).ToArray())
    End Sub

    <Fact>
    Public Sub The_check_of_an_employee_lists_the_per_period_amounts_of_the_year_with_their_totals()
        Dim rows As New List(Of String)
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   SeedPeriodItem("101", "A")
                   SeedPeriodItem("102", "E")
                   Dim id = SeedEmployee("E001", 30000)
                   SeedAmount(id, "01", "101", 1000)
                   SeedAmount(id, "01", "102", 200)
                   SeedAmount(id, "02", "101", 500)
                   Execute("UPDATE PNT_Person SET SexID = 1 WHERE PersonID = @p", "@p", id)
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem290.PerformClick()
                               Application.DoEvents()
                               Dim f = FMain.MdiChildren.OfType(Of frmPersonBeforeProcess)().Single()
                               f.cmbYear.Text = "2026" ' the screen opens on the last year with periods
                               f.RadioButton2.Checked = True
                               For Each r In f.gexAllowExp.GetRows()
                                   rows.Add(String.Join(" ", {"ปี/เดือน/งวด", "I101", "I102", "รวมรายได้", "รวมรายจ่าย", "สุทธิ"}.Select(Function(c) r.Cells(c).Value & "")))
                               Next
                           End Sub)
               End Sub)
        Assert.Equal({"2026/01/01 1000 200 1000 200 800", "2026/02/01 500  500  500"}, rows)
    End Sub

    ' The company's social security (A21) is none of the employee's income: the checked month's
    ' income is his salary and its net his net pay (A0). The list shows each employee as "code - name"
    ' in its one column of text; E002 is picked there. The month grid lies within its page (its last
    ' columns, the totals, can be scrolled to).
    <Fact>
    Public Sub The_check_of_an_employee_totals_a_processed_month_to_his_net_pay()
        Dim id As Integer
        Dim listed As String = ""
        Dim cells As Object() = Nothing
        Dim fits As Boolean
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   SeedEmployee("E001", 30000)
                   id = SeedEmployee("E002", 20000, firstName:="สมหญิง")
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem290.PerformClick()
                               Application.DoEvents()
                               Dim f = FMain.MdiChildren.OfType(Of frmPersonBeforeProcess)().Single()
                               f.cmbYear.Text = "2026"
                               f.RadioButton2.Checked = True
                               Dim list = f.GridEX2.Controls.OfType(Of DataGridView)().Single()
                               Dim shown = list.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).ToArray()
                               listed = String.Join(",", list.Rows.Cast(Of DataGridViewRow)().Select(Function(x) String.Join("|", shown.Select(Function(c) x.Cells(c.Index).FormattedValue))))
                               list.CurrentCell = list.Rows.Cast(Of DataGridViewRow)().Single(Function(x) CStr(x.Cells("PersonCode").FormattedValue).StartsWith("E002")).Cells("PersonCode")
                               Dim r = f.gexBeforeProcess.GetRows().Single(Function(x) x.Cells("ปี/เดือน/งวด").Value & "" = "2026/01/01")
                               cells = {r.Cells("รวมรายได้").Value, r.Cells("สุทธิ").Value}
                               fits = f.gexBeforeProcess.Right <= f.TabPage1.ClientSize.Width
                           End Sub)
               End Sub)
        Assert.True(fits, "the month grid runs past its page")
        Assert.Equal("|E001 - สมชาย  ใจดี,|E002 - สมหญิง  ใจดี", listed)
        Assert.Equal(20000.0, CDbl(cells(0)))
        Assert.Equal(Payment(id, "2026", "01", "01")("A0"), CDbl(cells(1)), 2)
    End Sub

    ' Each tab's "ส่งออก Excel" writes its grid to a workbook in tmpExcel below the program's folder, read back
    ' under the captions of its second line: the picked employee's month after the run (tab 1; E001: 30,000 and
    ' item 301, less tax 220.83 and social security 750) and his per-period amounts (tab 2), with the totals line.
    <Fact>
    Public Sub The_check_of_an_employee_exports_each_tab_to_a_workbook()
        Dim lines As New List(Of String)
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   SeedAmount(SeedEmployee("E001", 30000), "01", "301", 1000)
                   SeedAmount(SeedEmployee("E002", 20000), "01", "302", 500)
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem290.PerformClick()
                               Application.DoEvents()
                               Dim f = FMain.MdiChildren.OfType(Of frmPersonBeforeProcess)().Single()
                               f.cmbYear.Text = "2026"
                               f.RadioButton2.Checked = True
                               Dim list = f.GridEX2.Controls.OfType(Of DataGridView)().Single()
                               For Each code In {"E001", "E002"}
                                   list.CurrentCell = list.Rows.Cast(Of DataGridViewRow)().Single(Function(x) CStr(x.Cells("PersonCode").FormattedValue).StartsWith(code)).Cells("PersonCode")
                                   For Each b In {f.Button1, f.Button2}
                                       f.TabControl1.SelectedTab = b.Parent
                                       b.PerformClick()
                                       Using wb As New ClosedXML.Excel.XLWorkbook(IO.Directory.GetFiles(IO.Path.Combine(Application.StartupPath, "tmpExcel"), "TmpData*.xlsx").Single())
                                           Dim ws = wb.Worksheet(1)
                                           Dim cols = {"ปี", "เดือน", "รายได้อื่น", "รายการหักอื่น", "รวมรายได้", "รวมรายจ่าย", "สุทธิ"}.Select(Function(c) ws.Row(2).CellsUsed().Single(Function(x) x.GetString() = c).Address.ColumnNumber)
                                           lines.Add(ws.Cell(1, 6).GetString())
                                           For Each r In ws.RowsUsed().Skip(2)
                                               lines.Add(String.Join(" ", cols.Select(Function(c) r.Cell(c).GetString().TrimStart("'"c))))
                                           Next
                                       End Using
                                   Next
                               Next
                           End Sub)
               End Sub)
        Assert.Equal({"ข้อมูลหลังการประมวลผล  E001  สมชาย   ใจดี  ประจำปี 2026", "2026 01 1000  31000 970.83 30029.17", "ยอดรวม  1000  31000 970.83 30029.17",
                      "ข้อมูลรายได้/รายหัก  E001  สมชาย   ใจดี  ประจำปี 2026", "2026 01 1000  1000  1000", "ยอดรวม  1000  1000  1000",
                      "ข้อมูลหลังการประมวลผล  E002  สมชาย   ใจดี  ประจำปี 2026", "2026 01  500 20000 1250 18750", "ยอดรวม   500 20000 1250 18750",
                      "ข้อมูลรายได้/รายหัก  E002  สมชาย   ใจดี  ประจำปี 2026", "2026 01  500  500 -500", "ยอดรวม   500  500 -500"}, lines)
    End Sub

    ' In English (Lang as the login's English choice sets it) tab 2 totals the per-period amounts as in Thai: its
    ' workbook has the grid's line, E002's 777 other income less 500 other deduction, and the totals line. Each
    ' tab's graph labels its bar with the period.
    <Fact>
    Public Sub The_check_of_an_employee_in_English_totals_the_per_period_amounts()
        Dim lines As New List(Of String)
        Dim labels As New List(Of String)
        Dim cols = {"Other income", "Other deduction", "TotalIncome", "Totalexpenses", "Net"}
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Lang = "E"
                   Dim id = SeedEmployee("E002", 20000)
                   SeedAmount(id, "01", "301", 777)
                   SeedAmount(id, "01", "302", 500)
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem290.PerformClick()
                               Application.DoEvents()
                               Dim f = FMain.MdiChildren.OfType(Of frmPersonBeforeProcess)().Single()
                               f.cmbYear.Text = "2026"
                               f.RadioButton2.Checked = True
                               f.TabControl1.SelectedTab = f.Button2.Parent
                               f.Button2.PerformClick()
                               Dim file = IO.Directory.GetFiles(IO.Path.Combine(Application.StartupPath, "tmpExcel"), "TmpData*.xlsx").Single()
                               Using wb As New ClosedXML.Excel.XLWorkbook(file)
                                   Dim ws = wb.Worksheet(1)
                                   Dim at = cols.Select(Function(c) ws.Row(2).CellsUsed().Single(Function(x) x.GetString() = c).Address.ColumnNumber)
                                   lines.AddRange(ws.RowsUsed().Skip(2).Select(Function(r) r.Cell(1).GetString().TrimStart("'"c) & ": " & String.Join(" ", at.Select(Function(c) r.Cell(c).GetString()))))
                               End Using
                               IO.File.Delete(file)
                               For Each b In {f.Button3, f.Button4}
                                   f.TabControl1.SelectedTab = b.Parent
                                   WhenShown(Of frmGraph)(Sub(g)
                                                              labels.Add(String.Join(",", g.Chart1.Series(0).Points.Select(Function(p) p.Key)))
                                                              g.Close()
                                                          End Sub)
                                   b.PerformClick()
                               Next
                           End Sub)
               End Sub)
        Assert.Equal({"2026: 777 500 777 500 277", "ยอดรวม: 777 500 777 500 277"}, lines)
        Assert.Equal({"2026/01/01", "2026/01/01"}, labels)
    End Sub

End Class
