''' <summary>
''' A new database (db/schema.sql with its seed) plus the employee rows the HR program writes: the
''' company settings screens from the menu, the payroll run, the resigned-staff screens and the pull of
''' the time-attendance system's data.
''' </summary>
Public Class NewDatabaseTests

    ''' <summary>
    ''' An employee as the HR program writes one (README): PNT_Person, PNT_PersonDetail and PRT_DataPay with
    ''' the values it sets (0 in PRT_DataPay's other number columns but the bank's, the default 1); the other code columns and the flags of
    ''' PNT_Person take the schema's defaults; without numbers, only PersonID and Period1 in PRT_DataPay. The new PersonID.
    ''' </summary>
    Private Shared Function HrEmployee(ByVal code As String, ByVal salary As Double, ByVal resignStatus As Integer, Optional ByVal numbers As Boolean = True) As Integer
        Insert("PNT_Person", "PersonCode", code, "InitialID", 1, "FnameT", "สมชาย", "LnameT", "ใจดี", "FnameE", "Somchai", "LnameE", "Jaidee",
               "CompanyID", 1, "EmpTypeID", 1, "PositionID", 1, "LevelID", 1, "Cmb1ID", 1, "Cmb2ID", 1, "Cmb3ID", 1, "Cmb4ID", 1, "Cmb5ID", 1, "Cmb6ID", 1,
               "Salary", salary, "TypeProcessSalary", "M", "StartDate", New Date(2020, 1, 1), "ResignStatus", resignStatus,
               "IdentityID", "1234567890123", "SSFID", "1234567890123")
        Dim id As Integer = CInt(Query("SELECT PersonID FROM PNT_Person WHERE PersonCode = @c", "@c", code).Rows(0)(0))
        Insert("PNT_PersonDetail", "PersonID", id)
        If Not numbers Then
            Insert("PRT_DataPay", "PersonID", id, "Period1", True)
            Return id
        End If
        InsertSetting("PRT_DataPay", "PersonID", id, "Period1", True, "ChkTax", True, "ChkSSF", True, "AccountNO", "1234567890",
               "TotalPeriod", "1", "MaxPeriod", "1", "MonthProcess", 30, "HourMProcess", 8, "BranchSSFID", "000000", "BankNameID", 1)
        Return id
    End Function

    ' The menu's company settings open the calculation settings with the tax, fund and rounding
    ' screens beside them; the tax screen saves a changed personal allowance (Edit, Save).
    <Fact>
    Public Sub Company_settings_open_the_settings_screens_and_the_tax_screen_saves()
        Dim open As New List(Of String)
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Checked(Sub()
                               m.MenuItem8.PerformClick()
                               Application.DoEvents()
                               open.AddRange(m.MdiChildren.Select(Function(f) f.GetType().Name))
                               Dim tax = m.MdiChildren.OfType(Of frmConfigTax)().Single()
                               EmployeeTests.ClickToolbar(tax.tlbMenubar, 1)
                               Dim page As Control = tax.txtPerson
                               Do Until TypeOf page Is TabPage
                                   page = page.Parent
                               Loop
                               tax.TabControl1.SelectedTab = page ' the allowances' tab
                               Application.DoEvents()
                               tax.txtPerson.Text = "70000"
                               tax.txtPerson.DataBindings("Text").WriteValue() ' leaving the box
                               EmployeeTests.ClickToolbar(tax.tlbMenubar, 3)
                           End Sub)
               End Sub)
        Assert.Equal({"frmConfigProvidentF", "frmConfigRound", "frmConfigTax", "frmtoolsconfig"}, open.OrderBy(Function(n) n).ToArray())
        Assert.Equal({CStr(Msg(3))}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal(70000.0, CDbl(Query("SELECT Person FROM PR_ConfigReduce WHERE ID_Company = 1").Rows(0)(0)))
    End Sub

    ' On the tax screen a changed personal allowance is cancelled (Edit, Cancel); the next Edit, Save
    ' keeps the allowance as it was (the cancelled value stayed in the bound row and was saved).
    <Fact>
    Public Sub Company_settings_tax_screen_cancel_drops_the_change()
        Dim before As Double, shown As String = Nothing
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   before = CDbl(Query("SELECT Person FROM PR_ConfigReduce WHERE ID_Company = 1").Rows(0)(0))
                   Checked(Sub()
                               m.MenuItem8.PerformClick()
                               Application.DoEvents()
                               Dim tax = m.MdiChildren.OfType(Of frmConfigTax)().Single()
                               EmployeeTests.ClickToolbar(tax.tlbMenubar, 1)
                               Dim page As Control = tax.txtPerson
                               Do Until TypeOf page Is TabPage
                                   page = page.Parent
                               Loop
                               tax.TabControl1.SelectedTab = page ' the allowances' tab
                               Application.DoEvents()
                               tax.txtPerson.Text = "70000"
                               tax.txtPerson.DataBindings("Text").WriteValue() ' leaving the box
                               EmployeeTests.ClickToolbar(tax.tlbMenubar, 4)
                               EmployeeTests.ClickToolbar(tax.tlbMenubar, 1)
                               EmployeeTests.ClickToolbar(tax.tlbMenubar, 3)
                               shown = tax.txtPerson.Text
                           End Sub)
               End Sub)
        Assert.Equal({CStr(Msg(3))}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal(before, CDbl(Query("SELECT Person FROM PR_ConfigReduce WHERE ID_Company = 1").Rows(0)(0)))
        Assert.Equal(before, Val(shown.Replace(",", "")))
    End Sub

    ' The calculation settings: only the fund's option changed (every period to month end) and saved logs the fund's change alone.
    <Fact>
    Public Sub Company_settings_log_a_changed_fund_option()
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Checked(Sub()
                               m.MenuItem8.PerformClick()
                               Application.DoEvents()
                               Dim cal = m.MdiChildren.OfType(Of frmtoolsconfig)().Single()
                               EmployeeTests.ClickToolbar(cal.tlbMenubar, 1)
                               cal.rbPF_CalMonth.Checked = True
                               EmployeeTests.ClickToolbar(cal.tlbMenubar, 3)
                           End Sub)
               End Sub)
        Dim logs = Query("SELECT EditType, NewValue FROM PRT_LogFile WHERE EditType LIKE 'แก้ไขการตั้งค่าการคิด%'").Rows.Cast(Of DataRow)()
        Assert.Equal({"แก้ไขการตั้งค่าการคิดกองทุน ตั้งค่ากองทุน คิดงวดสิ้นเดือน"}, logs.Select(Function(r) r(0) & " " & r(1)).ToArray())
    End Sub

    ' The employee record on rows that leave every flag and code column to the schema's defaults: the employee screen
    ' opens on the employee and saves (with NULL there its Load stopped half done and Save failed).
    <Fact>
    Public Sub Employee_screen_opens_and_saves_an_employee_with_the_schema_defaults()
        Dim code As String = Nothing
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   HrEmployee("E001", 30000, 1, numbers:=False)
                   Checked(Sub()
                               m.MenuItem2.PerformClick()
                               Application.DoEvents()
                               Dim f = m.MdiChildren.OfType(Of frmPersonDetail)().Single()
                               code = f.txtPersonCode.Text
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                           End Sub)
               End Sub)
        Assert.Equal("E001", code)
        Assert.Equal({CStr(Tmsg.บันทึกข้อมูลเรียบร้อย)}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
    End Sub

    ' The payroll run on the seed alone: 30,000 a month pays 750 social security and 170.83 tax a month.
    <Fact>
    Public Sub A_period_is_processed_on_the_seed_with_tax_and_social_security()
        Dim id As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   id = HrEmployee("E001", 30000, 1)
                   RunPayroll("2026", 1, "01")
               End Sub)
        Dim pay = Payment(id, "2026", "01", "01")
        Assert.True(pay.ContainsKey("E7"), "no social security; messages: " & String.Join(" / ", Messages))
        Assert.Equal(750, pay("E7"))
        Assert.Equal(170.83, pay("E5"))
    End Sub

    ' The resigned-staff screen of each window (Cyber MenuItem132, Eco PR1_2) opens on the
    ' resigned employee, with the salary shown (the seed's ZVSA right).
    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    Public Sub Resigned_staff_screen_opens_on_the_resigned_employee(ByVal edition As Integer)
        Dim code As String = Nothing, salaryShown As Boolean
        Ui.Run(Sub()
                   Dim m As Form = StartBehindLicence(edition)
                   HrEmployee("E009", 30000, 0)
                   Checked(Sub()
                               If edition = 1 Then
                                   DirectCast(m, frmMainCyber).MenuItem132.PerformClick()
                               Else
                                   DirectCast(m, frmMainEco).PR1_2.PerformClick()
                               End If
                               Application.DoEvents()
                               Dim f As Form = m.MdiChildren.Single(Function(c) TypeOf c Is frmPersonDetailOut OrElse TypeOf c Is frmPersonDetailOut_Smart)
                               code = f.Controls.Find("txtPersonCode", True)(0).Text
                               salaryShown = f.Controls.Find("gbSalary", True)(0).Visible
                           End Sub)
               End Sub)
        Assert.Equal("E009", code)
        Assert.True(salaryShown)
    End Sub

    ' ดึงข้อมูล copies the time system's rows of the period (TAP_TimeSheet) into the payroll's.
    <Fact>
    Public Sub Time_data_is_pulled_from_the_time_attendance_rows()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = HrEmployee("E001", 30000, 1)
                   Insert("TAP_TimeSheet", "PersonID", id, "TSYear", "2026", "TSMonth", "1", "TSPeriod", "1", "StatusType", "N",
                          "WorkD", 20, "AbsentD", 1, "OT1N_H", 2, "OT1N_M", 30, "SDate", New Date(2026, 1, 1), "TDate", New Date(2026, 1, 31))
                   Ui.Answer = DialogResult.Yes
                   Try
                       Checked(Sub()
                                   m.MenuItem68.PerformClick()
                                   Application.DoEvents()
                                   Dim f = m.MdiChildren.OfType(Of frmTimeSheet)().Single()
                                   f.cmbYear.Text = "2026"
                                   f.cmbMonth.SelectedIndex = 0
                                   f.cmbPeriod.Text = "01"
                                   f.rdiAll.PerformClick()
                                   f.btnInsert.PerformClick()
                               End Sub)
                   Finally
                       Ui.Answer = DialogResult.OK
                   End Try
               End Sub)
        Dim t = Query("SELECT WorkD, AbsentD, OT1H, OT1M FROM PRT_TimeSheet WHERE PersonID = @p AND TSYear = '2026' AND TSMonth = '01' AND TSPeriod = '01'", "@p", id)
        Assert.True(t.Rows.Count = 1, "no time row; messages: " & String.Join(" / ", Messages))
        Assert.Equal({20.0, 1.0, 2.0, 30.0}, t.Rows(0).ItemArray.Select(Function(v) CDbl(v)).ToArray())
    End Sub

    ' The time data, ลบข้อมูล: by employee code, the delete takes the codes as the screen shows them (text, so E001
    ' to E001 is one employee); with neither a range nor a list of codes it deletes nothing.
    <Fact>
    Public Sub Time_data_delete_by_employee_takes_only_the_codes_given()
        Dim left1 As String() = Nothing, left2 As String() = Nothing
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   For Each code In {"E001", "E002"}
                       Insert("TAP_TimeSheet", "PersonID", HrEmployee(code, 30000, 1), "TSYear", "2026", "TSMonth", "1", "TSPeriod", "1", "StatusType", "N",
                              "WorkD", 20, "SDate", New Date(2026, 1, 1), "TDate", New Date(2026, 1, 31))
                   Next
                   Ui.Answer = DialogResult.Yes
                   Try
                       Checked(Sub()
                                   m.MenuItem68.PerformClick()
                                   Application.DoEvents()
                                   Dim f = m.MdiChildren.OfType(Of frmTimeSheet)().Single()
                                   f.cmbYear.Text = "2026"
                                   f.cmbMonth.SelectedIndex = 0
                                   f.cmbPeriod.Text = "01"
                                   f.rdiAll.PerformClick()
                                   f.btnInsert.PerformClick()
                                   Ui.Answer = DialogResult.OK
                                   f.rdiPerson.PerformClick()
                                   f.Button1.PerformClick()
                                   left1 = TimeRows()
                                   f.txtPerson1.Text = "E001"
                                   f.txtPerson2.Text = "E001"
                                   f.Button1.PerformClick()
                                   left2 = TimeRows()
                               End Sub)
                   Finally
                       Ui.Answer = DialogResult.OK
                   End Try
               End Sub)
        Assert.Equal({"E001", "E002"}, left1)
        Assert.Equal({"E002"}, left2)
    End Sub

    ''' <summary>The codes of the employees with a time row of period 01/01/2026.</summary>
    Private Shared Function TimeRows() As String()
        Return Query("SELECT p.PersonCode FROM PRT_TimeSheet t JOIN PNT_Person p ON p.PersonID = t.PersonID " &
                     "WHERE t.TSYear = '2026' AND t.TSMonth = '01' AND t.TSPeriod = '01' ORDER BY p.PersonCode").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray()
    End Function

End Class
