''' <summary>
''' The data layer as the screens use it: the lookup lists of GetMaster, a screen's DataSet saved
''' with Mydata (frmChangeAllw) and connExecute statements with parameters in one transaction
''' (frmAllowExpFix, frmPersonDetail).
''' </summary>
Public Class DataTests

    Private Shared Function Count(ByVal table As String) As Integer
        Return CInt(EmployeeTests.Sql("SELECT COUNT(*) FROM " & table))
    End Function

    ' GetMaster as the screens call it (frmAllowExpFix.GetPosition: GetPersonMaster.GetPosition_Code(ds, da)),
    ' with the program's Mydata and with the ORM of the welfare screens, which takes the SQL second.
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Master_lookup_lists_code_and_name_in_code_order_afresh_on_each_call(ByVal orm As Boolean)
        NewDatabase()
        EmployeeTests.Sql("DELETE FROM PNM_Position") ' the seed's position out of the list
        EmployeeTests.Sql("INSERT INTO PNM_Position (PositionCode, PositionNameT, PositionNameE) VALUES ('P2', N'ผู้จัดการ', 'Manager'), ('P1', N'พนักงาน', 'Staff')")
        Dim ds As New DataSet
        Dim da As Object = If(orm, CObj(New Global.Tiger.Mydata.Mydata(ds)), New Mydata(adoConn))
        GetPersonMaster.GetPosition_Code(ds, da)
        GetPersonMaster.GetPosition_Code(ds, da)
        Dim t As DataTable = ds.Tables("Position_Code")
        Assert.Equal({"P1 พนักงาน", "P2 ผู้จัดการ"}, t.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Positionnamet"))).ToArray())
        Assert.Equal("P1 Staff", t.Rows(0)("Positionnamee"))
    End Sub

    ' frmChangeAllw.UpdateData: BeginTransactionUpdate of the screen's DataSet (it shows the error of a
    ' failing row and returns True), then TransactionCommit on False, else TransactionRollback.
    <Theory>
    <InlineData(False, 2)>
    <InlineData(True, 0)>
    Public Sub Screen_dataset_saves_in_one_transaction_and_a_failing_row_leaves_nothing(ByVal duplicate As Boolean, ByVal written As Integer)
        NewDatabase()
        Dim failed As Boolean = Ui.Run(Function()
                                           Dim ds As New DataSet, da As New Mydata(adoConn)
                                           da.GetDataset(ds, "SELECT PersonID, AccountNO FROM PRT_DataPay", "ShowGrid")
                                           Dim t As DataTable = ds.Tables("ShowGrid")
                                           t.Rows.Add(t.NewRow()) : t.Rows(0)("PersonID") = 7 : t.Rows(0)("AccountNO") = "111"
                                           t.Rows.Add(t.NewRow()) : t.Rows(1)("PersonID") = If(duplicate, 7, 8) : t.Rows(1)("AccountNO") = "222"
                                           If da.BeginTransactionUpdate(ds, "ShowGrid") = False Then
                                               da.TransactionCommit()
                                               Return False
                                           End If
                                           da.TransactionRollback()
                                           Return True
                                       End Function)
        Assert.Equal(duplicate, failed)
        Assert.Equal(If(duplicate, 1, 0), Messages.Count)
        Assert.Equal(written, Count("PRT_DataPay"))
    End Sub

    ' Mydata.Update (frmChangeAllw's delete, FrmBonusPm's plan): True on failure; the saved rows are
    ' accepted, so a second Update sends nothing again.
    <Fact>
    Public Sub Mydata_Update_saves_the_changes_once_and_reports_a_failure()
        NewDatabase()
        Dim ds As New DataSet, da As New Mydata(adoConn)
        da.GetDataset(ds, "SELECT PersonID, AccountNO FROM PRT_DataPay", "Pay")
        Dim t As DataTable = ds.Tables("Pay")
        t.Rows.Add(t.NewRow()) : t.Rows(0)("PersonID") = 1 : t.Rows(0)("AccountNO") = "111"
        Assert.False(da.Update(ds, "Pay"))
        Assert.False(da.Update(ds, "Pay"))
        Assert.Equal(1, Count("PRT_DataPay"))
        t.Rows(0)("AccountNO") = "999"
        Assert.False(da.Update(ds, "Pay"))
        Assert.Equal("999", EmployeeTests.Sql("SELECT AccountNO FROM PRT_DataPay WHERE PersonID = 1"))

        t.Rows.Add(t.NewRow()) : t.Rows(1)("PersonID") = 1 : t.Rows(1)("AccountNO") = "222"
        Assert.True(da.Update(ds, "Pay"))
        Assert.Equal(1, Count("PRT_DataPay"))
    End Sub

    ' The screens' save: connExecute with "?" parameters, BeginTransaction ... Commit, Rollback in the
    ' Catch (frmAllowExpFix.SaveData, frmPersonDetail.UpdateCasino).
    <Theory>
    <InlineData("PNM_Position", 2)>
    <InlineData("PNM_NoSuchTable", 0)>
    Public Sub Statements_with_parameters_commit_together_or_a_failing_one_leaves_nothing(ByVal secondTable As String, ByVal written As Integer)
        NewDatabase()
        EmployeeTests.Sql("DELETE FROM PNM_Position") ' the seed's position out of the count
        Dim cExecute As New connExecute("")
        cExecute.BeginTransaction()
        Try
            For Each table As String In {"PNM_Position", secondTable}
                cExecute.sqlStr = "INSERT INTO " & table & " (PositionCode, PositionNameT) VALUES (?, ?)"
                cExecute.cmdConnection()
                cExecute.sqlParameter_Value("@p1", "NV", "P'1")
                cExecute.sqlParameter_Value("@p2", "NV", "พนักงาน")
                cExecute.Transaction()
                cExecute.ExecuteNonQuery("")
            Next
            cExecute.Commit()
        Catch ex As Exception
            cExecute.Rollback()
        End Try
        Assert.Equal(written, Count("PNM_Position"))
        If written > 0 Then Assert.Equal("พนักงาน", EmployeeTests.Sql("SELECT PositionNameT FROM PNM_Position WHERE PositionCode = 'P''1'"))
    End Sub

    ' ModulClass.cmdExecute (SaveLog, frmAllowExpFix's load): one statement in its own transaction;
    ' a failure is kept in CkCmdError/ErrDes, not raised, and the next call clears it.
    <Fact>
    Public Sub cmdExecute_records_a_failure_and_clears_it_on_the_next_statement()
        NewDatabase()
        EmployeeTests.Sql("DELETE FROM PNM_Position") ' the seed's position out of the count
        cmdExecute("INSERT INTO PNM_NoSuchTable (X) VALUES (1)")
        Assert.True(CkCmdError)
        Assert.NotEqual("", ErrDes)
        cmdExecute("INSERT INTO PNM_Position (PositionCode) VALUES ('P1')")
        Assert.False(CkCmdError)
        Assert.Equal("", ErrDes)
        Assert.Equal(1, Count("PNM_Position"))
    End Sub

End Class
