''' <summary>The start: settings, login, the schema update and the main window of each edition.</summary>
Public Class StartTests

    <Fact>
    Public Sub Login_takes_the_user_and_company_and_refuses_a_wrong_password()
        NewDatabase()
        Assert.NotEqual(DialogResult.OK, Ui.Run(Function() Login("admin", "wrong")))
        Assert.Equal(Tmsg.รหัสผ่านไม่ถูกต้อง, Messages.Single())
        Assert.NotEqual(DialogResult.OK, Ui.Run(Function() Login("nobody", "admin")))
        Assert.Equal(Tmsg.ผู้ใช้ไม่ถูกต้อง, Messages.Single())

        Assert.Equal(DialogResult.OK, Ui.Run(Function() Login("admin", "admin")))
        Assert.Empty(Messages)
        Assert.Equal("admin", UserName)
        Assert.Equal("001", CompanyCode)
        Assert.Equal(1, CInt(CompanyID))
    End Sub

    <Fact>
    Public Sub Schema_update_brings_a_new_database_to_the_last_level()
        NewDatabase()
        ckLase_UpdateinDataBase = ckLaseUpdate
        Ui.Run(Sub() OpenMainWindow())
        Assert.Contains("Update Database เรียบร้อย", Messages)
        ' The level is kept, so the next start runs no step.
        Ui.Run(Sub() OpenMainWindow())
        Assert.Empty(Messages)
        ' The first step's table and the last numbered step's table are there.
        Dim da As New Mydata(adoConn), ds As New DataSet
        da.GetDataset(ds, "SELECT * FROM PRT_ISOReport", "first")
        da.GetDataset(ds, "SELECT * FROM PRT_Loyalty_Bonus", "last")
        Assert.NotNull(ds.Tables("first"))
        Assert.NotNull(ds.Tables("last"))
    End Sub

    ' A database at level 71 with January and February 2026 closed by month, January's period already closed:
    ' the update closes February's period too (it skipped every period after the first one it found closed).
    <Fact>
    Public Sub Schema_update_closes_the_period_of_each_closed_month()
        NewDatabase()
        Ui.Run(Sub()
                   Login("admin", "admin")
                   OpenMainWindow()
               End Sub)
        For Each m As Integer In {1, 2}
            Insert("PRT_CloseMonth", "Yr", "2026", "MM", m.ToString("00"), "CloseM", True, "CompanyID", 1, "UID", "admin", "DT", New Date(2026, m, 28))
        Next
        Insert("PRT_ClosePeriod", "Yr", "2026", "MM", "01", "PP", "01", "CloseM", True, "CompanyID", 1, "UID", "admin", "DT", New Date(2026, 1, 28))
        Execute("UPDATE ADM_UpdateDatabase SET LastUpdate = 71")
        Ui.Run(Sub() OpenMainWindow())
        Assert.Equal({"01", "02"}, Query("SELECT MM FROM PRT_ClosePeriod WHERE Yr = '2026' AND PP = '01' ORDER BY MM").Rows.Cast(Of DataRow)().Select(Function(r) r(0) & "").ToArray())
    End Sub

    <Fact>
    Public Sub Seat_check_finds_no_licensed_seat_in_a_database_without_a_licence_key()
        NewDatabase()
        Dim seats As New CkCountUser
        Dim used As Integer = seats.CkCount(TDBName)
        Assert.Equal(0, seats.CkProgram)
        Assert.True(used >= 1, "workstations counted: " & used)
    End Sub

    <Theory>
    <InlineData(1, GetType(frmMainCyber))>
    <InlineData(2, GetType(frmMainEco))>
    <InlineData(3, GetType(frmMainETelbeLio))>
    Public Sub Each_edition_opens_its_main_window_with_its_menus(ByVal edition As Integer, ByVal window As Type)
        Dim shown As Integer = Ui.Run(Function()
                                          Dim f As Form = StartBehindLicence(edition)
                                          Assert.IsType(window, f)
                                          Dim n As Integer = f.Controls.OfType(Of MenuStrip)().Single().Items.Cast(Of ToolStripItem)().Count(Function(i) i.Available)
                                          f.Close()
                                          Return n
                                      End Function)
        Assert.True(shown >= 4, "top-level menus shown: " & shown)
    End Sub

End Class
