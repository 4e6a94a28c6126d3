Imports System.Reflection

''' <summary>
''' Data-entry screens driven as a user does: the regular income adjustment (frmChangeAllw) and the
''' accident record (frmaccident).
''' </summary>
Public Class DataEntryTests

    ''' <summary>Types a person code and presses Enter in the code box.</summary>
    Private Shared Sub EnterCode(ByVal box As TextBox, ByVal code As String)
        box.Text = code
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, New Object() {New KeyEventArgs(Keys.Enter)})
        Application.DoEvents()
    End Sub

    ''' <summary>Picks a row of a multi-column combo and closes its list.</summary>
    Private Shared Sub Pick(ByVal mcc As Janus.Windows.GridEX.EditControls.MultiColumnCombo, ByVal index As Integer)
        Dim combo As ComboBox = mcc.Controls.OfType(Of ComboBox)().Single()
        combo.SelectedIndex = index
        GetType(ComboBox).GetMethod("OnDropDownClosed", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(combo, New Object() {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ' Regular income adjustment: new monthly amounts of a fixed income for period 1 (1,000, then 1,500 and
    ' 2,000) are kept in the history with the unit names of the person, each becomes the person's fixed
    ' amount; a save after them for a code no employee has (E999, 500) keeps nothing; the second change
    ' clicked in the history and deleted (ลบ, Yes to both questions) goes alone, and its old amount (1,000)
    ' is the fixed amount again.
    <Fact>
    Public Sub Income_adjustment_saves_the_history_and_the_fixed_amount()
        Dim id As Integer, unitLine As String = ""
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 20000)
                   InsertSetting("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", "A30", "IncomeCode", "A30", "IncomeType", "A",
                                 "IncomeNameT", "ค่าตำแหน่ง", "IncomeNameE", "Position pay", "IncomeShow", 1, "IncomeTypeNum", 1,
                                 "IncomeFix", 1, "IncomeCodeFix", "1")
                   Checked(Sub()
                               m.MenuItem120.PerformClick()
                               Dim f As frmChangeAllw = m.MdiChildren.OfType(Of frmChangeAllw)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 0)
                               For Each amount In {"1000", "1500", "2000"}
                                   EnterCode(f.txtPersonCode, "E001")
                                   unitLine = f.lblPersonData.Text
                                   Pick(f.cmbDetailName, 0)
                                   f.txtAllwNew.Text = amount
                                   f.chkP1.Checked = True
                                   EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               Next
                               EnterCode(f.txtPersonCode, "E999")
                               Pick(f.cmbDetailName, 0)
                               f.txtAllwNew.Text = "500"
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                               m.MenuItem120.PerformClick()
                               f = m.MdiChildren.OfType(Of frmChangeAllw)().Single()
                               Dim history = f.GridEX1.Controls.OfType(Of DataGridView)().Single()
                               Application.DoEvents()
                               EmployeeScreenTests.ClickCell(history, history.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Visible).Index, 1)
                               Ui.Answer = DialogResult.Yes
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 2)
                               Ui.Answer = DialogResult.OK
                               f.Close()
                           End Sub)
               End Sub)
        Assert.StartsWith(LabelT(0) & " ส่วนกลาง,", unitLine)
        Assert.EndsWith(", ตำแหน่ง พนักงาน", unitLine)
        Dim h = Query("SELECT * FROM PRT_HistoryAllwance WHERE PersonID = @id ORDER BY HistoryAllwID", "@id", id).Rows.Cast(Of DataRow)().ToList()
        Assert.Equal({1000.0, 2000.0}, h.Select(Function(r) CDbl(r("AmountAllw"))).ToArray())
        Assert.Equal("A30", h(0)("IncomeAuto"))
        Assert.Equal("ส่วนกลาง", h(0)("BCmb1NameT"))
        Dim fix As DataRow = Query("SELECT * FROM PRT_AmountFix").Rows.Cast(Of DataRow)().Single()
        Assert.Equal("A30", fix("IncomeAuto"))
        Assert.Equal(1000.0, CDbl(fix("AmountMoney")))
        Assert.True(CBool(fix("Period1")))
    End Sub

    ' Regular income adjustment: E001's history (one A30 change) shown for the second income picked (none) stays so
    ' when the person list is sorted by a click on its header.
    <Fact>
    Public Sub Income_adjustment_history_of_the_picked_income_stays_when_the_person_list_is_sorted()
        Dim rows As Integer = -1
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   SeedEmployee("E001", 20000)
                   For Each code In {"A30", "A31"}
                       InsertSetting("PR_ConfigIncome", "ID_Company", 1, "IncomeAuto", code, "IncomeCode", code, "IncomeType", "A", "IncomeNameT", "ค่า" & code,
                                     "IncomeNameE", code, "IncomeShow", 1, "IncomeTypeNum", 1, "IncomeFix", 1, "IncomeCodeFix", "1")
                   Next
                   Checked(Sub()
                               m.MenuItem120.PerformClick()
                               Dim f As frmChangeAllw = m.MdiChildren.OfType(Of frmChangeAllw)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 0)
                               EnterCode(f.txtPersonCode, "E001")
                               Pick(f.cmbDetailName, 0)
                               f.txtAllwNew.Text = "1000"
                               f.chkP1.Checked = True
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                               m.MenuItem120.PerformClick()
                               f = m.MdiChildren.OfType(Of frmChangeAllw)().Single()
                               Dim people = f.GridEX2.Controls.OfType(Of DataGridView)().Single()
                               people.Refresh()
                               Application.DoEvents()
                               Pick(f.cmbDetailName, 1)
                               people.Sort(people.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Visible), ComponentModel.ListSortDirection.Descending)
                               people.Refresh()
                               Application.DoEvents()
                               rows = f.GridEX1.RowCount
                           End Sub)
               End Sub)
        Assert.Equal(0, rows)
    End Sub

    ' Accident record: an accident of 3,000 baht repair, cut 1,000 a month by the cut table, is
    ' saved with its number 1 for the person and three monthly instalments down to nothing. With the
    ' second or the last instalment ticked paid and คำนวณ pressed again, the unpaid instalments go and
    ' the paid one alone is saved.
    <Theory>
    <InlineData(-1, "2000,1000,0")>
    <InlineData(1, "1000")>
    <InlineData(2, "0")>
    Public Sub Accident_is_saved_with_its_instalments(ByVal paidRow As Integer, ByVal debtNet As String)
        Dim id As Integer, unitLine As String = ""
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   id = SeedEmployee("E001", 20000)
                   Insert("PRM_CutMoneySG", "CutMoney_Rang", 5000, "CutMoney_Money", 1000)
                   Insert("PRM_CutMoneySG", "CutMoney_Rang", 100000, "CutMoney_Money", 2000)
                   Checked(Sub()
                               DirectCast(FMain, frmMainCyber).MenuItem407.PerformClick()
                               Dim f As frmaccident = FMain.MdiChildren.OfType(Of frmaccident)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 0)
                               EnterCode(f.txtPersonCode, "E001")
                               unitLine = f.lblPersonData.Text
                               f.ccbAccident.Value = New Date(2026, 3, 10)
                               f.ccbSavedate.Value = New Date(2026, 3, 15)
                               f.txtOrbor.Text = "OB1"
                               f.txtCarcode.Text = "1กข 1234"
                               f.A.Value = 3000
                               f.Button3.PerformClick()
                               If paidRow >= 0 Then
                                   Dim grid As DataGridView = f.GridEX1.Controls.OfType(Of DataGridView)().First()
                                   Dim paid As DataGridViewCell = grid.Rows(paidRow).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.OwningColumn.DataPropertyName = "StatusPay")
                                   grid.CurrentCell = paid
                                   grid.Focus()
                                   paid.Value = True
                                   grid.EndEdit()
                                   f.Button3.PerformClick()
                               End If
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Assert.StartsWith(LabelT(0) & " ส่วนกลาง,", unitLine)
        Dim h As DataRow = Query("SELECT * FROM PRT_Accident_SG WHERE Personid = @id", "@id", id).Rows.Cast(Of DataRow)().Single()
        Assert.Equal(1, CInt(h("NO")))
        Assert.Equal("1กข 1234", h("CarCode"))
        Assert.Equal(3000.0, CDbl(h("TotalCostAccident")))
        Dim d = Query("SELECT * FROM PRT_Accident_detail_SG WHERE AccidentID = @a ORDER BY Datepayment", "@a", h("AccidentID")).Rows.Cast(Of DataRow)().ToList()
        Assert.Equal(debtNet, String.Join(",", d.Select(Function(r) CDbl(r("DebtNet")))))
        Assert.Equal(New Date(2026, 4 + Math.Max(paidRow, 0), 1), CDate(d(0)("Datepayment")))
        Assert.All(d, Sub(r) Assert.Equal(paidRow >= 0, CBool(r("StatusPay"))))
    End Sub

    ' Accident picked from the list: with accidents of E001 (repair 3,000) and E002 (2,000) recorded, E002 clicked in
    ' the list after E001 shows E002 in the person boxes; แก้ไข, a new orbor code and บันทึก change E002's orbor code only.
    <Fact>
    Public Sub Accident_picked_from_the_list_is_edited()
        Dim shown As String = "", id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   SeedEmployee("E001", 20000)
                   id = SeedEmployee("E002", 20000, False, "สมหญิง")
                   Insert("PRM_CutMoneySG", "CutMoney_Rang", 100000, "CutMoney_Money", 1000)
                   Checked(Sub()
                               m.MenuItem407.PerformClick()
                               Dim f As frmaccident = m.MdiChildren.OfType(Of frmaccident)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 0)
                               For Each code In {"E001", "E002"}
                                   EnterCode(f.txtPersonCode, code)
                                   f.txtOrbor.Text = "OB1"
                                   f.txtCarcode.Text = "1กข 1234"
                                   f.A.Value = If(code = "E001", 3000, 2000)
                                   f.Button3.PerformClick()
                                   EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               Next
                               f.Close()
                               m.MenuItem407.PerformClick()
                               f = m.MdiChildren.OfType(Of frmaccident)().Single()
                               Dim list = f.GridEX_ShowPerson.Controls.OfType(Of DataGridView)().Single()
                               Dim col As Integer = list.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Visible).Index
                               EmployeeScreenTests.ClickCell(list, col, 0)
                               EmployeeScreenTests.ClickCell(list, col, 1)
                               shown = f.txtPersonCode.Text & "|" & f.txtPersonID.Text & "|" & f.Label6.Text
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               f.txtOrbor.Focus()
                               f.txtOrbor.Text = "OB2"
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Assert.Equal("E002|" & id & "|สมหญิง   ใจดี", shown)
        Assert.Equal("E001 OB1 3000,E002 OB2 2000", EmployeeTests.Values("SELECT p.PersonCode + ' ' + a.OrborCode + ' ' + CAST(CAST(a.Repair AS int) AS varchar(9)) FROM PRT_Accident_SG a JOIN PNT_Person p ON p.PersonID = a.Personid ORDER BY p.PersonCode"))
    End Sub

    ' Accident saved while another user has changed its instalments: แก้ไข, 500 typed as the first
    ' instalment's cash payment and บันทึก fail with a message, not "saved" over an edit that is lost.
    <Fact>
    Public Sub Accident_instalment_edit_over_a_change_made_meanwhile_is_not_reported_saved()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = SeedEmployee("E001", 20000)
                   Insert("PRM_CutMoneySG", "CutMoney_Rang", 100000, "CutMoney_Money", 1000)
                   Checked(Sub()
                               m.MenuItem407.PerformClick()
                               Dim f As frmaccident = m.MdiChildren.OfType(Of frmaccident)().Single()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 0)
                               EnterCode(f.txtPersonCode, "E001")
                               f.txtOrbor.Text = "OB1"
                               f.txtCarcode.Text = "1กข 1234"
                               f.A.Value = 3000
                               f.Button3.PerformClick()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                               m.MenuItem407.PerformClick()
                               f = m.MdiChildren.OfType(Of frmaccident)().Single()
                               Dim list = f.GridEX_ShowPerson.Controls.OfType(Of DataGridView)().Single()
                               EmployeeScreenTests.ClickCell(list, list.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Visible).Index, 0)
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 1)
                               Execute("UPDATE PRT_Accident_detail_SG SET Remark = 'other user' WHERE Personid = @id", "@id", id)
                               Dim grid As DataGridView = f.GridEX1.Controls.OfType(Of DataGridView)().First()
                               grid.CurrentCell = grid.Rows(0).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.OwningColumn.DataPropertyName = "debtpaycash")
                               grid.Focus()
                               LoanBonusTests.Press(grid, Keys.D5, Keys.D0, Keys.D0, Keys.Enter)
                               Messages.Clear()
                               EmployeeTests.ClickToolbar(f.tlbMenubar, 3)
                               f.Close()
                           End Sub)
               End Sub)
        Assert.True(Messages.Count > 0 AndAlso Messages(0).StartsWith("บันทึกไม่สำเร็จ"), String.Join(" / ", Messages))
    End Sub

End Class
