' Runs parameterized SQL Server commands over one connection per instance, with optional
' transactions; every member switches on adoConn, and only case 1 does any work. The usual order
' is to set sqlStr, call cmdConnection to rewrite its "?" markers to @p1, @p2… and build the
' command, then declare the parameters with sqlParameter and fill them with parameter. Optionally
' BeginTransaction and Transaction bind the command to a transaction, then ExecuteNonQuery runs
' it. Commit or Rollback ends the transaction and closes the connection.
Option Compare Text
Imports System.Data.SqlClient

Public Class connExecutePub
    ''' <summary>
    ''' Built once from sqlconPub when the instance is created, and reopened on demand after each
    ''' close.
    ''' </summary>
    Public cnsqlPub As SqlConnection = New SqlConnection(sqlconPub)
    Public sqlStrPub As String
    Public cmdsqlPub As SqlCommand
    Private TRsqlPub As SqlTransaction
    ''' <summary>
    ''' Reuses the current command, so parameters added earlier stay on it.
    ''' </summary>
    Public Sub cmdTxt()
        Select Case adoConn
            Case 1
                sqlStrFormat()
                Me.cmdsqlPub.CommandText = sqlStr
            Case 2
        End Select
    End Sub
    Public Sub parameter(ByVal Fpara As String, ByVal Fvalue As Object)
        Select Case adoConn
            Case 1
                ' The name must already be on the command, for example "@p2" added by
                ' sqlParameter, or the collection indexer throws.
                Me.cmdsqlPub.Parameters(Fpara).Value = Fvalue
            Case 2

        End Select
    End Sub
    Public Sub sqlParameter(ByVal xtype As String)
        Dim sarr() As String
        Dim param As SqlParameter
        ' xtype lists one type code per placeholder, in order; "I;C;D" gives @p1 Int, @p2 VarChar
        ' and @p3 DateTime. An empty string still splits into one element, so @p1 is added with
        ' the default type.
        sarr = Split(xtype, ";")
        Select Case adoConn
            Case 1
                Dim icount As Integer = 0
                For icount = 0 To sarr.Length - 1
                    param = New SqlParameter
                    ' Here + binds tighter than &, so icount 0 yields "@p1", matching the
                    ' numbering of sqlStrFormat.
                    param.ParameterName = "@p" & icount + 1
                    Select Case UCase(sarr(icount))
                        Case "D"
                            param.SqlDbType = SqlDbType.DateTime
                        Case "C"
                            param.SqlDbType = SqlDbType.VarChar
                        Case "I"
                            param.SqlDbType = SqlDbType.Int
                        Case "NV"
                            param.SqlDbType = SqlDbType.NVarChar
                        Case "NM"
                            param.SqlDbType = SqlDbType.Decimal
                        Case "NT"
                            param.SqlDbType = SqlDbType.NText
                        Case "B"
                            param.SqlDbType = SqlDbType.Bit
                        Case "T"
                            param.SqlDbType = SqlDbType.Text
                        Case "R"
                            param.SqlDbType = SqlDbType.Real
                        Case "F"
                            param.SqlDbType = SqlDbType.Float
                        ' Both "NM" and "DO" map to Decimal with no precision or scale set. An
                        ' unmatched code leaves the parameter's default type.
                        Case "DO"
                            param.SqlDbType = SqlDbType.Decimal
                    End Select
                    Me.cmdsqlPub.Parameters.Add(param)
                Next
            Case 2
        End Select
    End Sub
    Public Sub sqlParameter_Value(ByVal xname As String, ByVal xtype2 As String, ByVal Fvalue As Object)
        Dim param As SqlParameter
        Select Case adoConn
            Case 1
                param = New SqlParameter
                param.ParameterName = xname
                Select Case UCase(xtype2)
                    Case "D"
                        param.SqlDbType = SqlDbType.DateTime
                    Case "C"
                        param.SqlDbType = SqlDbType.VarChar
                    Case "I"
                        param.SqlDbType = SqlDbType.Int
                    Case "NV"
                        param.SqlDbType = SqlDbType.NVarChar
                    Case "NM"
                        param.SqlDbType = SqlDbType.Decimal
                    Case "NT"
                        param.SqlDbType = SqlDbType.NText
                    Case "B"
                        param.SqlDbType = SqlDbType.Bit
                    Case "T"
                        param.SqlDbType = SqlDbType.Text
                    Case "IM"
                        param.SqlDbType = SqlDbType.Image
                End Select
                Me.cmdsqlPub.Parameters.Add(param)
                ' Unlike sqlParameter, this takes the name as given rather than generating "@pN",
                ' and sets the value in the same call.
                Me.cmdsqlPub.Parameters(xname).Value = Fvalue
            Case 2
        End Select
    End Sub
    ''' <summary>
    ''' sqlStr must be set before this call. A new command replaces the old one, along with its
    ''' parameters.
    ''' </summary>
    Public Sub cmdConnection()
        Select Case adoConn
            Case 1
                sqlStrFormat()
                If cnsqlPub.State = ConnectionState.Closed Then
                    cnsqlPub.Open()
                End If
                cmdsqlPub = New SqlCommand(sqlStr, cnsqlPub)
            Case 2
        End Select
    End Sub
    Public Sub BeginTransaction()
        Select Case adoConn
            Case 1
                If cnsqlPub.State = ConnectionState.Closed Then
                    cnsqlPub.Open()
                End If
                ' Opens the connection if needed, because a transaction can only start on an open
                ' connection.
                TRsqlPub = cnsqlPub.BeginTransaction(IsolationLevel.ReadCommitted)
            Case 2
        End Select
    End Sub
    Public Sub Transaction()
        Select Case adoConn
            Case 1
                ' Must run after cmdConnection and BeginTransaction. SqlClient refuses to run a
                ' command without its transaction while the connection has one pending.
                cmdsqlPub.Transaction = TRsqlPub
            Case 2
        End Select
    End Sub
    Public Sub Commit()
        Select Case adoConn
            Case 1
                ' Closing here means the next BeginTransaction or cmdConnection reopens the
                ' connection.
                TRsqlPub.Commit()
                cnsqlPub.Close()
            Case 2
        End Select
    End Sub
    Public Sub Rollback()
        Select Case adoConn
            Case 1
                ' Like Commit, this also closes the connection, so any later command needs
                ' cmdConnection again.
                TRsqlPub.Rollback()
                cnsqlPub.Close()
            Case 2
        End Select
    End Sub
    Public Sub sqlStrFormat()
        Dim Ipos As Integer
        Dim icount As Integer
        Dim sqlStr2 As String
        icount = 1
        sqlStr2 = ""
        Do
            ' Each "?" is replaced in turn, counting from 1; "a=? and b=?" becomes "a=@p1 and
            ' b=@p2". Because no "?" is left afterwards, running this a second time, as cmdTxt
            ' does, leaves sqlStr unchanged.
            Ipos = InStr(sqlStr, "?")
            If Ipos > 0 Then
                sqlStr2 = sqlStr2 & Mid(sqlStr, 1, Ipos - 1) & "@p" & icount
                ' Keeps only the text after the marker for the next pass; the length Len(sqlStr)
                ' is enough to reach the end.
                sqlStr = Mid(sqlStr, Ipos + 1, Len(sqlStr))
            Else
                ' Appends the tail that has no markers to the rewritten head.
                sqlStr = sqlStr2 & sqlStr
                Exit Do
            End If
            icount = icount + 1
        Loop
    End Sub
    Public Sub ExecuteNonQuery()
        Select Case adoConn
            Case 1
                ' Runs inside the transaction only if Transaction was called after cmdConnection.
                Me.cmdsqlPub.ExecuteNonQuery()
            Case 2
        End Select
    End Sub
    Public Sub close()
        Select Case adoConn
            Case 1
                ' Closes only the connection; TRsqlPub is not committed or rolled back here.
                Me.cnsqlPub.Close()
            Case 2
        End Select
    End Sub
End Class
