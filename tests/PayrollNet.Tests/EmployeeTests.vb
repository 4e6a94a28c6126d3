Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' Job 1 (employee record, frmPersonDetail) and job 7 (recurring income/deductions, frmAllowExpFix)
''' through their screens. Job 8 (frmAllowExp) gets none: its ShowData is not in this source.
''' </summary>
Public Class EmployeeTests

    ' frmAllowExpFix takes the chosen employee from column 1 of its employee grid (GridEX1.GetValue(1)),
    ' a column of the grid's layout, which is lost with the .resx; the GridEX stand-in numbers the
    ' columns by the bound table instead (P_ID, PositionID, ...), so the screen gets no employee.
    Private Const NoGridLayout As String = "frmAllowExpFix: the layout of its employee grid (GetValue(1) = PersonID) is lost"

    ''' <summary>Runs one statement with parameters (@p0, @p1 ...) on the program's database; the first value of its result.</summary>
    Friend Shared Function Sql(ByVal text As String, ByVal ParamArray values() As Object) As Object
        Using cn As New SqlConnection(sqlcon), cmd As New SqlCommand(text, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>The values of a one-column query, joined with commas.</summary>
    Friend Shared Function Values(ByVal text As String, ByVal ParamArray args() As Object) As String
        Dim t As New DataTable
        Using cn As New SqlConnection(sqlcon), da As New SqlDataAdapter(text, cn)
            For i As Integer = 0 To args.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@p" & i, args(i))
            Next
            da.Fill(t)
        End Using
        Return String.Join(",", t.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()))
    End Function

    ''' <summary>An active employee of company 1 with the rows the employee screens read; the new PersonID.</summary>
    Friend Shared Function AddEmployee(ByVal code As String, ByVal name As String) As Integer
        Dim id As Integer = CInt(Sql("INSERT INTO PNT_Person (PersonCode, FnameT, LnameT, CompanyID, ResignStatus, ChkDeletePerson, ChkNation, SexID, Salary, TypeProcessSalary) VALUES (@p0, @p1, @p2, 1, 1, 1, 0, 1, 15000, 'M'); SELECT @@IDENTITY", code, name, "ทดสอบ"))
        Sql("INSERT INTO PRT_DataPay (PersonID, Period1, Period2, Period3, Period4, Period5, PeriodSP, ChkTax, ChkSSF, ChkPF, ChkFather, ChkMather, SPChkFather, SPChkMather, Chk20, Disabled, ChkTax95, TaxTypeID, PayTypeID) VALUES (@p0, 1, 0, 0, 0, 0, 0, 1, 1, 0, 0, 0, 0, 0, 0, 0, 0, 'P', '1')", id)
        Sql("INSERT INTO PNT_PersonDetail (PersonID) VALUES (@p0)", id)
        Return id
    End Function

    ''' <summary>Clicks a button of a screen's toolbar (System.Windows.Forms.ToolBar) as a user does.</summary>
    Friend Shared Sub ClickToolbar(ByVal bar As ToolBar, ByVal index As Integer)
        Dim b As ToolBarButton = bar.Buttons(index)
        Assert.True(b.Enabled AndAlso b.Visible, "toolbar button " & index & " is not available")
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(bar, New Object() {New ToolBarButtonClickEventArgs(b)})
        Application.DoEvents()
    End Sub

    ''' <summary>The employee record screen as the menu opens it (frmMainCyber.MenuItem2).</summary>
    Private Shared Function OpenPersonDetail(ByVal m As frmMainCyber) As frmPersonDetail
        m.MenuItem2.PerformClick()
        Application.DoEvents()
        Return m.MdiChildren.OfType(Of frmPersonDetail)().Single()
    End Function

    ' Job 1. A new employee can't be entered: the toolbar's Add does nothing in this source (its
    ' button stays off) and the standard save (UpdateDataPay) is not in this source either. What
    ' works: the screen opens on the employees of PNT_Person, Edit, and the part of Save whose code
    ' is here, e.g. the savings rate a customer setting (garrivex) writes to PRT_DataPay.
    <Fact>
    Public Sub Employee_record_shows_the_employee_and_saves_the_edit_its_code_holds()
        Dim id As Integer
        Try
            Ui.Run(Sub()
                       Dim m As frmMainCyber = StartBehindLicence(1)
                       ChkCust = "garrivex"
                       id = AddEmployee("E001", "สมชาย")
                       Dim f As frmPersonDetail = OpenPersonDetail(m)
                       Assert.Equal("E001", f.txtPersonCode.Text)
                       Assert.Equal("สมชาย", f.txtFNameT.Text)
                       Assert.False(f.tlbMenubar.Buttons(0).Enabled)
                       ClickToolbar(f.tlbMenubar, 1)
                       f.txtrateempB.Text = "5"
                       f.cksaving.Checked = True
                       ClickToolbar(f.tlbMenubar, 3)
                       f.Close()
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.Equal({CStr(Tmsg.บันทึกข้อมูลเรียบร้อย)}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal(5.0, CDbl(Sql("SELECT Saving FROM PRT_DataPay WHERE PersonID = @p0", id)))
        Assert.True(CBool(Sql("SELECT chkSaving FROM PRT_DataPay WHERE PersonID = @p0", id)))
    End Sub

    ' Job 1, refused saves: a customer check of Save stops it with the program's message instead of
    ' the saved one (a child's ID not of 13 digits; a salary over the employee's ceiling, which
    ' also puts the stored salary back).
    <Theory>
    <InlineData("dalvato", "เลขที่บัตรประชาชนบุตรไม่ครบ 13 หลัก")>
    <InlineData("zenritra", " จำนวนเงินเดือนที่ระบุเกินที่กำหนด  (Limit = 20000 )")>
    Public Sub Employee_save_is_refused_with_the_message_of_the_failed_check(ByVal customer As String, ByVal message As String)
        Dim shownSalary As String = ""
        Try
            Ui.Run(Sub()
                       Dim m As frmMainCyber = StartBehindLicence(1)
                       ChkCust = customer
                       Dim id As Integer = AddEmployee("E001", "สมชาย")
                       ' The salary ceiling applies to employee type 2 for users outside group 2.
                       Sql("UPDATE PNT_Person SET EmpTypeID = 2, MaxSalary = 20000 WHERE PersonID = @p0", id)
                       Sql("UPDATE ADM_User SET ID_GroupUser = 1")
                       Dim f As frmPersonDetail = OpenPersonDetail(m)
                       ClickToolbar(f.tlbMenubar, 1)
                       If customer = "dalvato" Then f.txtIdenStu1.Text = "310010012345" Else f.txtSalary.Text = "30000"
                       ClickToolbar(f.tlbMenubar, 3)
                       shownSalary = f.txtSalary.Text
                       f.Close()
                   End Sub)
        Finally
            ChkCust = ""
        End Try
        Assert.Equal({message}, Messages.Where(Function(t) Not t.StartsWith("Update Database")).ToArray())
        Assert.Equal(15000, CDbl(shownSalary))
    End Sub

    ''' <summary>Recurring income A20 and deduction E30 of company 1, offered by the recurring-entry screen.</summary>
    Private Shared Sub AddIncomeItems()
        Sql("INSERT INTO PR_ConfigIncome (ID_Company, IncomeID, IncomeAuto, IncomeType, IncomeCodeFix, IncomeShow, IncomeFix, IncomeNameT) VALUES (1, 20, 'A20', 'A', '1', 1, 1, @p0)", "ค่าตำแหน่ง")
        Sql("INSERT INTO PR_ConfigIncome (ID_Company, IncomeID, IncomeAuto, IncomeType, IncomeCodeFix, IncomeShow, IncomeFix, IncomeNameT) VALUES (1, 30, 'E30', 'E', '1', 1, 1, @p0)", "หักเงินกู้")
    End Sub

    ''' <summary>The recurring income/deduction screen as the menu opens it (frmMainCyber.MenuItem15), on the first employee.</summary>
    Private Shared Function OpenAllowExpFix(ByVal m As frmMainCyber) As frmAllowExpFix
        m.MenuItem15.PerformClick()
        Application.DoEvents()
        Return m.MdiChildren.OfType(Of frmAllowExpFix)().Single()
    End Function

    ' Job 7: Edit, an amount on an income item, Save: the item is in PRT_AmountFix and its log.
    <Fact(Skip:=NoGridLayout)>
    Public Sub Recurring_income_entered_for_the_employee_is_saved_with_its_log()
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = AddEmployee("E001", "สมชาย")
                   AddIncomeItems()
                   Dim f As frmAllowExpFix = OpenAllowExpFix(m)
                   ClickToolbar(f.tlbMenubar, 1)
                   f.grpAllow.MoveFirst()
                   f.grpAllow.SetValue("AmountMoney", 2000)
                   f.grpAllow.SetValue("Period1", True)
                   ClickToolbar(f.tlbMenubar, 3)
                   f.Close()
               End Sub)
        Assert.Contains(CStr(Tmsg.บันทึกข้อมูลเรียบร้อย), Messages)
        Assert.Equal(2000.0, CDbl(Sql("SELECT AmountMoney FROM PRT_AmountFix WHERE PersonID = @p0 AND IncomeAuto = 'A20'", id)))
        Assert.Equal("I", Sql("SELECT Status FROM PRT_AmountFix_Log WHERE PersonID = @p0 AND IncomeAuto = 'A20'", id))
    End Sub

    ' Job 7, saving the item again (without leaving the employee): a changed amount updates it, an
    ' amount of 0 removes it; each save is logged with its status.
    <Theory(Skip:=NoGridLayout)>
    <InlineData(2500, "2500", "I,U")>
    <InlineData(0, "", "I,D")>
    Public Sub Recurring_item_saved_again_is_updated_or_removed_and_logged(ByVal amount As Double, ByVal stored As String, ByVal statuses As String)
        Dim id As Integer
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   id = AddEmployee("E001", "สมชาย")
                   AddIncomeItems()
                   Dim f As frmAllowExpFix = OpenAllowExpFix(m)
                   ClickToolbar(f.tlbMenubar, 1)
                   For Each value As Double In {2000, amount}
                       f.grpAllow.MoveFirst()
                       f.grpAllow.SetValue("AmountMoney", value)
                       ClickToolbar(f.tlbMenubar, 3)
                   Next
                   f.Close()
               End Sub)
        Assert.Equal(stored, Values("SELECT AmountMoney FROM PRT_AmountFix WHERE PersonID = @p0", id))
        Assert.Equal(statuses, Values("SELECT Status FROM PRT_AmountFix_Log WHERE PersonID = @p0 ORDER BY AmountFig_log_id", id))
    End Sub

    ' Issue 4 through a screen: when a statement of the save fails (here the log table is gone), the
    ' statements before it in the same transaction are undone and the program says it could not save.
    <Fact(Skip:=NoGridLayout)>
    Public Sub Recurring_entry_save_failing_part_way_leaves_nothing_written()
        Ui.Run(Sub()
                   Dim m As frmMainCyber = StartBehindLicence(1)
                   AddEmployee("E001", "สมชาย")
                   AddIncomeItems()
                   Dim f As frmAllowExpFix = OpenAllowExpFix(m)
                   ClickToolbar(f.tlbMenubar, 1)
                   f.grpAllow.MoveFirst()
                   f.grpAllow.SetValue("AmountMoney", 2000)
                   Sql("DROP TABLE PRT_AmountFix_Log")
                   ClickToolbar(f.tlbMenubar, 3)
               End Sub)
        Assert.Contains(CStr(Tmsg.ไม่สามารถทำการบันทึกข้อมูลได้_กรุณาตรวจสอบข้อมูล), Messages)
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM PRT_AmountFix")))
    End Sub

End Class
