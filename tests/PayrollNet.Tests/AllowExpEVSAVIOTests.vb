''' <summary>
''' Income/deductions by year/month/period (frmAllowExpEVSAVIO, menu MenuItem291 of frmMainCyber).
''' </summary>
Public Class AllowExpEVSAVIOTests

    ' With แสดงคนลาออก ticked the list also holds a resigned employee; an amount typed for each and
    ' Save: the active employee's amount is stored under him, and none under PersonID 0.
    <Fact>
    Public Sub Amounts_are_stored_under_their_employee_and_none_under_person_zero()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = EmployeeTests.AddEmployee("E001", "สมชาย")
                   PayrollData.SeedEmployee("E002", 15000, resigned:=True)
                   PayrollData.Insert("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", "A30", "IncomeID", 1, "IncomeNameT", "ค่าล่วงเวลาพิเศษ",
                                      "IncomeType", "A", "IncomeCodeFix", "1", "IncomeShow", 1, "IncomeFix", 0)
                   PayrollData.Checked(Sub()
                                           m.MenuItem291.PerformClick()
                                           Application.DoEvents()
                                           Dim f As frmAllowExpEVSAVIO = m.MdiChildren.OfType(Of frmAllowExpEVSAVIO)().Single()
                                           f.CheckBox1.Checked = True
                                           f.cmbYear.Text = "2026"
                                           f.cmbMonth.SelectedIndex = 2
                                           f.cmbPeriod.Text = "01"
                                           f.btnShow.PerformClick()
                                           EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                                           For i As Integer = 0 To 1
                                               f.gexBeforeProcess.MoveTo(i)
                                               f.gexBeforeProcess.SetValue("ค่าล่วงเวลาพิเศษ", 2500)
                                           Next
                                           EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                                           f.Close()
                                       End Sub)
               End Sub)
        Assert.Equal(id & ":A30:2500:01:03:2026", EmployeeTests.Values("SELECT CAST(PersonID AS varchar(20)) + ':' + IncomeAuto + ':' + CAST(AmountMoney AS varchar(20)) + ':' + AmountPeriod + ':' + AmountMonth + ':' + AmountYear FROM PRT_Amount"))
    End Sub

End Class
