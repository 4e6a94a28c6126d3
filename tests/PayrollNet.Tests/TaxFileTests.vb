Imports System.IO
Imports System.Reflection

''' <summary>
''' The PND.1A e-filing file of frmDiskTax1 (menu MenuItem38, ChkForm "tax1a"), after a January 2026
''' run of two employee records that share one national ID (SeedEmployee gives both the same).
''' </summary>
Public Class TaxFileTests

    ' Internet layout with "รวม" ticked (shown by double-clicking Label14) and zero lines left out:
    ' the records of one national ID add up to a single line of 23 fields: SEQ, company IDs, card
    ' ID, names and address of the newest record, month 00, Buddhist year, income code 1 (section
    ' 4010), pay date, the summed salary and tax, tax mode P = 1.
    <Fact>
    Public Sub Annual_file_sums_the_records_of_one_national_id_into_one_line()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        Dim tax As Double
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PR_ConfigIncome SET IDAllwSect = '4010' WHERE IncomeAuto = 'A1'")
                   Execute("UPDATE PR_ConfigCompany SET EntityID = '0105555555555'")
                   Dim first As Integer = SeedEmployee("E001", 30000)
                   Dim second As Integer = SeedEmployee("E002", 20000)
                   Execute("UPDATE PNT_Person SET CurrentAddress = '9 ถนนหลวง', CurrentPostID = '10200' WHERE PersonID = @p", "@p", second)
                   RunPayroll("2026", 1, "01")
                   tax = Payment(first, "2026", "01", "01")("E5") + Payment(second, "2026", "01", "01")("E5")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem38.PerformClick()
                               Dim f As frmDiskTax1 = FMain.MdiChildren.OfType(Of frmDiskTax1)().Last()
                               f.ccmYear.Value = New Date(2026, 1, 1)
                               f.dtpPayDate.Value = New Date(2026, 1, 31)
                               f.rbNet.Checked = True
                               GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Label14, {EventArgs.Empty})
                               f.chkSumTaxEmp.Checked = True
                               f.chkNoZero.Checked = True
                               f.txtDrive.Text = dir
                               f.txtFileName.Text = "PND1A.txt"
                               f.Button1.PerformClick()
                           End Sub)
               End Sub)
        Dim lines As String() = File.ReadAllLines(dir & "PND1A.txt", Text.Encoding.Default)
        Assert.Equal(1, lines.Length)
        Assert.True(tax > 0)
        Assert.Equal("00|00001|0000000000000|0105555555555||1234567890123|0000000000|นาย|สมชาย|ใจดี|9 ถนนหลวง||||10200|00|2569|1|31012569|0.00|50000.00|" & Format(tax, "#0.00") & "|1", lines(0))
    End Sub

    ' The employee-type list (a tick box per type): E001 is monthly, E002 daily (รายวัน) with its own
    ' national ID; with only รายวัน ticked the file has E002's line alone (its 20,000 salary).
    <Fact>
    Public Sub Annual_file_lists_only_the_ticked_employee_type()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PR_ConfigIncome SET IDAllwSect = '4010' WHERE IncomeAuto = 'A1'")
                   Insert("PNM_EmpType", "EmpTypeCode", "D", "EmpTypeNameT", "รายวัน", "EmpTypeNameE", "Daily")
                   SeedEmployee("E001", 30000)
                   Dim second As Integer = SeedEmployee("E002", 20000)
                   Execute("UPDATE PNT_Person SET IdentityID = '3210987654321', EmpTypeID = (SELECT EmpTypeID FROM PNM_EmpType WHERE EmpTypeCode = 'D') WHERE PersonID = @p", "@p", second)
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem38.PerformClick()
                               Dim f As frmDiskTax1 = FMain.MdiChildren.OfType(Of frmDiskTax1)().Last()
                               f.ccmYear.Value = New Date(2026, 1, 1)
                               f.dtpPayDate.Value = New Date(2026, 1, 31)
                               f.rbNet.Checked = True
                               GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Label14, {EventArgs.Empty})
                               f.chkSumTaxEmp.Checked = True
                               f.chkNoZero.Checked = True
                               ' The user clicks the tick box of the รายวัน row.
                               Dim grid As DataGridView = f.GridEX1.Controls.OfType(Of DataGridView)().First()
                               Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = "รายวัน")
                               grid.CurrentCell = row.Cells(0)
                               GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(0, row.Index)})
                               f.txtDrive.Text = dir
                               f.txtFileName.Text = "PND1A.txt"
                               f.Button1.PerformClick()
                           End Sub)
               End Sub)
        Dim fields As String() = File.ReadAllLines(dir & "PND1A.txt", Text.Encoding.Default).Single().Split("|"c)
        Assert.Equal("3210987654321", fields(5))
        Assert.Equal("20000.00", fields(20))
    End Sub

    ' The TELRELOR layout of the monthly PND.1 (MenuItem37, its TELRELOR button): a header with the
    ' month and year, and (zero lines left out) one line with the employee's January salary and tax.
    <Fact>
    Public Sub Telrelor_monthly_file_holds_the_month_and_the_processed_salary_and_tax()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        Dim tax As Double
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PR_ConfigIncome SET IDAllwSect = '4010' WHERE IncomeAuto = 'A1'")
                   Dim id As Integer = SeedEmployee("E001", 30000)
                   RunPayroll("2026", 1, "01")
                   tax = Payment(id, "2026", "01", "01")("E5")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem37.PerformClick()
                               FMain.MdiChildren.OfType(Of frmDiskTax1)().Last().btnTELRELOR.PerformClick()
                               Dim f As frmDiskTax1_TELRELOR = FMain.MdiChildren.OfType(Of frmDiskTax1_TELRELOR)().Last()
                               f.cmbMonth.SelectedIndex = 0
                               f.ccmYear.Value = New Date(2026, 1, 1)
                               f.clcSend.Value = New Date(2026, 1, 31)
                               f.dtpPayDate.Value = New Date(2026, 1, 31)
                               f.txtEntrepreneur.Text = "1"
                               f.chkNoZero.Checked = True
                               f.txtDrive.Text = dir
                               f.Button1.PerformClick()
                           End Sub)
               End Sub)
        Dim lines As String() = File.ReadAllLines(Directory.GetFiles(dir).Single(), Text.Encoding.Default)
        Assert.Equal(2, lines.Length)
        Assert.Equal({"H", "01", "2569"}, lines(0).Split("|"c).Where(Function(v, i) i = 0 Or i = 10 Or i = 11))
        Assert.True(tax > 0)
        Assert.Equal({"30000.00", Format(tax, "#0.00")}, lines(1).Split("|"c).Skip(10).Take(2))
    End Sub

    ' The TELRELOR monthly file of two employees, E002 (no tax) last: the header's tax filed
    ' through the bank (ticked by default) is the whole filing's tax, as its tax field.
    <Fact>
    Public Sub Telrelor_header_bank_tax_is_the_tax_of_every_employee()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        Dim tax As Double
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PR_ConfigIncome SET IDAllwSect = '4010' WHERE IncomeAuto = 'A1'")
                   Dim id As Integer = SeedEmployee("E001", 30000)
                   SeedEmployee("E002", 20000)
                   RunPayroll("2026", 1, "01")
                   tax = Payment(id, "2026", "01", "01")("E5")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem37.PerformClick()
                               FMain.MdiChildren.OfType(Of frmDiskTax1)().Last().btnTELRELOR.PerformClick()
                               Dim f As frmDiskTax1_TELRELOR = FMain.MdiChildren.OfType(Of frmDiskTax1_TELRELOR)().Last()
                               f.cmbMonth.SelectedIndex = 0
                               f.ccmYear.Value = New Date(2026, 1, 1)
                               f.clcSend.Value = New Date(2026, 1, 31)
                               f.dtpPayDate.Value = New Date(2026, 1, 31)
                               f.txtEntrepreneur.Text = "1"
                               f.txtDrive.Text = dir
                               f.Button1.PerformClick()
                           End Sub)
               End Sub)
        Dim header As String() = File.ReadAllLines(Directory.GetFiles(dir).Single(), Text.Encoding.Default)(0).Split("|"c)
        Assert.True(tax > 0)
        Assert.Equal({Format(tax, "#0.00"), Format(tax, "#0.00")}, {header(16), header(19)})
    End Sub

    ' The TELRELOR file of February when only January was processed (no E5 tax rows that month):
    ' the export saves a file whose header counts 0 employees.
    <Fact>
    Public Sub Telrelor_file_of_a_month_with_no_pay_is_saved_with_an_empty_header()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   SeedEmployee("E001", 30000)
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem37.PerformClick()
                               FMain.MdiChildren.OfType(Of frmDiskTax1)().Last().btnTELRELOR.PerformClick()
                               Dim f As frmDiskTax1_TELRELOR = FMain.MdiChildren.OfType(Of frmDiskTax1_TELRELOR)().Last()
                               f.cmbMonth.SelectedIndex = 1
                               f.ccmYear.Value = New Date(2026, 1, 1)
                               f.txtEntrepreneur.Text = "1"
                               f.txtDrive.Text = dir
                               f.Button1.PerformClick()
                           End Sub)
               End Sub)
        Assert.Contains("บันทึกเรียบร้อย", Messages)
        Dim header As String() = File.ReadAllLines(Directory.GetFiles(dir).Single(), Text.Encoding.Default).Single().Split("|"c)
        Assert.Equal({"H", "0"}, {header(0), header(14)})
    End Sub

    ' A second click on the file button while the export still runs (queued, so that it comes in at
    ' the first Application.DoEvents, in InsertReportTax) is ignored: one run, with its one message.
    <Fact>
    Public Sub Annual_file_second_click_while_the_export_runs_is_ignored()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PR_ConfigIncome SET IDAllwSect = '4010' WHERE IncomeAuto = 'A1'")
                   SeedEmployee("E001", 30000)
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem38.PerformClick()
                               Dim f As frmDiskTax1 = FMain.MdiChildren.OfType(Of frmDiskTax1)().Last()
                               f.ccmYear.Value = New Date(2026, 1, 1)
                               f.dtpPayDate.Value = New Date(2026, 1, 31)
                               f.txtDrive.Text = dir
                               f.txtFileName.Text = "PND1A.txt"
                               f.BeginInvoke(New MethodInvoker(AddressOf f.Button1.PerformClick))
                               f.Button1.PerformClick()
                           End Sub)
               End Sub)
        Assert.Single(Messages.Where(Function(m) m = "บันทึกเรียบร้อย"))
    End Sub

    ' The same second click on the TELRELOR screen's button is ignored too.
    <Fact>
    Public Sub Telrelor_second_click_while_the_export_runs_is_ignored()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PR_ConfigIncome SET IDAllwSect = '4010' WHERE IncomeAuto = 'A1'")
                   SeedEmployee("E001", 30000)
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem37.PerformClick()
                               FMain.MdiChildren.OfType(Of frmDiskTax1)().Last().btnTELRELOR.PerformClick()
                               Dim f As frmDiskTax1_TELRELOR = FMain.MdiChildren.OfType(Of frmDiskTax1_TELRELOR)().Last()
                               f.cmbMonth.SelectedIndex = 0
                               f.ccmYear.Value = New Date(2026, 1, 1)
                               f.clcSend.Value = New Date(2026, 1, 31)
                               f.dtpPayDate.Value = New Date(2026, 1, 31)
                               f.txtEntrepreneur.Text = "1"
                               f.txtDrive.Text = dir
                               f.BeginInvoke(New MethodInvoker(AddressOf f.Button1.PerformClick))
                               f.Button1.PerformClick()
                           End Sub)
               End Sub)
        Assert.Single(Messages.Where(Function(m) m = "บันทึกเรียบร้อย"))
    End Sub

End Class
