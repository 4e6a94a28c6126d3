Imports System.Threading
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's code the way it runs for a user: on a UI thread whose message boxes are read
''' and answered, against a new database on the SQL Server stand-in (tests/run starts it).
''' </summary>
Public Module Ui

    ''' <summary>Texts of the message boxes the last Run answered.</summary>
    Public Messages As New List(Of String)
    ''' <summary>How the next message boxes are answered (a Yes/No question gets this answer).</summary>
    Public Answer As DialogResult = DialogResult.OK

    ''' <summary>
    ''' The runner's process ends as soon as it has written its results, with its exit code: Mono would go
    ''' on to finalize every object still referenced while it shuts down, and libgdiplus now and then aborts
    ''' freeing a font's family then ("double free or corruption"), with a crash report that never ends.
    ''' </summary>
    Sub New()
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() EndProcess(Environment.ExitCode)
    End Sub

    <Runtime.InteropServices.DllImport("libc", EntryPoint:="_exit")>
    Private Sub EndProcess(ByVal code As Integer)
    End Sub

    ''' <summary>Runs work on an STA thread with a message loop, answering message boxes; rethrows its exception.</summary>
    Public Function Run(Of T)(ByVal work As Func(Of T)) As T
        Messages.Clear()
        Dim result As T, failure As Exception = Nothing
        Dim th As New Thread(Sub()
                                 Dim timer As New System.Windows.Forms.Timer With {.Interval = 150}
                                 AddHandler timer.Tick, AddressOf AnswerMessageBoxes
                                 timer.Start()
                                 Try
                                     result = work()
                                 Catch ex As Exception
                                     failure = ex
                                 Finally
                                     timer.Stop()
                                     ' The windows this thread made go with it: a window left behind by a finished thread can
                                     ' still be X's active one, and a later dialog that disables it waits on that thread for ever.
                                     For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) Not x.InvokeRequired).ToList()
                                         f.Dispose()
                                     Next
                                     ' What the work left for the finalizer is finalized now, while no other thread
                                     ' draws: libgdiplus frees GDI+ objects unsafely on the finalizer thread while a
                                     ' later test draws (heap corruption, "malloc_consolidate(): invalid chunk size").
                                     GC.Collect()
                                     GC.WaitForPendingFinalizers()
                                 End Try
                             End Sub)
        th.SetApartmentState(ApartmentState.STA)
        th.Start()
        th.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
        Return result
    End Function

    Public Sub Run(ByVal work As Action)
        Run(Of Object)(Function()
                           work()
                           Return Nothing
                       End Function)
    End Sub

    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If text Is Nothing Then Continue For
            Messages.Add(text.GetValue(f) & "")
            f.DialogResult = Answer
        Next
    End Sub

    ''' <summary>
    ''' Writes the connection settings a user writes (HKLM\Software\Tiger\HR) for a new database on the
    ''' stand-in, and has the program read them as its start does.
    ''' </summary>
    Public Function NewDatabase(Optional ByVal typeProgram As Integer = 1) As String
        Dim name As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 12)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Tiger\HR")
            key.SetValue("TSVName", If(Environment.GetEnvironmentVariable("PAYROLLNET_TEST_SERVER"), "127.0.0.1,14330"))
            key.SetValue("TDBName", name)
            key.SetValue("TUID", "sa")
            key.SetValue("TPW", "sa")
            key.SetValue("TypeProgram", typeProgram.ToString())
        End Using
        Module1.ReadSettings()
        Return name
    End Function

    ''' <summary>The login window as a user fills it in (call on the UI thread); its result.</summary>
    Public Function Login(ByVal user As String, ByVal password As String) As DialogResult
        Using f As New frmLogin_Cyber
            f.Show()
            f.txtUserName.Text = user
            f.txtPassword.Text = password
            f.btnOK.PerformClick()
            Return f.DialogResult
        End Using
    End Function

    ''' <summary>
    ''' The program's start on a new database behind the login and the licence check (which refuses a
    ''' database without a licence key): the login as admin, then the schema update and the main window
    ''' of the edition, shown. Call on the UI thread.
    ''' </summary>
    Public Function StartBehindLicence(Optional ByVal edition As Integer = 1) As Form
        NewDatabase(edition)
        If Login("admin", "admin") <> DialogResult.OK Then Throw New Exception("login refused: " & String.Join(" / ", Messages))
        LoadLang()
        OpenMainWindow()
        FMain.Show()
        Application.DoEvents()
        Return FMain
    End Function

End Module
