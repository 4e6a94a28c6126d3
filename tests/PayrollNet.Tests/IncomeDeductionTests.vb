Imports System.IO
Imports System.Reflection

''' <summary>
''' Income and deductions of a period through their screens: the by-employee tab of frmAllowExp, the
''' deductions from the loan system (frmImportLoan) and from the web (frmImportInDe), the house rent
''' (frmCalRentHouse), and the two income/deduction exports run twice from one window.
''' </summary>
Public Class IncomeDeductionTests

    ''' <summary>Picks a row of a multi-column combo and closes its list, as a user does.</summary>
    Private Shared Sub Pick(ByVal mcc As Janus.Windows.GridEX.EditControls.MultiColumnCombo, ByVal index As Integer)
        Dim combo As ComboBox = mcc.Controls.OfType(Of ComboBox)().Single()
        combo.SelectedIndex = index
        GetType(ComboBox).GetMethod("OnDropDownClosed", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(combo, New Object() {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Private Shared Sub Item(ByVal code As String, ByVal name As String, Optional ByVal fix As Integer = 0)
        InsertSetting("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", code, "IncomeCode", code, "IncomeType", code.Substring(0, 1), "IncomeNameT", name,
                      "IncomeNameE", name, "IncomeShow", 1, "IncomeCodeFix", "1", "IncomeFix", fix, "IncomeID", 100)
    End Sub

    ' One-period income/deductions, tab by employee: year, month and period, "!" lists the period's employees, the second
    ' one chosen, แสดง lists the seed's items, Edit, an income and a deduction entered, Save: PRT_Amount
    ' holds both rows of that employee and period.
    <Fact>
    Public Sub Items_entered_for_the_chosen_employee_are_saved()
        Dim id As Integer, items As String = ""
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   SeedEmployee("E001", 20000)
                   id = SeedEmployee("E002", 30000)
                   Checked(Sub()
                               m.MenuItem16.PerformClick()
                               Dim f As frmAllowExp = m.MdiChildren.OfType(Of frmAllowExp)().Single()
                               f.TabControl1.SelectedIndex = 1
                               f.cmbYear2.Text = "2026"
                               f.df.SelectedIndex = 2
                               f.cmbPeriod2.Text = "01"
                               f.Button2.PerformClick()
                               Pick(f.cmbPerson32, 1)
                               f.btnShow2.PerformClick()
                               items = String.Join(",", f.GridEX2.GetRows().Select(Function(r) r.Cells("IncomeAuto").Value & ""))
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.GridEX2.MoveTo(0)
                               f.GridEX2.SetValue("AmountMoney", 800)
                               f.GridEX2.MoveTo(1)
                               f.GridEX2.SetValue("AmountMoney", 150)
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal("301,302", items)
        Assert.Equal("301:800:01:03:2026,302:150:01:03:2026", EmployeeTests.Values("SELECT IncomeAuto + ':' + CAST(AmountMoney AS varchar(20)) + ':' + AmountPeriod + ':' + AmountMonth + ':' + AmountYear FROM PRT_Amount WHERE PersonID = @p0 ORDER BY IncomeAuto", id))
        Assert.Equal("2", EmployeeTests.Values("SELECT COUNT(*) FROM PRT_Amount"))
    End Sub

    ' A loan with instalments in March and April; March period 01 chosen, Edit, the loan
    ' deduction item chosen (the seed's 302), ดึงข้อมูล shows March's instalment, โอนข้อมูล (net) writes it to
    ' PRT_Amount and marks that instalment paid.
    <Fact>
    Public Sub Loan_instalment_of_the_period_is_pulled_and_transferred()
        Dim id As Integer, shown As String = ""
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 20000)
                   Insert("WFP_PersonLoan", "Person_ID", id, "Loan_Code", "L01", "LoanPay_Period", 2, "LoanPay_Money", 2000, "Loan_Request", 2000, "CompanyID", 1)
                   Dim loan = Query("SELECT PersonLoan_ID FROM WFP_PersonLoan").Rows(0)(0)
                   For Each d As Date In {New Date(2026, 3, 25), New Date(2026, 4, 25)}
                       Insert("WFP_PersonLoanDetail", "PersonLoan_ID", loan, "PayDate", d, "PayLoan", 900, "PayCharge", 100, "PayAmount", 1000,
                              "PayRemain", If(d.Month = 3, 1000, 0), "StatusPayComplete", False, "StatusPayPeriod", False, "CompanyID", 1)
                   Next
                   Checked(Sub()
                               m.MenuItem125.PerformClick()
                               Dim f As frmImportLoan = m.MdiChildren.OfType(Of frmImportLoan)().Single()
                               f.ccmYear1.Value = New Date(2026, 3, 1)
                               f.cmbMonth.SelectedIndex = 2
                               f.cmbPeriod.Text = "01"
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               Pick(f.mccPayType, 0)
                               f.btnInsert.PerformClick()
                               shown = String.Join(",", f.GridEX1.GetRows().Select(Function(r) r.Cells("PersonCode").Value & ":" & r.Cells("PayAmount").Value))
                               f.chkNetLoan.Checked = True
                               f.Button2.PerformClick()
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal("E001:1000", shown)
        Assert.Equal("302:1000:01:03:2026", EmployeeTests.Values("SELECT IncomeAuto + ':' + CAST(AmountMoney AS varchar(20)) + ':' + AmountPeriod + ':' + AmountMonth + ':' + AmountYear FROM PRT_Amount WHERE PersonID = @p0", id))
        Assert.Equal("True,False", EmployeeTests.Values("SELECT StatusPayComplete FROM WFP_PersonLoanDetail ORDER BY PayDate"))
    End Sub

    ' Two web claims of March of one pay type; period chosen, Edit, the pay type chosen,
    ' ดึงข้อมูล lists their sum, the deduction item chosen (the seed's 302), โอนข้อมูล answered Yes: PRT_Amount.
    ' A late claim pulled and transferred again replaces the amount, and the run deducts it.
    <Fact>
    Public Sub Web_deductions_of_the_period_are_transferred()
        Dim id As Integer, shown As New List(Of String), rows As String = ""
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 20000)
                   Insert("PRM_TanaPayType", "PayTypeID", "W", "PayTypeNameT", "เบิกค่ารักษา", "PayTypeNameE", "Medical")
                   For Each amount As Double In {300, 450}
                       Insert("PR_TanaInvoice", "PersonID", id, "CompanyID", 1, "InvoiceDate", New Date(2026, 3, 10), "Monney", amount, "PayTypeID", "W", "StatusDel", False)
                   Next
                   Ui.Answer = DialogResult.Yes
                   Try
                       Checked(Sub()
                                   m.MenuItem98.PerformClick()
                                   Dim f As frmImportInDe = m.MdiChildren.OfType(Of frmImportInDe)().Single()
                                   f.ccmYear1.Value = New Date(2026, 3, 1)
                                   f.cmbMonth.SelectedIndex = 2
                                   f.cmbPeriod.Text = "01"
                                   EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                                   Pick(f.mccPaytypetana, 0)
                                   For Each late As Double In {0, 100}
                                       If late > 0 Then Insert("PR_TanaInvoice", "PersonID", id, "CompanyID", 1, "InvoiceDate", New Date(2026, 3, 20), "Monney", late, "PayTypeID", "W", "StatusDel", False)
                                       f.btnInsert.PerformClick()
                                       shown.Add(String.Join(",", f.GridEX1.GetRows().Select(Function(r) r.Cells("PersonCode").Value & ":" & r.Cells("InDeAmount").Value)))
                                       Pick(f.mccPayType, 0)
                                       f.Button2.PerformClick()
                                       If late = 0 Then rows = EmployeeTests.Values("SELECT IncomeAuto + ':' + CAST(AmountMoney AS varchar(20)) + ':' + AmountPeriod + ':' + AmountMonth + ':' + AmountYear FROM PRT_Amount WHERE PersonID = @p0", id)
                                   Next
                                   f.Close()
                               End Sub)
                   Finally
                       Ui.Answer = DialogResult.OK
                   End Try
                   RunPayroll("2026", 3, "01")
               End Sub)
        Assert.Equal({"E001:750", "E001:850"}, shown.ToArray())
        Assert.Equal("302:750:01:03:2026", rows)
        Assert.Equal("302:850:01:03:2026", EmployeeTests.Values("SELECT IncomeAuto + ':' + CAST(AmountMoney AS varchar(20)) + ':' + AmountPeriod + ':' + AmountMonth + ':' + AmountYear FROM PRT_Amount WHERE PersonID = @p0", id))
        Assert.Equal(850, Payment(id, "2026", "03", "01")("302"))
    End Sub

    ' The loan deductions brought over, not net and no interest item: the instalment of 1,000 (900 loan, 100 interest) transferred
    ' with neither เงินกู้สุทธิ nor เงินต้น รวมดอกเบี้ย ticked and no interest item chosen is written whole.
    <Fact>
    Public Sub Loan_instalment_without_an_interest_item_is_transferred_whole()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 20000)
                   Insert("WFP_PersonLoan", "Person_ID", id, "Loan_Code", "L01", "LoanPay_Period", 1, "LoanPay_Money", 1000, "Loan_Request", 1000, "CompanyID", 1)
                   Insert("WFP_PersonLoanDetail", "PersonLoan_ID", Query("SELECT PersonLoan_ID FROM WFP_PersonLoan").Rows(0)(0), "PayDate", New Date(2026, 3, 25), "PayLoan", 900,
                          "PayCharge", 100, "PayAmount", 1000, "PayRemain", 0, "StatusPayComplete", False, "StatusPayPeriod", False, "CompanyID", 1)
                   Checked(Sub()
                               m.MenuItem125.PerformClick()
                               Dim f As frmImportLoan = m.MdiChildren.OfType(Of frmImportLoan)().Single()
                               f.ccmYear1.Value = New Date(2026, 3, 1)
                               f.cmbMonth.SelectedIndex = 2
                               f.cmbPeriod.Text = "01"
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               Pick(f.mccPayType, 0)
                               f.btnInsert.PerformClick()
                               f.chkNetLoan.Checked = False
                               f.chkInt.Checked = False
                               f.Button2.PerformClick()
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal("302:1000", EmployeeTests.Values("SELECT IncomeAuto + ':' + CAST(AmountMoney AS varchar(20)) FROM PRT_Amount WHERE PersonID = @p0", id))
    End Sub

    ' The web claims brought over, a second employee: E001's claim transferred, then E002's claim of the same period pulled
    ' and transferred: E002's amount is written beside E001's.
    <Fact>
    Public Sub Web_deduction_of_another_employee_is_transferred_beside_one_already_there()
        Dim first, second As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   first = SeedEmployee("E001", 20000)
                   second = SeedEmployee("E002", 20000)
                   Insert("PRM_TanaPayType", "PayTypeID", "W", "PayTypeNameT", "เบิกค่ารักษา", "PayTypeNameE", "Medical")
                   Insert("PR_TanaInvoice", "PersonID", first, "CompanyID", 1, "InvoiceDate", New Date(2026, 3, 10), "Monney", 300, "PayTypeID", "W", "StatusDel", False)
                   Ui.Answer = DialogResult.Yes
                   Try
                       Checked(Sub()
                                   m.MenuItem98.PerformClick()
                                   Dim f As frmImportInDe = m.MdiChildren.OfType(Of frmImportInDe)().Single()
                                   f.ccmYear1.Value = New Date(2026, 3, 1)
                                   f.cmbMonth.SelectedIndex = 2
                                   f.cmbPeriod.Text = "01"
                                   EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                                   Pick(f.mccPaytypetana, 0)
                                   For Each who As Integer In {first, second}
                                       If who = second Then Insert("PR_TanaInvoice", "PersonID", second, "CompanyID", 1, "InvoiceDate", New Date(2026, 3, 12), "Monney", 450, "PayTypeID", "W", "StatusDel", False)
                                       f.btnInsert.PerformClick()
                                       Pick(f.mccPayType, 0)
                                       f.Button2.PerformClick()
                                   Next
                                   f.Close()
                               End Sub)
                   Finally
                       Ui.Answer = DialogResult.OK
                   End Try
               End Sub)
        Assert.Equal("302:300", EmployeeTests.Values("SELECT IncomeAuto + ':' + CAST(AmountMoney AS varchar(20)) FROM PRT_Amount WHERE PersonID = @p0", first))
        Assert.Equal("302:450", EmployeeTests.Values("SELECT IncomeAuto + ':' + CAST(AmountMoney AS varchar(20)) FROM PRT_Amount WHERE PersonID = @p0", second))
    End Sub

    ' Rent 10 % of the new salary (between 500 and 3,000) for the unit; a salary change
    ' in March; range and period 1 chosen, ประมวลผล computes 2,000, โอน (ตกลง, Yes) makes it the
    ' employee's recurring income with its history.
    <Fact>
    Public Sub House_rent_is_computed_and_transferred_to_recurring_income()
        Dim id As Integer, computed As String = ""
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 20000)
                   Item("A40", "ค่าเช่าบ้าน", 1)
                   Insert("PRT_FixRentHouse", "ID_Company", 1, "CMB3ID", 1, "IncomeAuto", "A40", "PercentCal", 10, "MinimumAmount", 500, "MaximumAmount", 3000)
                   Insert("PNT_ChangeSalary", "PersonID", id, "ChangeDate", New Date(2026, 3, 5), "OldSalary", 18000, "NewSalary", 20000)
                   Ui.Answer = DialogResult.Yes
                   Try
                       Checked(Sub()
                                   m.MenuItem392.PerformClick()
                                   Dim f As frmCalRentHouse = m.MdiChildren.OfType(Of frmCalRentHouse)().Single()
                                   f.StartRec.Value = New Date(2026, 3, 1)
                                   f.EndRec.Value = New Date(2026, 3, 31)
                                   f.chkPeriod1.Checked = True
                                   f.Button1.PerformClick()
                                   computed = EmployeeTests.Values("SELECT IncomeAuto + ':' + CAST(AmountMoney AS varchar(20)) FROM PRT_TmpRentHouse WHERE PersonID = @p0", id)
                                   f.Button3.PerformClick()
                                   f.DateEnd.Value = New Date(2026, 12, 31)
                                   f.BtnOK.PerformClick()
                                   f.Close()
                               End Sub)
                   Finally
                       Ui.Answer = DialogResult.OK
                   End Try
               End Sub)
        Assert.Equal("A40:2000", computed)
        Assert.Equal("A40:2000:1", EmployeeTests.Values("SELECT IncomeAuto + ':' + CAST(AmountMoney AS varchar(20)) + ':' + CAST(Period1 AS varchar(5)) FROM PRT_AmountFix WHERE PersonID = @p0", id))
        Assert.Equal("A40:2000", EmployeeTests.Values("SELECT IncomeAuto + ':' + CAST(AmountAllw AS varchar(20)) FROM PRT_HistoryAllwance WHERE PersonID = @p0", id))
    End Sub

    ' The income/deduction exports (MenuItem12 and MenuItem117): both exports run twice from one window; each workbook has every
    ' item column once and the employee's amount under it.
    <Fact>
    Public Sub Both_exports_write_the_amounts_twice_in_a_row()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "payrollnet-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", dir)
        Try
            Ui.Run(Sub()
                       Dim m As frmMainCyber = StartBehindLicence(1)
                       Dim id As Integer = SeedEmployee("E001", 30000)
                       Execute("UPDATE TAM_SETUPCompany SET Name_Special1 = 'S1', Name_Special2 = 'S2', Name_Special3 = 'S3' WHERE ID_Company = 1")
                       Insert("TAP_DataTime", "PersonID", id)
                       Insert("PRT_AmountFix", "PersonID", id, "IncomeAuto", "A5", "AmountMoney", 700)
                       Insert("PRT_Amount", "PersonID", id, "AmountPeriod", "01", "AmountMonth", "01", "AmountYear", "2026", "IncomeAuto", "A5", "AmountMoney", 1200)
                       Checked(Sub()
                                   m.MenuItem12.Enabled = True
                                   m.MenuItem12.PerformClick()
                                   Dim fix As frmExportAllowExpFix = m.MdiChildren.OfType(Of frmExportAllowExpFix)().Single()
                                   fix.Button3.PerformClick()
                                   fix.Button5.PerformClick()
                                   fix.Button8.PerformClick()
                                   fix.Button8.PerformClick()
                                   fix.Close()
                                   m.MenuItem117.Enabled = True
                                   m.MenuItem117.PerformClick()
                                   Dim emp As frmExportAllowExpEmp = m.MdiChildren.OfType(Of frmExportAllowExpEmp)().Single()
                                   GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(emp.GridEX1, {EventArgs.Empty})
                                   emp.cbbMonth.SelectedIndex = 0
                                   emp.cbbPeriod.SelectedIndex = 0
                                   emp.CalendarCombo1.Value = New Date(2026, 1, 1)
                                   emp.Button8.PerformClick()
                                   emp.Button8.PerformClick()
                                   emp.Close()
                               End Sub)
                   End Sub)
        Finally
            Environment.SetEnvironmentVariable("PAYROLLNET_EXCEL_DIR", Nothing)
        End Try
        Dim files As String() = If(Directory.Exists(dir), Directory.GetFiles(dir, "*.xlsx").OrderBy(Function(f) f).ToArray(), New String() {})
        Assert.True(files.Length = 4, files.Length & " workbooks; messages: " & String.Join(" / ", Messages))
        For i As Integer = 0 To 3
            Using book As New ClosedXML.Excel.XLWorkbook(files(i))
                Dim sheet = book.Worksheet(1)
                Dim first As Integer = If(i < 2, 45, 17)
                Assert.Equal("ค่าล่วงเวลา 4", sheet.Cell(1, first).GetString())
                Assert.True(sheet.Cell(1, first + 1).IsEmpty(), "item header repeated in workbook " & (i + 1))
                Assert.Equal(If(i < 2, 700.0, 1200.0), sheet.Cell(2, first).GetDouble())
            End Using
        Next
    End Sub

End Class
