''' <summary>
''' Income/deductions of one period per employee (frmAllowExp) through its screen.
''' </summary>
Public Class AllowExpTests

    ' The screen opened from its menu, year/month/period and an item chosen, แสดง lists the employees
    ' paid in that period, Edit, an amount for the second one, Save: PRT_Amount gets that one row,
    ' the log names the item, and the reloaded list shows it.
    <Fact>
    Public Sub Amount_entered_for_an_employee_in_the_chosen_period_is_saved()
        Dim id As Integer
        Dim listed As String = ""
        Dim shown As Object = Nothing
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   EmployeeTests.AddEmployee("E001", "สมชาย")
                   id = EmployeeTests.AddEmployee("E002", "สมหญิง")
                   PayrollData.Insert("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", "A30", "IncomeID", 1, "IncomeNameT", "ค่าล่วงเวลาพิเศษ",
                                      "IncomeType", "A", "IncomeCodeFix", "1", "IncomeShow", 1, "IncomeFix", 0)
                   PayrollData.Checked(Sub()
                                           m.MenuItem16.PerformClick()
                                           Application.DoEvents()
                                           Dim f As frmAllowExp = m.MdiChildren.OfType(Of frmAllowExp)().Single()
                                           f.cmbYear.Text = "2026"
                                           f.cmbMonth.SelectedIndex = 2
                                           f.cmbPeriod.Text = "01"
                                           f.cmbDetail.Value = "A30"
                                           f.btnShow.PerformClick()
                                           listed = String.Join(",", f.GridEX1.GetRows().Select(Function(r) r.Cells("Personcode").Value & ":" & r.Cells("ckh").Value))
                                           EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                                           f.GridEX1.MoveTo(1)
                                           f.GridEX1.SetValue("AmountMoney", 2500)
                                           EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                                           f.GridEX1.MoveTo(1)
                                           shown = f.GridEX1.GetValue("AmountMoney")
                                           f.Close()
                                       End Sub)
               End Sub)
        Assert.Equal("E001:0,E002:0", listed)
        Assert.Equal({CStr(Msg(3))}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal("A30:2500:01:03:2026", EmployeeTests.Values("SELECT IncomeAuto + ':' + CAST(AmountMoney AS varchar(20)) + ':' + AmountPeriod + ':' + AmountMonth + ':' + AmountYear FROM PRT_Amount WHERE PersonID = @p0", id))
        Assert.Equal("1", EmployeeTests.Values("SELECT COUNT(*) FROM PRT_Amount"))
        Assert.Equal("บันทึกรายได้/รายหักแต่ละคน-ค่าล่วงเวลาพิเศษ:0:2500", EmployeeTests.Values("SELECT EditType + ':' + OldValue + ':' + NewValue FROM PRT_LogFile WHERE PersonCode = 'E002'"))
        Assert.Equal(2500.0, CDbl(shown))
    End Sub

End Class
