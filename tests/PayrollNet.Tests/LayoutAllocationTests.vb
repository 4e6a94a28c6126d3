Imports System.Reflection

''' <summary>
''' The PRILATO payroll-register layout (the custom register's report screen, Eco PR3_7, its
''' ตั้งค่ารายงาน button for that customer) and the salary allocation (Eco PR4_14_1) on a processed period.
''' </summary>
Public Class LayoutAllocationTests

    ' Code and name, column 1 gets the salary (A1), Save; the PRILATO column 41 gets the social
    ' security deduction (E7), Save; column 1 again lists the salary as chosen and column 41 is
    ' captioned with its item.
    <Fact>
    Public Sub Prilato_layout_columns_are_saved_and_read_back()
        Dim shown As String = Nothing
        Try
            Ui.Run(Sub()
                       ' A prilato company's start: its login takes the customer code, whose schema update
                       ' gives the layouts their columns 58 to 78.
                       NewDatabase(2)
                       Execute("UPDATE COM_Company SET SetupPR = 'prilato'")
                       If Login("admin", "admin") <> DialogResult.OK Then Throw New Exception("login refused")
                       LoadLang()
                       OpenMainWindow()
                       FMain.Show()
                       Dim m As frmMainEco = FMain
                       Checked(Sub()
                                   WhenShown(Of FrmReportPayroll)(
                                       Sub(r)
                                           WhenShown(Of frmConfigPayrollReportPRILATO)(
                                               Sub(f)
                                                   Try
                                                       f.txtReportCode.Text = "R01"
                                                       f.txtReportNameT.Text = "รายงานทดสอบ"
                                                       Choose(f.GridEX1, "A1")
                                                       f.Button1.PerformClick()
                                                       f.Button5.PerformClick()
                                                       f.RadioButton41.Checked = True
                                                       Choose(f.GridEX1, "E7")
                                                       f.Button1.PerformClick()
                                                       f.Button5.PerformClick()
                                                       f.RadioButton1.Checked = True
                                                       f.GridEX2.MoveFirst()
                                                       shown = f.GridEX2.RowCount & "|" & f.GridEX2.GetValue("IncomeAuto") & "|" & f.RadioButton41.Text
                                                   Finally
                                                       f.Close()
                                                   End Try
                                               End Sub)
                                           r.Button4.PerformClick()
                                           r.Close()
                                       End Sub)
                                   m.PR3_7.Enabled = True
                                   m.PR3_7.PerformClick()
                               End Sub)
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.Equal("1|A1|ประกันสังคม", shown)
        Dim t As DataTable = Query("SELECT ReportCode, ReportNameT, Column11Field, Column11FieldE, Column11NameT, Column41Field, Column41FieldE, Column41NameT FROM PRT_ConfigPayrollReport")
        Assert.Equal({"R01", "รายงานทดสอบ", "'A1'", "", "เงินเดือน", "", "'E7'", "ประกันสังคม"}, t.Rows.Cast(Of DataRow)().Single().ItemArray.Select(Function(v) v.ToString()).ToArray())
    End Sub

    ' January 2026 processed (a fund member); the period, the person's code and Enter show his
    ' processed salary and the company's social security and fund; one project and cost centre,
    ' Alloc% 100 splits them to it, Save: the allocation holds the period's amounts, and the report
    ' rows the salary (RType 1), social security (4) and fund (5) of that cost centre.
    <Fact>
    Public Sub Salary_allocation_holds_the_processed_amounts_of_the_period()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainEco = StartBehindLicence(2)
                   id = SeedEmployee("E001", 20000)
                   Execute("UPDATE PRT_DataPay SET ChkPF = 1, PFPay = 3, PFCPay = 3, PFEmpCal = 'E', PFComCal = 'E', PFDateStart = @d WHERE PersonID = @p", "@d", New Date(2020, 1, 1), "@p", id)
                   Checked(Sub()
                               m.PR2_2.PerformClick()
                               Dim before As frmBeforeProcess = m.MdiChildren.OfType(Of frmBeforeProcess)().Last()
                               before.cmbYear.Text = "2026"
                               before.cmbMonth.SelectedIndex = 0
                               before.cmbPeriod.Text = "01"
                               before.Button3.PerformClick()
                               WhenShown(Of frmProcess)(Sub(f)
                                                            f.btnOK.PerformClick()
                                                            f.Close()
                                                        End Sub)
                               before.btnProcess.PerformClick()
                               before.Close()
                           End Sub)
                   Insert("PRM_ProJect", "ProJectCode", "PJ1", "ProJectNameT", "โครงการหนึ่ง")
                   Insert("PRM_CostCenter_Percent", "CostCenterCode", "CC1", "CostCenterNameT", "ฝ่ายผลิต")
                   Checked(Sub()
                               m.PR4_14_1.PerformClick()
                               Application.DoEvents()
                               Dim f As frmQuadaTia = m.MdiChildren.OfType(Of frmQuadaTia)().Single()
                               f.cmbYear.SelectedIndex = f.cmbYear.Items.IndexOf(f.cmbYear.Items.Cast(Of Object)().First(Function(y) y.ToString() = "2026"))
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.SelectedIndex = 0
                               f.txtPersonCode.Text = "E001"
                               GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.txtPersonCode, New Object() {New KeyEventArgs(Keys.Enter)})
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               For Each c In {f.mcc_P1, f.mcc_S1, f.mcc_SSF1, f.mcc_PF1}
                                   Dim combo As ComboBox = c.Controls.OfType(Of ComboBox)().Single()
                                   combo.SelectedIndex = 0
                                   GetType(ComboBox).GetMethod("OnDropDownClosed", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(combo, New Object() {EventArgs.Empty})
                                   Application.DoEvents()
                               Next
                               f.txt_A1.Text = "100"
                               GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.txt_A1, New Object() {New KeyEventArgs(Keys.D0)})
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Contains(CStr(Tmsg.บันทึกข้อมูลเรียบร้อย), Messages)
        Dim paid As DataTable = Query("SELECT IncomeAuto, Amount FROM PRT_Payment WHERE PersonID = @p AND PayYear = '2026' AND PayMonth = '01'", "@p", id)
        Dim amount = Function(code As String) paid.Select("IncomeAuto = '" & code & "'").Sum(Function(r) Val(r("Amount") & ""))
        Assert.True(amount("A1") = 20000, "processed: " & String.Join(", ", paid.Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "=" & r(1))) & "; messages: " & String.Join(" / ", Messages))
        Assert.True(amount("A21") > 0 AndAlso amount("A22") > 0, "the run posted no company social security or fund")
        Dim saved As DataTable = Query("SELECT Salary, OT, CPS, SSF, PF, SalaryPercent, AlocateSalary, AlocateSSF, AlocatePF FROM PRT_Allocate_Cost WHERE PersonID = @p", "@p", id)
        Assert.Equal({amount("A1"), 0, 0, amount("A21"), amount("A22"), 100, amount("A1"), amount("A21"), amount("A22")}, saved.Rows.Cast(Of DataRow)().Single().ItemArray.Select(Function(v) Val(v & "")).ToArray())
        Dim report As DataTable = Query("SELECT RType, ProJectCode, CostCode, RMoney FROM PRT_Allocate_Report WHERE PersonID = @p ORDER BY RType", "@p", id)
        Assert.Equal({"1|PJ1|CC1|20000", "4|PJ1|CC1|" & amount("A21"), "5|PJ1|CC1|" & amount("A22")}, report.Rows.Cast(Of DataRow)().Select(Function(r) r("RType") & "|" & r("ProJectCode") & "|" & r("CostCode") & "|" & Val(r("RMoney") & "")).ToArray())
    End Sub

    ' Two projects and a cost centre; the person's code and Enter, the first project in slot 1 and the
    ' second in slot 3 (slot 2 left empty), each on the cost centre at 50 %, Save: both allocations are saved.
    <Fact>
    Public Sub Salary_allocation_saves_a_slot_after_an_empty_one()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainEco = StartBehindLicence(2)
                   id = SeedEmployee("E001", 20000)
                   Insert("PRM_ProJect", "ProJectCode", "PJ1", "ProJectNameT", "โครงการหนึ่ง")
                   Insert("PRM_ProJect", "ProJectCode", "PJ2", "ProJectNameT", "โครงการสอง")
                   Insert("PRM_CostCenter_Percent", "CostCenterCode", "CC1", "CostCenterNameT", "ฝ่ายผลิต")
                   Checked(Sub()
                               m.PR4_14_1.PerformClick()
                               Application.DoEvents()
                               Dim f As frmQuadaTia = m.MdiChildren.OfType(Of frmQuadaTia)().Single()
                               f.cmbYear.SelectedIndex = f.cmbYear.Items.IndexOf(f.cmbYear.Items.Cast(Of Object)().First(Function(y) y.ToString() = "2026"))
                               f.cmbMonth.SelectedIndex = 0
                               f.cmbPeriod.SelectedIndex = 0
                               f.txtPersonCode.Text = "E001"
                               GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.txtPersonCode, New Object() {New KeyEventArgs(Keys.Enter)})
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               For Each pick In {({f.mcc_P1, 0}), ({f.mcc_S1, 0}), ({f.mcc_P3, 1}), ({f.mcc_S3, 0})}
                                   Dim combo As ComboBox = CType(pick(0), Control).Controls.OfType(Of ComboBox)().Single()
                                   combo.SelectedIndex = CInt(pick(1))
                                   GetType(ComboBox).GetMethod("OnDropDownClosed", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(combo, New Object() {EventArgs.Empty})
                                   Application.DoEvents()
                               Next
                               f.txt_A1.Text = "50"
                               f.txt_A3.Text = "50"
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Dim saved As DataTable = Query("SELECT ProJectCode, SalaryPercent FROM PRT_Allocate_Cost WHERE PersonID = @p ORDER BY ProJectCode", "@p", id)
        Assert.Equal({"PJ1|50", "PJ2|50"}, saved.Rows.Cast(Of DataRow)().Select(Function(r) r("ProJectCode") & "|" & Val(r("SalaryPercent") & "")).ToArray())
    End Sub

    ''' <summary>Makes the row with this item code the grid's current row.</summary>
    Private Shared Sub Choose(ByVal grid As Janus.Windows.GridEX.GridEX, ByVal code As String)
        grid.MoveFirst()
        For i As Integer = 0 To grid.RowCount - 1
            If grid.GetValue("IncomeAuto") & "" = code Then Return
            grid.MoveNext()
        Next
        Throw New Exception("no item " & code & " in the list")
    End Sub

End Class
