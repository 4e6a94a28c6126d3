Imports PayrollNet.Tests.PayrollData

''' <summary>
''' Import of pre-processing data (XML), menu MenuItem310 (Frmprtpayroll): the file is chosen with
''' นำเข้าข้อมูล, โอนข้อมูล writes each timesheet of a person paid in its period to PRT_TimeSheet and
''' lists the others in Error.txt, which it opens in Notepad.
''' </summary>
Public Class PrtPayrollTests

    <Fact>
    Public Sub Import_writes_the_timesheets_of_persons_paid_in_their_period_and_logs_the_others()
        Dim shown As Integer
        Ui.Run(Sub()
                   Dim main = StartBehindLicence(1)
                   Dim paid = NewPerson("E001", True), notPaid = NewPerson("E002", False)
                   Dim file = TimesheetFile(Timesheet(paid, "E001", "1"), Timesheet(notPaid, "E002", "2"))
                   Drive(main, Sub(f)
                                   f.Button1.PerformClick()
                                   shown = f.DataGridView1.RowCount - 1
                                   f.Button2.PerformClick()
                                   f.Button3.PerformClick()
                               End Sub, file)
               End Sub)
        Assert.Equal(2, shown)
        ' Only E001's timesheet. OT1: 2 h 40 min normal + 1 h 30 min on a work holiday = 4 h 10 min;
        ' month and period padded.
        Assert.Equal({"E001,20,4,10,01,01"},
                     Query("SELECT p.PersonCode, t.WorkD, t.OT1H, t.OT1M, t.TSMonth, t.TSPeriod FROM PRT_TimeSheet t JOIN PNT_Person p ON p.PersonID = t.PersonID ORDER BY p.PersonCode").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray)))
        Assert.Contains("E002", IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "Error.txt")))
    End Sub

    <Fact>
    Public Sub Transfer_clicked_again_while_it_runs_writes_each_timesheet_once()
        Ui.Run(Sub()
                   Dim main = StartBehindLicence(1)
                   Dim file = TimesheetFile(Timesheet(NewPerson("E001", True), "E001", "1"), Timesheet(NewPerson("E002", True), "E002", "1"))
                   Drive(main, Sub(f)
                                   f.Button1.PerformClick()
                                   ' a second click while the first row's progress is drawn
                                   Dim again As New Timer With {.Interval = 1}
                                   AddHandler again.Tick, Sub()
                                                              again.Stop()
                                                              f.Button2.PerformClick()
                                                          End Sub
                                   again.Start()
                                   f.Button2.PerformClick()
                                   f.Button3.PerformClick()
                               End Sub, file)
               End Sub)
        Assert.Equal({"E001,4,10", "E002,4,10"},
                     Query("SELECT p.PersonCode, t.OT1H, t.OT1M FROM PRT_TimeSheet t JOIN PNT_Person p ON p.PersonID = t.PersonID ORDER BY p.PersonCode").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray)))
    End Sub

    <Fact>
    Public Sub Import_clicked_while_a_transfer_runs_leaves_the_transfer_its_rows()
        Ui.Run(Sub()
                   Dim main = StartBehindLicence(1)
                   Dim id = NewPerson("E001", True)
                   Dim file = TimesheetFile(Timesheet(id, "E001", "1"), Timesheet(NewPerson("E002", True), "E002", "1"))
                   Dim other = TimesheetFile(Timesheet(id, "E001", "1"))
                   Drive(main, Sub(f)
                                   f.Button1.PerformClick()
                                   ' the next file chosen while the first row's progress is drawn
                                   Dim import As New Timer With {.Interval = 1}
                                   AddHandler import.Tick, Sub()
                                                               import.Stop()
                                                               IO.File.Copy(other, file, True)
                                                               f.Button1.PerformClick()
                                                           End Sub
                                   import.Start()
                                   f.Button2.PerformClick()
                                   f.Button3.PerformClick()
                               End Sub, file)
               End Sub)
        Assert.Equal({"E001,20", "E002,20"},
                     Query("SELECT p.PersonCode, t.WorkD FROM PRT_TimeSheet t JOIN PNT_Person p ON p.PersonID = t.PersonID ORDER BY p.PersonCode").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray)))
    End Sub

    <Fact>
    Public Sub Importing_a_period_again_updates_its_timesheet()
        Ui.Run(Sub()
                   Dim main = StartBehindLicence(1)
                   Dim id = NewPerson("E001", True)
                   Dim file = TimesheetFile(Timesheet(id, "E001", "1"))
                   Dim again = TimesheetFile(Timesheet(id, "E001", "1").Concat({"WorkD", 18, "TDate", New Date(2026, 1, 30)}).ToArray())
                   Drive(main, Sub(f)
                                   f.Button1.PerformClick()
                                   f.Button2.PerformClick()
                                   ' the next hand-over of the same period, in the same file
                                   IO.File.Copy(again, file, True)
                                   f.Button1.PerformClick()
                                   f.Button2.PerformClick()
                                   f.Button3.PerformClick()
                               End Sub, file)
               End Sub)
        ' The stored month "01" is found by the number 1 that the file gives.
        Assert.Equal({"18,01,01"},
                     Query("SELECT WorkD, TSMonth, TSPeriod FROM PRT_TimeSheet").Rows.Cast(Of DataRow)().Select(Function(r) String.Join(",", r.ItemArray)))
        ' The file gives no end of overtime (EDateEOT), so the OT end date is the timesheet's new end date.
        Assert.Equal(New Date(2026, 1, 30), CDate(Query("SELECT TDateOT FROM PRT_TimeSheet").Rows(0)(0)))
    End Sub

    ''' <summary>An employee as the README adds one, paid in period 1 or not, not in period 2; the PersonID.</summary>
    Private Shared Function NewPerson(ByVal code As String, ByVal paidInPeriod1 As Boolean) As Integer
        Dim id As Integer = SeedEmployee(code, 15000)
        Execute("UPDATE PRT_DataPay SET Period1 = @p1, Period2 = 0 WHERE PersonID = @id", "@p1", paidInPeriod1, "@id", id)
        Return id
    End Function

    Private Shared Function Timesheet(ByVal id As Integer, ByVal code As String, ByVal period As String) As Object()
        Return {"PersonID", id, "PersonCode", code, "FNameT", "สมชาย", "LNameT", "ใจดี", "TSYear", "2026", "TSMonth", "1", "TSPeriod", period,
                "StatusType", "N", "WorkD", 20, "OT1N_H", 2, "OT1N_M", 40, "OT1WH_H", 1, "OT1WH_M", 30,
                "SDate", New Date(2026, 1, 1), "TDate", New Date(2026, 1, 31)}
    End Function

    ''' <summary>
    ''' The XML file a time-attendance program hands over: a table Pnt_person with the columns of
    ''' PRT_TimeSheet and the person's code, names and OT dates, one row per timesheet.
    ''' </summary>
    Private Shared Function TimesheetFile(ByVal ParamArray rows()() As Object) As String
        Dim t As New DataTable("Pnt_person")
        For Each c As DataColumn In Query("SELECT * FROM PRT_TimeSheet WHERE 1 = 0").Columns
            t.Columns.Add(c.ColumnName, c.DataType)
        Next
        For Each name In {"PersonCode", "FNameT", "LNameT", "SDateEOT", "EDateEOT"}
            If Not t.Columns.Contains(name) Then t.Columns.Add(name, If(name.Contains("Date"), GetType(Date), GetType(String)))
        Next
        For Each values In rows
            Dim r = t.NewRow()
            For i As Integer = 0 To values.Length - 2 Step 2
                r(CStr(values(i))) = values(i + 1)
            Next
            t.Rows.Add(r)
        Next
        Dim ds As New DataSet
        ds.Tables.Add(t)
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "timesheet-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim file = IO.Path.Combine(folder, "timesheet.xml")
        ds.WriteXml(file, XmlWriteMode.WriteSchema)
        Return file
    End Function

    ''' <summary>
    ''' Opens the screen from its menu (a modal window) and runs work on it; the file dialog gets the
    ''' file typed in and Open. Notepad, which opens the log, is a script that does nothing.
    ''' </summary>
    Private Shared Sub Drive(ByVal main As Form, ByVal work As Action(Of Frmprtpayroll), ByVal file As String)
        Dim bin = IO.Path.Combine(IO.Path.GetTempPath(), "notepad-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(bin)
        IO.File.WriteAllText(IO.Path.Combine(bin, "notepad.exe"), "#!/bin/sh" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & IO.Path.Combine(bin, "notepad.exe")).WaitForExit()
        Dim path = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", bin & IO.Path.PathSeparator & path)
        Dim failure As Exception = Nothing
        Dim driver As New Timer With {.Interval = 100}, dialogs As New Timer With {.Interval = 100}
        Dim seen As New List(Of Form)
        AddHandler driver.Tick, Sub()
                                    Dim f = Application.OpenForms.OfType(Of Frmprtpayroll)().FirstOrDefault()
                                    If f Is Nothing Then Return
                                    driver.Stop()
                                    ' the dialog opens in the file's own small folder and is answered a tick
                                    ' after it shows: Mono's dialog lists its folder on a thread that fails
                                    ' if the dialog closes first
                                    f.OpenFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(file)
                                    Try
                                        work(f)
                                    Catch ex As Exception
                                        failure = ex
                                        f.Close()
                                    End Try
                                End Sub
        AddHandler dialogs.Tick, Sub()
                                     For Each d In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "DialogForm").ToList()
                                         If Not seen.Contains(d) Then seen.Add(d) : Continue For
                                         AllControls(d).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                         AllControls(d).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                                     Next
                                 End Sub
        driver.Start()
        dialogs.Start()
        Try
            DirectCast(main, frmMainCyber).MenuItem310.PerformClick()
        Finally
            driver.Stop()
            dialogs.Stop()
            Environment.SetEnvironmentVariable("PATH", path)
            main.Close()
        End Try
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

End Class
