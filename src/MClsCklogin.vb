''' <summary>
''' Automatic login (licence Type_Process 195 sets OpenCkLoginAuto): while the main window runs it
''' holds a named-pipe server, which frmMainCyber closes on exit. What the other end sends on the
''' pipe is not in this source, so the server only waits for a connection.
''' </summary>
Module MClsCklogin
    Public OpenCkLoginAuto As Boolean
    Public pipeServer As IO.Pipes.NamedPipeServerStream

    Public Sub StartServiceLogin()
        Try
            pipeServer = New IO.Pipes.NamedPipeServerStream("TigerPayroll", IO.Pipes.PipeDirection.InOut, 1, _
                                                            IO.Pipes.PipeTransmissionMode.Byte, IO.Pipes.PipeOptions.Asynchronous)
            pipeServer.BeginWaitForConnection(Nothing, Nothing)
        Catch ex As Exception
            pipeServer = Nothing
        End Try
    End Sub
End Module
