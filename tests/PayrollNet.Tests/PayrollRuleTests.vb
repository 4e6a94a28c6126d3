''' <summary>
''' Rules of the payroll run (from frmBeforeProcess): overtime in the withholding tax, a day
''' of absence deducted, the Lao tax brackets.
''' </summary>
Public Class PayrollRuleTests

    ''' <summary>Hours of OT1 or days of absence in the person's January 2026 timesheet.</summary>
    Friend Shared Sub SeedTimeSheet(ByVal id As Integer, ByVal code As String, ByVal column As String, ByVal value As Integer)
        Insert("PRT_TimeSheet", "PersonID", id, "PersonCode", code, "TSYear", "2026", "TSMonth", "01", "TSPeriod", "01", "StatusType", "N",
               "WorkD", 30, column, value)
    End Sub

    ' OT1 (A2) counts for tax: a twelfth of the year's tax on the regular pay, plus all the tax the
    ' month's OT adds. E001: 32,000 x 12 less 100,000, 60,000 and 9,000 = 215,000 gives 3,250 a year
    ' (270.83); the OT of 1,875 adds 5 %, 93.75. E003: 80,000 x 12 gives 73,200 (6,100); 1,750 at 20 % adds 350.
    <Fact>
    Public Sub Overtime_is_taxed_with_the_regular_pay()
        Dim e1, e3, e4 As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   InsertSetting("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", "101", "IncomeCode", "X101", "IncomeType", "A",
                                 "IncomeNameT", "I101", "IncomeNameE", "I101", "IncomeShow", 1, "IncomeCodeFix", "1", "IncomeTypeNum", 1, "IncomeTax", 1, "IncomeFix", 1)
                   e1 = SeedEmployee("E001", 30000)
                   InsertSetting("PRT_AmountFix", "PersonID", e1, "IncomeAuto", "101", "AmountMoney", 2000, "Period1", True, "PeriodMax", 1, "PeriodTotal", 1)
                   SeedTimeSheet(e1, "E001", "OT1H", 10)
                   e3 = SeedEmployee("E003", 80000)
                   SeedTimeSheet(e3, "E003", "OT1H", 3)
                   Execute("UPDATE PRT_TimeSheet SET OT1M = 30 WHERE PersonID = @p", "@p", e3)
                   ' E004's timesheet row holds overtime only; its working days are left empty.
                   e4 = SeedEmployee("E004", 30000)
                   SeedTimeSheet(e4, "E004", "OT1H", 10)
                   Execute("UPDATE PRT_TimeSheet SET WorkD = NULL WHERE PersonID = @p", "@p", e4)
                   RunPayroll("2026", 1, "01")
               End Sub)
        Dim p1 = Payment(e1, "2026", "01", "01"), p3 = Payment(e3, "2026", "01", "01"), p4 = Payment(e4, "2026", "01", "01")
        Assert.Equal({1875.0, 364.58}, {p1("A2"), p1("E5")})
        Assert.Equal({1750.0, 6450.0}, {p3("A2"), p3("E5")})
        Assert.Equal({30000.0, 1875.0}, {p4("A1"), p4("A2")})
    End Sub

    ' A day absent costs a day's pay (12,000 / 30 = 400, the company's absence rate 1) and social
    ' security is 5 % of the pay left: 11,600 x 5 % = 580. With the salary left out of the absence
    ' and leave bases (the salary item's absence and leave boxes off) and an allowance of 3,000 counted
    ' in them, a day absent and a day on leave cost a day of the allowance, 100 each (not nothing):
    ' 15,000 less 200, x 5 % = 740.
    <Theory>
    <InlineData(True, 400.0, 0.0, 580.0)>
    <InlineData(False, 100.0, 100.0, 740.0)>
    Public Sub A_day_of_absence_is_deducted_before_social_security(ByVal salaryInBase As Boolean, ByVal absence As Double, ByVal leave As Double, ByVal ssf As Double)
        Dim id As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PR_ConfigCompany SET AbsentM = 1, LeaveM = 1")
                   id = SeedEmployee("E002", 12000)
                   SeedTimeSheet(id, "E002", "AbsentD", 1)
                   If Not salaryInBase Then
                       Execute("UPDATE PR_ConfigIncome SET IncomeAB = 0, IncomeLE = 0 WHERE IncomeAuto = 'A1'")
                       InsertSetting("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", "101", "IncomeCode", "X101", "IncomeType", "A", "IncomeNameT", "I101",
                                     "IncomeNameE", "I101", "IncomeShow", 1, "IncomeCodeFix", "1", "IncomeTypeNum", 1, "IncomeTax", 1, "IncomeSSF", 1, "IncomeFix", 1,
                                     "IncomeAB", 1, "IncomeLE", 1)
                       InsertSetting("PRT_AmountFix", "PersonID", id, "IncomeAuto", "101", "AmountMoney", 3000, "Period1", True, "PeriodMax", 1, "PeriodTotal", 1)
                       Execute("UPDATE PRT_TimeSheet SET LeaveDD = 1 WHERE PersonID = @p", "@p", id)
                   End If
                   RunPayroll("2026", 1, "01")
               End Sub)
        Dim pay = Payment(id, "2026", "01", "01")
        Assert.Equal({12000.0, absence, leave, ssf}, {pay("A1"), pay("E1"), pay("E2"), pay("E7")})
    End Sub

    ' Joining or leaving within January 2026 (allowances prorated, fixed 30-day month):
    ' E004 leaves on 21 January with an allowance that starts on 11 January and runs past the
    ' period: 10 days of 3,000 / 30 = 1,000 (not the 20 days from the period start, 2,000).
    ' E005 joins on 11 January, is raised from 30,000 to 36,000 on 16 January and leaves on 21
    ' January: 10 days at 1,000 and 5 of them 200 more, 11,000 (not nothing).
    ' E006 joins on 11 January and is raised from 30,000 to 36,000 on 16 January: 21 days at 1,000
    ' and 16 of them 200 more, 24,200 (not the 5 days before the raise, 8,200).
    <Fact>
    Public Sub Joining_and_leaving_within_the_period_are_prorated()
        Dim e4, e5, e6 As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PR_ConfigPayroll SET ChkRealWD = 'N', ChkIncomeReg = 'N'")
                   InsertSetting("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", "101", "IncomeCode", "X101", "IncomeType", "A",
                                 "IncomeNameT", "I101", "IncomeNameE", "I101", "IncomeShow", 1, "IncomeCodeFix", "1", "IncomeTypeNum", 1, "IncomeTax", 1, "IncomeFix", 1, "Prorate", True)
                   e4 = SeedEmployee("E004", 30000)
                   InsertSetting("PRT_AmountFix", "PersonID", e4, "IncomeAuto", "101", "AmountMoney", 3000, "Period1", True, "PeriodMax", 1, "PeriodTotal", 1,
                                 "DateStart", New Date(2026, 1, 11), "DateEnd", New Date(2026, 12, 31))
                   Insert("PNT_Resign", "PersonID", e4, "ResignDate", New Date(2026, 1, 21), "ResignStatus", 1)
                   e5 = SeedEmployee("E005", 36000)
                   Execute("UPDATE PNT_Person SET StartDate = @d WHERE PersonID = @p", "@d", New Date(2026, 1, 11), "@p", e5)
                   Insert("PNT_ChangeSalary", "PersonID", e5, "ChangeDate", New Date(2026, 1, 16), "OldSalary", 30000, "NewSalary", 36000)
                   Insert("PNT_Resign", "PersonID", e5, "ResignDate", New Date(2026, 1, 21), "ResignStatus", 1)
                   e6 = SeedEmployee("E006", 36000)
                   Execute("UPDATE PNT_Person SET StartDate = @d WHERE PersonID = @p", "@d", New Date(2026, 1, 11), "@p", e6)
                   Insert("PNT_ChangeSalary", "PersonID", e6, "ChangeDate", New Date(2026, 1, 16), "OldSalary", 30000, "NewSalary", 36000)
                   RunPayroll("2026", 1, "01")
               End Sub)
        Assert.Equal({1000.0, 11000.0}, {Payment(e4, "2026", "01", "01")("101"), Payment(e5, "2026", "01", "01")("A1")})
        Assert.Equal(24200.0, Payment(e6, "2026", "01", "01")("A1"))
    End Sub

    ' Overtime of a joiner (customer soldato, work days per month 26 typed on the processing screen):
    ' 26,000 / 26 days / 8 hours = 125 an hour, so 10 hours of OT1 at 1.5 give 1,875.
    <Fact>
    Public Sub Overtime_of_a_joiner_is_paid_at_the_rate_of_the_typed_work_days()
        Dim id As Integer
        Try
            Ui.Run(Sub()
                       StartBehindLicence(1)
                       ChkCust = "soldato"
                       id = SeedEmployee("E001", 26000)
                       Execute("UPDATE PNT_Person SET StartDate = @d WHERE PersonID = @p", "@d", New Date(2026, 1, 11), "@p", id)
                       SeedTimeSheet(id, "E001", "OT1H", 10)
                       Checked(Sub()
                                   DirectCast(FMain, frmMainCyber).MenuItem69.PerformClick()
                                   Dim before As frmBeforeProcess = FMain.MdiChildren.OfType(Of frmBeforeProcess)().Last()
                                   before.cmbYear.Text = "2026"
                                   before.cmbMonth.SelectedIndex = 0
                                   before.cmbPeriod.Text = "01"
                                   before.Button3.PerformClick()
                                   WhenShown(Of frmProcess)(Sub(f)
                                                                f.WDTK.Value = 26
                                                                f.btnOK.PerformClick()
                                                                f.Close()
                                                            End Sub)
                                   before.btnProcess.PerformClick()
                               End Sub)
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.Equal(1875.0, Payment(id, "2026", "01", "01")("A2"))
    End Sub

    ' Lao tax (customer lao aerowork) on the company's tax table: a month's taxable pay of 400,000
    ' lies in the third bracket (300,000 to 500,000 at 10 %): 100,000 x 10 % plus the 7,500 of the
    ' second bracket, 17,500.
    <Fact>
    Public Sub Lao_tax_above_the_second_bracket_takes_the_third()
        Dim id As Integer
        Try
            Ui.Run(Sub()
                       StartBehindLicence(1)
                       ChkCust = "lao aerowork"
                       id = SeedEmployee("E001", 400000)
                       RunPayroll("2026", 1, "01")
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.Equal(17500.0, Payment(id, "2026", "01", "01")("E5"))
    End Sub

End Class
