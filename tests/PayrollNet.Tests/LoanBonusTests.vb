Imports System.Reflection

''' <summary>
''' Bonus, compensation, welfare loans (with their schedule and
''' guarantors) and their deduction in the period, car loans, guarantees and accidents, each from its menu item.
''' </summary>
Public Class LoanBonusTests

    ''' <summary>Raises a control's protected On… method as the user's key or focus does.</summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        Dim t As Type = c.GetType()
        Dim mi As MethodInfo = Nothing
        While mi Is Nothing
            mi = t.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            t = t.BaseType
        End While
        mi.Invoke(c, {e})
        Application.DoEvents()
    End Sub

    ''' <summary>Types a new row into a grid (column key, value pairs) and leaves it, as a user does.</summary>
    Friend Shared Sub TypeRow(ByVal grid As Janus.Windows.GridEX.GridEX, ByVal ParamArray keyValue() As Object)
        grid.MoveToNewRecord()
        For i As Integer = 0 To keyValue.Length - 2 Step 2
            grid.SetValue(keyValue(i), keyValue(i + 1))
        Next
        grid.UpdateData()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Keys typed into a grid as the message loop hands a user's keys on: each key (and a digit's character) is
    ''' pre-processed, then handled by the control with the focus, the cell's editor once typing has begun.
    ''' </summary>
    Friend Shared Sub Press(ByVal grid As DataGridView, ByVal ParamArray pressed() As Keys)
        For Each k As Keys In pressed
            Dim c As Control = If(grid.EditingControl, grid)
            For Each msg As Integer In If(k >= Keys.D0 AndAlso k <= Keys.D9, {&H100, &H102}, {&H100})
                Dim m As Message = Message.Create(c.Handle, msg, New IntPtr(k), IntPtr.Zero)
                If c.PreProcessControlMessage(m) <> PreProcessControlState.MessageProcessed Then GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {m})
            Next
            Application.DoEvents()
        Next
    End Sub

    ' The welfare loan. A loan of 900 over 3 monthly instalments cut on the 25th, received 1 January 2026,
    ' guaranteed by a second employee: the loan (its PMT, fixed and old-rate flags off), its 3 instalments of 300
    ' and the guarantor are saved; opened again it shows them, and a new document number is saved.
    <Fact>
    Public Sub Welfare_loan_is_saved_with_its_schedule_and_guarantor()
        Dim borrower, guarantor As Integer
        Dim shown() As Integer = Nothing
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   borrower = SeedEmployee("E001", 30000)
                   guarantor = SeedEmployee("E002", 20000)
                   Insert("WFM_Loan", "Loan_Code", "L01", "Loan_Description", "สวัสดิการ", "Loan_Interest", 0, "Loan_Guarantor", 1,
                          "Loan_Credit", 100000, "Loan_Status", True, "Loan_CanDupplicate", True)
                   Checked(Sub()
                               m.MenuItem211.PerformClick()
                               Application.DoEvents()
                               EnterLoan(m.MdiChildren.OfType(Of frmWelfareLoan)().Single(), "E001", 900, 3, guarantor)
                               ' Opened again: the loan shows its schedule and guarantor, and an edit is saved.
                               m.MenuItem211.PerformClick()
                               Application.DoEvents()
                               Dim f As frmWelfareLoan = m.MdiChildren.OfType(Of frmWelfareLoan)().Single()
                               shown = {f.GridEX_Laon.RowCount, f.GridEX_Guarantor.RowCount}
                               f.ButtonItem12.PerformClick()
                               f.txtDocumentNo.Text = "L-2"
                               Raise(f.txtDocumentNo, "OnValidating", New System.ComponentModel.CancelEventArgs())
                               f.ButtonItem3.PerformClick()
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal({3, 1}, shown)
        Dim loan As DataRow = Query("SELECT * FROM WFP_PersonLoan WHERE Person_ID = @p", "@p", borrower).Rows(0)
        Assert.Equal({900.0, 3, 300}, {CDbl(loan("Loan_Request")), CDbl(loan("LoanPay_Period")), CDbl(loan("LoanPay_Money"))})
        Assert.Equal({"L01", "L-2"}, {loan("Loan_Code") & "", loan("DocumentNo") & ""})
        Assert.Equal({False, False, False}, {CBool(loan("CalOld")), CBool(loan("CalFix")), CBool(loan("CalPMT"))})
        Dim id As Object = loan("PersonLoan_ID")
        Dim schedule As DataTable = Query("SELECT PayDate, PayLoan, PayRemain FROM WFP_PersonLoanDetail WHERE PersonLoan_ID = @l ORDER BY PayDate", "@l", id)
        Assert.Equal(3, schedule.Rows.Count)
        Assert.Equal(New Date(2026, 1, 25), CDate(schedule.Rows(0)("PayDate")))
        Assert.Equal(0.0, CDbl(schedule.Rows(2)("PayRemain")))
        Assert.Equal(guarantor, CInt(Query("SELECT Guarantor_ID FROM WFP_Guarantor WHERE PersonLoan_ID = @l", "@l", id).Rows(0)(0)))
    End Sub

    ' The welfare and car loans, each listed employee. Three employees' car loans (2, 3 and 4 instalments of 300 cut on the
    ' 25th, each guaranteed by the next employee) typed on MenuItem211, the third on the car-loan item MenuItem216:
    ' the car loan is saved with its schedule and guarantor; picked from the list of MenuItem216 and MenuItem211,
    ' and of MenuItem209 once they have resigned, each employee opens with his own schedule and guarantor.
    <Fact>
    Public Sub Each_listed_employee_opens_with_his_own_loan()
        Dim ids(2) As Integer
        Dim shown As New List(Of String)
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   For i As Integer = 0 To 2
                       ids(i) = SeedEmployee("E00" & (i + 1), 30000)
                   Next
                   Insert("WFM_Loan", "Loan_Code", "Loan002", "Loan_Description", "ซื้อรถ", "Loan_Interest", 0, "Loan_Tax", 0, "Loan_Guarantor", 1,
                          "Loan_Credit", 100000, "Loan_Status", True, "Loan_CanDupplicate", True)
                   Checked(Sub()
                               For i As Integer = 0 To 2
                                   CType(If(i = 2, m.MenuItem216, m.MenuItem211), ToolStripMenuItem).PerformClick()
                                   Application.DoEvents()
                                   EnterLoan(m.MdiChildren.Single(), "E00" & (i + 1), 300 * (i + 2), i + 2, ids((i + 1) Mod 3))
                               Next
                               For Each item As ToolStripMenuItem In {m.MenuItem216, m.MenuItem211, m.MenuItem209}
                                   ' The HR program marks the resignations.
                                   If item Is m.MenuItem209 Then Execute("UPDATE PNT_Person SET ResignStatus = 0")
                                   item.PerformClick()
                                   Application.DoEvents()
                                   Dim f As Form = m.MdiChildren.Single()
                                   For i As Integer = 0 To 2
                                       Ctl(f, "GridEX_ShowPerson").MoveTo(i)
                                       Application.DoEvents()
                                       shown.Add(Ctl(f, "txtPersonCode").Text & " " & Ctl(f, "GridEX_Laon").RowCount & " " & Ctl(f, "GridEX_Guarantor").GetValue("Guarantor_ID"))
                                   Next
                                   f.Close()
                               Next
                           End Sub)
               End Sub)
        Dim loans As String() = {"E001 2 " & ids(1), "E002 3 " & ids(2), "E003 4 " & ids(0)}
        Assert.Equal(loans.Concat(loans).Concat(loans), shown)
        Dim car As DataRow = Query("SELECT * FROM WFP_PersonLoan WHERE Person_ID = @p", "@p", ids(2)).Rows(0)
        Assert.Equal({"Loan002", "1200", "4", "300"}, {car("Loan_Code") & "", car("Loan_Request") & "", car("LoanPay_Period") & "", car("LoanPay_Money") & ""})
        Dim schedule As DataTable = Query("SELECT PayDate, PayRemain FROM WFP_PersonLoanDetail WHERE PersonLoan_ID = @l ORDER BY PayDate", "@l", car("PersonLoan_ID"))
        Assert.Equal({New Date(2026, 1, 25), New Date(2026, 4, 25)}, {CDate(schedule.Rows(0)(0)), CDate(schedule.Rows(3)(0))})
        Assert.Equal(0.0, CDbl(schedule.Rows(3)("PayRemain")))
        Assert.Equal(ids(0), CInt(Query("SELECT Guarantor_ID FROM WFP_Guarantor WHERE PersonLoan_ID = @l", "@l", car("PersonLoan_ID")).Rows(0)(0)))
    End Sub

    ' The welfare loan, the cut-off day typed as a user types it. On the loan screen (MenuItem211) and the car-loan
    ' screen (MenuItem216), 1,200 in 4 periods with the cut-off day 25 typed into the cut-off grid's new-row line and
    ' ended by Down, Enter or Tab, then คำนวณ and บันทึก: the loan is saved as 4 instalments of 300 due on the 25th, with that one
    ' cut-off row.
    <Theory>
    <InlineData(False, Keys.Down)>
    <InlineData(False, Keys.Enter)>
    <InlineData(False, Keys.Tab)>
    <InlineData(True, Keys.Down)>
    <InlineData(True, Keys.Enter)>
    <InlineData(True, Keys.Tab)>
    Public Sub Cut_off_day_typed_into_the_new_row_line_is_saved_with_the_loan(ByVal car As Boolean, ByVal endKey As Keys)
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   Dim guarantor As Integer = SeedEmployee("E002", 20000)
                   Insert("WFM_Loan", "Loan_Code", "Loan002", "Loan_Description", "ซื้อรถ", "Loan_Interest", 0, "Loan_Tax", 0, "Loan_Guarantor", 1,
                          "Loan_Credit", 100000, "Loan_Status", True, "Loan_CanDupplicate", True)
                   Checked(Sub()
                               CType(If(car, m.MenuItem216, m.MenuItem211), ToolStripMenuItem).PerformClick()
                               Application.DoEvents()
                               EnterLoan(m.MdiChildren.Single(), "E001", 1200, 4, guarantor, endKey:=endKey)
                           End Sub)
               End Sub)
        Dim loan As DataRow = Query("SELECT * FROM WFP_PersonLoan WHERE Person_ID = @p", "@p", id).Rows(0)
        Assert.Equal({"1200", "4", "300"}, {loan("Loan_Request") & "", loan("LoanPay_Period") & "", loan("LoanPay_Money") & ""})
        Assert.Equal({"25/1 300", "25/2 300", "25/3 300", "25/4 300"}, Query("SELECT PayDate, PayLoan FROM WFP_PersonLoanDetail WHERE PersonLoan_ID = @l ORDER BY PayDate", "@l", loan("PersonLoan_ID")).Rows.Cast(Of DataRow)().Select(Function(r) CDate(r(0)).ToString("d/M") & " " & CDbl(r(1))))
        Assert.Equal({"25"}, Query("SELECT PeriodDate FROM WFP_PeriodDate WHERE PersonLoan_ID = @l", "@l", loan("PersonLoan_ID")).Rows.Cast(Of DataRow)().Select(Function(r) r(0) & ""))
    End Sub

    ' The car loan. A car loan of 1,200 in 4 periods saved on MenuItem216 for its only borrower: the screen opened
    ' again shows his 4 instalments (a screen that does not open within a minute is stopped and fails the test).
    <Fact>
    Public Sub Car_loan_screen_opens_again_on_a_4_instalment_loan()
        Dim shown As String = Nothing
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   SeedEmployee("E001", 30000)
                   Dim guarantor As Integer = SeedEmployee("E002", 20000)
                   Insert("WFM_Loan", "Loan_Code", "Loan002", "Loan_Description", "ซื้อรถ", "Loan_Interest", 0, "Loan_Tax", 0, "Loan_Guarantor", 1,
                          "Loan_Credit", 100000, "Loan_Status", True, "Loan_CanDupplicate", True)
                   Checked(Sub()
                               m.MenuItem216.PerformClick()
                               Application.DoEvents()
                               EnterLoan(m.MdiChildren.Single(), "E001", 1200, 4, guarantor)
                               Dim uiThread As Threading.Thread = Threading.Thread.CurrentThread
                               Using New Threading.Timer(Sub(s) uiThread.Abort(), Nothing, 60000, Threading.Timeout.Infinite)
                                   m.MenuItem216.PerformClick()
                                   Application.DoEvents()
                               End Using
                               Dim f As frmWelfareCar = m.MdiChildren.OfType(Of frmWelfareCar)().Single()
                               shown = f.txtPersonCode.Text & " " & f.GridEX_Laon.RowCount
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal("E001 4", shown)
    End Sub

    ' The welfare loan, an amount of thousands. A loan of 12,000 typed on MenuItem211, by period (6 into the period box) or by
    ' amount (2,000 into the instalment box), is saved as 12,000 in 6 instalments of 2,000: the box worked out, which
    ' is disabled, reaches the row.
    <Theory>
    <InlineData(6, 0)>
    <InlineData(0, 2000)>
    Public Sub Loan_of_12000_is_saved_in_6_instalments_of_2000(ByVal periods As Integer, ByVal instalment As Decimal)
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   Dim guarantor As Integer = SeedEmployee("E002", 20000)
                   Insert("WFM_Loan", "Loan_Code", "L01", "Loan_Description", "สวัสดิการ", "Loan_Interest", 0, "Loan_Guarantor", 1,
                          "Loan_Credit", 100000, "Loan_Status", True, "Loan_CanDupplicate", True)
                   Checked(Sub()
                               m.MenuItem211.PerformClick()
                               Application.DoEvents()
                               EnterLoan(m.MdiChildren.OfType(Of frmWelfareLoan)().Single(), "E001", 12000, periods, guarantor, instalment)
                           End Sub)
               End Sub)
        Dim loan As DataRow = Query("SELECT * FROM WFP_PersonLoan WHERE Person_ID = @p", "@p", id).Rows(0)
        Assert.Equal({12000.0, 6, 2000}, {CDbl(loan("Loan_Request")), CDbl(loan("LoanPay_Period")), CDbl(loan("LoanPay_Money"))})
        Assert.Equal(Enumerable.Repeat(2000.0, 6), Query("SELECT PayLoan FROM WFP_PersonLoanDetail WHERE PersonLoan_ID = @l ORDER BY PayDate", "@l", loan("PersonLoan_ID")).Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r(0))))
    End Sub

    ' The welfare loan, ค้นหา. With loans of E001 (900 in 3) and E002 (600 in 2) typed on MenuItem211, its ค้นหา lists both (at
    ' work); E002 picked shows his loan, and แก้ไข, คำนวณ make its schedule again: 2 instalments of 300.
    <Fact>
    Public Sub Search_on_the_loan_screen_finds_a_working_employee_whose_loan_is_calculated()
        Dim listed As String() = Nothing
        Dim shown As String = Nothing
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Dim ids() As Integer = {SeedEmployee("E001", 30000), SeedEmployee("E002", 20000)}
                   Insert("WFM_Loan", "Loan_Code", "L01", "Loan_Description", "สวัสดิการ", "Loan_Interest", 0, "Loan_Guarantor", 1,
                          "Loan_Credit", 100000, "Loan_Status", True, "Loan_CanDupplicate", True)
                   Checked(Sub()
                               For i As Integer = 0 To 1
                                   m.MenuItem211.PerformClick()
                                   Application.DoEvents()
                                   EnterLoan(m.MdiChildren.Single(), "E00" & (i + 1), 900 - 300 * i, 3 - i, ids(1 - i))
                               Next
                               m.MenuItem211.PerformClick()
                               Application.DoEvents()
                               Dim f As frmWelfareLoan = m.MdiChildren.OfType(Of frmWelfareLoan)().Single()
                               WhenShown(Of frmSearchPerson2)(Sub(s)
                                                                  listed = s.GridPerson.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("PersonCode").Value)).ToArray()
                                                                  s.GridPerson.CurrentCell = s.GridPerson.Rows(1).Cells("PersonCode")
                                                                  s.btnOK.PerformClick()
                                                              End Sub)
                               f.ButtonItem9.PerformClick()
                               f.ButtonItem12.PerformClick()
                               f.btnCalculate.PerformClick()
                               shown = f.txtPersonCode.Text & " " & String.Join(" ", f.GridEX_Laon.GetRows().Select(Function(r) CDate(r.Cells("PayDate").Value).ToString("d/M") & " " & CDbl(r.Cells("PayLoan").Value)))
                               f.ButtonItem4.PerformClick()
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal({"E001", "E002"}, listed)
        Assert.Equal("E002 25/1 300 25/2 300", shown)
    End Sub

    ''' <summary>
    ''' A new loan typed on a loan screen as a user does (the period, or by amount the instalment, then Enter), received
    ''' 1 January 2026 and cut on the 25th, with its guarantor; saved, and after ยกเลิก the screen closed (Mono
    ''' validates every bound box on closing, and the next new loan's empty person box can't be written back).
    ''' </summary>
    Private Shared Sub EnterLoan(ByVal f As Form, ByVal code As String, ByVal amount As Decimal, ByVal periods As Integer, ByVal guarantor As Integer, Optional ByVal instalment As Decimal = 0, Optional ByVal endKey As Keys = Keys.Down)
        Ctl(f, "ButtonItem1").PerformClick()
        Ctl(f, "txtPersonCode").Text = code
        Raise(Ctl(f, "txtPersonCode"), "OnKeyUp", New KeyEventArgs(Keys.Enter))
        Ctl(f, "txtDocumentNo").Text = "L-" & code
        Ctl(f, "DateTimePicker1").Value = New Date(2026, 1, 1)
        Ctl(f, "NudLoanRequest").Value = amount
        Ctl(f, If(instalment = 0, "OptPeriod", "OptNonPeriod")).Checked = True
        Dim typed As Control = Ctl(f, If(instalment = 0, "NudLoanPeriod", "NudLoanMoney"))
        CType(typed, NumericUpDown).Value = If(instalment = 0, periods, instalment)
        Raise(typed, "OnKeyUp", New KeyEventArgs(Keys.Enter))
        For Each c As Control In {Ctl(f, "NudLoanRequest"), typed, Ctl(f, "txtDocumentNo"), Ctl(f, "DateTimePicker1")}
            Raise(c, "OnValidating", New System.ComponentModel.CancelEventArgs())
        Next
        ' The cut-off day typed into the grid's new-row line and ended by endKey.
        Dim grid As DataGridView = CType(Ctl(f, "GridEX1"), Control).Controls.OfType(Of DataGridView)().First()
        grid.Focus()
        grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.OwningColumn.DataPropertyName = "PeriodDate")
        Press(grid, Keys.D2, Keys.D5, endKey)
        Ctl(f, "btnCalculate").Focus()
        Ctl(f, "btnCalculate").PerformClick()
        TypeRow(Ctl(f, "GridEX_Guarantor"), "Guarantor_ID", guarantor)
        Ctl(f, "ButtonItem3").PerformClick()
        Ctl(f, "ButtonItem4").PerformClick()
        f.Close()
    End Sub

    ''' <summary>A control of a screen by its name (the screens' controls are Friend).</summary>
    Private Shared Function Ctl(ByVal f As Form, ByVal name As String) As Object
        Return f.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(f)
    End Function

    ' The loan transfer. A loan of 900 in three instalments of 300 (the first due 25 January 2026): แสดง takes the January
    ' instalment under the seed's deduction item 302, โอนข้อมูล writes it to January's deductions and marks it paid, and the
    ' payroll run deducts it.
    <Fact>
    Public Sub Loan_instalment_of_the_month_is_transferred_to_the_deductions_and_deducted()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   SeedLoan(id, "L01")
                   Checked(Sub()
                               m.MenuItem224.PerformClick()
                               Application.DoEvents()
                               Dim f As frmTranserLoan = m.MdiChildren.OfType(Of frmTranserLoan)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.ccmYear1.Value = New Date(2026, 1, 1)
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.mccPayType.Value = "302"
                               f.ccb1.Value = New Date(2026, 1, 1)
                               f.ccb2.Value = New Date(2026, 1, 31)
                               f.btnInsert.PerformClick()
                               f.Button2.PerformClick()
                               f.Close()
                           End Sub)
                   RunPayroll("2026", 1, "01")
               End Sub)
        Assert.Equal(300.0, CDbl(Query("SELECT AmountMoney FROM PRT_Amount WHERE PersonID = @p AND AmountYear = '2026' AND AmountMonth = '01' AND IncomeAuto = '302'", "@p", id).Rows(0)(0)))
        Assert.Equal({True, False, False}, Query("SELECT StatusPayComplete FROM WFP_PersonLoanDetail ORDER BY PayDate").Rows.Cast(Of DataRow)().Select(Function(r) CBool(r(0))).ToArray())
        Assert.Equal(300.0, Payment(id, "2026", "01", "01")("302"))
    End Sub

    ' The loan transfer, the interest under its own item. The loan of 900 (January instalment 300) transferred with
    ' "เงินต้น รวมดอกเบี้ย" ticked and the interest item 303 that the loan settings name: January's deduction 302 is 300,
    ' and the employee's other income of that period (1,000 under 301) keeps its amount.
    <Fact>
    Public Sub Loan_transferred_with_its_interest_item_leaves_the_other_amounts_of_the_period()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   SeedLoan(id, "L01")
                   ' The loan settings (their screen is not in this source) name 303 the interest item of 302.
                   InsertSetting("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", "303", "IncomeCodeFix", "1", "IncomeCode", "303", "IncomeType", "E",
                                 "IncomeNameT", "ดอกเบี้ยเงินกู้", "IncomeNameE", "Loan interest", "IncomeShow", 1, "IncomeTypeNum", -1, "IncomeID", 10)
                   Insert("PR_ConfigLoan", "Loan_Code", "L01", "IncomeAuto", "302", "CompanyID", 1, "IncomeAutoInt", "303")
                   Insert("PRT_Amount", "PersonID", id, "AmountYear", "2026", "AmountMonth", "01", "AmountPeriod", "01", "IncomeAuto", "301", "AmountMoney", 1000)
                   Checked(Sub()
                               m.MenuItem224.PerformClick()
                               Application.DoEvents()
                               Dim f As frmTranserLoan = m.MdiChildren.OfType(Of frmTranserLoan)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.ccmYear1.Value = New Date(2026, 1, 1)
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.mccPayType.Value = "302"
                               f.chkNetLoan.Checked = False
                               f.chkInt.Checked = True
                               f.mccInt.Value = "303"
                               f.ccb1.Value = New Date(2026, 1, 1)
                               f.ccb2.Value = New Date(2026, 1, 31)
                               f.btnInsert.PerformClick()
                               f.Button2.PerformClick()
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal({"301 1000", "302 300", "303 0"}, Query("SELECT IncomeAuto, AmountMoney FROM PRT_Amount WHERE PersonID = @p AND AmountYear = '2026' AND AmountMonth = '01' AND AmountPeriod = '01' ORDER BY IncomeAuto", "@p", id).Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & CDbl(r(1))))
    End Sub

    ' The loan transfer, not net and no interest item: the January instalment of 300 (250 loan, 50 interest) transferred with
    ' neither เงินกู้สุทธิ nor เงินต้น รวมดอกเบี้ย ticked and no interest item chosen is written whole.
    <Fact>
    Public Sub Loan_instalment_transferred_without_an_interest_item_is_written_whole()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   SeedLoan(id, "L01")
                   Execute("UPDATE WFP_PersonLoanDetail SET PayLoan = 250, PayCharge = 50")
                   Checked(Sub()
                               m.MenuItem224.PerformClick()
                               Application.DoEvents()
                               Dim f As frmTranserLoan = m.MdiChildren.OfType(Of frmTranserLoan)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.ccmYear1.Value = New Date(2026, 1, 1)
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.Text = "01"
                               f.mccPayType.Value = "302"
                               f.chkNetLoan.Checked = False
                               f.chkInt.Checked = False
                               f.ccb1.Value = New Date(2026, 1, 1)
                               f.ccb2.Value = New Date(2026, 1, 31)
                               f.btnInsert.PerformClick()
                               f.Button2.PerformClick()
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal({"302 300"}, Query("SELECT IncomeAuto, AmountMoney FROM PRT_Amount WHERE PersonID = @p", "@p", id).Rows.Cast(Of DataRow)().Select(Function(r) r(0) & " " & CDbl(r(1))))
    End Sub

    ''' <summary>A loan of 900 approved and received 1 January 2026 in three instalments of 300 cut on the 25th, as the loan screen saves it; its PersonLoan_ID.</summary>
    Private Shared Function SeedLoan(ByVal personId As Integer, ByVal loanCode As String) As Object
        Insert("WFP_PersonLoan", "Person_ID", personId, "Loan_Code", loanCode, "DocumentNo", "L-1", "LoanPay_Period", 3, "LoanPay_Money", 300,
               "Loan_Request", 900, "CompanyID", 1, "StatusLoan_Pay", False, "LoanApprove_Date", New Date(2026, 1, 1), "LoanReceive_Date", New Date(2026, 1, 1))
        Dim loanId As Object = Query("SELECT MAX(PersonLoan_ID) FROM WFP_PersonLoan").Rows(0)(0)
        Insert("WFP_PeriodDate", "PersonLoan_ID", loanId, "PeriodDate", 25)
        For i As Integer = 1 To 3
            Insert("WFP_PersonLoanDetail", "PersonLoan_ID", loanId, "PayDate", New Date(2026, i, 25), "PayLoan", 300, "PayCharge", 0, "PayAmount", 300,
                   "PayRemain", 900 - 300 * i, "StatusPayComplete", False, "StatusPayPeriod", False)
        Next
        Return loanId
    End Function

    ' The welfare loan, a refused edit. The loan's January instalment is paid: a new date typed over it, the row left and saved is refused
    ' with the program's message and undone, so the table and the database keep 25 January.
    <Fact>
    Public Sub Refused_edit_of_a_paid_instalment_is_undone()
        Dim shown As Date
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Insert("WFM_Loan", "Loan_Code", "L01", "Loan_Description", "สวัสดิการ", "Loan_Interest", 0, "Loan_Status", True)
                   SeedLoan(SeedEmployee("E001", 30000), "L01")
                   Execute("UPDATE WFP_PersonLoanDetail SET StatusPayComplete = 1 WHERE PayDate = @d", "@d", New Date(2026, 1, 25))
                   Checked(Sub()
                               m.MenuItem211.PerformClick()
                               Application.DoEvents()
                               Dim f As frmWelfareLoan = m.MdiChildren.OfType(Of frmWelfareLoan)().Single()
                               f.ButtonItem12.PerformClick()
                               Dim grid As DataGridView = f.GridEX_Laon.Controls.OfType(Of DataGridView)().First()
                               grid.CurrentCell = grid.Rows(0).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.OwningColumn.DataPropertyName = "PayDate")
                               grid.Focus()
                               grid.BeginEdit(True)
                               grid.EditingControl.Text = "20/12/2026"
                               grid.CurrentCell = grid.Rows(1).Cells(grid.CurrentCell.ColumnIndex)
                               f.ButtonItem3.PerformClick()
                               f.GridEX_Laon.MoveFirst()
                               shown = CDate(f.GridEX_Laon.GetValue("PayDate"))
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Contains(Messages, Function(t) t.Contains("มีการชำระเงินแล้ว"))
        Assert.Equal(New Date(2026, 1, 25), shown)
        Assert.Equal(New Date(2026, 1, 25), CDate(Query("SELECT MIN(PayDate) FROM WFP_PersonLoanDetail").Rows(0)(0)))
    End Sub

    ' The loan of an employee who has resigned: the resigned staff's loan screen lists the employee with the
    ' loan and its three instalments; a loan typed there after เพิ่ม (600 in 2 instalments, with its guarantor) for a
    ' second employee (the person box finds employees still at work) is saved; Edit, a new document number, คำนวณ
    ' (the schedule made again, 25 January to 25 March) and Save write the listed loan.
    <Fact>
    Public Sub Loan_of_a_resigned_employee_is_shown_and_its_edit_saved()
        Dim shown As String = Nothing
        Dim rows, id, second As Integer
        Dim listed As Object = Nothing
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000, resigned:=True)
                   second = SeedEmployee("E002", 30000)
                   Insert("WFM_Loan", "Loan_Code", "L01", "Loan_Description", "สวัสดิการ", "Loan_Interest", 0, "Loan_Guarantor", 1,
                          "Loan_Credit", 100000, "Loan_Status", True, "Loan_CanDupplicate", True)
                   listed = SeedLoan(id, "L01")
                   Checked(Sub()
                               m.MenuItem209.PerformClick()
                               Application.DoEvents()
                               Dim f As frmWelfareLoanOut = m.MdiChildren.OfType(Of frmWelfareLoanOut)().Single()
                               shown = f.txtPersonCode.Text
                               rows = f.GridEX_Laon.RowCount
                               EnterLoan(f, "E002", 600, 2, id)
                               m.MenuItem209.PerformClick()
                               Application.DoEvents()
                               f = m.MdiChildren.OfType(Of frmWelfareLoanOut)().Single()
                               f.ButtonItem12.PerformClick()
                               f.txtDocumentNo.Text = "L-9"
                               Raise(f.txtDocumentNo, "OnValidating", New System.ComponentModel.CancelEventArgs())
                               f.btnCalculate.PerformClick()
                               f.ButtonItem3.PerformClick()
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal("E001", shown)
        Assert.Equal(3, rows)
        Assert.Equal("L-9", Query("SELECT DocumentNo FROM WFP_PersonLoan WHERE PersonLoan_ID = @l", "@l", listed).Rows(0)(0) & "")
        Assert.Equal({New Date(2026, 1, 25), New Date(2026, 3, 25)}, Query("SELECT MIN(PayDate), MAX(PayDate) FROM WFP_PersonLoanDetail WHERE PersonLoan_ID = @l", "@l", listed).Rows(0).ItemArray.Select(Function(v) CDate(v)).ToArray())
        Dim loan As DataRow = Query("SELECT * FROM WFP_PersonLoan WHERE Person_ID = @p", "@p", second).Rows(0)
        Assert.Equal({"L-E002", "600", "2", "300"}, {loan("DocumentNo") & "", loan("Loan_Request") & "", loan("LoanPay_Period") & "", loan("LoanPay_Money") & ""})
        Assert.Equal(2, CInt(Query("SELECT COUNT(*) FROM WFP_PersonLoanDetail WHERE PersonLoan_ID = @l", "@l", loan("PersonLoan_ID")).Rows(0)(0)))
        Assert.Equal(id, CInt(Query("SELECT Guarantor_ID FROM WFP_Guarantor WHERE PersonLoan_ID = @l", "@l", loan("PersonLoan_ID")).Rows(0)(0)))
    End Sub

    ' The resigned staff's loan, an extra payment. The resigned employee's loan of 900 in three instalments of 300 (25 January on): Edit,
    ' an extra payment of 100 on 10 February added (its dialog) and Save: that row pays 100 and leaves 500 owed.
    <Fact>
    Public Sub Extra_payment_on_a_resigned_employees_loan_leaves_the_rest_owed()
        Dim listed As Object = Nothing
        ' The dialog's button leaves the shared ChkForm at "Other", which the loan screen's calculation reads: it is
        ' put back for the tests that run after this one in the same process.
        Dim form As String = ModulClass.ChkForm
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Insert("WFM_Loan", "Loan_Code", "L01", "Loan_Description", "สวัสดิการ", "Loan_Interest", 0, "Loan_Guarantor", 1,
                          "Loan_Credit", 100000, "Loan_Status", True, "Loan_CanDupplicate", True)
                   listed = SeedLoan(SeedEmployee("E001", 30000, resigned:=True), "L01")
                   Try
                       Checked(Sub()
                                   m.MenuItem209.PerformClick()
                                   Application.DoEvents()
                                   Dim f As frmWelfareLoanOut = m.MdiChildren.OfType(Of frmWelfareLoanOut)().Single()
                                   f.ButtonItem12.PerformClick()
                                   WhenShown(Of frmAddLoan)(Sub(d)
                                                                d.dtpPayDate.Value = New Date(2026, 2, 10)
                                                                d.numPayValue.Value = 100
                                                                d.btnOK.PerformClick()
                                                            End Sub)
                                   f.btnAddRecord.PerformClick()
                                   f.ButtonItem3.PerformClick()
                                   f.Close()
                               End Sub)
                   Finally
                       ModulClass.ChkForm = form
                   End Try
               End Sub)
        Assert.Equal({"25/1 300 600", "10/2 100 500"}, Query("SELECT PayDate, PayLoan, PayRemain FROM WFP_PersonLoanDetail WHERE PersonLoan_ID = @l ORDER BY PayDate", "@l", listed).Rows.Cast(Of DataRow)().Take(2).Select(Function(r) CDate(r(0)).ToString("d/M") & " " & CDbl(r(1)) & " " & CDbl(r(2))))
    End Sub

    ' The resigned staff's loan, two cut-off days. The resigned employee's loan of 900 in three instalments (received 1 January 2026) cut on
    ' the 10th and the 25th: Edit, คำนวณ and Save give 10 January, 25 January and 10 February, each counting its days
    ' from the row before (9, 15 and 16).
    <Fact>
    Public Sub Loan_cut_twice_a_month_counts_each_instalments_days_from_the_one_before()
        Dim listed As Object = Nothing
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Insert("WFM_Loan", "Loan_Code", "L01", "Loan_Description", "สวัสดิการ", "Loan_Interest", 0, "Loan_Guarantor", 1,
                          "Loan_Credit", 100000, "Loan_Status", True, "Loan_CanDupplicate", True)
                   listed = SeedLoan(SeedEmployee("E001", 30000, resigned:=True), "L01")
                   ' Its cut-off days as typed on the loan screen: the 10th, then the 25th.
                   Execute("UPDATE WFP_PeriodDate SET PeriodDate = 10 WHERE PersonLoan_ID = @l", "@l", listed)
                   Insert("WFP_PeriodDate", "PersonLoan_ID", listed, "PeriodDate", 25)
                   Checked(Sub()
                               m.MenuItem209.PerformClick()
                               Application.DoEvents()
                               Dim f As frmWelfareLoanOut = m.MdiChildren.OfType(Of frmWelfareLoanOut)().Single()
                               f.ButtonItem12.PerformClick()
                               f.btnCalculate.PerformClick()
                               f.ButtonItem3.PerformClick()
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal({"10/1 9", "25/1 15", "10/2 16"}, Query("SELECT PayDate, nDay FROM WFP_PersonLoanDetail WHERE PersonLoan_ID = @l ORDER BY PayDate", "@l", listed).Rows.Cast(Of DataRow)().Select(Function(r) CDate(r(0)).ToString("d/M") & " " & r(1)))
    End Sub

    ' The welfare, resigned staff's and car loans, a loan calculated again in one sitting. On the loan screen (MenuItem211), the resigned staff's
    ' (MenuItem209) and the car-loan screen (MenuItem216), a loan of 900 in 3: Edit, คำนวณ, Save, then Edit, 2 periods,
    ' คำนวณ, Save: both saves succeed and the database holds the 2 instalments of 450 the screen shows.
    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    <InlineData(2)>
    Public Sub Loan_calculated_and_saved_twice_in_one_sitting_keeps_the_second_schedule(ByVal screen As Integer)
        Dim listed As Object = Nothing
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Dim code As String = If(screen = 2, "Loan002", "L01")
                   Insert("WFM_Loan", "Loan_Code", code, "Loan_Description", "สวัสดิการ", "Loan_Interest", 0, "Loan_Tax", 0, "Loan_Guarantor", 1,
                          "Loan_Credit", 100000, "Loan_Status", True, "Loan_CanDupplicate", True)
                   listed = SeedLoan(SeedEmployee("E001", 30000, resigned:=(screen = 1)), code)
                   Checked(Sub()
                               CType({m.MenuItem211, m.MenuItem209, m.MenuItem216}(screen), ToolStripMenuItem).PerformClick()
                               Application.DoEvents()
                               Dim f As Form = m.MdiChildren.Single()
                               For Each periods As Integer In {3, 2}
                                   Ctl(f, "ButtonItem12").PerformClick()
                                   Ctl(f, "OptPeriod").Checked = True
                                   Ctl(f, "NudLoanPeriod").Value = periods
                                   Raise(Ctl(f, "NudLoanPeriod"), "OnValidating", New System.ComponentModel.CancelEventArgs())
                                   Ctl(f, "btnCalculate").PerformClick()
                                   Ctl(f, "ButtonItem3").PerformClick()
                               Next
                               f.Close()
                           End Sub)
               End Sub)
        Assert.DoesNotContain(Messages, Function(t) t.Contains("บันทึกไม่สำเร็จ"))
        Assert.Equal({450.0, 450.0}, Query("SELECT PayLoan FROM WFP_PersonLoanDetail WHERE PersonLoan_ID = @l ORDER BY PayDate", "@l", listed).Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r(0))))
    End Sub

    ' The bonus screen of MenuItem103 (FrmBonusPm) for a monthly employee of 20,000 whose bonus rate of
    ' 150 % is set with no evaluation score (the rate screen writes none): 30,000, saved as round 1. A second
    ' employee whose start date was never entered has a rate too: the list still loads and his row is saved.
    <Fact>
    Public Sub Bonus_without_an_evaluation_score_is_saved()
        Dim id, noStart As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   id = SeedEmployee("E001", 20000)
                   Insert("PRT_Pbonus", "PersonID", id, "yBonus", "2026", "Mbonus", 12, "SetPeriodPeriod", "01", "Bonusrate", 150, "Unit", "(%)", "Grade", "A")
                   noStart = SeedEmployee("E002", 10000)
                   EmployeeTests.Sql("UPDATE PNT_Person SET StartDate = NULL WHERE PersonID = @p0", noStart)
                   Insert("PRT_Pbonus", "PersonID", noStart, "yBonus", "2026", "Mbonus", 12, "SetPeriodPeriod", "01", "Bonusrate", 150, "Unit", "(%)", "Grade", "A")
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem103.PerformClick()
                               Dim f As FrmBonusPm = FMain.MdiChildren.OfType(Of FrmBonusPm)().Last()
                               f.cmbYear.SelectedItem = "2026"
                               f.cmbMonth.SelectedIndex = 11
                               f.cmbPeriod.SelectedItem = "01"
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.Button5.PerformClick()
                               BonusTests.TypeIntoInputBox("ครั้งที่", "1")
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal(30000.0, CDbl(Query("SELECT AmountBonus FROM PRT_TmpBonus WHERE PersonID = @p AND Ord = 1", "@p", id).Rows(0)(0)))
        Assert.Equal(1, Query("SELECT AmountBonus FROM PRT_TmpBonus WHERE PersonID = @p AND Ord = 1", "@p", noStart).Rows.Count)
    End Sub

    ' The compensation on leaving. Cancel after an Add on the compensation screen of a company with no compensation yet puts the
    ' toolbar back with Add available.
    <Fact>
    Public Sub Compensation_cancel_after_an_empty_add_gives_add_back()
        Dim addBack As Boolean
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Checked(Sub()
                               m.MenuItem21.PerformClick()
                               Application.DoEvents()
                               Dim f As frmCompensate = m.MdiChildren.OfType(Of frmCompensate)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 0)
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 4)
                               addBack = f.tlbMenubar.Buttons(0).Enabled
                               f.Close()
                           End Sub)
               End Sub)
        Assert.True(addBack)
    End Sub

    ' A guarantee deposit of 3,000 withheld in three periods from 31 January 2026: คำนวณ and Save write
    ' the deposit and its three instalments of 1,000.
    <Fact>
    Public Sub Guarantee_deposit_is_saved_with_its_instalments()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   Checked(Sub()
                               m.MenuItem246.PerformClick()
                               Application.DoEvents()
                               Dim f As frmGuarantee = m.MdiChildren.OfType(Of frmGuarantee)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 0)
                               f.txtPersonCode.Text = "E001"
                               Raise(f.txtPersonCode, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                               f.txtGAmount.Text = "3000"
                               f.OptPeriod.Checked = True
                               f.NudPayPeriod.Value = 3
                               f.clcDDate.Value = New Date(2026, 1, 31)
                               f.Button3.PerformClick()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Dim g As DataRow = Query("SELECT * FROM WFP_GuaranteeEmp WHERE PersonID = @p", "@p", id).Rows(0)
        Assert.Equal(3000.0, CDbl(g("GAmount")))
        Dim d As DataTable = Query("SELECT PayAmountDetail FROM WFP_GuaranteeEmpDetail WHERE GuaranteeID = @g", "@g", g("GuaranteeID"))
        Assert.Equal({1000.0, 1000, 1000}, d.Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r(0))).ToArray())
    End Sub

    ' A guarantee deposit of 3,000 in three periods typed and saved straight away, without คำนวณ
    ' (MenuItem246, or for resigned employees MenuItem273): Save writes the deposit.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Guarantee_deposit_saved_without_calculating_is_written(ByVal resigned As Boolean)
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   If resigned Then Execute("UPDATE PNT_Person SET ResignStatus = 0")
                   Checked(Sub()
                               Call If(resigned, m.MenuItem273, m.MenuItem246).PerformClick()
                               Application.DoEvents()
                               Dim f As Form = m.MdiChildren.Last(Function(c) c.Name.StartsWith("frmGuarantee"))
                               EmployeeTests.ClickToolbar(Ctl(f, "tlbMenubar"), 0)
                               Ctl(f, "txtPersonCode").Text = "E001"
                               Raise(Ctl(f, "txtPersonCode"), "OnKeyUp", New KeyEventArgs(Keys.Enter))
                               Ctl(f, "txtGAmount").Text = "3000"
                               Ctl(f, "OptPeriod").Checked = True
                               Ctl(f, "NudPayPeriod").Value = 3
                               Ctl(f, "clcDDate").Value = New Date(2026, 1, 31)
                               EmployeeTests.ClickToolbar(Ctl(f, "tlbMenubar"), 3)
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal(3000.0, CDbl(Query("SELECT GAmount FROM WFP_GuaranteeEmp WHERE PersonID = @p", "@p", id).Rows(0)(0)))
    End Sub

    ' A guarantee deposit of 3,000 in three instalments, changed by another user after the guarantee screen opened
    ' (MenuItem246): its delete is refused, and the deposit keeps its instalments.
    <Fact>
    Public Sub Guarantee_deposit_whose_delete_is_refused_keeps_its_instalments()
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Dim id As Integer = SeedEmployee("E001", 30000)
                   Insert("WFP_GuaranteeEmp", "PersonID", id, "GAmount", 3000, "PayType", "P", "PayPeriod", 3, "DeductDate", New Date(2026, 1, 31), "GMemo", "", "ToBank", False, "PayBack", False)
                   For k As Integer = 1 To 3
                       Insert("WFP_GuaranteeEmpDetail", "GuaranteeID", Query("SELECT GuaranteeID FROM WFP_GuaranteeEmp").Rows(0)(0), "PayDate", New Date(2026, k, 28), "PayAmountDetail", 1000, "PayStatus", "N", "Ord", k)
                   Next
                   Checked(Sub()
                               m.MenuItem246.PerformClick()
                               Application.DoEvents()
                               Dim f As frmGuarantee = m.MdiChildren.OfType(Of frmGuarantee)().Single()
                               Execute("UPDATE WFP_GuaranteeEmp SET GMemo = 'x'")
                               Ui.Answer = DialogResult.Yes
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 2)
                               Ui.Answer = DialogResult.OK
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal(1, Query("SELECT * FROM WFP_GuaranteeEmp").Rows.Count)
        Assert.Equal(3, Query("SELECT * FROM WFP_GuaranteeEmpDetail").Rows.Count)
    End Sub

    ' The guarantee deposit, a split that does not come out even. A deposit of 1,800 withheld in seven periods: คำนวณ and Save
    ' write its seven instalments of 257.14.
    <Fact>
    Public Sub Guarantee_deposit_split_unevenly_is_saved_with_all_its_instalments()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   Checked(Sub()
                               m.MenuItem246.PerformClick()
                               Application.DoEvents()
                               Dim f As frmGuarantee = m.MdiChildren.OfType(Of frmGuarantee)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 0)
                               f.txtPersonCode.Text = "E001"
                               Raise(f.txtPersonCode, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                               f.txtGAmount.Text = "1800"
                               f.OptPeriod.Checked = True
                               f.NudPayPeriod.Value = 7
                               f.clcDDate.Value = New Date(2026, 1, 31)
                               f.Button3.PerformClick()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Dim g As DataRow = Query("SELECT * FROM WFP_GuaranteeEmp WHERE PersonID = @p", "@p", id).Rows(0)
        Dim d As DataTable = Query("SELECT PayAmountDetail FROM WFP_GuaranteeEmpDetail WHERE GuaranteeID = @g ORDER BY Ord", "@g", g("GuaranteeID"))
        Assert.Equal(Enumerable.Repeat(257.14, 7).ToArray(), d.Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r(0))).ToArray())
    End Sub

    ' The guarantee deposit, an instalment edit. A deposit of 3,000 in three periods from last month: its first instalment, of a month
    ' gone by, is written paid. Edit, 1,500 typed over it and the cell left is refused with the program's message;
    ' 800 typed over the second and saved (บันทึก of the instalments) is written, the paid one keeps 1,000.
    <Fact>
    Public Sub Guarantee_instalment_edit_is_saved_and_a_paid_one_refused()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   Checked(Sub()
                               m.MenuItem246.PerformClick()
                               Application.DoEvents()
                               Dim f As frmGuarantee = m.MdiChildren.OfType(Of frmGuarantee)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 0)
                               f.txtPersonCode.Text = "E001"
                               Raise(f.txtPersonCode, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                               f.txtGAmount.Text = "3000"
                               f.OptPeriod.Checked = True
                               f.NudPayPeriod.Value = 3
                               f.clcDDate.Value = New Date(Today.Year, Today.Month, 1).AddMonths(-1)
                               f.Button3.PerformClick()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                               m.MenuItem246.PerformClick()
                               Application.DoEvents()
                               f = m.MdiChildren.OfType(Of frmGuarantee)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               Dim grid As DataGridView = f.GridEX3.Controls.OfType(Of DataGridView)().First()
                               Dim col As Integer = grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = "PayAmountDetail").Index
                               For Each typed In {"1500", "800"}
                                   grid.CurrentCell = grid.Rows(If(typed = "800", 1, 0)).Cells(col)
                                   grid.Focus()
                                   grid.BeginEdit(True)
                                   grid.EditingControl.Text = typed
                                   grid.CurrentCell = grid.Rows(2).Cells(col)
                               Next
                               f.Button5.PerformClick()
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Contains(Messages, Function(t) t.Contains("มีการชำระเงินแล้ว"))
        Dim d As DataTable = Query("SELECT PayAmountDetail FROM WFP_GuaranteeEmpDetail ORDER BY Ord")
        Assert.Equal({1000.0, 800, 1000}, d.Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r(0))).ToArray())
    End Sub

    ' An accident of employee E001 with 1,500 of repairs, recorded on 5 January 2026, with deductions of
    ' 1,000 a period for debts up to 100,000 (the cut-money setting): คำนวณ and Save write the accident and its
    ' deductions, 1,000 and the 500 left.
    <Fact>
    Public Sub Accident_is_recorded_with_its_deductions()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   Insert("PRM_CutMoneySG", "CutMoney_Rang", 100000, "CutMoney_Money", 1000)
                   Checked(Sub()
                               m.MenuItem407.PerformClick()
                               Application.DoEvents()
                               Dim f As frmaccident = m.MdiChildren.OfType(Of frmaccident)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 0)
                               f.txtPersonCode.Text = "E001"
                               Raise(f.txtPersonCode, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                               f.txtCarcode.Text = "1กข-1234"
                               f.txtOrbor.Text = "OB1"
                               f.ccbAccident.Value = New Date(2026, 1, 2)
                               f.ccbSavedate.Value = New Date(2026, 1, 5)
                               f.A.Value = 1500
                               f.Button3.PerformClick()
                               For Each c As Control In {f.txtCarcode, f.txtOrbor, f.A, f.E, f.ccbAccident, f.ccbSavedate}
                                   Raise(c, "OnValidating", New System.ComponentModel.CancelEventArgs())
                               Next
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Dim a As DataRow = Query("SELECT * FROM PRT_Accident_SG WHERE Personid = @p", "@p", id).Rows(0)
        Assert.Equal({"1กข-1234", "1500"}, {a("CarCode") & "", a("Repair") & ""})
        Dim d As DataTable = Query("SELECT debtpayment FROM PRT_Accident_detail_SG WHERE AccidentID = @a ORDER BY Datepayment", "@a", a("AccidentID"))
        Assert.Equal({1000.0, 500}, d.Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r(0))).ToArray())
    End Sub

    ' The same accident of 1,500 for an employee who still owes 300 of an imported, closed accident and 200 of an open
    ' one: คำนวณ carries both debts, so the deductions are 1,000 and 1,000.
    <Fact>
    Public Sub Accident_carries_the_debts_of_an_imported_and_an_open_earlier_accident()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   Insert("PRM_CutMoneySG", "CutMoney_Rang", 100000, "CutMoney_Money", 1000)
                   For Each debt In {300, 200}
                       Insert("PRT_Accident_SG", "Personid", id, "NO", If(debt = 300, 1, 2), "AccidentDate", New Date(2025, 6, 1), "SaveDate", New Date(2025, 6, 1), "Repair", debt, "glass", 0, "spares", 0, "Other", 0,
                              "TotalCostAccident", debt, "Employer", 0, "debtpaycash", 0, "DebtNet", debt, "Statuscomplete", debt = 300, "RemarkPay", If(debt = 300, "Cal Import", Nothing))
                   Next
                   Insert("PRT_Accident_detail_SG", "Personid", id, "AccidentID", Query("SELECT MAX(AccidentID) FROM PRT_Accident_SG").Rows(0)(0), "NO", 1, "TotalDebt", 200, "DebtNet", 200, "StatusPay", False)
                   Checked(Sub()
                               m.MenuItem407.PerformClick()
                               Application.DoEvents()
                               Dim f As frmaccident = m.MdiChildren.OfType(Of frmaccident)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 0)
                               f.txtPersonCode.Text = "E001"
                               Raise(f.txtPersonCode, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                               Dim leave = Sub(c As Control) Raise(c, "OnValidating", New System.ComponentModel.CancelEventArgs())
                               f.txtCarcode.Text = "1กข-1234" : leave(f.txtCarcode)
                               f.txtOrbor.Text = "OB1" : leave(f.txtOrbor)
                               f.ccbAccident.Value = New Date(2026, 1, 2) : leave(f.ccbAccident)
                               f.ccbSavedate.Value = New Date(2026, 1, 5) : leave(f.ccbSavedate)
                               f.A.Value = 1500 : leave(f.A)
                               f.Button3.PerformClick()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Dim d As DataTable = Query("SELECT debtpayment FROM PRT_Accident_detail_SG WHERE AccidentID = (SELECT MAX(AccidentID) FROM PRT_Accident_SG) ORDER BY Datepayment")
        Assert.Equal({1000.0, 1000}, d.Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r(0))).ToArray())
    End Sub

    ' The payback. Two monthly employees (one pay period a month, 30 days for salary and overtime) whose salaries were raised, saved on 5 March 2026
    ' (20,000 to 22,000 and 30,000 to 31,500), with time sheets for January and February: payback for March
    ' period 01 from its menu item pays back the two earlier periods' difference, 4,000 and 3,000.
    <Fact>
    Public Sub Payback_of_two_raises_covers_the_earlier_periods()
        Dim rows As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   For Each p In {({"E001", 20000, 22000}), ({"E002", 30000, 31500})}
                       Dim id As Integer = SeedEmployee(p(0), p(1))
                       Insert("PNT_ChangeSalary", "PersonID", id, "OldSalary", p(1), "NewSalary", p(2), "Savedate", New Date(2026, 3, 5))
                       For month As Integer = 1 To 2
                           InsertSetting("PRT_TimeSheet", "PersonID", id, "TSYear", "2026", "TSMonth", "0" & month, "TSPeriod", "01")
                       Next
                   Next
                   Execute("UPDATE PRT_DataPay SET MonthProcessOT = 30")
                   Checked(Sub()
                               m.MenuItem425.PerformClick()
                               Application.DoEvents()
                               Dim f As frmPayback = m.MdiChildren.OfType(Of frmPayback)().Single()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 2
                               f.cmbPeriod.Text = "01"
                               f.ccbSaveDate.Value = New Date(2026, 3, 1)
                               f.ccbChangeDate.Value = New Date(2026, 3, 31)
                               f.btnShow.PerformClick()
                               rows = f.GridEX2.RowCount
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.txtRate.Text = "0"
                               f.Button1.PerformClick()
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal(2, rows)
        Dim t As DataTable = Query("SELECT Payback_Period, Payback_Basic_Income, Payback_Total FROM PRT_TmpPayback ORDER BY Personid")
        Assert.Equal({2.0, 4000.0, 4000.0, 2.0, 3000.0, 3000.0}, t.Rows.Cast(Of DataRow)().SelectMany(Function(r) r.ItemArray.Select(Function(v) CDbl(v))).ToArray())
    End Sub

    ' The payback, daily-paid. A daily employee raised from 500 to 550 a day, saved on 5 March 2026, whose January
    ' and February time rows hold 20 working days each and no holiday-pay value: payback for March period 01
    ' pays the 50 a day back on the 40 days, 2,000.
    <Fact>
    Public Sub Payback_of_a_daily_raise_counts_a_time_row_without_holiday_pay_as_none()
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Dim id As Integer = SeedEmployee("E001", 500)
                   Execute("UPDATE PNT_Person SET TypeProcessSalary = 'D' WHERE PersonID = @p", "@p", id)
                   Insert("PNT_ChangeSalary", "PersonID", id, "OldSalary", 500, "NewSalary", 550, "Savedate", New Date(2026, 3, 5))
                   For month As Integer = 1 To 2
                       Insert("PRT_TimeSheet", "PersonID", id, "TSYear", "2026", "TSMonth", "0" & month, "TSPeriod", "01", "WorkD", 20, "WorkH", 0, "WorkM", 0)
                   Next
                   Checked(Sub()
                               m.MenuItem425.PerformClick()
                               Application.DoEvents()
                               Dim f As frmPayback = m.MdiChildren.OfType(Of frmPayback)().Single()
                               f.cmbYear.Text = "2026"
                               f.cmbMonth.SelectedIndex = 2
                               f.cmbPeriod.Text = "01"
                               f.ccbSaveDate.Value = New Date(2026, 3, 1)
                               f.ccbChangeDate.Value = New Date(2026, 3, 31)
                               f.btnShow.PerformClick()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.txtRate.Text = "0"
                               f.Button1.PerformClick()
                               f.Close()
                           End Sub)
               End Sub)
        Dim t As DataTable = Query("SELECT Payback_Basic_Income, Payback_Total FROM PRT_TmpPayback")
        Assert.Equal({2000.0, 2000.0}, t.Rows.Cast(Of DataRow)().Single().ItemArray.Select(Function(v) CDbl(v)).ToArray())
    End Sub

    ' Evaluation grades in score mode (MenuItem235) for two employees with 85 and 60 points: >> moves both
    ' scores to the chosen list (or > one at a time), the grades are calculated on the points and saved on each evaluation.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Evaluation_scores_of_two_employees_are_moved_all_graded_and_saved(ByVal oneAtATime As Boolean)
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Insert("Evm_Year", "yea_id", 2026)
                   Insert("Evm_Month", "mon_id", 3)
                   Insert("Evm_setevolution", "set_id", 1, "set_name", "รอบแรก", "DateF", New Date(2026, 1, 1), "DateE", New Date(2026, 3, 31))
                   For Each p In {({"E001", 1, 85}), ({"E002", 2, 60})}
                       Insert("EVP_mainevolution", "PersonID", SeedEmployee(p(0), 20000), "mev_id", p(1), "mev_no", "1", "yea_id", 2026, "mon_id", 3, "set_id", 1, "Finalpoint", p(2), "ckSave", False)
                   Next
                   Checked(Sub()
                               WhenShown(Of frmEvp_Tscore)(Sub(f)
                                                               f.rdbScore.Checked = True
                                                               For Each c In {f.mccMonth, f.mccEvolution, f.mccMev_No, f.mccYear}
                                                                   Dim combo As ComboBox = c.Controls.OfType(Of ComboBox)().Single()
                                                                   combo.SelectedIndex = 0
                                                                   Raise(combo, "OnDropDownClosed", EventArgs.Empty)
                                                               Next
                                                               For Each b In If(oneAtATime, {f.Button1, f.Button1}, {f.Button2})
                                                                   b.PerformClick()
                                                               Next
                                                               f.Button5.PerformClick()
                                                               f.btnCalT_Score.PerformClick()
                                                               f.Button6.PerformClick()
                                                               f.Close()
                                                           End Sub)
                               m.MenuItem235.PerformClick()
                           End Sub)
               End Sub)
        Dim t As DataTable = Query("SELECT Grade_Name, FinalPointEVP, ckSave FROM EVP_MainEvolution ORDER BY mev_id")
        Assert.Equal({"B+", "85", "True", "C+", "60", "True"}, t.Rows.Cast(Of DataRow)().SelectMany(Function(r) r.ItemArray.Select(Function(v) v.ToString())).ToArray())
    End Sub

    ' The promotion check (MenuItem415) for 2026 of two employees with grades for 2024 and 2025: แสดง, pressed
    ' twice, lists both once with those grades under the last two years, บันทึก stores the check of 2026. (The promotion rule itself,
    ' CalForPromotion, is not in this source: the note stays empty.)
    <Fact>
    Public Sub Promotion_check_lists_the_grades_of_the_last_years_and_is_saved()
        Dim rows As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   For Each p In {({"E001", "A", "B"}), ({"E002", "BA", "C"})}
                       Dim id As Integer = SeedEmployee(p(0), 20000)
                       Insert("PRT_Gradekubota", "PersonID", id, "Grade", p(1), "GradeYear", "2024", "CompanyID", 1)
                       Insert("PRT_Gradekubota", "PersonID", id, "Grade", p(2), "GradeYear", "2025", "CompanyID", 1)
                   Next
                   Checked(Sub()
                               m.MenuItem415.PerformClick()
                               Application.DoEvents()
                               Dim f As frmCheckPromotion = m.MdiChildren.OfType(Of frmCheckPromotion)().Single()
                               f.cmbYear.Text = "2026"
                               f.chkAll.Checked = True
                               f.btnShow.PerformClick()
                               f.btnShow.PerformClick()
                               rows = f.GridEX1.RowCount
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal(2, rows)
        Dim t As DataTable = Query("SELECT EvaYear, y4, y5 FROM PRT_EvaCheck ORDER BY PersonID")
        Assert.Equal({"2026", "A", "B", "2026", "BA", "C"}, t.Rows.Cast(Of DataRow)().SelectMany(Function(r) r.ItemArray.Select(Function(v) v.ToString())).ToArray())
    End Sub

    ' The promotion check for 2026 of an employee graded for 2021 to 2026: the five grades before 2026 are listed and saved.
    <Fact>
    Public Sub Promotion_check_of_an_employee_graded_six_years_lists_the_five_before()
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Dim id As Integer = SeedEmployee("E001", 20000)
                   For y As Integer = 2021 To 2026
                       Insert("PRT_Gradekubota", "PersonID", id, "Grade", "G" & y, "GradeYear", CStr(y), "CompanyID", 1)
                   Next
                   Checked(Sub()
                               m.MenuItem415.PerformClick()
                               Application.DoEvents()
                               Dim f As frmCheckPromotion = m.MdiChildren.OfType(Of frmCheckPromotion)().Single()
                               f.cmbYear.Text = "2026"
                               f.chkAll.Checked = True
                               f.btnShow.PerformClick()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Dim r As DataRow = Query("SELECT y1, y2, y3, y4, y5 FROM PRT_EvaCheck").Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"G2021", "G2022", "G2023", "G2024", "G2025"}, r.ItemArray.Select(Function(v) v.ToString()).ToArray())
    End Sub

    ' The promotion review, the promotion report (พิมพ์ on MenuItem415's screen) for 2026: its five year headings are 2021 to 2025.
    <Fact>
    Public Sub Promotion_report_heads_its_grades_with_the_last_five_years()
        Dim heads As New List(Of String)
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   SeedEmployee("E001", 20000)
                   Checked(Sub()
                               m.MenuItem415.PerformClick()
                               Application.DoEvents()
                               Dim f As frmCheckPromotion = m.MdiChildren.OfType(Of frmCheckPromotion)().Single()
                               f.cmbYear.Text = "2026"
                               f.chkAll.Checked = True
                               f.btnShow.PerformClick()
                               WhenShown(Of FrmReportView)(Sub(v)
                                                               For Each y In {"y1", "y2", "y3", "y4", "y5"}
                                                                   heads.Add(CType(v._ReportFile, ReportClass).DataDefinition.FormulaFields(y).Text)
                                                               Next
                                                               v.Close()
                                                           End Sub)
                               f.BtnPrint.PerformClick()
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal({"'2021'", "'2022'", "'2023'", "'2024'", "'2025'"}, heads.ToArray())
    End Sub

    ' The promotion review, approval (MenuItem417). E001 and E002 at level S1 (start in January, round 2) whose 2026 check says
    ' "if this year B or BA or A" and whose 2026 grade is B: แสดง proposes S2 and 22,000 (110 %); E001's row ticked,
    ' บันทึก stores both approvals and writes E001's salary history (20,000 to 22,000, the two dates, the note), none
    ' for E002.
    <Fact>
    Public Sub Promotion_approval_proposes_the_next_level_is_saved_and_a_ticked_row_writes_its_salary_history()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Insert("PNM_Level", "LevelCode", "S1", "LevelE", "S1", "LevelT", "S1")
                   Insert("PNM_Level", "LevelCode", "S2", "LevelE", "S2", "LevelT", "S2")
                   For Each code In {"E001", "E002"}
                       id = SeedEmployee(code, 20000)
                       Insert("PRT_Gradekubota", "PersonID", id, "Grade", "B", "GradeYear", "2026", "CompanyID", 1)
                       Insert("PRT_EvaCheck", "EvaYear", "2026", "NumberEva", 1, "PersonID", id, "LevelName", "S1", "CompanyID", 1, "Group_", "F",
                              "ForPromotion", "Consider level up at Feb-2026 , if this year B or BA or A")
                   Next
                   Execute("UPDATE PNT_Person SET LevelID = (SELECT LevelID FROM PNM_Level WHERE LevelE = 'S1')")
                   Checked(Sub()
                               m.MenuItem417.PerformClick()
                               Application.DoEvents()
                               Dim f As frmApprovePromotion = m.MdiChildren.OfType(Of frmApprovePromotion)().Single()
                               f.cmbYear.Text = "2026"
                               f.ComboBox1.SelectedIndex = 1
                               f.btnShow.PerformClick()
                               f.ccbChangeDate.Value = New Date(2026, 2, 1)
                               f.ccbSaveDate.Value = New Date(2026, 1, 20)
                               Dim grid As DataGridView = f.GridEX1.Controls.OfType(Of DataGridView)().First()
                               grid.CurrentCell = grid.Rows(0).Cells(0)
                               GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(0, 0)})
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Dim a As DataRow = Query("SELECT * FROM PRT_EvaApprove WHERE PersonID = @p", "@p", id).Rows(0)
        Assert.Equal({"S2", "22000", "2"}, {a("LevelNewName") & "", a("NewSalaryRound") & "", a("NumberEva") & ""})
        Assert.Equal("2", EmployeeTests.Values("SELECT COUNT(*) FROM PRT_EvaApprove"))
        Dim t As DataTable = Query("SELECT PersonCode, OldSalary, NewSalary, ChangeDate, Savedate, Comment1 FROM PNT_ChangeSalary c JOIN PNT_Person p ON p.PersonID = c.PersonID")
        Assert.Equal({"E001", "20000", "22000", "2026-02-01", "2026-01-20", "* ปรับเงินเดือพนักงาน จากการการประเมินประจำปี 2026 ครั้งที่ 2"},
                     t.Rows.Cast(Of DataRow)().SelectMany(Function(r) r.ItemArray.Select(Function(v) If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd"), v.ToString()))).ToArray())
    End Sub

    ' The promotion review, approval rebuilt for one person: E001's and E002's approvals saved, then แสดง again for E001 only and
    ' the rebuild confirmed, บันทึก: E001's approval is made anew and E002's stays.
    <Fact>
    Public Sub Promotion_approval_rebuilt_for_one_person_keeps_the_others()
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Insert("PNM_Level", "LevelCode", "S1", "LevelE", "S1", "LevelT", "S1")
                   Insert("PNM_Level", "LevelCode", "S2", "LevelE", "S2", "LevelT", "S2")
                   For Each code In {"E001", "E002"}
                       Dim id As Integer = SeedEmployee(code, 20000)
                       Insert("PRT_Gradekubota", "PersonID", id, "Grade", "B", "GradeYear", "2026", "CompanyID", 1)
                       Insert("PRT_EvaCheck", "EvaYear", "2026", "NumberEva", 1, "PersonID", id, "LevelName", "S1", "CompanyID", 1, "Group_", "F",
                              "ForPromotion", "Consider level up at Feb-2026 , if this year B or BA or A")
                   Next
                   Execute("UPDATE PNT_Person SET LevelID = (SELECT LevelID FROM PNM_Level WHERE LevelE = 'S1')")
                   Checked(Sub()
                               m.MenuItem417.PerformClick()
                               Application.DoEvents()
                               Dim f As frmApprovePromotion = m.MdiChildren.OfType(Of frmApprovePromotion)().Single()
                               f.cmbYear.Text = "2026"
                               f.ComboBox1.SelectedIndex = 1
                               For Each person In {"", "E001"}
                                   f.cmbPerson11.Text = person
                                   Ui.Answer = DialogResult.Yes
                                   Try
                                       f.btnShow.PerformClick()
                                   Finally
                                       Ui.Answer = DialogResult.OK
                                   End Try
                                   EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               Next
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal("E001,E002", EmployeeTests.Values("SELECT PersonCode FROM PRT_EvaApprove a JOIN PNT_Person p ON p.PersonID = a.PersonID ORDER BY PersonCode"))
    End Sub

    ' The promotion review, approval of E001, graded B for 2026 but not in the 2026 check, and E002 (salary 13,955, grades A for 2024
    ' and B for 2026, none for 2025): แสดง, บันทึก: E002 is proposed with 15,360 (110 % = 15,350.50, up to the next ten)
    ' and his grades under 2024 and 2026; E001 has no approval.
    <Fact>
    Public Sub Promotion_approval_passes_over_a_person_with_no_check_and_places_grades_by_year()
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Insert("PNM_Level", "LevelCode", "S1", "LevelE", "S1", "LevelT", "S1")
                   Insert("PNM_Level", "LevelCode", "S2", "LevelE", "S2", "LevelT", "S2")
                   Insert("PRT_Gradekubota", "PersonID", SeedEmployee("E001", 20000), "Grade", "B", "GradeYear", "2026", "CompanyID", 1)
                   Dim id As Integer = SeedEmployee("E002", 13955)
                   Insert("PRT_Gradekubota", "PersonID", id, "Grade", "A", "GradeYear", "2024", "CompanyID", 1)
                   Insert("PRT_Gradekubota", "PersonID", id, "Grade", "B", "GradeYear", "2026", "CompanyID", 1)
                   Insert("PRT_EvaCheck", "EvaYear", "2026", "NumberEva", 1, "PersonID", id, "LevelName", "S1", "CompanyID", 1, "Group_", "F",
                          "ForPromotion", "Consider level up at Feb-2026 , if this year B or BA or A")
                   Execute("UPDATE PNT_Person SET LevelID = (SELECT LevelID FROM PNM_Level WHERE LevelE = 'S1')")
                   Checked(Sub()
                               m.MenuItem417.PerformClick()
                               Application.DoEvents()
                               Dim f As frmApprovePromotion = m.MdiChildren.OfType(Of frmApprovePromotion)().Single()
                               f.cmbYear.Text = "2026"
                               f.ComboBox1.SelectedIndex = 1
                               f.btnShow.PerformClick()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Dim t As DataTable = Query("SELECT PersonCode, NewSalaryRound, y4, y5, y6 FROM PRT_EvaApprove a JOIN PNT_Person p ON p.PersonID = a.PersonID")
        Assert.Equal({"E002", "15360", "A", "", "B"}, t.Rows.Cast(Of DataRow)().SelectMany(Function(r) r.ItemArray.Select(Function(v) v.ToString())).ToArray())
    End Sub

    ' The guarantee deposit, a deposit looked up: deposits of 2,000 for E002, then 3,000 and 5,000 for E001 entered
    ' (MenuItem246); the screen opened again (or, once both have resigned, MenuItem273), E001 typed
    ' with Enter, a click on each of his deposits shows its amount.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Guarantee_clicked_in_the_employees_list_shows_its_amount(ByVal resigned As Boolean)
        Dim shown As String = ""
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   SeedEmployee("E001", 30000)
                   SeedEmployee("E002", 30000)
                   Checked(Sub()
                               Dim f As Form = Nothing
                               For Each deposit In {New String() {"E002", "2000", "1"}, New String() {"E001", "3000", "1"}, New String() {"E001", "5000", "2"}}
                                   m.MenuItem246.PerformClick()
                                   Application.DoEvents()
                                   f = m.MdiChildren.Last(Function(c) c.Name.StartsWith("frmGuarantee"))
                                   EmployeeTests.ClickToolbar(Ctl(f, "tlbMenubar"), 0)
                                   Ctl(f, "txtPersonCode").Text = deposit(0)
                                   Raise(Ctl(f, "txtPersonCode"), "OnKeyUp", New KeyEventArgs(Keys.Enter))
                                   Ctl(f, "txtGAmount").Text = deposit(1)
                                   Ctl(f, "OptPeriod").Checked = True
                                   Ctl(f, "NudPayPeriod").Value = 3
                                   Ctl(f, "clcDDate").Value = New Date(2026, CInt(deposit(2)), 20)
                                   Ctl(f, "Button3").PerformClick()
                                   EmployeeTests.ClickToolbar(Ctl(f, "tlbMenubar"), 3)
                                   f.Close()
                               Next
                               If resigned Then Execute("UPDATE PNT_Person SET ResignStatus = 0")
                               Call If(resigned, m.MenuItem273, m.MenuItem246).PerformClick()
                               Application.DoEvents()
                               f = m.MdiChildren.Last(Function(c) c.Name.StartsWith("frmGuarantee"))
                               Ctl(f, "txtPersonCode").Text = "E001"
                               Raise(Ctl(f, "txtPersonCode"), "OnKeyUp", New KeyEventArgs(Keys.Enter))
                               Dim grid As DataGridView = CType(Ctl(f, "GridEX1"), Control).Controls.OfType(Of DataGridView)().First()
                               For Each r As Integer In {1, 0}
                                   grid.CurrentCell = grid.Rows(r).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
                                   Application.DoEvents()
                                   shown &= Val(Ctl(f, "txtGAmount").Text) & " "
                               Next
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal("5000 3000 ", shown)
    End Sub

End Class
