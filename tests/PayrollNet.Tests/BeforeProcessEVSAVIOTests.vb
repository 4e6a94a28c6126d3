''' <summary>
''' The check of a processed period (frmBeforeProcessEVSAVIO, menu MenuItem292 of frmMainCyber): year,
''' month and period, แสดง; one grid row per employee, one column per item of pay or deduction, and
''' the totals of pay (type A), deductions (type E) and net.
''' </summary>
Public Class BeforeProcessEVSAVIOTests

    <Fact>
    Public Sub Showing_a_processed_month_lists_each_item_and_the_totals_of_the_employee()
        Dim id As Integer
        Dim cells As New Dictionary(Of String, Object)
        Dim rows As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem292.PerformClick()
                               Application.DoEvents()
                               Dim f = FMain.MdiChildren.OfType(Of frmBeforeProcessEVSAVIO)().Single()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.btnShow.PerformClick()
                               rows = f.gexBeforeProcess.RowCount
                               For Each c As String In {"รหัสพนักงาน", "เงินเดือน", "ประกันสังคม", "รวมรายได้", "รวมรายจ่าย", "สุทธิ"}
                                   cells(c) = f.gexBeforeProcess.GetRows()(0).Cells(c).Value
                               Next
                           End Sub)
               End Sub)
        Dim pay = Payment(id, "2026", "01", "01")
        ' Pay (type A) and deductions (type E); net pay A0 and the company's A21 and A22 are type Z, in neither.
        Dim income = pay.Where(Function(p) p.Key.StartsWith("A") AndAlso Not {"A0", "A21", "A22"}.Contains(p.Key) AndAlso p.Value <> 0).Sum(Function(p) p.Value)
        Dim deduct = pay.Where(Function(p) p.Key.StartsWith("E") AndAlso p.Value <> 0).Sum(Function(p) p.Value)
        Assert.Equal(1, rows)
        Assert.Equal("E001", cells("รหัสพนักงาน"))
        ' The items' columns are headed by their names (A1 salary, E7 social security).
        Assert.Equal(30000.0, CDbl(cells("เงินเดือน")))
        Assert.Equal(750.0, CDbl(cells("ประกันสังคม")))
        Assert.Equal(income, CDbl(cells("รวมรายได้")), 2)
        Assert.Equal(deduct, CDbl(cells("รวมรายจ่าย")), 2)
        Assert.Equal(income - deduct, CDbl(cells("สุทธิ")), 2)
    End Sub

    ' January shown, an item of pay added to the company's items (as its setting screen saves it), January shown again:
    ' the grid is bound to a table built anew, with a column for the new item.
    <Fact>
    Public Sub Showing_again_after_an_item_was_added_gives_the_new_item_its_column()
        Dim columns As String = ""
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   SeedEmployee("E001", 30000)
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem292.PerformClick()
                               Application.DoEvents()
                               Dim f = FMain.MdiChildren.OfType(Of frmBeforeProcessEVSAVIO)().Single()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.btnShow.PerformClick()
                               InsertSetting("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", "A99", "IncomeCode", "A99", "IncomeType", "A", "IncomeNameT", "ค่าทดสอบ",
                                             "IncomeNameE", "Test pay", "IncomeShow", 1, "IncomeCodeFix", "1", "IncomeID", 100)
                               f.btnShow.PerformClick()
                               Dim shown = DirectCast(f.gexBeforeProcess.DataSource, DataSet).Tables(f.gexBeforeProcess.DataMember)
                               columns = String.Join(",", shown.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
                           End Sub)
               End Sub)
        Assert.Contains("ค่าทดสอบ", columns.Split(","c))
    End Sub

    ' January picked as the second period of the compare option, then back to one period, January shown: the
    ' hidden second period is no duplicate of it.
    <Fact>
    Public Sub Showing_one_period_ignores_the_period_picked_for_a_comparison()
        Dim rows As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   SeedEmployee("E001", 30000)
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem292.PerformClick()
                               Application.DoEvents()
                               Dim f = FMain.MdiChildren.OfType(Of frmBeforeProcessEVSAVIO)().Single()
                               f.RadioButton2.PerformClick()
                               f.cmbYear2.Text = "2026"
                               f.cmbMonth2.SelectedIndex = 0
                               f.cmbPeriod2.Text = "01"
                               f.RadioButton1.PerformClick()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               Messages.Clear()
                               f.btnShow.PerformClick()
                               rows = f.gexBeforeProcess.RowCount
                           End Sub)
               End Sub)
        Assert.Empty(Messages)
        Assert.Equal(1, rows)
    End Sub

    ' Its "ส่งออก Excel" (from MenuItem289) writes the grid shown to a workbook: under the captions of the second
    ' line a line per employee with his amounts, then the totals line.
    <Fact>
    Public Sub Export_writes_the_rows_of_the_grid_and_their_totals_to_a_workbook()
        Dim lines = ExportedLines({"รหัสพนักงาน", "เงินเดือน", "ประกันสังคม", "รวมรายได้", "รวมรายจ่าย", "สุทธิ"},
                   Sub()
                       StartBehindLicence(1)
                       SeedEmployee("E001", 30000)
                       SeedEmployee("E002", 20000)
                       RunPayroll("2026", 1, "01")
                       Checked(Sub()
                                   DirectCast(FMain, frmMainCyber).MenuItem289.PerformClick()
                                   Application.DoEvents()
                                   Dim f = FMain.MdiChildren.OfType(Of frmBeforeProcessEVSAVIO)().Single()
                                   f.cmbYear.Text = "2026"
                                   f.cmbMonth.SelectedIndex = 0
                                   f.cmbPeriod.Text = "01"
                                   f.btnShow.PerformClick()
                                   f.Button1.PerformClick()
                               End Sub)
                   End Sub)
        Assert.Equal({"E001 30000 750 30000 920.83 29079.17", "E002 20000 750 20000 750 19250", "ยอดรวม 50000 1500 50000 1670.83 48329.17"}, lines)
    End Sub

    ' แสดงกราฟ draws the amount columns the grid shows, not its hidden PersonID; in the compare mode
    ' (net pay of January against February, the salary lowered) the fall is drawn below the axis:
    ' below the bottom of January's bar.
    <Fact>
    Public Sub Graph_draws_the_amount_columns_and_a_fall_below_the_axis()
        Dim series As String() = Nothing
        Dim bmp As New Drawing.Bitmap(1000, 600)
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Dim id As Integer = SeedEmployee("E001", 30000)
                   RunPayroll("2026", 1, "01")
                   Execute("UPDATE PNT_Person SET Salary = 20000 WHERE PersonID = @p", "@p", id)
                   RunPayroll("2026", 2, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem292.PerformClick()
                               Application.DoEvents()
                               Dim f = FMain.MdiChildren.OfType(Of frmBeforeProcessEVSAVIO)().Single()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.btnShow.PerformClick()
                               WhenShown(Of frmGraph)(Sub(g)
                                                          series = g.Chart1.Series.Select(Function(s) s.Name).ToArray()
                                                          g.Close()
                                                      End Sub)
                               f.Button2.PerformClick()
                               f.RadioButton2.PerformClick()
                               f.cmbYear2.Text = "2026"
                               f.cmbMonth2.SelectedIndex = 1
                               f.cmbPeriod2.Text = "01"
                               f.MultiColumnCombo1.Text = "เงินได้สุทธิ"
                               f.btnShow.PerformClick()
                               WhenShown(Of frmGraph)(Sub(g)
                                                          g.Chart1.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, bmp.Width, bmp.Height))
                                                          g.Close()
                                                      End Sub)
                               f.Button2.PerformClick()
                           End Sub)
               End Sub)
        Assert.Contains("สุทธิ", series)
        Assert.DoesNotContain("PersonID", series)
        ' Rows (below the names at the top) holding January's bar (the first series) and the difference's (the third).
        Dim rows = Function(c As Drawing.Color) Enumerable.Range(20, bmp.Height - 20).Where(Function(y) Enumerable.Range(0, bmp.Width).Any(Function(x) bmp.GetPixel(x, y).ToArgb() = c.ToArgb())).ToList()
        Dim january = rows(Drawing.Color.SteelBlue), fall = rows(Drawing.Color.SeaGreen)
        Assert.NotEmpty(fall)
        Assert.True(fall.Min() >= january.Max(), "fall at " & fall.Min() & ", January's bar ends at " & january.Max())
    End Sub

    ' A period's grid scrolled to its right-hand columns with its scroll bar, then the compare option and
    ' the comparison: the grid draws, its compare columns from the first, with their values.
    <Fact>
    Public Sub Comparing_after_scrolling_right_shows_the_comparison()
        Dim shown As String = Nothing
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   SeedEmployee("E001", 30000)
                   RunPayroll("2026", 1, "01")
                   RunPayroll("2026", 2, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem292.PerformClick()
                               Application.DoEvents()
                               Dim f = FMain.MdiChildren.OfType(Of frmBeforeProcessEVSAVIO)().Single()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.btnShow.PerformClick()
                               Dim grid = f.gexBeforeProcess.Controls.OfType(Of DataGridView)().Single()
                               grid.Refresh()
                               ' The user clicks the horizontal scroll bar right of its thumb, page by page.
                               Dim bar = grid.Controls.OfType(Of HScrollBar)().Single()
                               For i = 1 To 6
                                   For Each wm As Integer In {&H201, &H202}
                                       GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(bar, {Message.Create(bar.Handle, wm, New IntPtr(If(wm = &H201, 1, 0)), New IntPtr((bar.Height \ 2) << 16 Or (bar.Width - bar.Height - 3)))})
                                   Next
                                   Application.DoEvents()
                               Next
                               grid.Refresh()
                               f.RadioButton2.PerformClick()
                               grid.Refresh()
                               f.cmbYear2.Text = "2026"
                               f.cmbMonth2.SelectedIndex = 1
                               f.cmbPeriod2.Text = "01"
                               f.MultiColumnCombo1.Text = "เงินได้สุทธิ"
                               f.btnShow.PerformClick()
                               grid.Refresh()
                               shown = String.Join(",", grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Displayed).Select(Function(c) c.HeaderText & "=" & CStr(grid.Rows(0).Cells(c.Index).FormattedValue)))
                           End Sub)
               End Sub)
        Assert.StartsWith("รหัสพนักงาน=E001,", shown)
        Assert.Contains("ส่วนต่าง (บาท)=", shown)
    End Sub

    ' In English (Lang as the login's English choice sets it) the comparison of January's net pay with February's
    ' (E001's salary lowered) shows each employee's two amounts and the difference, its export writes them, and
    ' แสดงกราฟ labels each bar with the employee's code and name, as in Thai.
    <Fact>
    Public Sub Comparing_two_months_in_English_exports_each_employees_two_net_amounts_and_the_difference_and_graphs_them_by_employee()
        Dim labels As String() = Nothing
        Dim lines = ExportedLines({"Personcode", "Net Income  2026/01/01", "Net Income  2026/02/01", "Difference (Baht)"},
                   Sub()
                       StartBehindLicence(1)
                       Lang = "E"
                       Dim id As Integer = SeedEmployee("E001", 30000)
                       SeedEmployee("E002", 20000)
                       RunPayroll("2026", 1, "01")
                       Execute("UPDATE PNT_Person SET Salary = 20000 WHERE PersonID = @p", "@p", id)
                       RunPayroll("2026", 2, "01")
                       Checked(Sub()
                                   DirectCast(FMain, frmMainCyber).MenuItem292.PerformClick()
                                   Application.DoEvents()
                                   Dim f = FMain.MdiChildren.OfType(Of frmBeforeProcessEVSAVIO)().Single()
                                   f.RadioButton2.PerformClick()
                                   f.cmbYear.Text = "2026"
                                   f.cmbMonth.SelectedIndex = 0
                                   f.cmbPeriod.Text = "01"
                                   f.cmbYear2.Text = "2026"
                                   f.cmbMonth2.SelectedIndex = 1
                                   f.cmbPeriod2.Text = "01"
                                   f.MultiColumnCombo1.Text = "เงินได้สุทธิ"
                                   f.btnShow.PerformClick()
                                   f.Button1.PerformClick()
                                   WhenShown(Of frmGraph)(Sub(g)
                                                              labels = g.Chart1.Series(0).Points.Select(Function(p) p.Key).ToArray()
                                                              g.Close()
                                                          End Sub)
                                   f.Button2.PerformClick()
                               End Sub)
                   End Sub)
        Assert.Equal({"E001 29079.17 19250 -9829.17", "E002 19250 19250 0", "ยอดรวม 48329.17 38500 -9829.17"}, lines)
        Assert.Equal({"E001 Somchai   Jaidee", "E002 Somchai   Jaidee"}, labels)
    End Sub

    ' In English the person pickers list each employee once.
    <Fact>
    Public Sub The_person_pickers_list_each_employee_once_in_English()
        Dim rows As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Lang = "E"
                   SeedEmployee("E001", 30000)
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem292.PerformClick()
                               Application.DoEvents()
                               Dim f = FMain.MdiChildren.OfType(Of frmBeforeProcessEVSAVIO)().Single()
                               rows = DirectCast(f.cmbPerson11.DataSource, DataSet).Tables(f.cmbPerson11.DataMember).Rows.Count
                           End Sub)
               End Sub)
        Assert.Equal(1, rows)
    End Sub

    ' The lines of the workbook that work (run as a user, on the UI thread) exports, under the captions cols of its
    ' second line.
    Private Shared Function ExportedLines(ByVal cols As String(), ByVal work As Action) As List(Of String)
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N"))
        Dim lines As New List(Of String)
        Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", dir)
        Try
            Ui.Run(work)
            Using wb As New ClosedXML.Excel.XLWorkbook(IO.Directory.GetFiles(dir, "*.xlsx").Single())
                Dim ws = wb.Worksheet(1)
                Dim at = cols.Select(Function(c) ws.Row(2).CellsUsed().Single(Function(x) x.GetString() = c).Address.ColumnNumber)
                For Each r In ws.RowsUsed().Skip(2)
                    lines.Add(String.Join(" ", at.Select(Function(c) r.Cell(c).GetString().TrimStart("'"c))))
                Next
            End Using
        Finally
            Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", Nothing)
            If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
        End Try
        Return lines
    End Function

End Class
