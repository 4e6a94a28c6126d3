' Collects audit entries as SQL text: each AddLog call appends one INSERT into PRT_LogFile, ending
' in a semicolon, to a private builder. SaveLogSql returns everything appended so far as one
' batch, and the builder is never cleared.
Option Compare Text

Imports System.Text

Public Class Log

    Public IncomeExp As String
    Public Before As String
    Public After As String
    Public PersonCode As String

    Private sql As New Text.StringBuilder

    Public Sub New()

    End Sub

    Public Sub New(ByVal xIncomeExp As String, ByVal xBefore As String, ByVal xAfter As String, ByVal xPersonid As String)
        IncomeExp = xIncomeExp
        Before = xBefore
        After = xAfter
        PersonCode = xPersonid
    End Sub

    Public Sub AddLog(ByVal TmpPersonCode As String, ByVal TmpPos As Integer, ByVal TmpEditType As String, ByVal TmpOldValue As String, ByVal TmpNewValue As String, ByVal TmpMem As String)


        ' Each text value has its single quotes doubled so it fits inside a quoted SQL literal,
        ' e.g. a'b becomes 'a''b'.
        sql.Append("Insert into PRT_LogFile (PersonCode, EditType, OldValue, NewValue, UserName, LUP , Mem , ComName , CompanyName ) values ('" & Replace(TmpPersonCode, "'", "''") & "'  , '" & Replace(TmpEditType, "'", "''") & "'   , '" & Replace(TmpOldValue, "'", "''") & "'  ,  '" & Replace(TmpNewValue, "'", "''") & "' , " & _
                   "'" & Replace(UserName, "'", "''") & "'  , '" & ConvertDateTime(Now) & "'  , '" & Replace(TmpMem, "'", "''") & "' , '" & Replace(ComName, "'", "''") & "'  , '" & Replace(CompanyNameT, "'", "''") & "' )  ;")

    End Sub


    Public Function SaveLogSql() As String

        Return sql.ToString

    End Function

End Class
