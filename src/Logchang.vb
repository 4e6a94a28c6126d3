' Holds one changed column's name, its before and after values, and the person code, all set by
' the constructor.
Option Compare Text

Public Class Logchang

    Public Column As String
    Public Before As String
    Public After As String
    Public PersonCode As String

    Public Sub New(ByVal xColumn As String, ByVal xBefore As String, ByVal xAfter As String, ByVal xPersonCode As String)

        Column = xColumn
        Before = xBefore
        After = xAfter
        PersonCode = xPersonCode

    End Sub

End Class
