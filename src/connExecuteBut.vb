' The command runner under the name the disk-export screens use (ModulClass: the "Oracle Web"
' debug variant). It is connExecute on the shared sqlcon.
Public Class connExecuteBut
    Inherits connExecute
    Public Sub New(Optional ByVal xType As Integer = 0)
        MyBase.New("")
    End Sub
End Class
