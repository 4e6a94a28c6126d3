''' <summary>
''' The screens around the payroll run: the screen before the run (frmBeforeProcess, menu MenuItem69)
''' with its per-period items and the amounts edited after the run, and the check of one employee's
''' periods (frmPersonBeforeProcess, menu MenuItem290).
''' </summary>
Public Class BeforeProcessTests

    ''' <summary>An item entered per period (IncomeCodeFix 1) as the company settings add one, with its stored amount.</summary>
    Private Shared Sub SeedPeriodItem(ByVal auto As String, ByVal type As String)
        InsertSetting("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", auto, "IncomeCode", "X" & auto, "IncomeType", type,
                      "IncomeNameT", "I" & auto, "IncomeNameE", "I" & auto, "IncomeShow", 1, "IncomeCodeFix", "1",
                      "IncomeTypeNum", If(type = "A", 1, -1), "IncomeTax", 1)
    End Sub

    Private Shared Sub SeedAmount(ByVal id As Integer, ByVal month As String, ByVal auto As String, ByVal amount As Double)
        Insert("PRT_Amount", "PersonID", id, "AmountYear", "2026", "AmountMonth", month, "AmountPeriod", "01", "IncomeAuto", auto, "AmountMoney", amount)
    End Sub

    <Fact>
    Public Sub An_amount_edited_after_the_run_is_kept_for_the_next_run_and_listed_with_the_period_items()
        Dim id As Integer
        Dim items As New List(Of String)
        Dim editedRows, editedTotal, otRates As String
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   SeedAmount(id, "01", "301", 1000) ' the seed's per-period items: 301 other income, 302 other deduction
                   Dim f = RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               For Each g In {f.GridEX3, f.GridEX5}
                                   For Each r In g.GetRows() : items.Add(r.Cells("IncomeAuto").Value & "=" & r.Cells("AmountMoney").Value & "/" & r.Cells("ckh").Value) : Next
                               Next
                               otRates = f.txtOT1.Text & "/" & f.TxtOT3.Text
                               f.TabControl1.SelectedIndex = 1
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.GridAllow.Find(f.GridAllow.RootTable.Columns("IncomeAuto"), Janus.Windows.GridEX.ConditionOperator.Equal, "A1")
                               f.GridAllow.SetValue("Amount", 31000)
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               editedRows = f.GridEX7.RowCount & "/" & f.GridEX6.RowCount
                               editedTotal = f.txtSumAllow_Temp.Text
                           End Sub)
               End Sub)
        Assert.Equal({"301=1000/1", "302=/0"}, items)
        Assert.Equal("1.5/2", otRates)
        Dim temp = Query("SELECT IncomeAuto, Amount, Amountbefore, PersonEdit FROM PRT_Payment_Temp WHERE PersonID = @p AND PayYear = '2026' AND PayMonth = '01' AND PayPeriod = '01'", "@p", id)
        Assert.Equal(1, temp.Rows.Count)
        Assert.Equal({"A1", "31000", "30000", "admin"}, temp.Rows(0).ItemArray.Select(Function(v) v & "").ToArray())
        Assert.Equal("1/0", editedRows)
        Assert.Equal("31000.00", editedTotal)
    End Sub

    <Fact>
    Public Sub A_per_period_amount_saved_on_its_tab_is_stored_with_its_log_line()
        Dim id As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   Dim f = RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               f.TabControl1.SelectedIndex = 2
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.GridEX3.SetValue("AmountMoney", 1500)
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                           End Sub)
               End Sub)
        Dim amount = Query("SELECT AmountMoney FROM PRT_Amount WHERE PersonID = @p AND AmountYear = '2026' AND AmountMonth = '01' AND AmountPeriod = '01' AND IncomeAuto = '301'", "@p", id)
        Assert.True(amount.Rows.Count = 1, "not stored; messages: " & String.Join(" / ", Messages))
        Assert.Equal(1500.0, CDbl(amount.Rows(0)(0)))
        Dim log = Query("SELECT EditType, OldValue, NewValue FROM PRT_LogFile WHERE PersonCode = 'E001'")
        Assert.Equal({"ประมวลผล>>เพิ่มรายได้ต่องวด>>รายได้อื่น", "-", "1500"}, log.Rows(0).ItemArray.Select(Function(v) v & "").ToArray())
    End Sub

    <Fact>
    Public Sub The_check_of_an_employee_lists_the_per_period_amounts_of_the_year_with_their_totals()
        Dim rows As New List(Of String)
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   SeedPeriodItem("101", "A")
                   SeedPeriodItem("102", "E")
                   Dim id = SeedEmployee("E001", 30000)
                   SeedAmount(id, "01", "101", 1000)
                   SeedAmount(id, "01", "102", 200)
                   SeedAmount(id, "02", "101", 500)
                   Execute("UPDATE PNT_Person SET SexID = 1 WHERE PersonID = @p", "@p", id)
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem290.PerformClick()
                               Application.DoEvents()
                               Dim f = FMain.MdiChildren.OfType(Of frmPersonBeforeProcess)().Single()
                               f.cmbYear.Text = "2026" ' the screen opens on the last year with periods
                               f.RadioButton2.Checked = True
                               For Each r In f.gexAllowExp.GetRows()
                                   rows.Add(String.Join(" ", {"ปี/เดือน/งวด", "I101", "I102", "รวมรายได้", "รวมรายจ่าย", "สุทธิ"}.Select(Function(c) r.Cells(c).Value & "")))
                               Next
                           End Sub)
               End Sub)
        Assert.Equal({"2026/01/01 1000 200 1000 200 800", "2026/02/01 500  500  500"}, rows)
    End Sub

End Class
