Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Fund files, web payslips, Word documents, allocation, year-to-date income and report layouts, each
''' run from its menu item on January 2026 processed for one employee on 30,000 a month (tax ID
''' 1234567890), a fund member (3 % and the company 3 %).
''' </summary>
Public Class FundWebWordTests

    ''' <summary>A new database, the company settings and the fund member E001 (with E002 on 20,000 and no tax ID when asked) processed for January 2026 (call on the UI thread).</summary>
    Private Shared Function Processed(Optional ByVal withE002 As Boolean = False) As Integer
        StartBehindLicence(1)
        Dim id As Integer = SeedEmployee("E001", 30000)
        Execute("UPDATE PNT_Person SET TaxID = @t WHERE PersonID = @p", "@t", "1234567890", "@p", id)
        If withE002 Then SeedEmployee("E002", 20000)
        Execute("UPDATE PRT_DataPay SET ChkPF = 1, PFPay = 3, PFCPay = 3, PFEmpCal = 'E', PFComCal = 'E', PFDateStart = @d", "@d", New Date(2020, 1, 1))
        RunPayroll("2026", 1, "01")
        Return id
    End Function

    ' The Bangkok Bank fund file (MenuItem138): month, year, period, fund and company codes,
    ' OK writes a fixed-width line per member with the employee's (E8) and company's (A22) amounts in
    ' satang, E002 (no tax ID) too.
    <Fact>
    Public Sub Bangkok_bank_fund_file_has_a_line_per_member_with_both_contributions()
        Dim folder As String = Path.GetTempPath()
        Dim name As String = "pfbkk" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".txt"
        Dim pay As Dictionary(Of String, Double) = Nothing
        Ui.Run(Sub()
                   Dim id As Integer = Processed(True)
                   pay = Payment(id, "2026", "01", "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem138.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem138.PerformClick()
                               Dim f As frmDiskPFBKK = FMain.MdiChildren.OfType(Of frmDiskPFBKK)().Last()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.txtPFCode.Text = "PF01"
                               f.txtComCode.Text = "C01"
                               f.txtDrive.Text = folder
                               f.txtFileName.Text = name
                               f.btnOK.PerformClick()
                           End Sub)
               End Sub)
        Dim file As String = Path.Combine(folder, name)
        Assert.True(IO.File.Exists(file), "no fund file; messages: " & String.Join(" / ", Messages))
        Dim lines As String() = IO.File.ReadAllLines(file, Text.Encoding.Default)
        IO.File.Delete(file)
        Assert.Equal(2, lines.Length)
        Assert.StartsWith("PF01    C01E001", lines(0))
        Dim cents As Func(Of Double, String) = Function(v) CLng(v * 100).ToString("00000000000")
        Assert.Contains(cents(pay("E8")) & " 00000000000 " & cents(pay("A22")), lines(0))
        Assert.StartsWith("PF01    C01E002", lines(1))
        Assert.Contains(cents(600) & " 00000000000 " & cents(600), lines(1))
    End Sub

    ' The Renvenex fund file (MenuItem49), old layout and 2562 layout: a member whose first plan has a
    ' code but no share yet still gets his line, with the plan left out.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Renvenex_fund_file_writes_a_member_whose_plan_has_no_share(ByVal layout2562 As Boolean)
        Dim folder As String = Path.GetTempPath()
        Dim name As String = "pfrv" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".txt"
        Ui.Run(Sub()
                   Dim id As Integer = Processed()
                   Insert("PRM_PFRenvenex", "PFRenvenex_Code", "RV1")
                   Insert("PRT_PFRenvenexP", "PersonID", id, "PFRenvenex_Year", "2026", "PFRenvenex_Month", "01", "PFRenvenex_Period", "01", "PFRenvenex1_ID", 1)
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem49.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem49.PerformClick()
                               Dim f As frmDiskPF = FMain.MdiChildren.OfType(Of frmDiskPF)().Last()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.txtComCode.Text = "C01"
                               f.chkNewFormate.Checked = layout2562
                               f.cld1.Value = New Date(2000, 1, 1)
                               f.cld2.Value = New Date(2030, 1, 1)
                               f.txtDrive.Text = folder
                               f.txtFileName.Text = name
                               f.Button1.PerformClick()
                           End Sub)
               End Sub)
        Dim file As String = Path.Combine(folder, name)
        Dim lines As String() = If(IO.File.Exists(file), IO.File.ReadAllLines(file, Text.Encoding.Default), New String() {})
        If IO.File.Exists(file) Then IO.File.Delete(file)
        Assert.True(lines.Length = 1, "no line; messages: " & String.Join(" / ", Messages))
        Assert.Contains("E001", lines(0))
    End Sub

    ' The provident fund file with Excel รูปแบบใหม่ ticked: the send log (PRT_TmpSendPF) keeps each member's own
    ' contributions, as the sheet shows them.
    <Fact>
    Public Sub Bangkok_bank_fund_excel_logs_each_members_own_contributions()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "pfbkk" & Guid.NewGuid().ToString("N").Substring(0, 8)) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(folder)
        Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", folder)
        Dim pay As Dictionary(Of String, Double) = Nothing
        Dim log As DataTable = Nothing
        Try
            Ui.Run(Sub()
                       Dim id As Integer = Processed(True)
                       pay = Payment(id, "2026", "01", "01")
                       Checked(Sub()
                                   DirectCast(FMain, frmMainCyber).MenuItem138.Enabled = True
                                   DirectCast(FMain, frmMainCyber).MenuItem138.PerformClick()
                                   Dim f As frmDiskPFBKK = FMain.MdiChildren.OfType(Of frmDiskPFBKK)().Last()
                                   f.cmbYear.Text = "2026"
                                   f.cmbMonth.SelectedIndex = 0
                                   f.cmbPeriod.Text = "01"
                                   f.txtPFCode.Text = "PF01"
                                   f.txtComCode.Text = "C01"
                                   f.txtDrive.Text = folder
                                   f.chkExcelnew.Checked = True
                                   f.btnOK.PerformClick()
                               End Sub)
                       log = Query("SELECT EmpPF_S, ComPF_S FROM PRT_TmpSendPF WHERE PersonIDPF = @p", "@p", id)
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", Nothing)
        End Try
        Assert.True(log.Rows.Count = 1, "no single log row; messages: " & String.Join(" / ", Messages))
        Assert.Equal(pay("E8"), CDbl(log.Rows(0)("EmpPF_S")))
        Assert.Equal(pay("A22"), CDbl(log.Rows(0)("ComPF_S")))
    End Sub

    ' The Krungsri fund file (MenuItem123) of February 2026, a month with no fund payments:
    ' OK says there is no fund data and writes no file.
    <Fact>
    Public Sub Krungsri_fund_file_of_a_month_without_fund_payments_is_not_written()
        Dim folder As String = Path.GetTempPath()
        Dim name As String = "pfbay" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".txt"
        Ui.Run(Sub()
                   Processed()
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem123.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem123.PerformClick()
                               Dim f As frmDiskPFBay = FMain.MdiChildren.OfType(Of frmDiskPFBay)().Last()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 1
                               f.cmbPeriod.Text = "01"
                               f.txtComCode.Text = "C01"
                               f.txtDrive.Text = folder
                               f.txtFileName.Text = name
                               f.btnOK.PerformClick()
                           End Sub)
               End Sub)
        Dim file As String = Path.Combine(folder, name)
        Dim written As Boolean = IO.File.Exists(file)
        If written Then IO.File.Delete(file)
        Assert.False(written, "a fund file was written; messages: " & String.Join(" / ", Messages))
        Assert.Contains("ไม่มีข้อมูลเงินกองทุนสำรองเลี้ยงชีพ", Messages)
    End Sub

    ' The Krungsri fund file's name: year 2026 and January, on leaving the month field,
    ' name the file C01 and the Buddhist year 2569.
    <Fact>
    Public Sub Krungsri_fund_file_is_named_with_the_buddhist_year()
        Dim named As String = ""
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem123.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem123.PerformClick()
                               Dim f As frmDiskPFBay = FMain.MdiChildren.OfType(Of frmDiskPFBay)().Last()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.cmbMonth, {EventArgs.Empty})
                               named = f.txtFileName.Text
                           End Sub)
               End Sub)
        Assert.Equal("C012569.Txt", named)
    End Sub

    ' The KTC fund file's name: year 2026 and January, on leaving the period field, name the
    ' file C01 and the Buddhist year 2569.
    <Fact>
    Public Sub KTC_fund_file_is_named_with_the_buddhist_year()
        Dim named As String = ""
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem156.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem156.PerformClick()
                               Dim f As frmDiskPFKTC = FMain.MdiChildren.OfType(Of frmDiskPFKTC)().Last()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.cmbPeriod, {EventArgs.Empty})
                               named = f.txtFileName.Text
                           End Sub)
               End Sub)
        Assert.Equal("C012569.Txt", named)
    End Sub

    ' The KTC fund file (MenuItem156): month, year, period and company code, the button
    ' บันทึกลงแฟ้ม writes Contribute.txt with a line per member (the level as the HR program
    ' records it), each with the employee's (E8) and company's (A22) amounts, E002 (no tax ID) too.
    <Fact>
    Public Sub KTC_fund_file_has_a_line_per_member_with_both_contributions()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "pfktc" & Guid.NewGuid().ToString("N").Substring(0, 8)) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(folder)
        Dim pay As Dictionary(Of String, Double) = Nothing
        Ui.Run(Sub()
                   Dim id As Integer = Processed(True)
                   pay = Payment(id, "2026", "01", "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem156.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem156.PerformClick()
                               Dim f As frmDiskPFKTC = FMain.MdiChildren.OfType(Of frmDiskPFKTC)().Last()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.txtComCode.Text = "C01"
                               f.txtDrive.Text = folder
                               f.btnOK.PerformClick()
                           End Sub)
               End Sub)
        Dim file As String = Path.Combine(folder, "Contribute.txt")
        Assert.True(IO.File.Exists(file), "no fund file; messages: " & String.Join(" / ", Messages))
        Dim lines As String() = IO.File.ReadAllLines(file, Text.Encoding.Default)
        Assert.Equal(2, lines.Length)
        Assert.StartsWith("C01  E001", lines(0))
        Assert.Contains(Format(pay("E8"), "00000000.00") & Format(pay("A22"), "00000000.00"), lines(0))
        Assert.StartsWith("C01  E002", lines(1))
        Assert.Contains("00000600.00" & "00000600.00", lines(1))
    End Sub

    ' The provident fund file on a month without fund contributions (February): OK says there is no fund data and
    ' writes no file.
    <Fact>
    Public Sub KTC_fund_file_of_a_month_without_contributions_says_so_and_writes_nothing()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "pfktc" & Guid.NewGuid().ToString("N").Substring(0, 8)) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(folder)
        Ui.Run(Sub()
                   Processed(True)
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem156.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem156.PerformClick()
                               Dim f As frmDiskPFKTC = FMain.MdiChildren.OfType(Of frmDiskPFKTC)().Last()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 1
                               f.cmbPeriod.Text = "01"
                               f.txtComCode.Text = "C01"
                               f.txtDrive.Text = folder
                               f.btnOK.PerformClick()
                           End Sub)
               End Sub)
        Assert.Contains("ไม่มีข้อมูลเงินกองทุนสำรองเลี้ยงชีพ", Messages)
        Assert.False(IO.File.Exists(Path.Combine(folder, "Contribute.txt")), "a fund file was written; messages: " & String.Join(" / ", Messages))
    End Sub

    ' The provident fund file with the new Excel layout ticked: the send log (PRT_TmpSendPF) keeps each member's own
    ' contributions, as the sheet shows them.
    <Fact>
    Public Sub KTC_fund_excel_logs_each_members_own_contributions()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "pfktc" & Guid.NewGuid().ToString("N").Substring(0, 8)) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(folder)
        Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", folder)
        Dim pay As Dictionary(Of String, Double) = Nothing
        Dim log As DataTable = Nothing
        Try
            Ui.Run(Sub()
                       Dim id As Integer = Processed(True)
                       pay = Payment(id, "2026", "01", "01")
                       Checked(Sub()
                                   DirectCast(FMain, frmMainCyber).MenuItem156.Enabled = True
                                   DirectCast(FMain, frmMainCyber).MenuItem156.PerformClick()
                                   Dim f As frmDiskPFKTC = FMain.MdiChildren.OfType(Of frmDiskPFKTC)().Last()
                                   f.cmbYear.Text = "2026"
                                   f.cmbMonth.SelectedIndex = 0
                                   f.cmbPeriod.Text = "01"
                                   f.txtComCode.Text = "C01"
                                   f.txtDrive.Text = folder
                                   f.Chkexcel_New.Checked = True
                                   f.btnOK.PerformClick()
                               End Sub)
                       log = Query("SELECT EmpPF_S, ComPF_S FROM PRT_TmpSendPF WHERE PersonIDPF = @p", "@p", id)
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", Nothing)
        End Try
        Assert.True(log.Rows.Count = 1, "no single log row; messages: " & String.Join(" / ", Messages))
        Assert.Equal(pay("E8"), CDbl(log.Rows(0)("EmpPF_S")))
        Assert.Equal(pay("A22"), CDbl(log.Rows(0)("ComPF_S")))
    End Sub

    ' The provident fund file with the fund override (customer "ci"): E001 saves 3 % in two funds (2 % and 1 %) and
    ' the company pays 5 % (3 % and 2 %); คำนวณ for the first fund, then OK, writes that fund's
    ' shares: 2/3 of the employee's amount and 3/5 of the company's.
    <Fact>
    Public Sub KTC_fund_file_of_one_of_two_funds_has_its_share_of_each_contribution()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "pfktc" & Guid.NewGuid().ToString("N").Substring(0, 8)) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(folder)
        Dim pay As Dictionary(Of String, Double) = Nothing
        Try
            Ui.Run(Sub()
                       StartBehindLicence(1)
                       ChkCust = "ci"
                       Dim id As Integer = SeedEmployee("E001", 30000)
                       Execute("UPDATE PRT_DataPay SET ChkPF = 1, PFPay = 3, PFCPay = 5, PFEmpCal = 'E', PFComCal = 'E', PFDateStart = @d", "@d", New Date(2020, 1, 1))
                       RunPayroll("2026", 1, "01")
                       pay = Payment(id, "2026", "01", "01")
                       Insert("PRM_BranchPF", "BranchPFNameE", "Fund A", "BranchPFNameT", "กองทุน A")
                       Insert("PRM_BranchPF", "BranchPFNameE", "Fund B", "BranchPFNameT", "กองทุน B")
                       Dim funds As DataTable = Query("SELECT BranchPFID FROM PRM_BranchPF WHERE BranchPFNameE IN ('Fund A', 'Fund B') ORDER BY BranchPFNameE")
                       Dim fundA As String = CStr(CInt(funds.Rows(0)(0))), fundB As String = CStr(CInt(funds.Rows(1)(0)))
                       Insert("PRT_PFOvr", "PersonID", id, "BranchPFID", fundA, "EPay", 2, "CPay", 3)
                       Insert("PRT_PFOvr", "PersonID", id, "BranchPFID", fundB, "EPay", 1, "CPay", 2)
                       Checked(Sub()
                                   DirectCast(FMain, frmMainCyber).MenuItem156.Enabled = True
                                   DirectCast(FMain, frmMainCyber).MenuItem156.PerformClick()
                                   Dim f As frmDiskPFKTC = FMain.MdiChildren.OfType(Of frmDiskPFKTC)().Last()
                                   f.cmbYear.Text = "2026"
                                   f.cmbMonth.SelectedIndex = 0
                                   f.cmbPeriod.Text = "01"
                                   f.txtComCode.Text = "C01"
                                   f.txtDrive.Text = folder
                                   f.chkOvrPF.Checked = True
                                   f.mccBankName.Value = CInt(fundA)
                                   f.Button6.PerformClick()
                                   f.btnOK.PerformClick()
                               End Sub)
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Dim file As String = Path.Combine(folder, "Contribute.txt")
        Assert.True(IO.File.Exists(file), "no fund file; messages: " & String.Join(" / ", Messages))
        Dim lines As String() = IO.File.ReadAllLines(file, Text.Encoding.Default)
        Assert.Single(lines)
        Assert.Contains(Format(pay("E8") * 2 / 3, "00000000.00") & Format(pay("A22") * 3 / 5, "00000000.00"), lines(0))
    End Sub

    ' The web payslips (MenuItem368, frmTranferForWeb): with the web database set (here the
    ' program's own) and the slip layout SlipWebTiger holding the salary in column 1, year, month,
    ' period and layout, โอนข้อมูล writes the employee's slip row of the period, its amounts encrypted.
    <Fact>
    Public Sub Web_payslip_transfer_writes_the_slip_row_of_the_period()
        Dim id As Integer
        Try
            Ui.Run(Sub()
                       id = Processed()
                       Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Tiger\HR")
                           key.SetValue("ServerNameweb", key.GetValue("TSVName"))
                           key.SetValue("DatabaseNameweb", key.GetValue("TDBName"))
                           key.SetValue("UserIDweb", "sa")
                           key.SetValue("Passwordweb", "sa")
                       End Using
                       Insert("PRT_ConfigPayrollReport", "ReportCode", "SlipWebTiger", "ReportNameT", "สลิปเว็บ", "ReportType", "1", "CompanyID", 1,
                              "Column11Field", "'A1'", "Column11NameT", "เงินเดือน")
                       Dim report As Object = Query("SELECT ReportID FROM PRT_ConfigPayrollReport").Rows(0)(0)
                       Checked(Sub()
                                   WhenShown(Of frmTranferForWeb)(Sub(f)
                                                                      f.ccmYear.Value = New Date(2026, 1, 1)
                                                                      f.mccMonth.Value = 1
                                                                      f.ccmPeriod.Text = "01"
                                                                      f.MccConfigReport.Value = report
                                                                      f.Button3.PerformClick()
                                                                      f.Button1.PerformClick()
                                                                  End Sub)
                                   DirectCast(FMain, frmMainCyber).MenuItem368.Enabled = True
                                   DirectCast(FMain, frmMainCyber).MenuItem368.PerformClick()
                               End Sub)
                   End Sub)
        Finally
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Tiger\HR")
                key.DeleteValue("ServerNameweb", False)
            End Using
        End Try
        Dim slip As DataTable = Query("SELECT CONVERT(varchar(100), DECRYPTBYPASSPHRASE('YOUR_PASSPHRASE', Column1)) FROM EN_TmpPayrollSlip " &
                                      "WHERE Personid = @p AND CompanyYear = '2026' AND CompanyMonth = '01' AND CompanyPeriod = '01'", "@p", id)
        Assert.True(slip.Rows.Count = 1, "no slip row; messages: " & String.Join(" / ", Messages))
        Assert.Equal(30000, Val(slip.Rows(0)(0) & ""))
    End Sub

    ' The web payslips, the employees' sync (ข้อมูลพนักงาน ticked): an employee without a title still reaches the
    ' web database with his Thai and English names.
    <Fact>
    Public Sub Web_employee_sync_sends_the_name_of_an_employee_without_a_title()
        Dim id As Integer
        Try
            Ui.Run(Sub()
                       StartBehindLicence(1)
                       id = SeedEmployee("E001", 30000)
                       Execute("UPDATE PNT_Person SET InitialID = NULL WHERE PersonID = @p", "@p", id)
                       Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Tiger\HR")
                           key.SetValue("ServerNameweb", key.GetValue("TSVName"))
                           key.SetValue("DatabaseNameweb", key.GetValue("TDBName"))
                           key.SetValue("UserIDweb", "sa")
                           key.SetValue("Passwordweb", "sa")
                       End Using
                       Checked(Sub()
                                   WhenShown(Of frmTranferForWeb)(Sub(f)
                                                                      f.ccmYear.Value = New Date(2026, 1, 1)
                                                                      f.mccMonth.Value = 1
                                                                      f.ccmPeriod.Text = "01"
                                                                      f.ChkSlip.Checked = False
                                                                      f.chkperson.Checked = True
                                                                      f.Button3.PerformClick()
                                                                      f.Button1.PerformClick()
                                                                  End Sub)
                                   DirectCast(FMain, frmMainCyber).MenuItem368.Enabled = True
                                   DirectCast(FMain, frmMainCyber).MenuItem368.PerformClick()
                               End Sub)
                   End Sub)
        Finally
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Tiger\HR")
                key.DeleteValue("ServerNameweb", False)
            End Using
        End Try
        Dim user As DataTable = Query("SELECT NameT, NameE FROM EN_SlipUser WHERE PersonID = @p", "@p", id)
        Assert.True(user.Rows.Count = 1, "no web employee; messages: " & String.Join(" / ", Messages))
        Assert.Equal({"สมชาย  ใจดี", "Somchai  Jaidee"}, user.Rows(0).ItemArray.Select(Function(v) Trim(v & "")).ToArray())
    End Sub

    ' The Word documents' data file (MenuItem401, frmDBF_Word): >> adds every employee; the
    ' file C:\Lanvavia\Emp.CSV that the template merges has the heading and a line per employee, with
    ' the salary and its Thai words for a user allowed to see pay, and an empty probation date when
    ' the employee has none.
    <Fact>
    Public Sub Word_data_file_has_the_heading_and_the_employees_salary_in_words()
        Dim lines As String() = Nothing
        Ui.Run(Sub()
                   Processed()
                   Checked(Sub()
                               WhenShown(Of frmDBF_Word)(Sub(f)
                                                             f.Button6.PerformClick()
                                                             lines = IO.File.ReadAllLines("C:\Lanvavia\Emp.CSV")
                                                             f.Close()
                                                         End Sub)
                               DirectCast(FMain, frmMainCyber).MenuItem401.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem401.PerformClick()
                           End Sub)
               End Sub)
        Assert.True(lines IsNot Nothing AndAlso lines.Length = 2, "no data file; messages: " & String.Join(" / ", Messages))
        Dim names As String() = lines(0).Split(","c), values As String() = lines(1).Split(","c)
        Assert.Equal(names.Length, values.Length)
        Dim field As Func(Of String, String) = Function(n) values(Array.IndexOf(names, n))
        Assert.Equal("E001", field("ID_Emp"))
        Assert.Equal("30000", field("salary"))
        Assert.Equal("สามหมื่นบาทถ้วน", field("salaryText"))
        Assert.Equal("", field("PassDate"))
    End Sub

    ' For the customer obnedor (COM_Company.SetupPR), > and then >> with other welfare
    ' (CheckBox3) for January write E001's 301 of 1,000 (entered before the run) averaged over the 3
    ' months asked, the company's A21/A22 not counted; >> writes E001 as > does, and a second >> works.
    <Fact>
    Public Sub Word_data_file_for_obnedor_has_the_same_other_welfare_with_all_employees_as_one_at_a_time()
        Dim lines As String() = Nothing
        Try
            Ui.Run(Sub()
                       NewDatabase(1)
                       Execute("UPDATE COM_Company SET SetupPR = 'obnedor'")
                       If Login("admin", "admin") <> DialogResult.OK Then Throw New Exception("login refused")
                       LoadLang()
                       OpenMainWindow()
                       FMain.Show()
                       SeedEmployee("E001", 30000)
                       SeedEmployee("E002", 20000)
                       Execute("UPDATE PRT_DataPay SET ChkPF = 1, PFPay = 3, PFCPay = 3, PFEmpCal = 'E', PFComCal = 'E', PFDateStart = @d", "@d", New Date(2020, 1, 1))
                       Dim b = RunPayroll("2026", 1, "01")
                       Checked(Sub()
                                   b.TabControl1.SelectedIndex = 2
                                   EmployeeTests.ClickToolbar(b.tlbMenubar, 1)
                                   b.GridEX3.SetValue("AmountMoney", 1000)
                                   EmployeeTests.ClickToolbar(b.tlbMenubar, 3)
                                   WhenShown(Of frmProcess)(Sub(p)
                                                                p.btnOK.PerformClick()
                                                                p.Close()
                                                            End Sub)
                                   b.btnProcess.PerformClick()
                                   WhenShown(Of frmDBF_Word)(Sub(f)
                                                                 f.cmbYear.Text = "2026"
                                                                 f.cmbMonth.SelectedIndex = 0
                                                                 f.Button1.PerformClick()
                                                                 f.Button6.PerformClick()
                                                                 f.Button6.PerformClick()
                                                                 lines = IO.File.ReadAllLines("C:\Lanvavia\Emp.CSV")
                                                                 f.Close()
                                                             End Sub)
                                   DirectCast(FMain, frmMainCyber).MenuItem401.Enabled = True
                                   DirectCast(FMain, frmMainCyber).MenuItem401.PerformClick()
                               End Sub)
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.True(lines IsNot Nothing AndAlso lines.Length = 6, "lines: " & If(lines Is Nothing, "none", String.Join(" / ", lines)))
        ' > wrote E001, then each >> E001 and E002.
        Assert.Equal({lines(1), lines(1), lines(3), lines(1), lines(3)}, lines.Skip(1))
        Dim names As String() = lines(0).Split(","c)
        Dim figures As Func(Of Integer, String) = Function(n) String.Join("|", {"ID_Emp", "SumSalaryAndWelfare", "OtherWelfare", "Total"}.Select(Function(c) lines(n).Split(","c)(Array.IndexOf(names, c))))
        Assert.Equal({"E001|30000|333.33|30333.33", "E002|20000|.00|20000.00"}, {figures(1), figures(3)})
    End Sub

    ' For the customer obnedor, other welfare (CheckBox3) for January 2026 over the 3 months asked
    ' counts E001's 301 of 900 paid in December 2025: 300 a month, with > and with >>.
    <Fact>
    Public Sub Word_data_file_for_obnedor_averages_other_welfare_paid_in_the_year_before()
        Dim lines As String() = Nothing
        Try
            Ui.Run(Sub()
                       NewDatabase(1)
                       Execute("UPDATE COM_Company SET SetupPR = 'obnedor'")
                       If Login("admin", "admin") <> DialogResult.OK Then Throw New Exception("login refused")
                       LoadLang()
                       OpenMainWindow()
                       FMain.Show()
                       Insert("PRT_Payment", "PersonID", SeedEmployee("E001", 30000), "IncomeAuto", "301", "PayYear", "2025", "PayMonth", "12", "PayPeriod", "01", "Amount", 900)
                       Checked(Sub()
                                   WhenShown(Of frmDBF_Word)(Sub(f)
                                                                 f.cmbYear.Text = "2026"
                                                                 f.cmbMonth.SelectedIndex = 0
                                                                 f.Button1.PerformClick()
                                                                 f.Button6.PerformClick()
                                                                 lines = IO.File.ReadAllLines("C:\Lanvavia\Emp.CSV")
                                                                 f.Close()
                                                             End Sub)
                                   DirectCast(FMain, frmMainCyber).MenuItem401.Enabled = True
                                   DirectCast(FMain, frmMainCyber).MenuItem401.PerformClick()
                               End Sub)
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.True(lines IsNot Nothing AndAlso lines.Length = 3, "lines: " & If(lines Is Nothing, "none", String.Join(" / ", lines)))
        Dim names As String() = lines(0).Split(","c)
        Dim figures As Func(Of Integer, String) = Function(n) String.Join("|", {"ID_Emp", "SumSalaryAndWelfare", "OtherWelfare", "Total"}.Select(Function(c) lines(n).Split(","c)(Array.IndexOf(names, c))))
        Assert.Equal({"E001|30000|300.00|30300.00", "E001|30000|300.00|30300.00"}, {figures(1), figures(2)})
    End Sub

    ' The Word data file's employee list (MenuItem401) shows each employee's code and name; in
    ' English its columns 2 and 3, which the screen switches to the English names by position. E002
    ' clicked there, > writes his line.
    <Fact>
    Public Sub Word_data_file_writes_the_employee_clicked_in_the_list_by_code_and_name()
        Dim listed As String = "", lines As String() = Nothing, ranged As String = ""
        Try
            Ui.Run(Sub()
                       StartBehindLicence(1)
                       SeedEmployee("E001", 30000)
                       SeedEmployee("E002", 20000)
                       Execute("UPDATE PNT_Person SET FnameE = 'Somying' WHERE PersonCode = 'E002'")
                       ' As the login sets it for a user working in English.
                       Lang = "E"
                       Checked(Sub()
                                   WhenShown(Of frmDBF_Word)(Sub(f)
                                                                 Dim list = f.grd_Detail.Controls.OfType(Of DataGridView)().Single()
                                                                 Dim shown = list.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).ToArray()
                                                                 listed = String.Join(",", list.Rows.Cast(Of DataGridViewRow)().Select(Function(x) String.Join("|", shown.Select(Function(c) x.Cells(c.Index).FormattedValue))))
                                                                 list.CurrentCell = list.Rows.Cast(Of DataGridViewRow)().Single(Function(x) x.Cells(shown(1).Index).FormattedValue = "E002").Cells(shown(1).Index)
                                                                 f.Button1.PerformClick()
                                                                 lines = IO.File.ReadAllLines("C:\Lanvavia\Emp.CSV")
                                                                 f.mccS_Emp.Text = "E002"
                                                                 f.mccE_Emp.Text = "E002"
                                                                 GetType(ComboBox).GetMethod("OnDropDownClosed", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.mccE_Emp.Controls.OfType(Of ComboBox)().Single(), {EventArgs.Empty})
                                                                 Application.DoEvents()
                                                                 ranged = String.Join(",", list.Rows.Cast(Of DataGridViewRow)().Select(Function(x) x.Cells(shown(1).Index).FormattedValue))
                                                                 f.Close()
                                                             End Sub)
                                   DirectCast(FMain, frmMainCyber).MenuItem401.Enabled = True
                                   DirectCast(FMain, frmMainCyber).MenuItem401.PerformClick()
                               End Sub)
                   End Sub)
        Finally
            Lang = "T"
        End Try
        Assert.Equal("|E001|Somchai|Jaidee,|E002|Somying|Jaidee", listed)
        Assert.Equal({"E002"}, lines.Skip(1).Select(Function(l) l.Split(","c)(11)))
        Assert.Equal("E002", ranged)
    End Sub

    ' An address holding a comma (PNT_Person.CurrentAddress, written by the HR program) stays one field of the
    ' Word data file, read as a CSV reader and Word's merge read it, with > and with >>.
    <Fact>
    Public Sub Word_data_file_keeps_an_address_with_a_comma_in_its_own_field()
        Dim lines As String() = Nothing
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PNT_Person SET CurrentAddress = '12/3 Moo 4, Bang Na' WHERE PersonID = @p", "@p", SeedEmployee("E001", 30000))
                   Checked(Sub()
                               WhenShown(Of frmDBF_Word)(Sub(f)
                                                             f.Button1.PerformClick()
                                                             f.Button6.PerformClick()
                                                             lines = IO.File.ReadAllLines("C:\Lanvavia\Emp.CSV")
                                                             f.Close()
                                                         End Sub)
                               DirectCast(FMain, frmMainCyber).MenuItem401.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem401.PerformClick()
                           End Sub)
               End Sub)
        Assert.True(lines IsNot Nothing AndAlso lines.Length = 3, "lines: " & If(lines Is Nothing, "none", String.Join(" / ", lines)))
        Using reader As New Microsoft.VisualBasic.FileIO.TextFieldParser(New StringReader(String.Join(vbLf, lines)))
            reader.SetDelimiters(",")
            Dim names As String() = reader.ReadFields()
            For Each n In {1, 2}
                Dim values As String() = reader.ReadFields()
                Assert.Equal(names.Length, values.Length)
                Assert.Equal("12/3 Moo 4, Bang Na|E001", values(Array.IndexOf(names, "CurrentAddress")) & "|" & values(Array.IndexOf(names, "ID_Emp")))
            Next
        End Using
    End Sub

    ' Previous accumulated income (MenuItem74, frmSummery): year, month and period, แสดง
    ' shows the employee; แก้ไข, เพิ่มรายการ lists the items, the user types an allowance amount into its
    ' row's amount cell and saves: PRT_Payment holds it for that period, where the year's run reads it,
    ' and the sum shows it.
    <Fact>
    Public Sub Previous_income_typed_for_a_period_is_saved_to_the_payments()
        Dim id As Integer, shown As String = Nothing
        Ui.Run(Sub()
                   id = Processed()
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem74.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem74.PerformClick()
                               Dim f As frmSummery = FMain.MdiChildren.OfType(Of frmSummery)().Last()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.Button3.PerformClick()
                               shown = f.txtPersonCode.Text & "|" & f.txtSumAllow.Text & "|" & f.txtSSFCom.Text
                               f.cmbMonth.SelectedIndex = 1
                               f.Button3.PerformClick()
                               ' A toolbar button answers a click only while it is enabled.
                               Dim click As Action(Of Integer) = Sub(n) If f.tlbMenubar.Buttons(n).Enabled Then GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.tlbMenubar, {New ToolBarButtonClickEventArgs(f.tlbMenubar.Buttons(n))})
                               click(1)
                               f.btnAdd.PerformClick()
                               ' A click on the item A5, Right to its amount, 5000 and Enter.
                               Dim grid As DataGridView = f.GridAllow.Controls.OfType(Of DataGridView)().First()
                               grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) Trim(DirectCast(r.DataBoundItem, DataRowView)("IncomeAuto")) = "A5").Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
                               grid.Focus()
                               LoanBonusTests.Press(grid, Keys.Right, Keys.D5, Keys.D0, Keys.D0, Keys.D0, Keys.Enter)
                               click(3)
                               shown &= "|" & f.txtSumAllow.Text
                           End Sub)
               End Sub)
        ' January as processed: E001 and his allowances (salary 30,000), the company's social security apart;
        ' February's sum after the save.
        Assert.Equal("E001|30000.00|750|5000.00", shown)
        Dim saved As DataTable = Query("SELECT IncomeAuto, Amount FROM PRT_Payment WHERE PersonID = @p AND PayYear = '2026' AND PayMonth = '02' AND PayPeriod = '01'", "@p", id)
        Assert.True(saved.Rows.Count = 1, "rows: " & saved.Rows.Count & "; messages: " & String.Join(" / ", Messages))
        Assert.Equal("A5", Trim(saved.Rows(0)("IncomeAuto")))
        Assert.Equal(5000.0, CDbl(saved.Rows(0)("Amount")))
    End Sub

    ' The period typed without its leading zero ("1", which the screen pads to "01" for its
    ' queries) lists the employees paid in period 01, as "01" does.
    <Fact>
    Public Sub Previous_income_period_typed_without_its_zero_shows_the_period_employees()
        Dim shown As String = Nothing
        Ui.Run(Sub()
                   Processed()
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem74.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem74.PerformClick()
                               Dim f As frmSummery = FMain.MdiChildren.OfType(Of frmSummery)().Last()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "1"
                               f.Button3.PerformClick()
                               shown = f.txtPersonCode.Text & "|" & f.txtSumAllow.Text
                           End Sub)
               End Sub)
        Assert.Equal("E001|30000.00", shown)
    End Sub

    ' The payslip language sets (frmSetLangSlip3, opened by the slip report's button): the
    ' company's set is listed; choosing it shows its captions, and an edited caption is saved.
    <Fact>
    Public Sub Slip_language_set_is_listed_and_an_edited_caption_saved()
        Dim id As Object = Nothing, shown As String = Nothing
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Insert("PRM_SlipLangtype3", "ID_Company", 1, "LangType", "English", "FontType", "Tahoma", "Fontsize", "9", "HCol101", "Salary")
                   id = Query("SELECT ID_SlipLang FROM PRM_SlipLangtype3").Rows(0)(0)
                   Checked(Sub()
                               WhenShown(Of frmSetLangSlip3)(Sub(f)
                                                                 f.mccLang.Value = id
                                                                 Dim combo As Object = GetType(Janus.Windows.GridEX.EditControls.MultiColumnCombo).GetProperty("_combo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f.mccLang)
                                                                 GetType(ComboBox).GetMethod("OnDropDownClosed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(combo, {EventArgs.Empty})
                                                                 shown = f.THCol101.Text
                                                                 f.THCol101.Text = "เงินเดือน"
                                                                 f.Button10.PerformClick()
                                                                 f.Button9.PerformClick()
                                                             End Sub)
                               Dim frm As New frmSetLangSlip3
                               frm.ShowDialog()
                           End Sub)
               End Sub)
        Assert.Equal("Salary", shown)
        Assert.Equal("เงินเดือน", Query("SELECT HCol101 FROM PRM_SlipLangtype3 WHERE ID_SlipLang = @i", "@i", id).Rows(0)(0))
    End Sub

    ' A new payslip language set, from the all-language payslip (MenuItem391) and its button to the language sets
    ' (Button5, frmSetLangSlip3): the name typed in ชื่อภาษา and "+" add the set with the program's captions and list it.
    <Fact>
    Public Sub Slip_language_set_is_added_with_plus()
        Dim listed As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Checked(Sub()
                               WhenShown(Of FrmReportPayroll)(Sub(r)
                                                                  WhenShown(Of frmSetLangSlip3)(Sub(f)
                                                                                                    f.TLangType.Text = "English"
                                                                                                    f.Button1.PerformClick()
                                                                                                    listed = f.mccLang.Controls.OfType(Of ComboBox)().Single().Items.Count
                                                                                                    f.Close()
                                                                                                End Sub)
                                                                  r.Button5.PerformClick()
                                                                  r.Close()
                                                              End Sub)
                               m.MenuItem391.Enabled = True
                               m.MenuItem391.Visible = True
                               m.MenuItem391.PerformClick()
                           End Sub)
               End Sub)
        Assert.Equal(1, listed)
        Dim saved As DataRow = Query("SELECT * FROM PRM_SlipLangtype3").Rows(0)
        Assert.Equal("English|1|รหัสพนักงาน", saved("LangType") & "|" & saved("ID_Company") & "|" & saved("HPersonCode"))
    End Sub

    ' The student-loan check (MenuItem427, frmKTB_Check): with the deductions KTB1 and KTB2
    ' set up and 500 of KTB1 entered for January before the run, แสดง with แสดงยอดทั้งหมด lists the
    ' employee with the amount entered, the amount the run deducted and his net pay.
    <Fact>
    Public Sub Student_loan_check_lists_the_entered_and_deducted_amounts()
        Dim shown As String = Nothing, net As Double
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Dim id As Integer = SeedEmployee("E001", 30000)
                   For Each item In {New String() {"101", "KTB1"}, New String() {"102", "KTB2"}}
                       InsertSetting("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", item(0), "IncomeCode", item(1), "IncomeType", "E", "IncomeNameT", item(1),
                                     "IncomeNameE", item(1), "IncomeShow", 1, "IncomeTypeNum", -1, "IncomeCodeFix", "1")
                   Next
                   Insert("PRT_Amount", "PersonID", id, "AmountPeriod", "01", "AmountMonth", "01", "AmountYear", "2026", "IncomeAuto", "101", "AmountMoney", 500)
                   RunPayroll("2026", 1, "01")
                   net = Payment(id, "2026", "01", "01")("A0")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem427.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem427.PerformClick()
                               Dim f As frmKTB_Check = FMain.MdiChildren.OfType(Of frmKTB_Check)().Last()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.CheckBox2.Checked = True
                               f.btnShow.PerformClick()
                               f.GridEX1.MoveFirst()
                               shown = f.GridEX1.RowCount & "|" & f.GridEX1.GetValue("Personcode") & "|" & f.GridEX1.GetValue("AmountB1") & "|" & f.GridEX1.GetValue("AmountA1") & "|" & f.GridEX1.GetValue("A0")
                           End Sub)
               End Sub)
        Assert.Equal("1|E001|500|500|" & net, shown)
    End Sub

End Class
