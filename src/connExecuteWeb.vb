' Wraps one SqlConnection, a current SqlCommand and an optional transaction so callers can run SQL
' written with ? placeholders. A caller sets sqlStr, then cmdConnection or cmdTxt rewrites each ?
' to @p1, @p2 and so on and prepares the command. sqlParameter or sqlParameter_Value add
' parameters under those same names, parameter fills in values, and an Execute method runs the
' command. Most steps act only when adoConn is 1. BeginTransaction must come before Transaction,
' and Commit or Rollback close the connection; cmdExecute runs one statement in its own
' transaction and records errors instead of throwing them.
Option Compare Text
Imports System.Data.SqlClient
Public Class connExecute
    Public cnsql As SqlConnection
    ''' <summary>
    ''' Statement text, possibly with ? placeholders; sqlStrFormat rewrites it in place, so it must
    ''' be set before cmdConnection or cmdTxt.
    ''' </summary>
    Public sqlStr As String
    Public cmdsql As SqlCommand
    ''' <summary>
    ''' Set by BeginTransaction, then read by Transaction, Commit, Rollback and
    ''' ExecuteNonQuery(strSql).
    ''' </summary>
    Dim TRsql As SqlTransaction

    'Id = 1 For SQL server
    'Id = 2 For ACCESS
    Public Sub New(Optional ByVal strcon As String = "")
        'SQL connection
        ' A non-empty string (sqlweb, sqlEn) serves this instance only; "" means the shared sqlcon.
        If strcon <> "" Then
            cnsql = New SqlConnection(strcon)
        Else
            cnsql = New SqlConnection(sqlcon)
        End If
    End Sub
   
    Public Sub sqlParameter_Value(ByVal xname As String, ByVal xtype2 As String, ByVal Fvalue As Object)
        ' Names are lowercased here and in parameter, so "@P1" and "@p1" refer to the same entry.
        xname = xname.ToLower()
        ' A Nothing value is sent as SQL NULL.
        If Fvalue Is Nothing Then Fvalue = DBNull.Value
        Dim sPara As SqlParameter
        Select Case adoConn
            Case 1 'MS SQL
                ' An existing parameter is reused with its type unchanged, so xtype2 matters only
                ' on the first call for a name.
                If cmdsql.Parameters.Contains(xname) Then
                    sPara = cmdsql.Parameters(xname)
                Else
                    'SQL parameter
                    sPara = New SqlParameter
                    sPara.ParameterName = xname
                    ' An unrecognized code leaves SqlDbType unset.
                    Select Case UCase(Trim(xtype2))
                        Case "D" 'Date Time
                            sPara.SqlDbType = SqlDbType.DateTime
                        Case "C" 'Varchar
                            sPara.SqlDbType = SqlDbType.VarChar
                        Case "I" 'Integer
                            sPara.SqlDbType = SqlDbType.Int
                        Case "NV" 'Nvarchar
                            sPara.SqlDbType = SqlDbType.NVarChar
                        Case "NM" 'Numeric
                            sPara.SqlDbType = SqlDbType.Decimal
                        Case "NT" 'NText
                            sPara.SqlDbType = SqlDbType.NText
                        Case "B" 'Bit
                            sPara.SqlDbType = SqlDbType.Bit
                        Case "T" ' Text
                            sPara.SqlDbType = SqlDbType.Text
                        Case "IM" 'Image
                            sPara.SqlDbType = SqlDbType.Image
                        Case "VB" 'Varbinary
                            sPara.SqlDbType = SqlDbType.VarBinary
                        Case "FL", "F", "DO" 'Float, Double
                            sPara.SqlDbType = SqlDbType.Float
                    End Select
                    cmdsql.Parameters.Add(sPara)
                End If

                ' Looked up by name again, so both the reused and the new parameter receive the
                ' value.
                cmdsql.Parameters(xname).Value = Fvalue
            Case 2 ' Access
        End Select
    End Sub
    Public Sub parameter(ByVal Fpara As String, ByVal Fvalue As Object)
        Select Case adoConn
            Case 1 'MSSQL
                If Fvalue Is Nothing Then Fvalue = DBNull.Value
                ' The parameter must already exist, for example from sqlParameter; this method
                ' never creates one.
                cmdsql.Parameters(Fpara.ToLower()).Value = Fvalue
            Case 2 'Access
        End Select
    End Sub
    Public Sub sqlParameter(ByVal xtype As String)
        ' Each ;-separated code becomes one parameter, so "I;NV" gives @p1 as Int and @p2 as
        ' NVarChar, matching the numbering from sqlStrFormat.
        Dim sTemp() As String = Split(xtype, ";")
        Dim I As Integer
        Select Case adoConn
            Case 1 'MS SLQ
                For I = 0 To sTemp.Length - 1
                    Dim Xname As String = "@p" & I + 1
                    'SQL parameter
                    Dim sPara As New SqlParameter
                    sPara.ParameterName = Xname
                    Select Case UCase(Trim(sTemp(I)))
                        Case "D" 'Date Time
                            sPara.SqlDbType = SqlDbType.DateTime
                        Case "C" 'Varchar
                            sPara.SqlDbType = SqlDbType.VarChar
                        Case "I" 'Integer
                            sPara.SqlDbType = SqlDbType.Int
                        Case "NV" 'Nvarchar
                            sPara.SqlDbType = SqlDbType.NVarChar
                        Case "NM" 'Numeric
                            sPara.SqlDbType = SqlDbType.Decimal
                        Case "NT" 'NText
                            sPara.SqlDbType = SqlDbType.NText
                        Case "B" 'Bit
                            sPara.SqlDbType = SqlDbType.Bit
                        Case "T" ' Text
                            sPara.SqlDbType = SqlDbType.Text
                        Case "FL", "F", "DO" 'Float, Double
                            sPara.SqlDbType = SqlDbType.Float
                        Case "TIN" 'TinyInt
                            sPara.SqlDbType = SqlDbType.TinyInt
                        Case "DB" 'Double
                            sPara.SqlDbType = SqlDbType.Float
                        Case "IM" 'Image
                            sPara.SqlDbType = SqlDbType.Image
                    End Select
                    ' Added without checking for duplicates, so call this once per command after
                    ' cmdTxt or cmdConnection.
                    cmdsql.Parameters.Add(sPara)
                Next
            Case 2 'Access
        End Select
    End Sub
    Public Sub cmdConnection()
        Select Case adoConn
            Case 1
                ' Placeholders are rewritten before the command is built, so the new command gets
                ' the @p names.
                sqlStrFormat()
                If cnsql.State = ConnectionState.Closed Then cnsql.Open()
                ' A new command is created each time, so earlier parameters and any attached
                ' transaction are dropped.
                cmdsql = New SqlCommand(sqlStr, cnsql)
        End Select
    End Sub

    Public Sub BeginTransaction()
        Select Case adoConn
            Case 1
                If cnsql.State = ConnectionState.Closed Then cnsql.Open()
                ' Opens the connection first, because a transaction can only begin on an open
                ' connection.
                TRsql = cnsql.BeginTransaction(IsolationLevel.Serializable)

        End Select

    End Sub
    Public Sub Transaction()
        Select Case adoConn
            Case 1
                ' Must follow cmdConnection, since that replaces cmdsql.
                cmdsql.Transaction = TRsql
        End Select
    End Sub
    Public Sub Commit()
        Select Case adoConn
            Case 1
                TRsql.Commit()
                cnsql.Close()
        End Select
    End Sub
    Public Sub Rollback()
        Select Case adoConn
            Case 1
                ' Nothing to roll back when the failure came before BeginTransaction or the
                ' server already ended the transaction.
                If TRsql IsNot Nothing AndAlso TRsql.Connection IsNot Nothing Then TRsql.Rollback()
                cnsql.Close()
        End Select
    End Sub
    Public Sub sqlStrFormat()
        Dim Idx As Integer
        Dim Idx2ment As Integer = 1
        Dim TmpTxt2 As String = ""
        Do
            Idx = InStr(sqlStr, "?", CompareMethod.Text)
            If Idx > 0 Then
                TmpTxt2 = TmpTxt2 & Mid(sqlStr, 1, Idx - 1) & "@p" & Idx2ment
                sqlStr = Mid(sqlStr, Idx + 1, Len(sqlStr))
            Else
                sqlStr = TmpTxt2 + sqlStr
                Exit Do
            End If
            Idx2ment = Idx2ment + 1
        Loop
    End Sub
    Public Sub ExecuteNonQuery()
        Select Case adoConn
            Case 1
                cmdsql.ExecuteNonQuery()
        End Select
    End Sub
    Public Sub ExecuteNonQuery(ByVal strSql As String)
        ' An empty string reuses the command already prepared, as cmdExecute does.
        If strSql <> "" Then
            ' The statement given replaces the command text; a pending transaction stays attached.
            sqlStr = strSql
            cmdConnection()
            If TRsql IsNot Nothing AndAlso TRsql.Connection IsNot Nothing Then cmdsql.Transaction = TRsql
        End If
        ExecuteNonQuery()
    End Sub
    Public Function ExecuteReader(Optional ByVal behavior As CommandBehavior = CommandBehavior.Default) As SqlDataReader
        ' Runs whatever cmdsql currently holds, without checking adoConn.
        Return cmdsql.ExecuteReader(behavior)
    End Function
    Public Sub close()
        cnsql.Close()
    End Sub
    Public Sub cmdTxt()
        Select Case adoConn
            Case 1 '  SQL
                sqlStrFormat()
                ' Reuses the existing command and connection instead of creating new ones.
                cmdsql.CommandText = sqlStr
                ' Clears after the text is set, so parameters must be added after this call.
                cmdsql.Parameters.Clear()
            Case 3
        End Select
    End Sub
    Public Function ExecuteScalar() As String
        Dim tmpStr As Object = Nothing
        Select Case adoConn
            Case 1 'SQL
                tmpStr = cmdsql.ExecuteScalar
            Case 3
        End Select
        ' A Nothing result, and any adoConn other than 1, yields "".
        tmpStr = If(tmpStr IsNot Nothing, tmpStr, "")
        Return tmpStr & ""
    End Function
    Public Sub cmdExecute(ByVal TmpSql As String)
        Try
            ErrDes = ""
            ErrNum = 0
            CkCmdError = False
            ' Works on a new instance using the shared connection string, not on the current one.
            cExecute = New connExecute("")
            ' Opens the connection before cmdConnection, then Transaction attaches the transaction
            ' before execution.
            cExecute.BeginTransaction()
            cExecute.sqlStr = TmpSql
            cExecute.cmdConnection()
            cExecute.Transaction()
            cExecute.ExecuteNonQuery("")
            cExecute.Commit()
        Catch ex As Exception
            ' Failures are reported through ErrDes, ErrNum and CkCmdError rather than rethrown, so
            ' callers must check CkCmdError.
            ErrDes = Err.Description
            ErrNum = Err.Number
            CkCmdError = True
            cExecute.Rollback()
        End Try
    End Sub
End Class
