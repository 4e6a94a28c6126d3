''' <summary>Provident fund by years of service (C_ProcessSalary.LoadAgePovident / LoadAgePovidentCom) in the payroll run.</summary>
Public Class ProvidentAgeTests

    ' Fund rates by work age counted from the start date, bands "less than" 5 and 10 years (employee 2 %
    ' then 5 %, company 3 % then 7 %), saved as frmConfigProvidentF saves them; an employee who started
    ' on 1 January 2020 has 6 years at the end of January 2026, the second band: 5 % and 7 % of 30,000.
    <Fact>
    Public Sub An_employee_in_the_second_service_band_pays_and_gets_that_bands_rates()
        Dim id As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("UPDATE PR_ConfigProvidentFund SET ProvidentFType = 'S', ProvidentFDate = 'S', PAge1 = 5, PFF1 = 3, PFT1 = 2, " &
                           "PAge2 = 10, PFF2 = 7, PFT2 = 5 WHERE ID_Company = @c", "@c", 1)
                   id = SeedEmployee("E001", 30000)
                   ' The employee screen's "calculated by work age" for both sides.
                   Execute("UPDATE PRT_DataPay SET ChkPF = 1, PFEmpCal = 'Y', PFComCal = 'Y' WHERE PersonID = @p", "@p", id)
                   RunPayroll("2026", 1, "01")
                   ' Then the first tier capped at 20,000 on both sides (both tiers P, so the rate
                   ' stays), and a special period (11, set up for January) that pays only a bonus of
                   ' 30,000 counted for the fund. The second band is widened, as a special period
                   ' counts service up to today.
                   Execute("UPDATE PR_ConfigProvidentFund SET M12 = 20000, MC12 = 20000, PAge2 = 100 WHERE ID_Company = @c", "@c", 1)
                   Insert("PR_ConfigSetPeriod", "ID_Company", 1, "SetPeriodYear", "2026", "SetPeriodMonth", "01", "SetPeriodPeriod", "11",
                          "SetPeriodDateStart", New Date(2026, 1, 1), "SetPeriodDateEnd", New Date(2026, 1, 31), "setperioddatepay", New Date(2026, 1, 31), "SetPeriodSpecial", 1)
                   InsertSetting("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", "303", "IncomeCode", "X303", "IncomeType", "A", "IncomeNameT", "โบนัส",
                                 "IncomeNameE", "Bonus", "IncomeShow", 1, "IncomeCodeFix", "1", "IncomeTypeNum", 1, "IncomeTax", 1, "IncomePF", 1)
                   Execute("UPDATE PRT_DataPay SET PeriodSP = 1 WHERE PersonID = @p", "@p", id)
                   Insert("PRT_Amount", "PersonID", id, "AmountYear", "2026", "AmountMonth", "01", "AmountPeriod", "11", "IncomeAuto", "303", "AmountMoney", 30000)
                   RunPayroll("2026", 1, "11")
                   ' Then, for February, the first tier of each side a condition (3 % for the
                   ' employee, 4 % for the company) and the second still P.
                   Execute("UPDATE PR_ConfigProvidentFund SET BType1 = 'C', Cond1 = 3, BTypeC1 = 'C', CondC1 = 4 WHERE ID_Company = @c", "@c", 1)
                   Execute("UPDATE PRT_DataPay SET PeriodSP = 0 WHERE PersonID = @p", "@p", id)
                   RunPayroll("2026", 2, "01")
               End Sub)
        Dim pay = Payment(id, "2026", "01", "01")
        Assert.True(pay.ContainsKey("E8"), "no fund deduction; messages: " & String.Join(" / ", Messages))
        Assert.Equal(1500, pay("E8"))
        Assert.Equal(2100, pay("A22"))
        ' The bonus pays 5 % and 7 % of all of it: the 20,000 up to the cap and the 10,000 above.
        Dim special = Payment(id, "2026", "01", "11")
        Assert.Equal({30000.0, 1500.0, 2100.0}, {special("303"), special("E8"), special("A22")})
        ' The condition rate takes the 20,000 up to the cap, the band's rate the 10,000 above:
        ' 600 + 500 and 800 + 700 (not the condition rate on all 30,000 and the excess again).
        Dim february = Payment(id, "2026", "02", "01")
        Assert.Equal({1100.0, 1500.0}, {february("E8"), february("A22")})
    End Sub

End Class
