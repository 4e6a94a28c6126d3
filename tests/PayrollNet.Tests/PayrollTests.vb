Imports System.Data.SqlClient

''' <summary>
''' The rows the payroll run reads, entered the way other screens (not tested here) would leave
''' them, with parameterised INSERTs; and the run itself as a user starts it.
''' </summary>
Public Module PayrollData

    ''' <summary>Inserts one row; nameValue pairs of column and value.</summary>
    Public Sub Insert(ByVal table As String, ByVal ParamArray nameValue() As Object)
        Dim cols As New List(Of String)
        Using cn As New SqlConnection(sqlcon), cmd As New SqlCommand()
            For i As Integer = 0 To nameValue.Length - 2 Step 2
                cols.Add(CStr(nameValue(i)))
                cmd.Parameters.AddWithValue("@p" & i, If(nameValue(i + 1), DBNull.Value))
            Next
            cmd.CommandText = "INSERT INTO " & table & " (" & String.Join(",", cols) & ") VALUES (" & _
                              String.Join(",", cols.Select(Function(c, k) "@p" & (k * 2))) & ")"
            cmd.Connection = cn
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Inserts a settings row: the given values, 0 in every other number column (a setting screen saves them all).</summary>
    Public Sub InsertSetting(ByVal table As String, ByVal ParamArray nameValue() As Object)
        Dim given As New List(Of Object)(nameValue)
        Dim names As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For i As Integer = 0 To nameValue.Length - 2 Step 2
            names.Add(CStr(nameValue(i)))
        Next
        For Each c As DataColumn In Query("SELECT * FROM " & table & " WHERE 1 = 0").Columns
            If names.Contains(c.ColumnName) OrElse c.AutoIncrement Then Continue For
            Select Case Type.GetTypeCode(c.DataType)
                Case TypeCode.Double, TypeCode.Decimal, TypeCode.Int32, TypeCode.Int64, TypeCode.Int16, TypeCode.Byte, TypeCode.Single
                    given.Add(c.ColumnName) : given.Add(0)
                Case TypeCode.Boolean
                    given.Add(c.ColumnName) : given.Add(False)
            End Select
        Next
        Insert(table, given.ToArray())
    End Sub

    ''' <summary>Runs one statement with name/value parameter pairs.</summary>
    Public Sub Execute(ByVal sql As String, ByVal ParamArray nameValue() As Object)
        Query(sql, nameValue)
    End Sub

    Public Function Query(ByVal sql As String, ByVal ParamArray nameValue() As Object) As DataTable
        Using cn As New SqlConnection(sqlcon), cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To nameValue.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(nameValue(i)), nameValue(i + 1))
            Next
            Dim t As New DataTable
            Using da As New SqlDataAdapter(cmd)
                da.FillSchema(t, SchemaType.Source)
                da.Fill(t)
            End Using
            Return t
        End Using
    End Function

    ''' <summary>One employee (active unless resigned) on monthly salary, paid in period 01 by bank, with social security and tax (head office).</summary>
    Public Function SeedEmployee(ByVal code As String, ByVal salary As Double, Optional ByVal resigned As Boolean = False, Optional ByVal firstName As String = "สมชาย") As Integer
        Insert("PNT_Person", "PersonCode", code, "FnameT", firstName, "LnameT", "ใจดี", "FnameE", "Somchai", "LnameE", "Jaidee",
               "CompanyID", 1, "EmpTypeID", 1, "PositionID", 1, "LevelID", 1,
               "Cmb1ID", 1, "Cmb2ID", 1, "Cmb3ID", 1, "Cmb4ID", 1, "Cmb5ID", 1, "cmb6ID", 1, "Salary", salary, "TypeProcessSalary", "M", "StartDate", New Date(2020, 1, 1),
               "ResignStatus", If(resigned, 0, 1), "ChkDeletePerson", True, "ChkNation", False, "IdentityID", "1234567890123",
               "SSFID", "1234567890123", "InitialID", 1, "BirthDate", New Date(1990, 1, 1), "Age", 36)
        Dim id As Integer = CInt(Query("SELECT PersonID FROM PNT_Person WHERE PersonCode = @c", "@c", code).Rows(0)(0))
        Insert("PNT_PersonDetail", "PersonID", id, "MaritalID", 1)
        InsertSetting("PRT_DataPay", "PersonID", id, "PayTypeID", "B", "Period1", True, "ChkSSF", True, "ChkTax", True,
                      "TaxTypeID", "X", "TaxMode", "P", "OT6", "0", "AccountNO", "1234567890", "BankNameID", 1,
                      "MonthProcess", 30, "HourMProcess", 8, "TotalPeriod", "1", "MaxPeriod", "1", "BranchSSFID", "000000")
        Return id
    End Function

    ''' <summary>
    ''' The payroll run as a user starts it (call on the UI thread): menu การประมวลผล, year, month
    ''' and period, แสดง, ประมวลผล, then in frmProcess the OK button; the window closes afterwards.
    ''' </summary>
    Public Function RunPayroll(ByVal year As String, ByVal month As Integer, ByVal period As String) As frmBeforeProcess
        Dim before As frmBeforeProcess = Nothing
        Checked(Sub()
                    DirectCast(FMain, frmMainCyber).MenuItem69.PerformClick()
                    before = FMain.MdiChildren.OfType(Of frmBeforeProcess)().Last()
                    before.cmbYear.Text = year
                    before.cmbMonth.SelectedIndex = month - 1
                    before.cmbPeriod.Text = period
                    before.Button3.PerformClick()
                    WhenShown(Of frmProcess)(Sub(f)
                                                 f.btnOK.PerformClick()
                                                 f.Close()
                                             End Sub)
                    before.btnProcess.PerformClick()
                End Sub)
        Return before
    End Function

    ''' <summary>Runs work (on the UI thread) and rethrows the first exception the screens' event handlers raised.</summary>
    Public Sub Checked(ByVal work As Action)
        Dim thrown As Exception = Nothing
        Dim h As Threading.ThreadExceptionEventHandler = Sub(s, e) If thrown Is Nothing Then thrown = e.Exception
        AddHandler Application.ThreadException, h
        Try
            work()
        Finally
            RemoveHandler Application.ThreadException, h
        End Try
        If thrown IsNot Nothing Then Throw New Exception("in an event handler: " & thrown.Message, thrown)
    End Sub

    ''' <summary>Does work on the first form of type T that opens (a modal window the code shows).</summary>
    Public Sub WhenShown(Of T As Form)(ByVal work As Action(Of T))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                   If f Is Nothing OrElse Not f.Visible Then Return
                                   timer.Stop()
                                   work(f)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>The amounts PRT_Payment holds for a person and period, by IncomeAuto.</summary>
    Public Function Payment(ByVal personId As Integer, ByVal year As String, ByVal month As String, ByVal period As String) As Dictionary(Of String, Double)
        Dim d As New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase)
        For Each r As DataRow In Query("SELECT IncomeAuto, Amount FROM PRT_Payment WHERE PersonID = @p AND PayYear = @y AND PayMonth = @m AND PayPeriod = @pp",
                                       "@p", personId, "@y", year, "@m", month, "@pp", period).Rows
            d(r("IncomeAuto") & "") = Val(r("Amount") & "")
        Next
        Return d
    End Function

End Module

''' <summary>The monthly payroll run (frmBeforeProcess → frmProcess → C_ProcessSalary).</summary>
Public Class PayrollTests

    <Fact>
    Public Sub Processing_the_month_saves_salary_social_security_and_tax_of_a_monthly_employee()
        Dim id, id2, id3 As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   id = SeedEmployee("E001", 30000)
                   ' Tax on compensation (E6) with no compensation (A18) in the period: entered for the
                   ' period (E002), or edited after an earlier run (E003).
                   id2 = SeedEmployee("E002", 20000)
                   Insert("PRT_Amount", "PersonID", id2, "AmountPeriod", "01", "AmountMonth", "01", "AmountYear", "2026", "IncomeAuto", "E6", "AmountMoney", 400)
                   id3 = SeedEmployee("E003", 20000)
                   Insert("PRT_Payment_Temp", "PersonID", id3, "PayPeriod", "01", "PayMonth", "01", "PayYear", "2026", "IncomeAuto", "E6", "Amount", 500, "Amountbefore", 0)
                   RunPayroll("2026", 1, "01")
               End Sub)
        Dim pay = Payment(id, "2026", "01", "01")
        Assert.True(pay.Count > 0, "no PRT_Payment rows; messages: " & String.Join(" / ", Messages))
        Assert.Equal(30000, pay("A1"))
        ' Social security: 5 % of the pay, the pay counted up to 15,000: 750, the company the same.
        Assert.Equal(750, pay("E7"))
        Assert.Equal(750, pay("A21"))
        ' Tax: 360,000 a year less expenses (50 %, at most 100,000), the personal allowance 60,000 and
        ' the year's social security 9,000 leaves 191,000; 5 % of the part above 150,000 is 2,050 a
        ' year, 170.83 in each of the twelve months.
        Assert.Equal(170.83, pay("E5"))
        Assert.Equal(30000 - 750 - 170.83, pay("A0"), 2)
        ' The E6 amount is deducted as E6, not paid as compensation A18: E002 gets 20,000 less social
        ' security 750 and the 400.
        Dim total = Function(p As Integer, item As String) Val(Query("SELECT SUM(Amount) FROM PRT_Payment WHERE PersonID = @p AND IncomeAuto = @i AND PayYear = '2026' AND PayMonth = '01' AND PayPeriod = '01'", "@p", p, "@i", item).Rows(0)(0) & "")
        Assert.Equal({0.0, 400.0, 20000 - 750 - 400}, {total(id2, "A18"), total(id2, "E6"), Payment(id2, "2026", "01", "01")("A0")})
        Assert.Equal({0.0, 500.0, 20000 - 750 - 500}, {total(id3, "A18"), total(id3, "E6"), Payment(id3, "2026", "01", "01")("A0")})
    End Sub

    ' Social security is 5 % of the month's pay; pay under the 1,650 minimum still pays the minimum 83.
    <Theory>
    <InlineData(10000, 500)>
    <InlineData(1000, 83)>
    Public Sub Social_security_is_five_percent_of_pay_with_the_minimum(ByVal salary As Double, ByVal contribution As Double)
        Dim id As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   id = SeedEmployee("E001", salary)
                   RunPayroll("2026", 1, "01")
               End Sub)
        Dim pay = Payment(id, "2026", "01", "01")
        Assert.Equal(contribution, pay("E7"))
        Assert.Equal(contribution, pay("A21"))
    End Sub

    ' Processing a processed period again asks first: No keeps the earlier result, Yes replaces it
    ' (one row per item, not two).
    <Fact>
    Public Sub Processing_again_asks_and_replaces_the_result_only_on_yes()
        Dim id As Integer
        Try
            Ui.Run(Sub()
                       StartBehindLicence(1)
                       id = SeedEmployee("E001", 30000)
                       RunPayroll("2026", 1, "01")
                       Execute("UPDATE PNT_Person SET Salary = @s WHERE PersonID = @p", "@s", 40000, "@p", id)
                       Messages.Clear()
                       Ui.Answer = DialogResult.No
                       RunPayroll("2026", 1, "01")
                       Assert.Contains(Tmsg.มีการประมวลผลแล้วคุณต้องการประมวลผลซ้ำใช่ไม่, Messages)
                       Assert.Equal(30000, Payment(id, "2026", "01", "01")("A1"))
                       Ui.Answer = DialogResult.Yes
                       RunPayroll("2026", 1, "01")
                   End Sub)
        Finally
            Ui.Answer = DialogResult.OK
        End Try
        Assert.Equal(40000, Payment(id, "2026", "01", "01")("A1"))
        Assert.Equal(1, Query("SELECT * FROM PRT_Payment WHERE PersonID = @p AND IncomeAuto = 'A1'", "@p", id).Rows.Count)
    End Sub

    ' A company without payroll settings (PR_ConfigPayroll) is told so, and nothing is paid.
    <Fact>
    Public Sub Processing_without_payroll_settings_says_so_and_saves_nothing()
        Dim id As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   Execute("DELETE FROM PR_ConfigPayroll WHERE ID_Company = @c", "@c", 1)
                   id = SeedEmployee("E001", 30000)
                   RunPayroll("2026", 1, "01")
               End Sub)
        Assert.Contains("กรุณาตั้งค่าการคิดเงินเดือนให้ถูกต้อง", Messages)
        Assert.Empty(Payment(id, "2026", "01", "01"))
    End Sub

    ' The run takes the company's active employees only (ResignStatus 1): a resigned one gets no pay.
    <Fact>
    Public Sub Processing_leaves_out_resigned_employees()
        Dim active, resigned As Integer
        Ui.Run(Sub()
                   StartBehindLicence(1)
                   active = SeedEmployee("E001", 30000)
                   resigned = SeedEmployee("E002", 20000, resigned:=True)
                   RunPayroll("2026", 1, "01")
               End Sub)
        Assert.Equal(30000, Payment(active, "2026", "01", "01")("A1"))
        Assert.Empty(Payment(resigned, "2026", "01", "01"))
    End Sub

End Class
