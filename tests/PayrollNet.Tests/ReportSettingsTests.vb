''' <summary>
''' The report setting screens of the Eco window (menu PR4_11 payroll report columns, PR4_12 payslip
''' columns): a layout is made column by column and saved to PRT_ConfigPayrollReport, and choosing a
''' column shows the items saved for it.
''' </summary>
Public Class ReportSettingsTests

    ' Column 1 gets the allowance, column 2 the deduction, each saved in turn (insert, then update);
    ' going back to column 1 lists only the allowance as chosen and the rest as still available.
    <Fact>
    Public Sub Payroll_report_columns_are_saved_and_shown_again_per_column()
        Dim shown As String() = Nothing
        Ui.Run(Sub() shown = MakeLayout(Of frmConfigPayrollReport)(Sub(main) CType(main, frmMainEco).PR4_11.PerformClick()))
        Assert.Equal({"ค่าตำแหน่ง", "A01", "ค่าตำแหน่ง|E01", "0"}, shown)
        Assert.Equal({CStr(Tmsg.บันทึกข้อมูลเรียบร้อย), CStr(Tmsg.บันทึกข้อมูลเรียบร้อย)}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal("R01|รายงานทดสอบ|'A01'||ค่าตำแหน่ง||'E01'|ค่าประกัน", SavedLayout())
    End Sub

    ' The same on the payslip screen, opened after a payroll report screen left ReportType at 0.
    <Fact>
    Public Sub Payslip_columns_are_saved_and_shown_again_per_column()
        Dim shown As String() = Nothing
        ReportType = "0"
        Ui.Run(Sub() shown = MakeLayout(Of frmConfigSLip)(Sub(main) CType(main, frmMainEco).PR4_12.PerformClick()))
        Assert.Equal({"ค่าตำแหน่ง", "A01", "ค่าตำแหน่ง|E01", "1"}, shown)
        Assert.Equal({CStr(Tmsg.บันทึกข้อมูลเรียบร้อย), CStr(Tmsg.บันทึกข้อมูลเรียบร้อย)}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal("R01|รายงานทดสอบ|'A01'||ค่าตำแหน่ง||'E01'|ค่าประกัน", SavedLayout())
    End Sub

    ' The totals button (shown by double-clicking its label) with no report chosen: the user is asked to
    ' pick one, closes the picker without choosing, and the screen stays open (the empty lookup threw).
    <Fact>
    Public Sub Totals_button_with_no_report_chosen_leaves_the_screen_open()
        ReportCode = ""
        Ui.Run(Sub()
                   Dim main As Form = StartBehindLicence(2)
                   WhenShown(Of frmConfigPayrollReport)(Sub(f)
                                                            Try
                                                                GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.Label5, {EventArgs.Empty})
                                                                WhenShown(Of frmReportCode)(Sub(picker) picker.Close())
                                                                f.btnSettingTotal.PerformClick()
                                                            Finally
                                                                f.Close()
                                                            End Try
                                                        End Sub)
                   Checked(Sub() CType(main, frmMainEco).PR4_11.PerformClick())
               End Sub)
        Assert.Equal({"กรุณาเลือกเลขที่รายงานก่อน"}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
    End Sub

    ' Copy to another company (the label beside the code, then Copy): a contribution item, whose number
    ' differs in the other company, is listed there under that company's number of the same code.
    <Fact>
    Public Sub Copied_layout_lists_the_other_companys_item_of_the_same_code()
        Ui.Run(Sub()
                   Dim main As Form = StartBehindLicence(2)
                   PayrollData.Insert("COM_Company", "Company_Code", "002", "Company_NameT", "บริษัทสอง", "Company_NameE", "Company 2", "SetupPR", "")
                   PayrollData.Execute("DELETE FROM PR_ConfigIncome WHERE ID_Company = @c", "@c", CompanyID)
                   For Each item In {New Object() {CompanyID, "303"}, New Object() {2, "304"}}
                       PayrollData.Insert("PR_ConfigIncome", "ID_Company", item(0), "IncomeAuto", item(1), "IncomeCode", "C01", "IncomeID", 1, "IncomeNameT", "เงินสมทบ",
                                          "IncomeNameE", "Contribution", "IncomeType", "A", "IncomeCodeFix", "Contri1", "IncomeShow", 1, "IncomeFix", 0)
                   Next
                   WhenShown(Of frmConfigPayrollReport)(Sub(f)
                                                            Try
                                                                f.txtReportCode.Text = "R01"
                                                                f.txtReportNameT.Text = "รายงานทดสอบ"
                                                                f.GridEX1.MoveFirst()
                                                                f.Button1.PerformClick()
                                                                f.Button5.PerformClick()
                                                                GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.Label2, {EventArgs.Empty})
                                                                f.Button10.PerformClick()
                                                            Finally
                                                                f.Close()
                                                            End Try
                                                        End Sub)
                   Checked(Sub() CType(main, frmMainEco).PR4_11.PerformClick())
               End Sub)
        Dim t As DataTable = PayrollData.Query("SELECT ReportCode, Column11Field FROM PRT_ConfigPayrollReport WHERE CompanyID = 2")
        Assert.Equal("R01|'304'", String.Join("|", t.Rows.Cast(Of DataRow)().Single().ItemArray))
    End Sub

    ''' <summary>
    ''' On the Eco window with two income items (as their setting screen stores them), opens the screen
    ''' by click, and on it: code and name, the first item to column 1, Save, column 2, the other item,
    ''' Save, column 1 again. Returns column 1's caption, the chosen list, column 1's name box with the
    ''' available list, and the report type shown.
    ''' </summary>
    Private Shared Function MakeLayout(Of T As Form)(ByVal open As Action(Of Form)) As String()
        Dim result As String() = Nothing
        Dim main As Form = StartBehindLicence(2)
        ' The company's items are only these two (the seed's own items out).
        PayrollData.Execute("DELETE FROM PR_ConfigIncome WHERE ID_Company = @c", "@c", CompanyID)
        For Each item In {New Object() {"A01", 1, "ค่าตำแหน่ง", "A"}, New Object() {"E01", 2, "ค่าประกัน", "E"}}
            PayrollData.Insert("PR_ConfigIncome", "ID_Company", CompanyID, "IncomeAuto", item(0), "IncomeID", item(1), "IncomeNameT", item(2),
                               "IncomeNameE", item(2), "IncomeType", item(3), "IncomeCodeFix", "1", "IncomeShow", 1, "IncomeFix", 0)
        Next
        WhenShown(Of T)(Sub(f)
                            Try
                                Dim c As Func(Of String, Object) = Function(name) f.Controls.Find(name, True)(0)
                                Dim list As Janus.Windows.GridEX.GridEX = c("GridEX1")
                                c("txtReportCode").Text = "R01"
                                c("txtReportNameT").Text = "รายงานทดสอบ"
                                list.MoveFirst()
                                c("Button1").PerformClick()
                                c("Button5").PerformClick()
                                c("RadioButton2").Checked = True
                                list.MoveFirst()
                                list.MoveNext()
                                c("Button1").PerformClick()
                                c("Button5").PerformClick()
                                c("RadioButton1").Checked = True
                                result = {c("RadioButton1").Text, Items(c("GridEX2")), c("txtColumnNameT").Text & "|" & Items(list), CStr(c("ComboBox1").SelectedIndex)}
                            Finally
                                f.Close()
                            End Try
                        End Sub)
        Checked(Sub() open(main))
        Return result
    End Function

    ''' <summary>The IncomeAuto values a grid lists, in order, joined by commas.</summary>
    Private Shared Function Items(ByVal grid As Janus.Windows.GridEX.GridEX) As String
        Dim codes As New List(Of String)
        grid.MoveFirst()
        For i As Integer = 0 To grid.RowCount - 1
            codes.Add(grid.GetValue("IncomeAuto") & "")
            grid.MoveNext()
        Next
        Return String.Join(",", codes)
    End Function

    ''' <summary>The saved layout of the company: code, name, column 1's and column 2's fields and names.</summary>
    Private Shared Function SavedLayout() As String
        Dim t As DataTable = PayrollData.Query("SELECT * FROM PRT_ConfigPayrollReport WHERE CompanyID = @c", "@c", CompanyID)
        Assert.Equal(1, t.Rows.Count)
        Dim r As DataRow = t.Rows(0)
        Return String.Join("|", {r("ReportCode"), r("ReportNameT"), r("Column11Field"), r("Column11FieldE"), r("Column11NameT"), r("Column12Field"), r("Column12FieldE"), r("Column12NameT")})
    End Function

End Class
