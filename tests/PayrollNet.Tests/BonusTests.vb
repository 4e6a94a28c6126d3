Imports System.Reflection

''' <summary>
''' The bonus calculation (FrmBonusPmSTD, Cyber menu คำนวณเงินโบนัส): year, month and period,
''' คำนวณ, save under a round, receive date and round, then sent into the payroll through
''' FrmSenTopayroll.
''' </summary>
Public Class BonusTests

    ''' <summary>Answers the first shown form titled title (an InputBox) with text, as a user types it.</summary>
    Friend Shared Sub TypeIntoInputBox(ByVal title As String, ByVal text As String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Text = title AndAlso x.Visible)
                                   If f Is Nothing Then Return
                                   timer.Stop()
                                   f.Controls.OfType(Of TextBox)().Single().Text = text
                                   f.DialogResult = DialogResult.OK
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Picks a row of a MultiColumnCombo's list and closes its drop-down, as a user does.</summary>
    Private Shared Sub Pick(ByVal mcc As Janus.Windows.GridEX.EditControls.MultiColumnCombo, ByVal index As Integer)
        Dim combo As ComboBox = mcc.Controls.OfType(Of ComboBox)().Single()
        combo.SelectedIndex = index
        GetType(ComboBox).GetMethod("OnDropDownClosed", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(combo, New Object() {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ' A monthly employee of 20,000 with a bonus rate of 150 (%) and more than a year of service:
    ' AmountBonus = salary + salary / 100 * (150 - 100) = 30,000, saved as round 1, kept in the bonus
    ' history and sent as item A3 of January 2027.
    <Fact>
    Public Sub Bonus_of_a_monthly_employee_is_calculated_saved_and_sent_to_the_payroll()
        Dim id As Integer
        Dim total As String = Nothing
        Ui.Run(Sub()
                   ' The seed gives the admin the salary right (ZVSA) that the bonus menu needs.
                   StartBehindLicence(1)
                   id = SeedEmployee("E001", 20000)
                   Insert("PRT_Pbonus", "PersonID", id, "yBonus", "2026", "Mbonus", 12, "SetPeriodPeriod", "01",
                          "Bonusrate", 150, "Unit", "(%)", "Grade", "A", "Score_", 0)
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem276.PerformClick()
                               Dim f As FrmBonusPm = FMain.MdiChildren.OfType(Of FrmBonusPmSTD)().Last()
                               f.cmbYear.SelectedItem = "2026"
                               f.cmbMonth.SelectedIndex = 11
                               f.cmbPeriod.SelectedItem = "01"
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.Button5.PerformClick()
                               total = f.txtTotalBonus.Text
                               TypeIntoInputBox("ครั้งที่", "1")
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               Pick(f.mccRecDate, 0)
                               Pick(f.mccOrd, 0)
                               f.CheckBox2.Checked = True
                               Ui.Answer = DialogResult.Yes
                               Try
                                   f.btnToPayroll.PerformClick()
                               Finally
                                   Ui.Answer = DialogResult.OK
                               End Try
                               Dim s As FrmSenTopayroll = Application.OpenForms.OfType(Of FrmSenTopayroll)().Single()
                               s.txtYear.Text = "2027"
                               s.txtMonth.Text = "01"
                               s.txtPeriod.Text = "01"
                               s.cmbIncome.SelectedValue = "A3"
                               s.btnSend.PerformClick()
                               s.Close()
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal("30,000.00", total)
        Assert.Equal(30000.0, CDbl(Query("SELECT AmountBonus FROM PRT_TmpBonus WHERE PersonID = @p AND Ord = 1", "@p", id).Rows(0)(0)))
        Assert.Equal(30000.0, CDbl(Query("SELECT NewBonus FROM PNT_Bonus WHERE PersonID = @p", "@p", id).Rows(0)(0)))
        ' The history keeps the seed's level 6, position and employee type names as they are, with no added spaces.
        Dim history As DataRow = Query("SELECT BCmb6NameT, BPositionNameT, BEmpType FROM PNT_Bonus WHERE PersonID = @p", "@p", id).Rows(0)
        Assert.Equal({"ส่วนกลาง", "พนักงาน", "รายเดือน"}, {history("BCmb6NameT") & "", history("BPositionNameT") & "", history("BEmpType") & ""})
        Assert.Equal(30000.0, CDbl(Query("SELECT AmountMoney FROM PRT_Amount WHERE PersonID = @p AND AmountYear = '2027' AND AmountMonth = '01' AND AmountPeriod = '01' AND IncomeAuto = 'A3'", "@p", id).Rows(0)(0)))
    End Sub

End Class
