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
               End Sub)
        Dim pay = Payment(id, "2026", "01", "01")
        Assert.True(pay.ContainsKey("E8"), "no fund deduction; messages: " & String.Join(" / ", Messages))
        Assert.Equal(1500, pay("E8"))
        Assert.Equal(2100, pay("A22"))
    End Sub

End Class
