Imports System.Reflection

''' <summary>Compensation on leaving by years of service (frmCompensate, Cyber MenuItem21).</summary>
Public Class CompensateTests

    ''' <summary>
    ''' The compensation settings of the company (the screen that keeps them is not in this source):
    ''' bands of years of service to days of pay (band 1 from D1 days, the others from Dn years, up to Yn years),
    ''' living allowance 7,000 a year, social security 5 %, tax 0 % to 150,000 and 10 % above.
    ''' </summary>
    Private Shared Sub SeedCompensateSettings()
        InsertSetting("PR_ConfigContribution", "ID_Company", 1,
                      "D1", 120, "Y1", 1, "M1", 30, "D2", 1, "Y2", 3, "M2", 90, "D3", 3, "Y3", 6, "M3", 180,
                      "D4", 6, "Y4", 10, "M4", 240, "D5", 10, "Y5", 20, "M5", 300, "D6", 20, "Y6", 99, "M6", 400,
                      "ConF1", 1, "ConT1", 150000, "ConC1", 0, "ConF2", 150001, "ConT2", 0, "ConC2", 10,
                      "ConPayContribution", 5000, "ConPayFrist", 7000, "ConPaySec", 5)
    End Sub

    ' The compensation on leaving. A resigned monthly employee of 6 years (30,000 a month, 30 days a month) gets band 4:
    ' 240 days at 1,000 a day = 240,000, nothing withheld for a resignation; less 6 × 7,000 living
    ' allowance and 5 % social security on the rest, taxed at 10 % above 150,000; saved as a
    ' resignation (R) with the end date.
    <Fact>
    Public Sub Compensation_of_a_resigned_employee_is_worked_out_by_years_of_service_and_saved()
        Dim id As Integer
        Dim shown As Double
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   SeedCompensateSettings()
                   id = SeedEmployee("E001", 30000, resigned:=True)
                   Checked(Sub()
                               m.MenuItem21.PerformClick()
                               Application.DoEvents()
                               Dim f As frmCompensate = m.MdiChildren.OfType(Of frmCompensate)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 0)
                               f.dtpEndDate.Value = New Date(2026, 1, 1)
                               f.txtPersonCode.Text = "E001"
                               GetType(Control).GetMethod("OnLostFocus", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.txtPersonCode, {EventArgs.Empty})
                               f.chkOut.Checked = True
                               f.Button2.PerformClick()
                               shown = Val(f.GridEXG.GetValue("G33") & "")
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal(240000, shown)
        Dim r As DataRow = Query("SELECT * FROM PRT_Compensate WHERE PersonID = @p", "@p", id).Rows(0)
        Assert.Equal("6/0/0", r("YrService") & "")
        Assert.Equal("R", r("TypeCompensate") & "")
        Assert.Equal(New Date(2026, 1, 1), CDate(r("EDate")).Date)
        Assert.Equal({1000.0, 240, 240000, 0, 240000, 240000}, {"G31", "G32", "G33", "G34", "G35", "G9"}.Select(Function(c) CDbl(r(c))).ToArray())
        ' With G6 left empty the code takes KH2 from G5 (240,000), read by position in the G card's
        ' columns; KH6 = 42,000 + 5 % of (240,000 − 42,000); K3 = 240,000 − KH6; K4 = 10 % of K3 above 150,000.
        Assert.Equal({240000.0, 51900, 188100, 3810}, {"KH2", "KH6", "K3", "K4"}.Select(Function(c) CDbl(r(c))).ToArray())
    End Sub

End Class
