Imports Microsoft.Win32

''' <summary>
''' The payroll reports of FrmReportPayroll after a run of January 2026 (one employee on 30,000, PayrollTests'
''' set-up): the period picked on the screen, ภาพก่อนพิมพ์ (Button1), and the rows the report viewer is handed.
''' </summary>
Public Class PayrollReportTests

    ''' <summary>A new database, the employee processed for January 2026 (a fund member when pf, with what enter enters), and the report's
    ''' data source (the ODBC DSN the program's Connect names) pointing at it (call on the UI thread).</summary>
    Private Shared Function Processed(ByVal pf As Boolean, Optional ByVal enter As Action(Of Integer) = Nothing) As Integer
        StartBehindLicence(1)
        Dim id As Integer = SeedEmployee("E001", 30000)
        If pf Then Execute("UPDATE PRT_DataPay SET ChkPF = 1, PFPay = 3, PFCPay = 3, PFEmpCal = 'E', PFComCal = 'E', PFDateStart = @d WHERE PersonID = @p", "@d", New Date(2020, 1, 1), "@p", id)
        If enter IsNot Nothing Then enter(id)
        RunPayroll("2026", 1, "01")
        Using hr As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Tiger\HR"), key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\ODBC\ODBC.INI\SyrilioSybase")
            key.SetValue("Server", hr.GetValue("TSVName"))
            key.SetValue("Database", hr.GetValue("TDBName"))
        End Using
        Return id
    End Function

    ''' <summary>Picks January 2026 (or the month given) period 01 and the first grouping, presses ภาพก่อนพิมพ์; the rows of the report window it opens.</summary>
    Private Shared Function Preview(ByVal f As FrmReportPayroll, Optional ByVal month As Integer = 1) As DataTable
        f.ccmYear.Value = New Date(2026, 1, 1)
        f.mccMonth.Value = month
        f.ccmPeriod.Text = "01"
        Dim groups As DataTable = CType(f.mcc_GroupReport.DataSource, DataSet).Tables("PRM_GroupReport")
        f.mcc_GroupReport.Text = groups.Rows(0)("P_Name") & ""
        Dim before As Integer = Application.OpenForms.Count
        f.Button1.PerformClick()
        Dim report As Form = Application.OpenForms.Cast(Of Form)().Skip(before).FirstOrDefault(
            Function(w) w.Controls.OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)().Any())
        If report Is Nothing Then Return Nothing
        Dim grid As DataGridView = AllControls(report).OfType(Of DataGridView)().FirstOrDefault()
        report.Close()
        Return If(grid Is Nothing, Nothing, CType(grid.DataSource, DataTable))
    End Function

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>Runs a report menu item of the Cyber menu: the user makes a grouping (by company unless told) in the screen's
    ''' grouping dialog (Button3, FrmGroupReport), then previews.</summary>
    Private Shared Function FromMenu(ByVal item As ToolStripItem, Optional ByVal before As Action(Of FrmReportPayroll) = Nothing, Optional ByVal group As String = "8", Optional ByVal month As Integer = 1) As DataTable
        Dim rows As DataTable = Nothing
        Checked(Sub()
                    WhenShown(Of FrmReportPayroll)(
                        Sub(f)
                            WhenShown(Of FrmGroupReport)(
                                Sub(g)
                                    CType(CType(g.GridGroup.DataSource, BindingSource).DataSource, DataTable).Rows.Add(Nothing, group, "", "")
                                    g.btnSave.PerformClick()
                                    g.Close()
                                End Sub)
                            f.Button3.PerformClick()
                            If before IsNot Nothing Then before(f)
                            rows = Preview(f, month)
                            f.Close()
                        End Sub)
                    item.Enabled = True
                    item.PerformClick()
                End Sub)
        Return rows
    End Function

    ''' <summary>The pay lines of January 2026 that reached the report (item code, amount): the query's PaymentID and Amount
    ''' (the report's join repeats a line once per item of pay the company has), named by PRT_Payment's item code; lines of 0 left out.</summary>
    Private Shared Function Lines(ByVal rows As DataTable, ByVal period As DataTable) As Dictionary(Of String, Double)
        Assert.True(rows IsNot Nothing, "no rows reached the report; messages: " & String.Join(" / ", Messages))
        Dim seen As New Dictionary(Of String, Double)
        For Each r As DataRow In rows.Rows
            If r("PersonCode") & "" = "E001" Then
                Dim line As DataRow = period.Rows.Cast(Of DataRow)().FirstOrDefault(Function(x) Val(x("PaymentID") & "") = Val(r("PaymentID") & ""))
                If line IsNot Nothing Then seen(line("IncomeAuto") & "") = Val(r("Amount") & "")
            End If
        Next
        Return seen
    End Function

    Private Shared Function PeriodLines() As DataTable
        Return Query("SELECT PaymentID, IncomeAuto, Amount FROM PRT_Payment WHERE PayYear = '2026' AND PayMonth = '01' AND PayPeriod = '01' AND Amount <> 0")
    End Function

    ' Job: the payslip (MenuItem27, รายงานใบแจ้งเงินเดือน): Slip.rpt reads the employee's net pay line (A0) of the period.
    <Fact>
    Public Sub Payslip_hands_the_report_the_employees_net_pay_of_the_period()
        Dim rows As DataTable = Nothing, period As DataTable = Nothing
        Ui.Run(Sub()
                   Processed(False)
                   period = PeriodLines()
                   rows = FromMenu(DirectCast(FMain, frmMainCyber).MenuItem27)
               End Sub)
        Dim seen = Lines(rows, period)
        Assert.Equal({"A0"}, seen.Keys.ToArray())
        Assert.Equal(Val(period.Select("IncomeAuto = 'A0'")(0)("Amount") & ""), seen("A0"))
    End Sub

    ' The bank transfer report (MenuItem32, เอกสารนำส่งธนาคาร). The user types a grouping by company (8) into the last (blank)
    ' line of the screen's grouping dialog (Button3, FrmGroupReport), ends it with Enter and saves (บันทึก), then reopens the dialog
    ' for a second and a third grouping, typed into the blank line with the list sorted by a click on the Group1 header (the second
    ' ascending, the third descending): the three are saved, each alone, no blank row, and ภาพก่อนพิมพ์ runs
    ' ReportToBank.rpt with the first on the employee's pay.
    <Fact>
    Public Sub Bank_transfer_report_runs_with_the_grouping_typed_in_the_dialog()
        Dim rows As DataTable = Nothing, file As String = Nothing
        Ui.Run(Sub()
                   Processed(False)
                   Checked(Sub()
                               WhenShown(Of FrmReportPayroll)(
                                   Sub(f)
                                       For Each clicks As Integer In {0, 1, 2}
                                           Dim group As String = {"8", "7", "9"}(clicks)
                                           WhenShown(Of FrmGroupReport)(
                                               Sub(g)
                                                   For i As Integer = 1 To clicks
                                                       EmployeeScreenTests.ClickCell(g.GridGroup, g.GridGroup.Columns("Group1").Index, -1)
                                                   Next
                                                   g.GridGroup.Focus()
                                                   g.GridGroup.CurrentCell = g.GridGroup.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells("Group1").Value & "" = "").Cells("Group1")
                                                   g.GridGroup.BeginEdit(True)
                                                   g.GridGroup.EditingControl.Text = group
                                                   GetType(DataGridView).GetMethod("ProcessDialogKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g.GridGroup, New Object() {Keys.Enter})
                                                   g.btnSave.PerformClick()
                                                   g.Close()
                                               End Sub)
                                           f.Button3.PerformClick()
                                       Next
                                       rows = Preview(f)
                                       file = f.cry1.ReportFileName
                                       f.Close()
                                   End Sub)
                               DirectCast(FMain, frmMainCyber).MenuItem32.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem32.PerformClick()
                           End Sub)
               End Sub)
        Assert.Equal({"8||", "7||", "9||"}, Query("SELECT Group1, Group2, Group3 FROM PRM_GroupReport ORDER BY ID_GroupReport").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "|" & r(1) & "|" & r(2)).ToArray())
        Assert.True(rows IsNot Nothing, "no rows reached the report; messages: " & String.Join(" / ", Messages))
        Assert.EndsWith("ReportToBank.rpt", file.Trim())
        Assert.Contains(rows.Rows.Cast(Of DataRow)(), Function(r) r("PersonCode") & "" = "E001")
    End Sub

    ' The cash payment report (MenuItem131, รายงานการจ่ายเงินสด) lists the staff paid in cash: pay type
    ' เงินสด picked on the employee record (MenuItem2, Edit, Save) before the run.
    <Fact>
    Public Sub Cash_report_lists_the_staff_paid_in_cash()
        Dim rows As DataTable = Nothing
        Ui.Run(Sub()
                   Processed(False, Sub(id)
                                        DirectCast(FMain, frmMainCyber).MenuItem2.PerformClick()
                                        Application.DoEvents()
                                        Dim f As frmPersonDetail = FMain.MdiChildren.OfType(Of frmPersonDetail)().Single()
                                        EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                                        f.cmbPayType.Text = "เงินสด"
                                        EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                                        f.Close()
                                    End Sub)
                   rows = FromMenu(DirectCast(FMain, frmMainCyber).MenuItem131)
               End Sub)
        Assert.True(rows IsNot Nothing, "no rows reached the report; messages: " & String.Join(" / ", Messages))
        Assert.True(rows.Rows.Cast(Of DataRow)().Any(Function(r) r("PersonCode") & "" = "E001"), "E001 not listed")
    End Sub

    ' Job: the payroll register (MenuItem26, รายงานการจ่ายเงินเดือน): PayrollReport.rpt reads every pay line of the period.
    <Fact>
    Public Sub Payroll_register_hands_the_report_the_employees_pay_lines_of_the_period()
        Dim rows As DataTable = Nothing, period As DataTable = Nothing
        Ui.Run(Sub()
                   Processed(False)
                   period = PeriodLines()
                   rows = FromMenu(DirectCast(FMain, frmMainCyber).MenuItem26)
               End Sub)
        Dim seen = Lines(rows, period)
        Assert.Equal(30000, seen("A1"))
        Assert.Equal(period.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("IncomeAuto") & "=" & Val(r("Amount") & ""))).OrderBy(Function(x) x).ToArray(),
                     seen.Select(Function(kv) kv.Key & "=" & kv.Value).OrderBy(Function(x) x).ToArray())
    End Sub

    ' Job: the fund report of a fund disk screen (TMB, MenuItem139, its report button): the employee's and the
    ' company's contributions (E8, A22) of the period.
    <Fact>
    Public Sub Fund_report_of_the_disk_screen_hands_the_report_the_contributions()
        Dim rows As DataTable = Nothing, period As DataTable = Nothing
        Ui.Run(Sub()
                   Processed(True)
                   period = PeriodLines()
                   Insert("PRM_GroupReport", "Group1", "8", "Group2", "", "Group3", "", "ID_Company", 1)
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem139.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem139.PerformClick()
                               Dim d As frmDiskPFTMB = FMain.MdiChildren.OfType(Of frmDiskPFTMB)().Last()
                               WhenShown(Of FrmReportPayroll)(
                                   Sub(f)
                                       rows = Preview(f)
                                       f.Close()
                                   End Sub)
                               d.Button3.PerformClick()
                           End Sub)
               End Sub)
        Dim seen = Lines(rows, period)
        Assert.Equal({"A22", "E8"}, seen.Keys.OrderBy(Function(k) k).ToArray())
        Assert.True(seen("E8") > 0)
        Assert.Equal(Val(period.Select("IncomeAuto = 'E8'")(0)("Amount") & ""), seen("E8"))
    End Sub

    ' Job: the custom payroll register (MenuItem51, รายงานการจ่ายเงินเดือนสร้างเอง): the user makes a layout in the screen's
    ' ตั้งค่ารายงาน (Button4, frmConfigPayrollReport: code, name, every item in column 1, Save), picks it, previews: the
    ' report reads the employee's pay lines of the period.
    <Fact>
    Public Sub Custom_register_reads_the_pay_lines_through_a_layout_made_on_the_screen()
        Dim rows As DataTable = Nothing, period As DataTable = Nothing
        Ui.Run(Sub()
                   Processed(False)
                   period = PeriodLines()
                   rows = FromMenu(DirectCast(FMain, frmMainCyber).MenuItem51,
                                   Sub(f)
                                       WhenShown(Of frmConfigPayrollReport)(
                                           Sub(c)
                                               c.txtReportCode.Text = "R01"
                                               c.txtReportNameT.Text = "ทะเบียนเงินเดือน"
                                               c.RadioButton1.Checked = True
                                               c.Button2.PerformClick()
                                               c.Button5.PerformClick()
                                               c.Close()
                                           End Sub)
                                       f.Button4.PerformClick()
                                       f.MccConfigReport.Text = "ทะเบียนเงินเดือน"
                                   End Sub)
               End Sub)
        Dim seen = Lines(rows, period)
        Assert.Equal(30000, seen("A1"))
        Assert.Equal(Val(period.Select("IncomeAuto = 'A0'")(0)("Amount") & ""), seen("A0"))
    End Sub

    ' Jobs: the reports of a processed period, each from its Cyber menu item with the data it is about entered first
    ' (a per-period allowance in PRT_Amount, the timesheet with 10 hours of OT1, fund membership and the KT.20 flag):
    ' income/deduction entries (24), the pre-processing check (25), the tax computation sheet (30), the fund report (46),
    ' KT.20 (73), the employee list (147); and the zero/negative net pay reconciliation (433), a workbook.
    <Fact>
    Public Sub Reports_of_the_period_hand_on_what_the_period_holds()
        Dim got As New Dictionary(Of String, DataTable), period As DataTable = Nothing, book As String = Nothing
        Ui.Run(Sub()
                   Processed(True, Sub(id)
                                       Execute("UPDATE PRT_DataPay SET Chk20 = 1 WHERE PersonID = @p", "@p", id)
                                       InsertSetting("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", "101", "IncomeCode", "X101", "IncomeType", "A",
                                                     "IncomeNameT", "I101", "IncomeNameE", "I101", "IncomeShow", 1, "IncomeCodeFix", "1", "IncomeTypeNum", 1, "IncomeTax", 1)
                                       Insert("PRT_Amount", "PersonID", id, "AmountYear", "2026", "AmountMonth", "01", "AmountPeriod", "01", "IncomeAuto", "101", "AmountMoney", 1500)
                                       Insert("PRT_TimeSheet", "PersonID", id, "PersonCode", "E001", "TSYear", "2026", "TSMonth", "01", "TSPeriod", "01", "StatusType", "N", "WorkD", 30, "OT1H", 10)
                                   End Sub)
                   period = PeriodLines()
                   Dim m = DirectCast(FMain, frmMainCyber)
                   For Each item As ToolStripItem In {m.MenuItem24, m.MenuItem25, m.MenuItem30, m.MenuItem46, m.MenuItem73, m.MenuItem147}
                       got(item.Name) = FromMenu(item)
                   Next
                   Dim folder As String = IO.Path.Combine(Application.StartupPath, "tmpExcel")
                   FromMenu(m.MenuItem433)
                   book = IO.Directory.GetFiles(folder, "TmpData*.xlsx").OrderBy(Function(x) IO.File.GetLastWriteTime(x)).LastOrDefault()
               End Sub)
        Dim pay As Func(Of String, Double) = Function(auto) Val(period.Select("IncomeAuto = '" & auto & "'")(0)("Amount") & "")
        Dim row As Func(Of String, DataRow) = Function(name)
                                                  Assert.True(got(name) IsNot Nothing, name & ": no rows reached the report")
                                                  Return got(name).Rows.Cast(Of DataRow)().First(Function(r) r("PersonCode") & "" = "E001")
                                              End Function
        Assert.Equal(1500, pay("101"))
        Assert.Equal({"101=1500"}, got("MenuItem24").Rows.Cast(Of DataRow)().Select(Function(r) r("IncomeAuto") & "=" & Val(r("AmountMoney") & "")).Distinct().ToArray())
        Assert.Equal("30|10", row("MenuItem25")("WorkD") & "|" & row("MenuItem25")("OT1H"))
        Assert.Equal(1875, pay("A2"))
        ' The tax sheet: the year's tax on the regular pay (TaxAll), with the period's OT (TaxPay), and this period's twelfth of
        ' TaxAll (TaxPeriod); the period's tax (E5) is the twelfth and all the tax the OT adds.
        Dim tax As DataRow = row("MenuItem30")
        Assert.Equal("01|01|" & pay("E5"), tax("PayMonth") & "|" & tax("PayPeriod") & "|" & Math.Round(Val(tax("TaxPeriod") & "") + Val(tax("TaxPay") & "") - Val(tax("TaxAll") & ""), 2))
        Assert.Equal({"A22", "E8"}, Lines(got("MenuItem46"), period).Keys.OrderBy(Function(k) k).ToArray())
        Dim kt20 = Lines(got("MenuItem73"), period)
        Assert.Equal(pay("A1") & "|" & pay("A2") & "|" & pay("A0"), kt20("A1") & "|" & kt20("A2") & "|" & kt20("A0"))
        Assert.Equal(30000, Val(row("MenuItem147")("Salary") & ""))
        Assert.True(book IsNot Nothing, "no workbook")
        Using wb As New ClosedXML.Excel.XLWorkbook(book)
            Dim line = wb.Worksheet(1).RowsUsed().First(Function(r) r.CellsUsed().Any(Function(c) c.GetString().TrimStart("'"c) = "E001"))
            Assert.Contains(pay("A0"), line.CellsUsed().Select(Function(c) Val(c.GetString())))
        End Using
    End Sub

    ' The payslips MenuItem391 (SlipAllLang, read by its layout code) and MenuItem296 (the new custom payslip, read
    ' by the layout picked): ตั้งค่ารายงาน (Button4, frmConfigSLip) makes a layout with the salary (A1) in column 1, it is
    ' picked, and the preview hands the viewer the employee's slip line of the period: salary and net pay. Both group by unit
    ' (their queries join no company table). 391 slips whoever is linked to a language set (PRM_SlipPersonType, written by
    ' the shift-group screen, which is not in this source).
    <Fact>
    Public Sub Payslips_391_and_296_are_set_up_on_the_screen_and_show_the_period_pay()
        Dim got As New Dictionary(Of String, DataRow), period As DataTable = Nothing, monthField As String = Nothing
        Ui.Run(Sub()
                   Insert("PRM_SlipPersonType", "PersonID", Processed(False), "ID_SlipLang", 1)
                   period = PeriodLines()
                   Dim m = DirectCast(FMain, frmMainCyber)
                   For Each job In {({m.MenuItem391, "SlipAllLang", "PRT_TmpSlip3_AllLang"}), ({m.MenuItem296, "S296", "PRT_TmpPayrollSlip"})}
                       Dim item As ToolStripItem = job(0)
                       item.Visible = True
                       FromMenu(item, Sub(f)
                                          WhenShown(Of frmConfigSLip)(Sub(c)
                                                                          c.txtReportCode.Text = job(1)
                                                                          c.txtReportNameT.Text = job(1)
                                                                          c.GridEX1.MoveFirst()
                                                                          While c.GridEX1.GetValue("IncomeAuto") & "" <> "A1"
                                                                              c.GridEX1.MoveNext()
                                                                          End While
                                                                          c.Button1.PerformClick()
                                                                          c.Button5.PerformClick()
                                                                          c.Close()
                                                                      End Sub)
                                          f.Button4.PerformClick()
                                          f.MccConfigReport.Text = job(1)
                                          WhenShown(Of FrmReportView)(Sub(v)
                                                                          Dim t As DataTable = AllControls(v).OfType(Of DataGridView)().Select(Function(g) CType(g.DataSource, DataTable)).FirstOrDefault(Function(x) x.TableName = job(2))
                                                                          got(job(1)) = t?.Rows.Cast(Of DataRow)().FirstOrDefault(Function(r) r("PersonCode") & "" = "E001")
                                                                          v.Close()
                                                                      End Sub)
                                      End Sub, "1")
                   Next
                   ' The new slip previewed for February, period 01: its month field is the month, 02.
                   FromMenu(m.MenuItem296, Sub(f)
                                               f.MccConfigReport.Text = "S296"
                                               WhenShown(Of FrmReportView)(Sub(v)
                                                                               monthField = CType(v._ReportFile, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataDefinition.FormulaFields("MM").Text
                                                                               v.Close()
                                                                           End Sub)
                                           End Sub, "1", 2)
               End Sub)
        Dim pay As String = "30000|" & Val(period.Select("IncomeAuto = 'A0'")(0)("Amount") & "")
        Assert.True(got.Count = 2 AndAlso got.Values.All(Function(r) r IsNot Nothing), "slips: " & String.Join(",", got.Keys) & "; messages: " & String.Join(" / ", Messages))
        Assert.Equal(pay, Val(got("SlipAllLang")("Col101") & "") & "|" & Val(got("SlipAllLang")("SumNet") & ""))
        ' The new slip's amounts are stored encrypted (EncryptByPassPhrase, the program's phrase); the viewer gets them so.
        Dim plain As DataRow = Query("SELECT CONVERT(varchar(30), DecryptByPassPhrase('<passphrase>', Col101)) AS a, CONVERT(varchar(30), DecryptByPassPhrase('<passphrase>', SumNet)) AS n " &
                                     "FROM PRT_TmpPayrollSlip WHERE PersonCode = 'E001' AND ID_Slip = @r", "@r", got("S296")("ID_Slip")).Rows(0)
        Assert.Equal(pay, Val(plain("a") & "") & "|" & Val(plain("n") & ""))
        Assert.Equal("'02'", monthField)
    End Sub

    ' The custom payslip (MenuItem53) previewed with no layout picked stops at the program's "ตั้งค่ารายงานก่อน".
    <Fact>
    Public Sub Custom_payslip_without_a_layout_stops_at_the_programs_message()
        Dim rows As DataTable = Nothing
        Ui.Run(Sub()
                   Processed(False)
                   rows = FromMenu(DirectCast(FMain, frmMainCyber).MenuItem53)
               End Sub)
        Assert.Null(rows)
        Assert.Equal("ตั้งค่ารายงานก่อน", Messages.Last())
    End Sub

    ' The accident charges' reports: two accidents of E001 recorded on its screen under one code with other cars (MenuItem407: 3,000
    ' and 2,000 of repairs, 1,000 a period), then the accident calculation (MenuItem408) and payment (MenuItem409)
    ' reports over March 2026, ส่งออก Excel (Button5): the calculation lists the first accident and its repairs, the
    ' payment the first accident's three deductions, then the second's.
    <Fact>
    Public Sub Accident_reports_list_the_recorded_accident()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", dir)
        Try
            Ui.Run(Sub()
                       Dim m As frmMainCyber = StartBehindLicence(1)
                       SeedEmployee("E001", 20000)
                       Insert("PRM_CutMoneySG", "CutMoney_Rang", 100000, "CutMoney_Money", 1000)
                       Checked(Sub()
                                   For Each accident In {New Object() {10, "1กข 1234", 3000}, New Object() {12, "2ขค 5678", 2000}}
                                       m.MenuItem407.PerformClick()
                                       Dim a As frmaccident = m.MdiChildren.OfType(Of frmaccident)().Single()
                                       EmployeeTests.ClickToolbar(a.tlbMenubar, 0)
                                       a.txtPersonCode.Text = "E001"
                                       GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(a.txtPersonCode, {New KeyEventArgs(Keys.Enter)})
                                       a.ccbAccident.Value = New Date(2026, 3, CInt(accident(0)))
                                       a.ccbSavedate.Value = New Date(2026, 3, 15)
                                       a.txtOrbor.Text = "OB1"
                                       a.txtCarcode.Text = CStr(accident(1))
                                       a.A.Value = accident(2)
                                       a.Button3.PerformClick()
                                       EmployeeTests.ClickToolbar(a.tlbMenubar, 3)
                                       a.Close()
                                   Next
                                   For Each item In {m.MenuItem408, m.MenuItem409}
                                       WhenShown(Of FrmReportPayroll)(Sub(f)
                                                                          f.ccbstartPeriod.Value = New Date(2026, 3, 1)
                                                                          f.ccbendPeriod.Value = New Date(2026, 3, 31)
                                                                          f.Button5.PerformClick()
                                                                          f.Close()
                                                                      End Sub)
                                       item.PerformClick()
                                   Next
                               End Sub)
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", Nothing)
        End Try
        Dim books As String() = If(IO.Directory.Exists(dir), IO.Directory.GetFiles(dir, "*.xlsx").OrderBy(Function(x) x).ToArray(), New String() {})
        Assert.True(books.Length = 2, "workbooks: " & books.Length & "; messages: " & String.Join(" / ", Messages))
        Dim text As Func(Of ClosedXML.Excel.IXLWorksheet, Integer, Integer, String) = Function(sheet, r, c) sheet.Cell(r, c).GetString().TrimStart("'"c)
        Using calc As New ClosedXML.Excel.XLWorkbook(books(0)), paid As New ClosedXML.Excel.XLWorkbook(books(1))
            Assert.Equal("E001|1กข 1234|3000", text(calc.Worksheet(1), 4, 2) & "|" & text(calc.Worksheet(1), 9, 5) & "|" & text(calc.Worksheet(1), 9, 11))
            Assert.Equal({"01/04/2026=1000", "01/05/2026=1000", "01/06/2026=1000"}, Enumerable.Range(8, 3).Select(Function(r) text(paid.Worksheet(1), r, 7) & "=" & text(paid.Worksheet(1), r, 11)).ToArray())
            ' The second accident under the same code, with another car, begins with its own car, not blanks.
            Assert.Equal({"1กข 1234", "", "", "2ขค 5678", ""}, Enumerable.Range(8, 5).Select(Function(r) text(paid.Worksheet(1), r, 5)).ToArray())
        End Using
    End Sub

    ' Job: the bank reconciliation (MenuItem432) fills the pay and period dates from the set period when the period is
    ' picked. A period the company has not set up (January 2025: the seed sets 2026 and 2027) leaves the dates as they are.
    <Fact>
    Public Sub Bank_reconciliation_takes_a_period_that_is_not_set_up()
        Dim start As Date, shown As Date
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Checked(Sub()
                               WhenShown(Of FrmReportPayroll)(Sub(f)
                                                                  Try
                                                                      start = f.ccbstartPeriod.Value
                                                                      f.ccmYear.Value = New Date(2025, 1, 1)
                                                                      f.mccMonth.Value = 1
                                                                      f.ccmPeriod.Text = "01"
                                                                      shown = f.ccbstartPeriod.Value
                                                                  Finally
                                                                      f.Close()
                                                                  End Try
                                                              End Sub)
                               Dim item As ToolStripItem = DirectCast(FMain, frmMainCyber).MenuItem432
                               item.Enabled = True
                               item.PerformClick()
                           End Sub)
               End Sub)
        Assert.Equal(start, shown)
    End Sub

    ' The payslip (MenuItem27) with a line of the screen's filter grid whose column (employee code) is chosen and whose value is
    ' left blank: the preview runs (the blank value threw "Conversion from type 'DBNull' to type 'String'" in Ckcol).
    <Fact>
    Public Sub Payslip_runs_with_a_filter_line_left_without_a_value()
        Dim rows As DataTable = Nothing
        Ui.Run(Sub()
                   Processed(False)
                   rows = FromMenu(DirectCast(FMain, frmMainCyber).MenuItem27, Sub(f) f.ds_.Tables("TmpSelect").Rows.Add(Nothing, 1))
               End Sub)
        Assert.True(rows IsNot Nothing, "no report; messages: " & String.Join(" / ", Messages))
    End Sub

    ' The register of the customer lorneto (COM_Company.SetupPR, read at the login) from the custom register's screen
    ' (MenuItem51): a layout made on ตั้งค่ารายงาน (A4, one line, the salary in column 1), Modify ticked, Excel (Button9, kept hidden on the screen): the workbook's
    ' Department column holds the employee's third level, not his first.
    <Fact>
    Public Sub Lorneto_register_writes_the_department_level()
        Dim book As String = Nothing
        Try
            Ui.Run(Sub()
                       Processed(False, Sub(id)
                                            Insert("PNM_Cmb3", "Cmb3Code", "02", "Cmb3NameT", "Sales", "Cmb3NameE", "Sales")
                                            Execute("UPDATE PNT_Person SET Cmb3ID = (SELECT Cmb3ID FROM PNM_Cmb3 WHERE Cmb3Code = '02') WHERE PersonID = @p", "@p", id)
                                            Execute("UPDATE COM_Company SET SetupPR = 'lorneto'")
                                        End Sub)
                       If Login("admin", "admin") <> DialogResult.OK Then Throw New Exception("login refused")
                       Checked(Sub()
                                   WhenShown(Of FrmReportPayroll)(
                                       Sub(f)
                                           WhenShown(Of frmConfigPayrollReport)(
                                               Sub(c)
                                                   c.txtReportCode.Text = "R01"
                                                   c.txtReportNameT.Text = "ทะเบียนเงินเดือน"
                                                   c.ComboBox2.SelectedIndex = 3
                                                   c.ComboBox3.SelectedIndex = 0
                                                   c.RadioButton1.Checked = True
                                                   c.GridEX1.MoveFirst()
                                                   While c.GridEX1.GetValue("IncomeAuto") & "" <> "A1"
                                                       c.GridEX1.MoveNext()
                                                   End While
                                                   c.Button1.PerformClick()
                                                   c.Button5.PerformClick()
                                                   c.Close()
                                               End Sub)
                                           f.Button4.PerformClick()
                                           f.MccConfigReport.Text = "ทะเบียนเงินเดือน"
                                           f.ccmYear.Value = New Date(2026, 1, 1)
                                           f.mccMonth.Value = 1
                                           f.ccmPeriod.Text = "01"
                                           f.ChkModify.Checked = True
                                           f.Button9.Visible = True
                                           f.Button9.PerformClick()
                                           f.Close()
                                       End Sub)
                                   Dim item As ToolStripItem = DirectCast(FMain, frmMainCyber).MenuItem51
                                   item.Enabled = True
                                   item.PerformClick()
                               End Sub)
                       Dim folder As String = IO.Path.Combine(Application.StartupPath, "tmpExcel")
                       If IO.Directory.Exists(folder) Then book = IO.Directory.GetFiles(folder, "TmpData*.xlsx").LastOrDefault()
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.True(book IsNot Nothing, "no workbook; messages: " & String.Join(" / ", Messages))
        Using wb As New ClosedXML.Excel.XLWorkbook(book)
            Dim line = wb.Worksheet(1).RowsUsed().First(Function(r) r.Cell(8).GetString() = "E001")
            Assert.Equal("ส่วนกลาง|ส่วนกลาง|Sales", line.Cell(2).GetString() & "|" & line.Cell(3).GetString() & "|" & line.Cell(4).GetString())
        End Using
    End Sub

    ' The custom payslip's CSV export (MenuItem53, Button5, kept disabled on the screen): January run with 10 hours of
    ' overtime 2 (A3), then saved once on the previous income screen (MenuItem74, frmSummery), which drops the items of 0
    ' such as overtime 1 (A2); the file still carries the overtime on a line of the employee.
    <Fact>
    Public Sub Custom_payslip_csv_holds_overtime_without_overtime_1()
        Dim file As String = IO.Path.GetTempFileName(), period As DataTable = Nothing
        Ui.Run(Sub()
                   Processed(False, Sub(id) Insert("PRT_TimeSheet", "PersonID", id, "PersonCode", "E001", "TSYear", "2026", "TSMonth", "01", "TSPeriod", "01", "StatusType", "N", "WorkD", 30, "OT2H", 10))
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem74.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem74.PerformClick()
                               Dim s As frmSummery = FMain.MdiChildren.OfType(Of frmSummery)().Last()
                               s.cmbYear.Text = "2026"
                               s.cmbMonth.SelectedIndex = 0
                               s.cmbPeriod.Text = "01"
                               s.Button3.PerformClick()
                               For Each n As Integer In {1, 3}
                                   GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s.tlbMenubar, {New ToolBarButtonClickEventArgs(s.tlbMenubar.Buttons(n))})
                               Next
                               s.Close()
                           End Sub)
                   period = Query("SELECT IncomeAuto, Amount FROM PRT_Payment WHERE PayYear = '2026' AND PayMonth = '01' AND PayPeriod = '01'")
                   Checked(Sub()
                               WhenShown(Of FrmReportPayroll)(Sub(f)
                                                                  f.ccmYear.Value = New Date(2026, 1, 1)
                                                                  f.mccMonth.Value = 1
                                                                  f.ccmPeriod.Text = "01"
                                                                  f.Button5.Enabled = True
                                                                  BonusTests.TypeIntoInputBox("FileName", file)
                                                                  f.Button5.PerformClick()
                                                                  f.Close()
                                                              End Sub)
                               Dim item As ToolStripItem = DirectCast(FMain, frmMainCyber).MenuItem53
                               item.Enabled = True
                               item.PerformClick()
                           End Sub)
               End Sub)
        Assert.Equal(0, period.Select("IncomeAuto = 'A2'").Length)
        Dim ot As Double = Val(period.Select("IncomeAuto = 'A3'")(0)("Amount") & "")
        Assert.True(ot > 0)
        Assert.Contains(IO.File.ReadAllLines(file), Function(l) l.StartsWith("E001,") AndAlso Val(l.Split(","c)(5)) = ot)
    End Sub

    ' The slip remarks' import (Button10, kept hidden on the screen) from the payslip's screen (MenuItem27): January 2026 period
    ' 01 picked, a text file of "employee code,remark" lines chosen in the file dialog and the question answered Yes; each
    ' remark is saved for the period in PRT_Remarktmp_Slip. A line with the code alone (E001) gets an empty remark, and
    ' the line after it (E002) is saved too.
    <Fact>
    Public Sub Slip_remarks_import_saves_each_line_of_the_file()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "remarks-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim file As String = IO.Path.Combine(dir, "remarks.txt")
        IO.File.WriteAllLines(file, {"E001", "E002,มาสาย 2 ครั้ง"})
        ' Notepad, which opens the list of codes not found, is a script that does nothing.
        IO.File.WriteAllText(IO.Path.Combine(dir, "notepad.exe"), "#!/bin/sh" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & IO.Path.Combine(dir, "notepad.exe")).WaitForExit()
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", dir & IO.Path.PathSeparator & path)
        Try
            Ui.Run(Sub()
                       StartBehindLicence(1)
                       SeedEmployee("E001", 30000)
                       SeedEmployee("E002", 20000)
                       ' The file dialog gets the file typed in and Open, a tick after it shows.
                       Dim seen As New List(Of Form)
                       Dim dialogs As New Timer With {.Interval = 100}
                       AddHandler dialogs.Tick, Sub()
                                                    For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "DialogForm").ToList()
                                                        If Not seen.Contains(d) Then seen.Add(d) : Continue For
                                                        AllControls(d).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                                        AllControls(d).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                                    Next
                                                End Sub
                       Checked(Sub()
                                   WhenShown(Of FrmReportPayroll)(Sub(f)
                                                                      Try
                                                                          f.ccmYear.Value = New Date(2026, 1, 1)
                                                                          f.mccMonth.Value = 1
                                                                          f.ccmPeriod.Text = "01"
                                                                          f.Button10.Visible = True
                                                                          Ui.Answer = DialogResult.Yes
                                                                          dialogs.Start()
                                                                          f.Button10.PerformClick()
                                                                      Finally
                                                                          dialogs.Stop()
                                                                          Ui.Answer = DialogResult.OK
                                                                          f.Close()
                                                                      End Try
                                                                  End Sub)
                                   Dim item As ToolStripItem = DirectCast(FMain, frmMainCyber).MenuItem27
                                   item.Enabled = True
                                   item.PerformClick()
                               End Sub)
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
        Assert.Contains("บันทึกเรียบร้อย", Messages)
        Assert.DoesNotContain("ไม่สามารถบันทึกได้", Messages)
        Assert.Equal({"E001|", "E002|มาสาย 2 ครั้ง"},
                     Query("SELECT p.PersonCode, r.TmpRemark FROM PRT_Remarktmp_Slip r JOIN PNT_Person p ON p.PersonID = r.PersonID " &
                           "WHERE r.Remarktmp_Year = '2026' AND r.Remarktmp_Month = '01' AND r.Remarktmp_Period = '01' ORDER BY p.PersonCode").Rows.Cast(Of DataRow)().Select(Function(r) r("PersonCode") & "|" & r("TmpRemark")).ToArray())
    End Sub

End Class
