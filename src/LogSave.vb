''' <summary>
''' Collects audit-log rows for changes to a person's data and writes them together. Add turns each
''' change into an INSERT into PRT_LogFile, stamps it with the current user, time, computer and
''' company, and queues it in logList. Save then runs every queued statement inside one transaction.
''' </summary>
Public Class LogSave

    Private logList As New List(Of String)


    Public Sub Add(ByVal TmpPersonCode As String, ByVal TmpPos As Integer, ByVal TmpEditType As String, _
                   ByVal TmpOldValue As String, ByVal TmpNewValue As String, ByVal TmpMem As String)

        Dim mSql As String
        ' SqlText quotes each value, and the timestamp is taken when Add runs, not when Save runs.
        mSql = " Insert into PRT_LogFile (PersonCode, EditType, OldValue, NewValue, UserName, LUP , Mem , ComName , CompanyName ) values ('" & _
                    SqlText(TmpPersonCode) & "'  , '" & _
                     SqlText(TmpEditType) & "'   , '" & _
                      SqlText(TmpOldValue) & "'  ,  '" & _
                          SqlText(TmpNewValue) & "' , '" & _
                            SqlText(ModulClass.UserName) & "'  , '" & _
                             ConvertDateTime(Now) & "'  , '" & _
                              SqlText(TmpMem) & "' , '" & _
                                SqlText(ModulClass.ComName) & "'  , '" & _
                                 SqlText(ModulClass.CompanyNameT) & "' )  "
        logList.Add(mSql)

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal; O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function


    Public Sub Save()
        ModulClass.cExecute = New connExecute("")
        ModulClass.cExecute.BeginTransaction()
        ModulClass.cExecute.cmdConnection()
        ModulClass.cExecute.Transaction()
        Try
            For Each sql As String In logList
                ModulClass.cExecute.sqlStr = sql
                ModulClass.cExecute.cmdTxt()
                ModulClass.cExecute.ExecuteNonQuery("")
            Next
            ModulClass.cExecute.Commit()
        Catch ex As Exception
            ' If any insert fails, the inserts already run in this batch are undone and the
            ' exception is rethrown to the caller.
            ModulClass.cExecute.Rollback()
            Throw
        End Try
    End Sub

End Class
