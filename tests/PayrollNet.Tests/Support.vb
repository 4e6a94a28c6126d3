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

    ''' <summary>Runs work on an STA thread with a message loop, answering message boxes; rethrows its exception.</summary>
    Public Function Run(Of T)(ByVal work As Func(Of T)) As T
        Messages.Clear()
        Dim result As T, failure As Exception = Nothing
        Dim th As New Thread(Sub()
                                 Dim timer As New Timer With {.Interval = 150}
                                 AddHandler timer.Tick, AddressOf AnswerMessageBoxes
                                 timer.Start()
                                 Try
                                     result = work()
                                 Catch ex As Exception
                                     failure = ex
                                 Finally
                                     timer.Stop()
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

End Module
