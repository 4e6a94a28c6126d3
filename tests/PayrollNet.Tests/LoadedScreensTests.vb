Imports System.Reflection

''' <summary>
''' Screens whose Load was written from their handlers: the cost allocation (frmQuadaTia), the
''' evaluation grades (frmEvp_Tscore) and the house-rent list (frmCalRentHouse).
''' </summary>
Public Class LoadedScreensTests

    ''' <summary>Picks a row of a multi-column combo and closes its list.</summary>
    Private Shared Sub Pick(ByVal mcc As Janus.Windows.GridEX.EditControls.MultiColumnCombo, ByVal index As Integer)
        Dim combo As ComboBox = mcc.Controls.OfType(Of ComboBox)().Single()
        combo.SelectedIndex = index
        GetType(ComboBox).GetMethod("OnDropDownClosed", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(combo, New Object() {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ' Cost allocation (Eco window, PR4_14_1): a person's code and Enter, Edit, the pay period, the
    ' first project with its cost centres and amounts, Save: one PRT_Allocate_Cost row for that
    ' person, period and project, with the cost centre's name.
    <Fact>
    Public Sub Cost_allocation_of_a_person_is_saved_for_the_period_and_project()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainEco = StartBehindLicence(2)
                   id = EmployeeTests.AddEmployee("E001", "สมชาย")
                   PayrollData.Insert("PRM_ProJect", "ProJectCode", "PJ1", "ProJectNameT", "โครงการหนึ่ง")
                   PayrollData.Insert("PRM_CostCenter_Percent", "CostCenterCode", "CC1", "CostCenterNameT", "ฝ่ายผลิต")
                   PayrollData.Checked(Sub()
                                           m.PR4_14_1.PerformClick()
                                           Application.DoEvents()
                                           Dim f As frmQuadaTia = m.MdiChildren.OfType(Of frmQuadaTia)().Single()
                                           f.txtPersonCode.Text = "E001"
                                           GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.txtPersonCode, New Object() {New KeyEventArgs(Keys.Enter)})
                                           EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                                           f.cmbYear.SelectedIndex = 0
                                           f.cmbMonth.SelectedIndex = 2
                                           f.cmbPeriod.SelectedIndex = 0
                                           Pick(f.mcc_P1, 0)
                                           Pick(f.mcc_S1, 0)
                                           Pick(f.mcc_OT1, 0)
                                           Pick(f.mcc_CPS1, 0)
                                           Pick(f.mcc_SSF1, 0)
                                           Pick(f.mcc_PF1, 0)
                                           f.txtSalary.Text = "20000"
                                           f.txt_A1.Text = "100"
                                           f.txt_S1.Text = "20000"
                                           EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                                           f.Close()
                                       End Sub)
               End Sub)
        Assert.Contains(CStr(Tmsg.บันทึกข้อมูลเรียบร้อย), Messages)
        Dim saved As DataTable = PayrollData.Query("SELECT PayYear, PayMonth, PayPeriod, ProJectCode, CostSalaryCode, CostSalaryNameT, AlocateSalary FROM PRT_Allocate_Cost WHERE PersonID = @p", "@p", id)
        Assert.Equal({"2026", "03", "01", "PJ1", "CC1", "ฝ่ายผลิต", "20000"}, saved.Rows.Cast(Of DataRow)().Single().ItemArray.Select(Function(v) v.ToString()).ToArray())
    End Sub

    ' Evaluation grades (MenuItem235, a dialog): year, month, set and number of an evaluation, >> moves the
    ' people's scores to the chosen list, the grade calculation on the points (seven fixed grades),
    ' Save: the grade is stored for the person and evaluation in EVP_MainEvolutionDorrebex.
    <Fact>
    Public Sub Evaluation_grade_is_calculated_from_the_points_and_saved()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = PayrollData.SeedEmployee("E001", 20000)
                   PayrollData.Insert("Evm_Year", "yea_id", 2026)
                   PayrollData.Insert("Evm_Month", "mon_id", 3)
                   PayrollData.Insert("Evm_setevolution", "set_id", 1, "set_name", "รอบแรก", "DateF", New Date(2026, 1, 1), "DateE", New Date(2026, 3, 31))
                   PayrollData.Insert("EVP_mainevolution", "PersonID", id, "mev_id", 1, "mev_no", "1", "yea_id", 2026, "mon_id", 3, "set_id", 1, "Finalpoint", 85, "ckSave", False)
                   PayrollData.Insert("EVP_MainEvolutionNutrix", "PersonID", id, "ckSave", False)
                   PayrollData.Checked(Sub()
                                           PayrollData.WhenShown(Of frmEvp_Tscore)(Sub(f)
                                                                                      Pick(f.mccMonth, 0)
                                                                                      Pick(f.mccEvolution, 0)
                                                                                      Pick(f.mccMev_No, 0)
                                                                                      Pick(f.mccYear, 0)
                                                                                      f.Button2.PerformClick()
                                                                                      f.Button5.PerformClick()
                                                                                      f.btnCalT_Score.PerformClick()
                                                                                      f.Button6.PerformClick()
                                                                                      f.Close()
                                                                                  End Sub)
                                           m.MenuItem235.PerformClick()
                                       End Sub)
               End Sub)
        Assert.Contains("บันทึกสำเร็จ", Messages)
        Dim saved As DataTable = PayrollData.Query("SELECT yea_id, mon_id, set_id, mev_no, Finalpoint, Grade_Name, ckSave FROM EVP_MainEvolutionDorrebex WHERE PersonID = @p", "@p", id)
        Assert.Equal({"2026", "3", "1", "1", "85", "B+", "True"}, saved.Rows.Cast(Of DataRow)().Single().ItemArray.Select(Function(v) v.ToString()).ToArray())
    End Sub

    ' Evaluation grades (MenuItem235) saved again for a person who has a grade for this evaluation and
    ' one for the year before: this evaluation's row takes the new grade, the year before's keeps its own.
    <Fact>
    Public Sub Evaluation_grade_saved_again_keeps_the_grade_of_an_earlier_evaluation()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = PayrollData.SeedEmployee("E001", 20000)
                   PayrollData.Insert("Evm_Year", "yea_id", 2026)
                   PayrollData.Insert("Evm_Month", "mon_id", 3)
                   PayrollData.Insert("Evm_setevolution", "set_id", 1, "set_name", "รอบแรก", "DateF", New Date(2026, 1, 1), "DateE", New Date(2026, 3, 31))
                   PayrollData.Insert("EVP_mainevolution", "PersonID", id, "mev_id", 1, "mev_no", "1", "yea_id", 2026, "mon_id", 3, "set_id", 1, "Finalpoint", 85, "ckSave", False)
                   PayrollData.Insert("EVP_MainEvolutionNutrix", "PersonID", id, "ckSave", False)
                   For Each y In {2025, 2026}
                       PayrollData.Insert("EVP_MainEvolutionDorrebex", "PersonID", id, "yea_id", y, "mon_id", 3, "set_id", 1, "mev_no", "1", "ID_Company", 1, "Finalpoint", 70, "Grade_Name", "C", "ckSave", True)
                   Next
                   PayrollData.Checked(Sub()
                                           PayrollData.WhenShown(Of frmEvp_Tscore)(Sub(f)
                                                                                      Pick(f.mccMonth, 0)
                                                                                      Pick(f.mccEvolution, 0)
                                                                                      Pick(f.mccMev_No, 0)
                                                                                      Pick(f.mccYear, 0)
                                                                                      f.Button2.PerformClick()
                                                                                      f.Button5.PerformClick()
                                                                                      f.btnCalT_Score.PerformClick()
                                                                                      f.Button6.PerformClick()
                                                                                      f.Close()
                                                                                  End Sub)
                                           m.MenuItem235.PerformClick()
                                       End Sub)
               End Sub)
        Assert.Contains("บันทึกสำเร็จ", Messages)
        Dim saved As DataTable = PayrollData.Query("SELECT yea_id, Finalpoint, Grade_Name FROM EVP_MainEvolutionDorrebex WHERE PersonID = @p ORDER BY yea_id", "@p", id)
        Assert.Equal({"2025|70|C", "2026|85|B+"}, saved.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray)).ToArray())
    End Sub

    ' House-rent calculation (MenuItem392): the salary-change dates and !!! list the active people
    ' whose salary changed in that range, with the date and the new salary (not those outside it).
    <Fact>
    Public Sub House_rent_screen_lists_the_salary_changes_of_the_chosen_range()
        Dim shown As String = ""
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   Dim id As Integer = EmployeeTests.AddEmployee("E001", "สมชาย")
                   Dim other As Integer = EmployeeTests.AddEmployee("E002", "สมหญิง")
                   PayrollData.Insert("PNT_ChangeSalary", "PersonID", id, "ChangeDate", New Date(2026, 3, 10), "NewSalary", 25000)
                   PayrollData.Insert("PNT_ChangeSalary", "PersonID", other, "ChangeDate", New Date(2026, 5, 10), "NewSalary", 30000)
                   PayrollData.Checked(Sub()
                                           m.MenuItem392.PerformClick()
                                           Application.DoEvents()
                                           Dim f As frmCalRentHouse = m.MdiChildren.OfType(Of frmCalRentHouse)().Single()
                                           f.StartRec.Value = New Date(2026, 3, 1)
                                           f.EndRec.Value = New Date(2026, 3, 31)
                                           f.Button4.PerformClick()
                                           Dim g = f.gexBeforeProcess
                                           g.MoveFirst()
                                           shown = g.RowCount & ":" & g.GetValue("PersonCode") & ":" & CDate(g.GetValue("ChangeDate")).ToString("yyyy-MM-dd") & ":" & g.GetValue("NewSalary")
                                           f.Close()
                                       End Sub)
               End Sub)
        Assert.Equal("1:E001:2026-03-10:25000", shown)
    End Sub

End Class
