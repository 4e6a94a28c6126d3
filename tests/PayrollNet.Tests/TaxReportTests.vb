Imports System.IO

''' <summary>
''' The tax and social-security prints (FrmReportTax's ภาพก่อนพิมพ์) and files after January 2026
''' is processed for two employees on 30,000 and 20,000 a month, salary taxed under section 4010.
''' </summary>
Public Class TaxReportTests

    Private Shared Ids As Integer()
    Private Shared LastSql As String
    Private Shared ExportEnabled As Boolean

    ''' <summary>A new database, the two employees processed for January 2026 (call on the UI thread).</summary>
    Private Shared Sub Processed()
        StartBehindLicence(1)
        Execute("UPDATE PR_ConfigIncome SET IDAllwSect = '4010' WHERE IncomeAuto = 'A1'")
        Ids = {SeedEmployee("E001", 30000), SeedEmployee("E002", 20000)}
        Execute("UPDATE PNT_Person SET IdentityID = '3210987654321' WHERE PersonID = @p", "@p", Ids(1))
        RunPayroll("2026", 1, "01")
    End Sub

    ''' <summary>
    ''' Opens the report from its menu item, lets fill set the screen as the user would, presses
    ''' ภาพก่อนพิมพ์ and returns the report file and the rows of the query it was handed (with select).
    ''' </summary>
    Private Shared Function Preview(ByVal item As ToolStripMenuItem, ByVal fill As Action(Of FrmReportTax), ByVal selectList As String, ByRef file As String) As DataTable
        Dim sql As String = Nothing, f1 As String = Nothing
        Checked(Sub()
                    WhenShown(Of FrmReportTax)(Sub(f)
                                                   f.ccmYear.Value = New Date(2026, 1, 1)
                                                   f.cmbOrd.SelectedIndex = 0
                                                   fill(f)
                                                   Dim before As Integer = Application.OpenForms.Count
                                                   f.Button1.PerformClick()
                                                   sql = f.cry1.SQLQuery
                                                   f1 = f.cry1.ReportFileName
                                                   ExportEnabled = f.Button5.Enabled
                                                   For Each w As Form In Application.OpenForms.Cast(Of Form)().Skip(before).ToList()
                                                       w.Close()
                                                   Next
                                                   f.Close()
                                               End Sub)
                    item.Enabled = True
                    item.PerformClick()
                End Sub)
        file = f1
        LastSql = sql
        Assert.True(sql IsNot Nothing AndAlso sql.Trim() <> "", "no query; messages: " & String.Join(" / ", Messages))
        Return Query("SELECT " & selectList & " " & sql)
    End Function

    Private Shared ReadOnly Property Main As frmMainCyber
        Get
            Return DirectCast(FMain, frmMainCyber)
        End Get
    End Property

    ' PND.1 (MenuItem36): January's salary and withheld tax of each employee reach the report
    ' through PRT_TmpReportTax.
    <Fact>
    Public Sub PND1_print_lists_each_employees_income_and_tax()
        Dim rows As DataTable = Nothing, file As String = Nothing, tax As New List(Of Double)
        Ui.Run(Sub()
                   Processed()
                   tax.AddRange(Ids.Select(Function(id) Payment(id, "2026", "01", "01")("E5")))
                   rows = Preview(Main.MenuItem36, Sub(f) f.mccMonth.Value = 1, "PNT_Person.PersonCode, PRT_TmpReportTax.*", file)
               End Sub)
        Dim got = rows.Rows.Cast(Of DataRow)().Select(Function(r) r("PersonCode") & "/" & Val(r("AllwType1A") & "") & "/" & Val(r("IncTax") & "")).ToList()
        Assert.True(tax(0) > 0)
        Assert.Equal({"E001/30000/" & tax(0), "E002/20000/" & tax(1)}, got)
        ' Export Excel reads the table the preview filled, so it is enabled now.
        Assert.True(ExportEnabled)
    End Sub

    ''' <summary>Rows as "Code/field/field" text for the comparisons.</summary>
    Private Shared Function Lines(ByVal rows As DataTable, ByVal ParamArray fields() As String) As String()
        Return rows.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("/", fields.Select(Function(n) If(TypeOf r(n) Is String, CStr(r(n)), CStr(Val(r(n) & "")))))).ToArray()
    End Function

    ' PND.1A (MenuItem56): the year's salary and tax of each employee.
    <Fact>
    Public Sub PND1A_print_lists_the_years_income_and_tax()
        Dim rows As DataTable = Nothing, file As String = Nothing, tax As New List(Of Double)
        Ui.Run(Sub()
                   Processed()
                   tax.AddRange(Ids.Select(Function(id) Payment(id, "2026", "01", "01")("E5")))
                   rows = Preview(Main.MenuItem56, Sub(f)
                                                    End Sub, "PNT_Person.PersonCode, PRT_TmpReportTax.*", file)
               End Sub)
        Assert.Equal({"E001/30000/" & tax(0), "E002/20000/" & tax(1)}, Lines(rows, "PersonCode", "AllwType1A", "IncTax"))
    End Sub

    ' PND.3 (MenuItem105): E002 is paid as a PND.3 payee (TaxEmp3); only E002 is listed.
    <Fact>
    Public Sub PND3_print_lists_the_payee_income_and_tax()
        Dim rows As DataTable = Nothing, file As String = Nothing, tax As Double
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PRT_DataPay SET TaxEmp3 = 1 WHERE PersonID = @p", "@p", Ids(0))
                   tax = Payment(Ids(0), "2026", "01", "01")("E5")
                   rows = Preview(Main.MenuItem105, Sub(f) f.mccMonth.Value = 1, "PNT_Person.PersonCode, PRT_TmpReportTax.*", file)
               End Sub)
        Assert.True(tax > 0)
        Assert.Equal({"E001/30000/" & tax}, Lines(rows, "PersonCode", "AllwType1A", "IncTax"))
    End Sub

    ' The old layout (chkOldReport) of PND.1A (MenuItem56), PND.1 (MenuItem36) and PND.3 (MenuItem105,
    ' E001 its payee) for a company that files the salary and its tax (E5) under section 4020: each
    ' row carries the tax item's section, as with ไม่แสดงภาษีเป็นศูนย์ ticked.
    <Theory>
    <InlineData("MenuItem56", 0, "E001/4020|E002/4020")>
    <InlineData("MenuItem36", 1, "E001/4020|E002/4020")>
    <InlineData("MenuItem105", 1, "E001/4020")>
    Public Sub Old_layout_rows_carry_the_tax_items_section(ByVal item As String, ByVal month As Integer, ByVal expected As String)
        Dim rows As DataTable = Nothing, file As String = Nothing
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PR_ConfigIncome SET IDAllwSect = '4020' WHERE IncomeAuto IN ('A1', 'E5')")
                   If item = "MenuItem105" Then Execute("UPDATE PRT_DataPay SET TaxEmp3 = 1 WHERE PersonID = @p", "@p", Ids(0))
                   rows = Preview(If(item = "MenuItem56", Main.MenuItem56, If(item = "MenuItem36", Main.MenuItem36, Main.MenuItem105)), Sub(f)
                                                                                                          If month <> 0 Then f.mccMonth.Value = month
                                                                                                          f.chkOldReport.Checked = True
                                                                                                      End Sub, "PNT_Person.PersonCode, PRT_TmpReportTax.*", file)
               End Sub)
        Assert.Equal(expected.Split("|"c), Lines(rows, "PersonCode", "IDAllwSect"))
    End Sub

    ' 50 Tawi (MenuItem110): the certificate's query holds each employee's paid salary and tax of the year.
    <Fact>
    Public Sub Tawi50_print_holds_the_years_salary_and_tax()
        Dim rows As DataTable = Nothing, file As String = Nothing, tax As Double
        Ui.Run(Sub()
                   Processed()
                   tax = Payment(Ids(0), "2026", "01", "01")("E5")
                   rows = Preview(Main.MenuItem110, Sub(f)
                                                     End Sub, "Pnt_Person.PersonCode, PRT_Payment.IncomeAuto, PRT_Payment.Amount", file)
               End Sub)
        Assert.EndsWith("Tawi50.rpt", file.Trim())
        Dim got = Lines(rows, "PersonCode", "IncomeAuto", "Amount")
        Assert.Contains("E001/A1/30000", got)
        Assert.Contains("E001/E5/" & tax, got)
        Assert.Contains("E002/A1/20000", got)
    End Sub

    ' PND.95 (MenuItem361): the employee filed for it (ChkTax95) with his year's salary, on the seed's tax branch.
    <Fact>
    Public Sub PND95_print_holds_the_filed_employees_salary()
        Dim rows As DataTable = Nothing, file As String = Nothing
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PRT_DataPay SET ChkTax95 = 1 WHERE PersonID = @p", "@p", Ids(0))
                   rows = Preview(Main.MenuItem361, Sub(f)
                                                     End Sub, "Pnt_Person.PersonCode, PRT_Payment.IncomeAuto, PRT_Payment.Amount", file)
               End Sub)
        Dim got = Lines(rows, "PersonCode", "IncomeAuto", "Amount")
        Assert.Contains("E001/A1/30000", got)
        Assert.DoesNotContain("E002/A1/20000", got)
    End Sub

    ' PND.91 (MenuItem59): the year's income and tax worked out into PRT_TmpTax91.
    <Fact>
    Public Sub PND91_print_lists_the_years_income_and_tax()
        Dim rows As DataTable = Nothing, file As String = Nothing, tax As Double
        Ui.Run(Sub()
                   Processed()
                   tax = Payment(Ids(0), "2026", "01", "01")("E5")
                   rows = Preview(Main.MenuItem59, Sub(f)
                                                    End Sub, "PNT_Person.PersonCode, PRT_TmpTax91.*", file)
               End Sub)
        ' The year's income; the tax due on it is nil, so the whole withheld tax comes back (TaxAll).
        Assert.True(tax > 0)
        Assert.Equal({"E001/30000/" & -tax, "E002/20000/0"}, Lines(rows, "PersonCode", "TaxSum", "TaxAll"))
    End Sub

    ' PND.91 (MenuItem59): antenatal and childbirth costs (ANC, Confined) are deducted up to 60,000
    ' together; E001's 70,000 of childbirth costs in his pay data count 60,000.
    <Fact>
    Public Sub PND91_print_caps_the_childbirth_deductions_at_60000()
        Dim rows As DataTable = Nothing, file As String = Nothing
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PRT_DataPay SET Confined = 70000 WHERE PersonID = @p", "@p", Ids(0))
                   rows = Preview(Main.MenuItem59, Sub(f)
                                                    End Sub, "PNT_Person.PersonCode, PRT_TmpTax91.*", file)
               End Sub)
        Assert.Equal({"E001/0/60000", "E002/0/0"}, Lines(rows, "PersonCode", "ANC", "Confined"))
    End Sub

    ' PND.91 (MenuItem59): a single employee whose pay data holds no child counts (NULL, as the HR
    ' program may leave them) is worked out with no child deduction, and the print lists him.
    <Fact>
    Public Sub PND91_print_takes_a_single_employees_empty_child_counts_as_none()
        Dim rows As DataTable = Nothing, file As String = Nothing
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PRT_DataPay SET ChildStudy = NULL, ChildNOStudy = NULL WHERE PersonID = @p", "@p", Ids(1))
                   rows = Preview(Main.MenuItem59, Sub(f)
                                                    End Sub, "PNT_Person.PersonCode, PRT_TmpTax91.*", file)
               End Sub)
        Assert.Equal({"E001/30000", "E002/20000"}, Lines(rows, "PersonCode", "TaxSum"))
    End Sub

    ' SSO 1-10 (MenuItem43), attachment layout: each employee's wage and 5 % contribution.
    <Fact>
    Public Sub SSO_print_lists_each_employees_wage_and_contribution()
        Dim rows As DataTable = Nothing, file As String = Nothing
        Ui.Run(Sub()
                   Processed()
                   rows = Preview(Main.MenuItem43, Sub(f)
                                                    f.mccMonth.Value = 1
                                                    f.rb2.Checked = True
                                                End Sub, "PNT_Person.PersonCode, PRT_TmpReportSSF.*", file)
               End Sub)
        ' Wage and the 5 % the employee and the company pay (750, the ceiling), as processed (E7).
        Assert.Equal({"E001/30000/750/750", "E002/20000/750/750"}, Lines(rows, "PersonCode", "IncomeSSF", "IncSSF", "IncSSFCom"))
    End Sub

    ' KT.20A (MenuItem159): the year's wages of each employee.
    <Fact>
    Public Sub KT20A_print_holds_the_years_wages()
        Dim rows As DataTable = Nothing, file As String = Nothing
        Ui.Run(Sub()
                   Processed()
                   rows = Preview(Main.MenuItem159, Sub(f)
                                                     End Sub, "PNT_Person.PersonCode, PRT_Payment.IncomeAuto, PRT_Payment.Amount", file)
               End Sub)
        Dim got = Lines(rows, "PersonCode", "IncomeAuto", "Amount")
        Assert.Contains("E001/A1/30000", got)
        Assert.Contains("E002/A1/20000", got)
    End Sub

    ' The screen opens with its order box empty: each print run so lists by employee code, as with the first order
    ' (PND.1, PND.1A, PND.91, SSO, the PND.1 additional filing, and PND.3 once E001 is paid as a payee).
    <Fact>
    Public Sub Tax_prints_with_no_order_chosen_list_by_employee_code()
        Dim rows As New Dictionary(Of String, DataTable), file As String = Nothing, tax As New List(Of Double)
        Dim noOrder As Action(Of FrmReportTax) = Sub(f) f.cmbOrd.SelectedIndex = -1
        Dim january As Action(Of FrmReportTax) = Sub(f)
                                                     f.mccMonth.Value = 1
                                                     f.cmbOrd.SelectedIndex = -1
                                                 End Sub
        Ui.Run(Sub()
                   Processed()
                   tax.AddRange(Ids.Select(Function(id) Payment(id, "2026", "01", "01")("E5")))
                   rows("1") = Preview(Main.MenuItem36, january, "PNT_Person.PersonCode, PRT_TmpReportTax.*", file)
                   rows("1A") = Preview(Main.MenuItem56, noOrder, "PNT_Person.PersonCode, PRT_TmpReportTax.*", file)
                   rows("91") = Preview(Main.MenuItem59, noOrder, "PNT_Person.PersonCode, PRT_TmpTax91.*", file)
                   rows("SSO") = Preview(Main.MenuItem43, Sub(f)
                                                              f.rb2.Checked = True
                                                              january(f)
                                                          End Sub, "PNT_Person.PersonCode, PRT_TmpReportSSF.*", file)
                   rows("1add") = Preview(Main.MenuItem111, january, "PRT_TmpReportTax.*", file)
                   Execute("UPDATE PRT_DataPay SET TaxEmp3 = 1 WHERE PersonID = @p", "@p", Ids(0))
                   rows("3") = Preview(Main.MenuItem105, january, "PNT_Person.PersonCode, PRT_TmpReportTax.*", file)
               End Sub)
        Assert.Equal({"E001/30000/" & tax(0), "E002/20000/" & tax(1)}, Lines(rows("1"), "PersonCode", "AllwType1A", "IncTax"))
        Assert.Equal({"E001/30000/" & tax(0), "E002/20000/" & tax(1)}, Lines(rows("1A"), "PersonCode", "AllwType1A", "IncTax"))
        Assert.Equal({"E001/30000/" & -tax(0), "E002/20000/0"}, Lines(rows("91"), "PersonCode", "TaxSum", "TaxAll"))
        Assert.Equal({"E001/30000/750/750", "E002/20000/750/750"}, Lines(rows("SSO"), "PersonCode", "IncomeSSF", "IncSSF", "IncSSFCom"))
        ' The month's pay was all taxed in its run, so the additional filing lists nothing.
        Assert.Equal(0, rows("1add").Rows.Count)
        Assert.Equal({"E001/30000/" & tax(0)}, Lines(rows("3"), "PersonCode", "AllwType1A", "IncTax"))
    End Sub

    ''' <summary>Opens the file screen of T from its menu item, lets fill set it and press its button, and returns the file's lines.</summary>
    Private Shared Function FileLines(Of T As Form)(ByVal item As ToolStripMenuItem, ByVal fill As Action(Of T, String)) As String()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        Checked(Sub()
                    item.Enabled = True
                    item.PerformClick()
                    fill(FMain.MdiChildren.OfType(Of T)().Last(), dir)
                End Sub)
        Dim files As String() = Directory.GetFiles(dir)
        Assert.True(files.Length = 1, "no file; messages: " & String.Join(" / ", Messages))
        Return File.ReadAllLines(files(0), Text.Encoding.Default)
    End Function

    ' PND.1 disk layout (MenuItem37): the company's 13-digit tax ID, kept with its leading 0, and
    ' each employee's January salary and tax.
    <Fact>
    Public Sub PND1_disk_file_has_the_company_tax_id_and_each_employees_income_and_tax()
        Dim lines As String() = Nothing, tax As Double
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PR_ConfigCompany SET TaxCom = '0105555555555'")
                   tax = Payment(Ids(0), "2026", "01", "01")("E5")
                   lines = FileLines(Of frmDiskTax1)(Main.MenuItem37, Sub(f, dir)
                                                                        f.ccmYear.Value = New Date(2026, 1, 1)
                                                                        f.cmbMonth.SelectedIndex = 0
                                                                        f.dtpPayDate.Value = New Date(2026, 1, 31)
                                                                        f.rbDisk.Checked = True
                                                                        f.txtDrive.Text = dir
                                                                        f.txtFileName.Text = "PND1.txt"
                                                                        f.Button1.PerformClick()
                                                                    End Sub)
               End Sub)
        ' The salary lines (income code 1); the 20-field disk layout, no branch chosen.
        Assert.Contains("00|0000000000000|0105555555555||1234567890123|0000000000|นาย|สมชาย|ใจดี||||01|2569|1|31012569|0.00|30000.00|" & Format(tax, "#0.00") & "|1", lines)
        Assert.Contains("00|0000000000000|0105555555555||3210987654321|0000000000|นาย|สมชาย|ใจดี||||01|2569|1|31012569|0.00|20000.00|0.00|1", lines)
        Assert.True(tax > 0)
    End Sub

    ' PND.1 disk file (MenuItem37) of the employee range (its option ticked, both pickers on E002
    ' in the month's list): E002's lines alone (income codes 0 and 1).
    <Fact>
    Public Sub PND1_disk_file_of_an_employee_range_has_that_employees_lines_alone()
        Dim lines As String() = Nothing
        Ui.Run(Sub()
                   Processed()
                   lines = FileLines(Of frmDiskTax1)(Main.MenuItem37, Sub(f, dir)
                                                                        f.ccmYear.Value = New Date(2026, 1, 1)
                                                                        f.cmbMonth.SelectedIndex = 0
                                                                        f.dtpPayDate.Value = New Date(2026, 1, 31)
                                                                        f.rbDisk.Checked = True
                                                                        f.rdiPersonCode.Checked = True
                                                                        f.cmbPerson1.Controls.OfType(Of ComboBox)().Single().SelectedIndex = 1
                                                                        f.cmbPerson2.Controls.OfType(Of ComboBox)().Single().SelectedIndex = 1
                                                                        f.txtDrive.Text = dir
                                                                        f.txtFileName.Text = "PND1.txt"
                                                                        f.Button1.PerformClick()
                                                                    End Sub)
               End Sub)
        Assert.Equal({"3210987654321|0.00", "3210987654321|20000.00"}, lines.Select(Function(l) l.Split("|"c)(4) & "|" & l.Split("|"c)(17)))
    End Sub

    ' PND.3 file (MenuItem41): E001 paid as a PND.3 payee, in month 01; ตกลง before a month is chosen
    ' stops at the program's message.
    <Fact>
    Public Sub PND3_file_has_the_payees_month_income_and_tax()
        Dim lines As String() = Nothing, tax As Double
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PRT_DataPay SET TaxEmp3 = 1 WHERE PersonID = @p", "@p", Ids(0))
                   Execute("UPDATE PR_ConfigCompany SET TaxCom = '0105555555555'")
                   tax = Payment(Ids(0), "2026", "01", "01")("E5")
                   lines = FileLines(Of frmDiskTax3)(Main.MenuItem41, Sub(f, dir)
                                                                        f.ccmYear.Value = New Date(2026, 1, 1)
                                                                        f.btnOK.PerformClick()
                                                                        f.cmbMonth.SelectedIndex = 0
                                                                        f.dtpPayDate.Value = New Date(2026, 1, 31)
                                                                        f.txtDrive.Text = dir
                                                                        f.txtFileName.Text = "PND3.txt"
                                                                        f.btnOK.PerformClick()
                                                                    End Sub)
               End Sub)
        Assert.True(tax > 0)
        Assert.Contains(Tmsg.กรุณาเลือกข้อมูล & "  " & Tmsg.เดือน & " " & Tmsg.ให้เรียบร้อย, Messages)
        Assert.Contains("00|0000000000000|0105555555555|0000|1234567890123|0000000000|นาย|สมชาย|ใจดี||||01|2569|1|31012569|0.00|30000.00|" & Format(tax, "#0.00") & "|1", lines)
    End Sub

    ' PND.91 file (MenuItem175): ประมวลผล works the year out, then the file has a line per employee.
    <Fact>
    Public Sub PND91_file_has_each_employees_year()
        Dim lines As String() = Nothing, tax As Double
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PR_ConfigCompany SET TaxCom = '0105555555555'")
                   tax = Payment(Ids(0), "2026", "01", "01")("E5")
                   lines = FileLines(Of frmDiskTax91)(Main.MenuItem175, Sub(f, dir)
                                                                          f.ccmYear.Value = New Date(2026, 1, 1)
                                                                          f.Button1.PerformClick()
                                                                          f.txtDrive.Text = dir
                                                                          f.txtFileName.Text = "PND91.txt"
                                                                          f.btnOK.PerformClick()
                                                                      End Sub)
               End Sub)
        ' Fields 1, 11 and 14: the national ID, the year's income and the tax withheld.
        Dim fields = lines.Select(Function(l) l.Split("|"c)).Select(Function(c) c(1) & "/" & c(11) & "/" & c(14)).ToArray()
        Assert.True(tax > 0)
        Assert.Equal({"1234567890123/30000/" & tax, "3210987654321/20000/0"}, fields)
    End Sub

    ' PND.91 file (MenuItem175): a single employee whose pay data holds no child counts (NULL, as
    ' the HR program may leave them) is worked out with no child deduction, and the file has his line.
    <Fact>
    Public Sub PND91_file_takes_a_single_employees_empty_child_counts_as_none()
        Dim lines As String() = Nothing
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PRT_DataPay SET ChildStudy = NULL, ChildNOStudy = NULL WHERE PersonID = @p", "@p", Ids(1))
                   lines = FileLines(Of frmDiskTax91)(Main.MenuItem175, Sub(f, dir)
                                                                          f.ccmYear.Value = New Date(2026, 1, 1)
                                                                          f.Button1.PerformClick()
                                                                          f.txtDrive.Text = dir
                                                                          f.txtFileName.Text = "PND91.txt"
                                                                          f.btnOK.PerformClick()
                                                                      End Sub)
               End Sub)
        Assert.Equal({"1234567890123/30000", "3210987654321/20000"}, lines.Select(Function(l) l.Split("|"c)(1) & "/" & l.Split("|"c)(11)).ToArray())
    End Sub

    ' PND.91 file (MenuItem175), employee range: E002..E002 writes E002's line alone, E001..E002 the
    ' file of no range.
    <Fact>
    Public Sub PND91_file_of_an_employee_range_has_the_range_employees_lines()
        Dim files As New List(Of String())
        Ui.Run(Sub()
                   Processed()
                   For Each first As Integer In {-1, 1, 0}
                       files.Add(FileLines(Of frmDiskTax91)(Main.MenuItem175, Sub(f, dir)
                                                                                  f.ccmYear.Value = New Date(2026, 1, 1)
                                                                                  If first >= 0 Then
                                                                                      f.rdiPersonCode.Checked = True
                                                                                      f.cmbPerson1.Controls.OfType(Of ComboBox)().Single().SelectedIndex = first
                                                                                      f.cmbPerson2.Controls.OfType(Of ComboBox)().Single().SelectedIndex = 1
                                                                                  End If
                                                                                  f.Button1.PerformClick()
                                                                                  f.txtDrive.Text = dir
                                                                                  f.txtFileName.Text = "PND91.txt"
                                                                                  f.btnOK.PerformClick()
                                                                              End Sub))
                   Next
               End Sub)
        Assert.Equal(files(0).Where(Function(l) l.Contains("|3210987654321|")), files(1))
        Assert.Equal(files(0), files(2))
    End Sub

    ' PND.91 file (MenuItem175), self-filers (Button2): E001 alone ticked in Frmpersontest (the row the
    ' screen opens on) and saved is kept for the year, so the file leaves him out and the self-filers'
    ' report (Button3) lists him.
    <Fact>
    Public Sub PND91_self_filer_ticked_is_left_out_of_the_file_and_listed_in_the_report()
        Dim written As String() = Nothing, rows As DataTable = Nothing
        Ui.Run(Sub()
                   Processed()
                   written = FileLines(Of frmDiskTax91)(Main.MenuItem175, Sub(f, dir)
                                                                          f.ccmYear.Value = New Date(2026, 1, 1)
                                                                          f.Button1.PerformClick()
                                                                          WhenShown(Of Frmpersontest)(Sub(p)
                                                                                                          ' Space on E001's tick box, handed to the grid's key handler (SendKeys needs an active window, none under Xvfb).
                                                                                                          p.GridPerson.CurrentCell = p.GridPerson.Rows(0).Cells("SelfFile")
                                                                                                          GetType(DataGridView).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(p.GridPerson, New Object() {New KeyEventArgs(Keys.Space)})
                                                                                                          p.btnSave.PerformClick()
                                                                                                          p.Close()
                                                                                                      End Sub)
                                                                          f.Button2.PerformClick()
                                                                          f.txtDrive.Text = dir
                                                                          f.txtFileName.Text = "PND91.txt"
                                                                          f.btnOK.PerformClick()
                                                                          f.Button3.PerformClick()
                                                                          rows = Query("SELECT PNT_Person.PersonCode, PRT_TmpTax91.TaxSum, PRT_TmpTax91.TaxAll " & f.cry1.SQLQuery)
                                                                      End Sub)
               End Sub)
        Assert.Equal({"3210987654321"}, written.Select(Function(l) l.Split("|"c)(1)).ToArray())
        Assert.Equal({"E001/30000"}, Lines(rows, "PersonCode", "TaxSum"))
    End Sub

    ' SSO file (MenuItem44): header and detail lines of one width, the branch field 000000 when
    ' no branch is chosen, the header's totals the processed contributions.
    <Fact>
    Public Sub SSO_file_header_and_details_are_one_width_with_the_processed_totals()
        Dim lines As String() = Nothing
        Ui.Run(Sub()
                   Processed()
                   lines = FileLines(Of frmDiskSSF)(Main.MenuItem44, Sub(f, dir)
                                                                        f.cmbYear.Text = "2026"
                                                                        f.cmbMonth.SelectedIndex = 0
                                                                        f.ccmPeriod.Text = "01"
                                                                        f.txtDrive.Text = dir
                                                                        f.txtFileName.Text = "SSO.txt"
                                                                        f.btnOK.PerformClick()
                                                                    End Sub)
               End Sub)
        Assert.Equal(3, lines.Length)
        Assert.All(lines, Sub(l) Assert.Equal(126, l.Length))
        ' After the record type and the 10-digit account, the 6-digit branch (head office 000000).
        Assert.Equal("1" & "1000000001" & "000000", lines(0).Substring(0, 17))
        ' Two employees, wages 50,000.00, contributions 3,000.00 of which 1,500.00 each side.
        Assert.EndsWith("000002" & "000005000000" & "000000300000" & "0000150000" & "0000150000", lines(0))
        Assert.Contains("3000000", lines(1))
        Assert.Contains("2000000", lines(2))
    End Sub

    ' SSO file (MenuItem44) while the contribution rate (PR_ConfigPayroll.SSFEmpPay) is not set: the
    ' run stops at the error's message, with no header missing its rate and no บันทึกเรียบร้อย.
    <Fact>
    Public Sub SSO_file_without_the_contribution_rate_stops_at_the_message()
        Dim lines As String() = Nothing
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PR_ConfigPayroll SET SSFEmpPay = NULL")
                   lines = FileLines(Of frmDiskSSF)(Main.MenuItem44, Sub(f, dir)
                                                                        f.cmbYear.Text = "2026"
                                                                        f.cmbMonth.SelectedIndex = 0
                                                                        f.ccmPeriod.Text = "01"
                                                                        f.txtDrive.Text = dir
                                                                        f.txtFileName.Text = "SSO.txt"
                                                                        f.btnOK.PerformClick()
                                                                    End Sub)
               End Sub)
        Assert.DoesNotContain("บันทึกเรียบร้อย", Messages)
        Assert.Empty(lines)
    End Sub

    ' Guarantee deductions (MenuItem263, FrmReportMelbevan): a 5,000 guarantee taken 1,000 a month,
    ' the January instalment due; the report's query holds it for the chosen dates.
    <Fact>
    Public Sub Guarantee_report_lists_the_instalment_due_in_the_dates()
        Dim sql As String = Nothing, shown As Boolean
        Ui.Run(Sub()
                   Processed()
                   Insert("PRM_GroupReport", "Group1", "8", "Group2", "", "Group3", "", "ID_Company", 1)
                   ' The guarantee as the guarantee screen (บันทึกเงินค้ำประกัน) records it.
                   Insert("WFP_GuaranteeEmp", "PersonID", Ids(0), "GAmount", 5000, "PayType", "M", "PayPeriod", 5, "PayAmount", 1000, "DeductDate", New Date(2026, 1, 1), "ToBank", False)
                   Insert("WFP_GuaranteeEmpDetail", "GuaranteeID", 1, "PayDate", New Date(2026, 1, 31), "PayAmountDetail", 1000, "PayStatus", "N", "Ord", 1)
                   shown = MelbevanReport(Main.MenuItem263, New Date(2026, 1, 1), New Date(2026, 1, 31), Sub(f) sql = f.cry1.SQLQuery)
               End Sub)
        Assert.True(shown, "no report window; messages: " & String.Join(" / ", Messages))
        Dim rows As DataTable = Query("SELECT PNT_Person.PersonCode, WFP_GuaranteeEmp.GAmount, WFP_GuaranteeEmpDetail.PayAmountDetail " & sql)
        Assert.Equal({"E001/5000/1000"}, Lines(rows, "PersonCode", "GAmount", "PayAmountDetail"))
    End Sub

    ' Loss summary (MenuItem267, FrmReportMelbevan) over March 2026: the report compares it with the
    ' same dates a month earlier, 1 to 28 February (the end 31 March gave 3 March).
    <Fact>
    Public Sub Loss_summary_compares_with_the_month_before()
        Dim formulas As New List(Of String), shown As Boolean
        Ui.Run(Sub()
                   Processed()
                   Insert("PRM_GroupReport", "Group1", "8", "Group2", "", "Group3", "", "ID_Company", 1)
                   shown = MelbevanReport(Main.MenuItem267, New Date(2026, 3, 1), New Date(2026, 3, 31), Sub(f) formulas.AddRange({f.cry1.Formulas(204), f.cry1.Formulas(205)}))
               End Sub)
        Assert.True(shown, "no report window; messages: " & String.Join(" / ", Messages))
        Assert.Equal({"SDateBe =  #2026/02/01# ", "TDateBe =  #2026/02/28# "}, formulas.ToArray())
    End Sub

    ' PND.95 (MenuItem361) of the current staff (ChkCurrent) on the tax branch 0000: E002, filed on a
    ' branch 0001 added in the employee record's tax-branch list, is left out.
    <Fact>
    Public Sub PND95_of_the_current_staff_on_one_branch_leaves_out_the_other_branch()
        Dim rows As DataTable = Nothing, file As String = Nothing
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PRT_DataPay SET ChkTax95 = 1")
                   Checked(Sub()
                               Main.MenuItem2.PerformClick()
                               Application.DoEvents()
                               Dim person As frmPersonDetail = Main.MdiChildren.OfType(Of frmPersonDetail)().Single()
                               WhenShown(Of frmTaxadd)(Sub(t)
                                                           CType(t.GridMaster.DataSource, DataTable).Rows.Add("0001", "สาขา 1")
                                                           t.btnSave.PerformClick()
                                                           t.Close()
                                                       End Sub)
                               ' Edit (toolbar button 2) opens the tax tab, whose ... button lists the tax branches.
                               EmployeeTests.ClickToolbar(person.tlbMenubar, 1)
                               person.TabControl1.SelectedTab = person.TabPage2
                               person.btnTaxAdd.PerformClick()
                               person.Close()
                           End Sub)
                   Execute("UPDATE PRT_DataPay SET BranchTaxID = '0001' WHERE PersonID = @p", "@p", Ids(1))
                   rows = Preview(Main.MenuItem361, Sub(f)
                                                        f.MultiColumnCombo1.Text = "0000"
                                                        f.ChkCurrent.Checked = True
                                                    End Sub, "Pnt_Person.PersonCode, PRT_Payment.IncomeAuto, PRT_Payment.Amount", file)
               End Sub)
        Dim got = Lines(rows, "PersonCode", "IncomeAuto", "Amount")
        Assert.Contains("E001/A1/30000", got)
        Assert.DoesNotContain("E002/A1/20000", got)
    End Sub

    ' Update SSF (Button4) for January with the filter row ประเภทการจ่ายเงิน = B (paid into the bank): E001's
    ' salary is flagged again, E002, paid in cash (M), is left as he was.
    <Fact>
    Public Sub Update_SSF_filtered_by_pay_type_flags_that_pay_types_employees()
        Dim flags As String() = Nothing
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PRT_Payment SET ChkSSF = 0")
                   Execute("UPDATE PRT_DataPay SET PayTypeID = 'M' WHERE PersonID = @p", "@p", Ids(1))
                   Checked(Sub()
                               WhenShown(Of FrmReportTax)(Sub(f)
                                                              f.ccmYear.Value = New Date(2026, 1, 1)
                                                              f.mccMonth.Value = 1
                                                              Dim row As DataRow = f.ds_.Tables("TmpSelect").NewRow()
                                                              row("Col") = 11 : row("Begin") = "B"
                                                              f.ds_.Tables("TmpSelect").Rows.Add(row)
                                                              BonusTests.TypeIntoInputBox("รหัสผ่าน", "admin")
                                                              Ui.Answer = DialogResult.Yes
                                                              f.Button4.PerformClick()
                                                              Ui.Answer = DialogResult.OK
                                                              f.Close()
                                                          End Sub)
                               Main.MenuItem43.Enabled = True
                               Main.MenuItem43.PerformClick()
                           End Sub)
                   flags = Query("SELECT PNT_Person.PersonCode, PRT_Payment.ChkSSF FROM PRT_Payment INNER JOIN PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID WHERE PRT_Payment.IncomeAuto = 'A1' AND PRT_Payment.PayMonth = '01' ORDER BY PNT_Person.PersonCode").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("PersonCode")) & "/" & r("ChkSSF").ToString()).ToArray()
               End Sub)
        Assert.Equal({"E001/True", "E002/False"}, flags)
    End Sub

    ' Update Tax (chkTax) of the PND.1 additional filing for January with the filter row รหัสพนักงาน = E001:
    ' E001's net pay (A0, an item not taxed) is flagged untaxed again, E002's is left as it was.
    <Fact>
    Public Sub Update_Tax_of_a_filtered_employee_clears_his_untaxed_items()
        Dim flags As String() = Nothing
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PRT_Payment SET ChkTax = 1")
                   Checked(Sub()
                               WhenShown(Of FrmReportTax)(Sub(f)
                                                              f.ccmYear.Value = New Date(2026, 1, 1)
                                                              f.mccMonth.Value = 1
                                                              Dim row As DataRow = f.ds_.Tables("TmpSelect").NewRow()
                                                              row("Col") = 1 : row("Begin") = "E001"
                                                              f.ds_.Tables("TmpSelect").Rows.Add(row)
                                                              BonusTests.TypeIntoInputBox("รหัสผ่าน", "admin")
                                                              Ui.Answer = DialogResult.Yes
                                                              f.chkTax.PerformClick()
                                                              Ui.Answer = DialogResult.OK
                                                              f.Close()
                                                          End Sub)
                               Main.MenuItem111.Enabled = True
                               Main.MenuItem111.PerformClick()
                           End Sub)
                   flags = Query("SELECT PNT_Person.PersonCode, PRT_Payment.ChkTax FROM PRT_Payment INNER JOIN PNT_Person ON PRT_Payment.PersonID = PNT_Person.PersonID WHERE PRT_Payment.IncomeAuto = 'A0' AND PRT_Payment.PayMonth = '01' ORDER BY PNT_Person.PersonCode").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("PersonCode")) & "/" & r("ChkTax").ToString()).ToArray()
               End Sub)
        Assert.Equal({"E001/False", "E002/True"}, flags)
    End Sub

    ' The PND.1 additional filing (MenuItem111) for the customer kingfisher with Sheet2 (ChkModify) and
    ' ไม่แสดงภาษีเป็นศูนย์ ticked, period 01 of January, salary and its tax under 4010: E002, who paid no
    ' tax, is left out.
    <Fact>
    Public Sub PND1_additional_filing_for_kingfisher_without_zero_tax_leaves_out_the_untaxed_employee()
        Dim rows As DataTable = Nothing, file As String = Nothing, tax As Double
        Try
            Ui.Run(Sub()
                       Processed()
                       ChkCust = "kingfisher"
                       Execute("UPDATE PR_ConfigIncome SET IDAllwSect = '4010' WHERE IncomeAuto = 'E5'")
                       tax = Payment(Ids(0), "2026", "01", "01")("E5")
                       rows = Preview(Main.MenuItem111, Sub(f)
                                                            f.mccMonth.Value = 1
                                                            f.ccmPeriod.Text = "01"
                                                            f.ChkModify.Checked = True
                                                            f.chkNoZeroTax.Checked = True
                                                        End Sub, "PNT_Person.PersonCode, PRT_TmpReportTax.*", file)
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.Equal({"E001/4010/30000/" & tax}, Lines(rows, "PersonCode", "IDAllwSect", "AllwType1A", "IncTax"))
    End Sub

    ''' <summary>
    ''' The FrmReportMelbevan of a menu item (enabled, as for the customer whose menu shows it): the dates and the
    ''' first grouping picked, its report button pressed, read given the screen, the report window closed; whether
    ''' a report window opened. Call on the UI thread.
    ''' </summary>
    Private Shared Function MelbevanReport(ByVal item As ToolStripMenuItem, ByVal first As Date, ByVal last As Date, ByVal read As Action(Of FrmReportMelbevan)) As Boolean
        Dim shown As Boolean
        Checked(Sub()
                    WhenShown(Of FrmReportMelbevan)(Sub(f)
                                                        f.clcSLDate.Value = first
                                                        f.clcELDate.Value = last
                                                        Dim groups As DataTable = CType(f.mcc_GroupReport.DataSource, DataSet).Tables("PRM_GroupReport")
                                                        f.mcc_GroupReport.Text = groups.Rows(0)("P_Name") & ""
                                                        Dim before As Integer = Application.OpenForms.Count
                                                        f.Button1.PerformClick()
                                                        read(f)
                                                        For Each w As Form In Application.OpenForms.Cast(Of Form)().Skip(before).ToList()
                                                            shown = True
                                                            w.Close()
                                                        Next
                                                        f.Close()
                                                    End Sub)
                    item.Enabled = True
                    item.PerformClick()
                End Sub)
        Return shown
    End Function

    ' PND.91 file (MenuItem175): E001 married, his spouse without work and her tax type left on แยก
    ' (S) gets the spouse allowance (field 20, the seed's 60,000), as a non-working spouse does.
    <Fact>
    Public Sub PND91_file_gives_a_spouse_without_work_the_spouse_allowance()
        Dim lines As String() = Nothing
        Ui.Run(Sub()
                   Processed()
                   Execute("UPDATE PNT_PersonDetail SET MaritalID = 2 WHERE PersonID = @p", "@p", Ids(0))
                   Execute("UPDATE PRT_DataPay SET WorkSpouseID = 'N', SpouseTaxTypeID = 'S' WHERE PersonID = @p", "@p", Ids(0))
                   lines = FileLines(Of frmDiskTax91)(Main.MenuItem175, Sub(f, dir)
                                                                          f.ccmYear.Value = New Date(2026, 1, 1)
                                                                          f.Button1.PerformClick()
                                                                          f.txtDrive.Text = dir
                                                                          f.txtFileName.Text = "PND91.txt"
                                                                          f.btnOK.PerformClick()
                                                                      End Sub)
               End Sub)
        Assert.Equal("1234567890123/60000", lines.Select(Function(l) l.Split("|"c)(1) & "/" & l.Split("|"c)(20)).First())
    End Sub

    ' The older PND.91 file screen (frmDiskTax92; no menu opens it, so it is opened as an MDI child of
    ' the main window): ประมวลผล then ตกลง write a line per employee, his national ID in field 3 and
    ' the year's income in field 13.
    <Fact>
    Public Sub PND91_older_file_screen_writes_a_line_per_employee()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(dir)
        Ui.Run(Sub()
                   Processed()
                   Checked(Sub()
                               Dim f As New frmDiskTax92 With {.MdiParent = FMain}
                               f.Show()
                               f.ccmYear.Value = New Date(2026, 1, 1)
                               f.Button1.PerformClick()
                               f.txtDrive.Text = dir
                               f.txtFileName.Text = "PND91.txt"
                               f.btnOK.PerformClick()
                               f.Close()
                           End Sub)
               End Sub)
        Dim lines As String() = File.ReadAllLines(dir & "PND91.txt", Text.Encoding.Default)
        Assert.Equal({"1234567890123/30000", "3210987654321/20000"}, lines.Select(Function(l) l.Split("|"c)(2) & "/" & l.Split("|"c)(12)))
    End Sub

End Class
