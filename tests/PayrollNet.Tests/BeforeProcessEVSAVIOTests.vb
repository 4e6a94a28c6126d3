''' <summary>
''' The check of a processed period (frmBeforeProcessEVSAVIO, menu MenuItem292 of frmMainCyber): year,
''' month and period, แสดง; one grid row per employee, one column per item of pay or deduction, and
''' the totals of pay (type A), deductions (type E) and net.
''' </summary>
Public Class BeforeProcessEVSAVIOTests

    <Fact>
    Public Sub Showing_a_processed_month_lists_each_item_and_the_totals_of_the_employee()
        Dim id As Integer
        Dim cells As New Dictionary(Of String, Object)
        Dim rows As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   RunPayroll("2026", 1, "01")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem292.PerformClick()
                               Application.DoEvents()
                               Dim f = FMain.MdiChildren.OfType(Of frmBeforeProcessEVSAVIO)().Single()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.btnShow.PerformClick()
                               rows = f.gexBeforeProcess.RowCount
                               For Each c As String In {"รหัสพนักงาน", "เงินเดือน", "ประกันสังคม", "รวมรายได้", "รวมรายจ่าย", "สุทธิ"}
                                   cells(c) = f.gexBeforeProcess.GetRows()(0).Cells(c).Value
                               Next
                           End Sub)
               End Sub)
        Dim pay = Payment(id, "2026", "01", "01")
        ' Pay (type A) and deductions (type E); net pay A0 is type Z, in neither.
        Dim income = pay.Where(Function(p) p.Key.StartsWith("A") AndAlso p.Key <> "A0" AndAlso p.Value <> 0).Sum(Function(p) p.Value)
        Dim deduct = pay.Where(Function(p) p.Key.StartsWith("E") AndAlso p.Value <> 0).Sum(Function(p) p.Value)
        Assert.Equal(1, rows)
        Assert.Equal("E001", cells("รหัสพนักงาน"))
        ' The items' columns are headed by their names (A1 salary, E7 social security).
        Assert.Equal(30000.0, CDbl(cells("เงินเดือน")))
        Assert.Equal(750.0, CDbl(cells("ประกันสังคม")))
        Assert.Equal(income, CDbl(cells("รวมรายได้")), 2)
        Assert.Equal(deduct, CDbl(cells("รวมรายจ่าย")), 2)
        Assert.Equal(income - deduct, CDbl(cells("สุทธิ")), 2)
    End Sub

End Class
