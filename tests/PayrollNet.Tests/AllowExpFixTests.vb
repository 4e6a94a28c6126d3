''' <summary>
''' Recurring income/deductions per employee (frmAllowExpFix) through its screen.
''' </summary>
Public Class AllowExpFixTests

    ' The screen opened from its menu, the second employee chosen in its list, Edit, an amount for
    ' the recurring allowance, Save: the allowance is stored in PRT_AmountFix (with its log row).
    <Fact>
    Public Sub Recurring_allowance_is_assigned_to_the_chosen_employee_and_saved()
        Dim id As Integer
        Dim shownName As String = ""
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   EmployeeTests.AddEmployee("E001", "สมชาย")
                   id = EmployeeTests.AddEmployee("E002", "สมหญิง")
                   PayrollData.Insert("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", "A01", "IncomeID", 1, "IncomeNameT", "ค่าตำแหน่ง",
                                      "IncomeType", "A", "IncomeCodeFix", "1", "IncomeShow", 1, "IncomeFix", 1)
                   m.MenuItem15.PerformClick()
                   Application.DoEvents()
                   Dim f As frmAllowExpFix = m.MdiChildren.OfType(Of frmAllowExpFix)().Single()
                   f.GridEX1.MoveNext()
                   Application.DoEvents()
                   shownName = f.txtName.Text
                   EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                   Assert.Equal("ค่าตำแหน่ง", f.grpAllow.GetValue("IncomeNameT"))
                   f.grpAllow.SetValue("AmountMoney", 1500)
                   EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                   f.Close()
               End Sub)
        Assert.Equal("E002 สมหญิง   ใจดี", shownName)
        Assert.Equal({CStr(Tmsg.บันทึกข้อมูลเรียบร้อย)}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal("A01:1500", EmployeeTests.Values("SELECT IncomeAuto + ':' + CAST(AmountMoney AS varchar(20)) FROM PRT_AmountFix WHERE PersonID = @p0", id))
        Assert.Equal("I", EmployeeTests.Values("SELECT Status FROM PRT_AmountFix_Log WHERE PersonID = @p0", id))
    End Sub

    ' A saved allowance of 303 cleared in its grid cell (the cell's text deleted, then Enter) and saved: a blank
    ' amount removes the stored allowance from PRT_AmountFix, and another employee can then be chosen.
    <Fact>
    Public Sub Allowance_cleared_in_its_cell_is_removed()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = EmployeeTests.AddEmployee("E001", "สมชาย")
                   EmployeeTests.AddEmployee("E002", "สมหญิง")
                   PayrollData.Insert("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", "A01", "IncomeID", 1, "IncomeNameT", "ค่าตำแหน่ง",
                                      "IncomeType", "A", "IncomeCodeFix", "1", "IncomeShow", 1, "IncomeFix", 1)
                   m.MenuItem15.PerformClick()
                   Application.DoEvents()
                   Dim f As frmAllowExpFix = m.MdiChildren.OfType(Of frmAllowExpFix)().Single()
                   EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                   Dim grid As DataGridView = f.grpAllow.Controls.OfType(Of DataGridView)().First()
                   For Each typed In {"303", ""}
                       grid.CurrentCell = grid.Rows(0).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.OwningColumn.DataPropertyName = "AmountMoney")
                       grid.Focus()
                       grid.BeginEdit(True)
                       grid.EditingControl.Text = typed
                       GetType(DataGridView).GetMethod("ProcessDialogKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, New Object() {Keys.Enter})
                       EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                   Next
                   f.GridEX1.MoveNext()
                   Application.DoEvents()
                   f.Close()
               End Sub)
        Assert.Equal({CStr(Tmsg.บันทึกข้อมูลเรียบร้อย), CStr(Tmsg.บันทึกข้อมูลเรียบร้อย)}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal("", EmployeeTests.Values("SELECT AmountMoney FROM PRT_AmountFix WHERE PersonID = @p0", id))
        Assert.Equal("I,D", EmployeeTests.Values("SELECT Status FROM PRT_AmountFix_Log WHERE PersonID = @p0 ORDER BY AmountMoney DESC", id))
    End Sub

    ' Two recurring allowances (the first for period 2, the second for no period) and two recurring deductions (the
    ' first for periods 1 and 2, the second for period 3) saved at once: each PRT_AmountFix row keeps its own count
    ' of periods and highest period (the payroll divides by the count).
    <Fact>
    Public Sub Each_recurring_item_keeps_its_own_periods()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = EmployeeTests.AddEmployee("E001", "สมชาย")
                   For Each code In {"A01", "A02", "E01", "E02"}
                       PayrollData.Insert("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", code, "IncomeID", CInt(code.Substring(1)), "IncomeNameT", "รายการ" & code,
                                          "IncomeType", code.Substring(0, 1), "IncomeCodeFix", "1", "IncomeShow", 1, "IncomeFix", 1)
                   Next
                   m.MenuItem15.PerformClick()
                   Application.DoEvents()
                   Dim f As frmAllowExpFix = m.MdiChildren.OfType(Of frmAllowExpFix)().Single()
                   EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                   For Each ticked In New String()() {New String() {"A01", "Period2"}, New String() {"A02"}, New String() {"E01", "Period1", "Period2"}, New String() {"E02", "Period3"}}
                       Dim g As Janus.Windows.GridEX.GridEX = If(ticked(0).StartsWith("A"), f.grpAllow, f.grpExp)
                       Assert.Equal(ticked(0), g.GetValue("IncomeAuto"))
                       g.SetValue("AmountMoney", 200)
                       For Each p In ticked.Skip(1)
                           g.SetValue(p, True)
                       Next
                       g.MoveNext()
                   Next
                   EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                   f.Close()
               End Sub)
        Assert.Equal({CStr(Tmsg.บันทึกข้อมูลเรียบร้อย)}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal("A01:1:2,A02:0:0,E01:2:2,E02:1:3", EmployeeTests.Values("SELECT IncomeAuto + ':' + CAST(PeriodTotal AS varchar(9)) + ':' + CAST(PeriodMax AS varchar(9)) FROM PRT_AmountFix WHERE PersonID = @p0 ORDER BY IncomeAuto", id))
    End Sub

    ' An employee whose sex the HR program left empty is listed on the screen (with the icon for not male).
    <Fact>
    Public Sub Employee_with_no_sex_is_listed()
        Dim shownName As String = ""
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   PayrollData.Execute("UPDATE PNT_Person SET SexID = NULL WHERE PersonID = @p", "@p", EmployeeTests.AddEmployee("E001", "สมชาย"))
                   Checked(Sub()
                               m.MenuItem15.PerformClick()
                               Application.DoEvents()
                               Dim f As frmAllowExpFix = m.MdiChildren.OfType(Of frmAllowExpFix)().Single()
                               f.Refresh()
                               Application.DoEvents()
                               shownName = f.GridEX1.GetRows()(0).Cells("PersonCode").Text
                               f.Close()
                           End Sub)
               End Sub)
        Assert.StartsWith("E001", shownName)
    End Sub

End Class
