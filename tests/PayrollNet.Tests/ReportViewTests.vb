Imports System.IO

''' <summary>
''' Asks to be shown through the program's own screens after a payroll run of one employee on
''' 30,000 a month (PayrollTests' set-up): a report screen's preview and an export to Excel.
''' </summary>
Public Class ReportViewTests

    ''' <summary>A new database with the company settings and one employee processed for the given months of 2026 (call on the UI thread).</summary>
    Private Shared Function Processed(ByVal ParamArray months() As Integer) As Integer
        Return Processed(False, months)
    End Function

    ''' <summary>The same, the employee a provident fund member (3 % and the company 3 %) when pf.</summary>
    Private Shared Function Processed(ByVal pf As Boolean, ByVal ParamArray months() As Integer) As Integer
        StartBehindLicence(1)
        Dim id As Integer = SeedEmployee("E001", 30000)
        If pf Then Execute("UPDATE PRT_DataPay SET ChkPF = 1, PFPay = 3, PFCPay = 3, PFEmpCal = 'E', PFComCal = 'E', PFDateStart = @d WHERE PersonID = @p", "@d", New Date(2020, 1, 1), "@p", id)
        For Each m As Integer In months
            RunPayroll("2026", m, "01")
        Next
        Return id
    End Function

    ' The payroll comparison report (menu รายงานการจ่ายเงินเดือนเปรียบเทียบ): the user picks the two periods and a
    ' grouping, ภาพก่อนพิมพ์ runs PayrollDiff.rpt with the periods as formulas YMP1/YMP2 and a query
    ' that selects the employee's pay from the earlier period up to the later one.
    ' Grouped by company (8), or by employee code alone (7), whose grouping gives no ORDER BY column.
    <Theory>
    <InlineData("8")>
    <InlineData("7")>
    Public Sub Comparison_report_is_run_with_both_periods_and_the_employees_pay(ByVal group As String)
        Dim formulas As New List(Of String), reportSql As String = Nothing, file As String = Nothing, shown As Boolean
        Ui.Run(Sub()
                   Processed(1, 2)
                   ' The employee's bank (PRT_DataPay.BankNameID 1, the seed's) and the grouping, as the set-up screens leave them.
                   Insert("PRM_GroupReport", "Group1", group, "Group2", "", "Group3", "", "ID_Company", 1)
                   Checked(Sub()
                               WhenShown(Of FrmReportPayrollDiff)(
                                   Sub(f)
                                       f.ccmYear.Value = New Date(2026, 2, 1)
                                       f.mccMonth.Value = 2
                                       f.ccmPeriod.Text = "01"
                                       f.ccmYear1.Value = New Date(2026, 1, 1)
                                       f.mccMonth1.Value = 1
                                       f.ccmPeriod1.Text = "01"
                                       f.calenPayDate.Value = New Date(2026, 2, 28)
                                       Dim groups As DataTable = CType(f.mcc_GroupReport.DataSource, DataSet).Tables("PRM_GroupReport")
                                       f.mcc_GroupReport.Text = groups.Rows(0)("P_Name") & ""
                                       Dim before As Integer = Application.OpenForms.Count
                                       f.Button1.PerformClick()
                                       For i As Integer = 0 To 30
                                           formulas.Add(f.cry1.Formulas(i))
                                       Next
                                       reportSql = f.cry1.SQLQuery
                                       file = f.cry1.ReportFileName
                                       ' The report window the run opens (the report control's own window).
                                       Dim report As Form = Application.OpenForms.Cast(Of Form)().Skip(before).FirstOrDefault(
                                           Function(w) w.Controls.OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)().Any())
                                       shown = report IsNot Nothing
                                       If shown Then report.Close()
                                       f.Close()
                                   End Sub)
                               ' The user's rights (not set up on a new database) would enable the item.
                               DirectCast(FMain, frmMainCyber).MenuItem81.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem81.PerformClick()
                           End Sub)
               End Sub)
        Assert.True(shown, "no report window; messages: " & String.Join(" / ", Messages))
        Assert.EndsWith("PayrollDiff.rpt", file.Trim())
        Assert.Equal("TXT_ReportName = 'Period of 28 Feb 2026' ", formulas(0))
        Assert.Equal("YMP1 = '20260201'", formulas(19))
        Assert.Equal("YMP2 = '20260101'", formulas(20))
        Assert.Equal("_Group1 ='' & " & _getGroupFomulareport(group), formulas(3))
        ' The query the report runs holds the employee's salary of both months.
        Dim rows As DataTable = Query("SELECT PNT_Person.PersonCode, PRT_Payment.PayMonth, PRT_Payment.IncomeAuto, PRT_Payment.Amount " & reportSql)
        Dim salary = rows.Rows.Cast(Of DataRow)().Where(Function(r) r("IncomeAuto") & "" = "A1").Select(Function(r) r("PersonCode") & "/" & r("PayMonth") & "/" & Val(r("Amount") & "")).OrderBy(Function(x) x).ToList()
        Assert.Equal({"E001/01/30000", "E001/02/30000"}, salary)
    End Sub

    ' The period comparison report (menu รายงานเปรียบเทียบรายได้-รายหัก): the employee's salary rises from 30,000
    ' in January to 36,000 in February; the user picks February against January, a grouping by company
    ' and the item A1, ภาพก่อนพิมพ์ hands ReportPaymentCompare.rpt the grouping formulas and a row per
    ' employee with the amount of each period and the difference.
    <Fact>
    Public Sub Period_comparison_report_shows_the_items_amount_of_both_periods_and_the_difference()
        Dim fields As New Dictionary(Of String, String), lines As String() = Nothing
        Ui.Run(Sub()
                   Dim id As Integer = Processed(1)
                   Execute("UPDATE PNT_Person SET Salary = 36000 WHERE PersonID = @p", "@p", id)
                   RunPayroll("2026", 2, "01")
                   Insert("PRM_GroupReport", "Group1", "8", "Group2", "", "Group3", "", "ID_Company", 1)
                   Checked(Sub()
                               WhenShown(Of FrmReportPayrollPerInout)(
                                   Sub(f)
                                       f.ccmYear.Value = New Date(2026, 2, 1)
                                       f.mccMonth.Value = 2
                                       f.ccmPeriod.Text = "01"
                                       f.ccmYear2.Value = New Date(2026, 1, 1)
                                       f.MccMonth2.Value = 1
                                       f.cmbPeriod2.Text = "01"
                                       Dim groups As DataTable = CType(f.mcc_GroupReport.DataSource, DataSet).Tables("PRM_GroupReport")
                                       f.mcc_GroupReport.Text = groups.Rows(0)("P_Name") & ""
                                       f.MultiColumnCombo2.Value = "A1"
                                       ' All employees, not only those whose amount changed (a DataView, which the Crystal stand-in does not bind).
                                       f.ChkResing.Checked = False
                                       ' The report window (frmPrint) the preview opens: what its report was handed.
                                       WhenShown(Of frmPrint)(
                                           Sub(w)
                                               Try
                                                   Dim doc = CType(w.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                                                   For Each ff As CrystalDecisions.CrystalReports.Engine.FormulaFieldDefinition In doc.DataDefinition.FormulaFields
                                                       fields(ff.Name) = ff.Text
                                                   Next
                                                   lines = New IO.StreamReader(doc.ExportToStream(CrystalDecisions.Shared.ExportFormatType.Excel)).ReadToEnd().Split({vbCrLf}, StringSplitOptions.None)
                                               Finally
                                                   w.Close()
                                               End Try
                                           End Sub)
                                       f.Button1.PerformClick()
                                       f.Close()
                                   End Sub)
                               DirectCast(FMain, frmMainCyber).MenuItem319.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem319.PerformClick()
                           End Sub)
               End Sub)
        Assert.True(lines IsNot Nothing, "no report window; messages: " & String.Join(" / ", Messages))
        Assert.Contains("ReportPaymentCompare.rpt", lines(0))
        Assert.Equal("'' &  {vPaymentCompare.Company_NameT} ", fields("_Group1"))
        Assert.Equal("'' &  {vPaymentCompare.Company_NameT} ", fields("_Group3"))
        Assert.Equal("2", fields("_SGroup2"))
        ' The report's table: its column names, then a line per employee.
        Dim head As String() = lines(Array.IndexOf(lines, "[GetData]") + 1).Split(vbTab)
        Dim row As String() = lines.Select(Function(l) l.Split(vbTab)).Single(Function(c) c.Length = head.Length AndAlso c(Array.IndexOf(head, "PersonCode")) = "E001")
        Assert.Equal({36000.0, 30000.0, 6000.0}, {"present", "Before", "Diff"}.Select(Function(n) Val(row(Array.IndexOf(head, n)))).ToArray())
    End Sub

    ' The same report with a row in the screen's filter grid on the employee code that holds only its
    ' second value (E001, the first cell left empty): the report holds E001 and leaves out E002.
    <Fact>
    Public Sub Period_comparison_report_filters_on_a_grid_row_with_only_its_end_value()
        Dim lines As String() = Nothing
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   SeedEmployee("E001", 30000)
                   SeedEmployee("E002", 20000)
                   RunPayroll("2026", 1, "01")
                   Insert("PRM_GroupReport", "Group1", "8", "Group2", "", "Group3", "", "ID_Company", 1)
                   Checked(Sub()
                               WhenShown(Of FrmReportPayrollPerInout)(
                                   Sub(f)
                                       f.ccmYear.Value = New Date(2026, 1, 1) : f.mccMonth.Value = 1 : f.ccmPeriod.Text = "01"
                                       f.ccmYear2.Value = New Date(2026, 1, 1) : f.MccMonth2.Value = 1 : f.cmbPeriod2.Text = "01"
                                       Dim groups As DataTable = CType(f.mcc_GroupReport.DataSource, DataSet).Tables("PRM_GroupReport")
                                       f.mcc_GroupReport.Text = groups.Rows(0)("P_Name") & ""
                                       f.MultiColumnCombo2.Value = "A1"
                                       f.ChkResing.Checked = False
                                       ' The row typed into the filter grid (column 1, รหัสพนักงาน).
                                       Dim row As DataRow = f.ds_.Tables("TmpSelect").NewRow()
                                       row("Col") = 1 : row("End") = "E001"
                                       f.ds_.Tables("TmpSelect").Rows.Add(row)
                                       WhenShown(Of frmPrint)(
                                           Sub(w)
                                               Try
                                                   Dim doc = CType(w.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                                                   lines = New IO.StreamReader(doc.ExportToStream(CrystalDecisions.Shared.ExportFormatType.Excel)).ReadToEnd().Split({vbCrLf}, StringSplitOptions.None)
                                               Finally
                                                   w.Close()
                                               End Try
                                           End Sub)
                                       f.Button1.PerformClick()
                                       f.Close()
                                   End Sub)
                               DirectCast(FMain, frmMainCyber).MenuItem319.Enabled = True
                               DirectCast(FMain, frmMainCyber).MenuItem319.PerformClick()
                           End Sub)
               End Sub)
        Assert.True(lines IsNot Nothing, "no report window; messages: " & String.Join(" / ", Messages))
        Dim head As String() = lines(Array.IndexOf(lines, "[GetData]") + 1).Split(vbTab)
        Dim codes = lines.Select(Function(l) l.Split(vbTab)).Where(Function(c) c.Length = head.Length).Select(Function(c) c(Array.IndexOf(head, "PersonCode"))).ToList()
        Assert.Contains("E001", codes)
        Assert.DoesNotContain("E002", codes)
    End Sub

    ' The provident fund file for TMB (menu รายงานนำส่งกองทุนสำรองเลี้ยงชีพ → ธนาคารทหารไทย): month, year and period, OK; Excel
    ' opens a sheet with a line per member: company code, employee code, name, the employee's
    ' contribution (E8) and the company's (A22) of the month.
    <Fact>
    Public Sub Provident_fund_file_lists_the_members_contributions()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", dir)
        Dim pay As Dictionary(Of String, Double) = Nothing
        Try
            Ui.Run(Sub()
                       Dim id As Integer = Processed(True, 1)
                       pay = Payment(id, "2026", "01", "01")
                       Checked(Sub()
                                   DirectCast(FMain, frmMainCyber).MenuItem139.Enabled = True
                                   DirectCast(FMain, frmMainCyber).MenuItem139.PerformClick()
                                   Dim f As frmDiskPFTMB = FMain.MdiChildren.OfType(Of frmDiskPFTMB)().Last()
                                   f.cmbYear.Text = "2026"
                                   f.cmbMonth.SelectedIndex = 0
                                   f.cmbPeriod.Text = "01"
                                   f.txtCoCode.Text = "C01"
                                   f.btnOK.PerformClick()
                               End Sub)
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", Nothing)
        End Try
        Assert.True(pay.ContainsKey("E8") AndAlso pay("E8") > 0, "no fund contribution paid: " & String.Join(", ", pay.Select(Function(kv) kv.Key & "=" & kv.Value)))
        Dim files As String() = If(Directory.Exists(dir), Directory.GetFiles(dir, "*.xlsx"), New String() {})
        Assert.True(files.Length = 1, "no workbook; messages: " & String.Join(" / ", Messages))
        Using book As New ClosedXML.Excel.XLWorkbook(files(0))
            Dim sheet = book.Worksheet(1)
            Dim row = sheet.RowsUsed().First(Function(r) r.Cell(3).GetString().TrimStart("'"c) = "E001")
            Assert.Equal("C01", row.Cell(2).GetString())
            Assert.Equal("นาย สมชาย ใจดี", row.Cell(4).GetString())
            Assert.Equal(pay("E8"), row.Cell(5).GetDouble())
            Assert.Equal(pay("A22"), row.Cell(6).GetDouble())
        End Using
    End Sub

    ' The provident fund file with the employee-type list (a tick box per type): E001 is monthly (รายเดือน), E002
    ' daily (รายวัน), both fund members; with only รายวัน ticked the file has E002 alone.
    <Fact>
    Public Sub Provident_fund_file_lists_only_the_ticked_employee_type()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", dir)
        Try
            Ui.Run(Sub()
                       Processed(True)
                       Insert("PNM_EmpType", "EmpTypeCode", "D", "EmpTypeNameT", "รายวัน", "EmpTypeNameE", "Daily")
                       Dim daily As Object = Query("SELECT EmpTypeID FROM PNM_EmpType WHERE EmpTypeCode = 'D'").Rows(0)(0)
                       Dim id As Integer = SeedEmployee("E002", 20000)
                       Execute("UPDATE PNT_Person SET EmpTypeID = @t WHERE PersonID = @p", "@t", daily, "@p", id)
                       Execute("UPDATE PRT_DataPay SET ChkPF = 1, PFPay = 3, PFCPay = 3, PFEmpCal = 'E', PFComCal = 'E', PFDateStart = @d WHERE PersonID = @p", "@d", New Date(2020, 1, 1), "@p", id)
                       RunPayroll("2026", 1, "01")
                       Checked(Sub()
                                   DirectCast(FMain, frmMainCyber).MenuItem139.Enabled = True
                                   DirectCast(FMain, frmMainCyber).MenuItem139.PerformClick()
                                   Dim f As frmDiskPFTMB = FMain.MdiChildren.OfType(Of frmDiskPFTMB)().Last()
                                   f.cmbYear.Text = "2026"
                                   f.cmbMonth.SelectedIndex = 0
                                   f.cmbPeriod.Text = "01"
                                   f.txtCoCode.Text = "C01"
                                   ' The user clicks the tick box of the รายวัน row.
                                   Dim grid As DataGridView = f.GridEX1.Controls.OfType(Of DataGridView)().First()
                                   Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = "รายวัน")
                                   grid.CurrentCell = row.Cells(0)
                                   GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(0, row.Index)})
                                   f.btnOK.PerformClick()
                               End Sub)
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", Nothing)
        End Try
        Dim files As String() = If(Directory.Exists(dir), Directory.GetFiles(dir, "*.xlsx"), New String() {})
        Assert.True(files.Length = 1, "no workbook; messages: " & String.Join(" / ", Messages))
        Using book As New ClosedXML.Excel.XLWorkbook(files(0))
            Dim codes As String() = book.Worksheet(1).RowsUsed().Select(Function(r) r.Cell(3).GetString().TrimStart("'"c)).Where(Function(c) c.StartsWith("E0")).ToArray()
            Assert.Equal({"E002"}, codes)
        End Using
    End Sub

End Class
