Imports System.IO

''' <summary>
''' What follows the payroll run: the statutory files (G), each from the screen its menu opens,
''' after a run of one employee on 30,000 a month (PayrollTests' set-up).
''' </summary>
Public Class ReportTests

    ''' <summary>A new database with the company settings and one employee processed for January 2026 (call on the UI thread).</summary>
    Private Shared Function ProcessedMonth() As Integer
        StartBehindLicence(1)
        Dim id As Integer = SeedEmployee("E001", 30000)
        RunPayroll("2026", 1, "01")
        Return id
    End Function

    Private Shared Function NewFolder() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir & Path.DirectorySeparatorChar
    End Function

    ' The social security (SSO 1-10) file: a header line "1" and one line "2" per insured
    ' employee: SSO number (13), title code (3), first name (30), last name (35), wage and
    ' contribution in satang (8 and 7), 29 blanks; the wage capped at the social security maximum.
    <Fact>
    Public Sub Social_security_file_holds_a_line_for_the_employee()
        Dim dir As String = NewFolder()
        Ui.Run(Sub()
                   ProcessedMonth()
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem44.PerformClick()
                               Dim f As frmDiskSSF = FMain.MdiChildren.OfType(Of frmDiskSSF)().Last()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.ccmPeriod.Text = "01"
                               f.txtDrive.Text = dir
                               f.txtFileName.Text = "SSF.txt"
                               f.chkMaxMin.Checked = True
                               f.btnOK.PerformClick()
                           End Sub)
               End Sub)
        Dim lines As String() = File.ReadAllLines(dir & "SSF.txt", Text.Encoding.Default)
        Assert.Equal(2, lines.Length)
        ' The header: account, ..., company name (45), rate 5.00 %, 1 employee, wages 15,000.00, contributions
        ' 1,500.00 of which the employee's 750.00 and the company's 750.00.
        Assert.StartsWith("1" & "1000000001", lines(0))
        Assert.EndsWith("บริษัท".PadRight(45) & "0500" & "000001" & "000001500000" & "000000150000" & "0000075000" & "0000075000", lines(0))
        ' The wage counted is capped at 15,000 (ticked: แสดงยอดรายได้ตามสูงสุดต่ำสุด).
        Assert.Equal("2" & "1234567890123" & "003" & "สมชาย".PadRight(30) & "ใจดี".PadRight(35) & "01500000" & "0075000" & Space(29), lines(1))
    End Sub

End Class
