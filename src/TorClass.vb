' Wraps one SqlConnection and a set of SqlDataAdapters, each stored under a table name. Callers
' use these to write SQL with "?" placeholders, bind typed parameters, fill DataSets, save changes
' and run single commands. CreateAdapter, or GetDataset when given SQL, registers an adapter, and
' the other members reuse that adapter's select command through the same key. AddParameter and
' EditParameter bind the @p1, @p2… names that sqlStrFormat creates. BeginTransaction stores one
' shared transaction, which Update, ExecuteNonQuery and ExecuteScalar join on request and
' GetDbDate joins while it is live; Commit or Rollback ends it and closes the connection.
' Connections, adapters and parameters are created only in SqlServer branches.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text
''' <summary>
''' Option Compare Text makes string =, &lt;&gt; and Select Case comparisons ignore case here, so
''' CreateAdapter's text check and GetDataType's codes are case-insensitive. DaList is late-bound: a
''' name that was never registered returns Nothing, which fails at the first member access.
''' </summary>
Public Class TorClass
    ' คลาสนี้ออกแบบมาเพือรองรับการใช้ Db 2 แบบ คือ Sql Server 2000Up กับ Asa 9up
    '****************************************************************************
    ' Connection ของแต่ละตัว
    Dim conn As SqlConnection
    ' DataAdapter ของแต่ละตัว
    WithEvents da As New SqlDataAdapter
    ' Command
    Dim Cmd As SqlCommand
    Dim Cmdbuilder As SqlCommandBuilder

    ' Transaction
    Dim CTR As SqlTransaction

    ' ถ้าเปลียน Adapter ให้เปลียน Navogotor ด้วย

    Dim dv_Navigation As DataView
    ' ------------------------------------------


    Dim DaList As New Hashtable
    ''' <summary>
    ''' Set once by the constructor; every member branches on it.
    ''' </summary>
    Dim adoConn As Enm_Db

    '****************************************************************************
    Public Sub EditParameter(ByVal tbName As String, ByVal ParamName As String, ByVal Ftype As String, ByVal Value As Object)
        ' Changes the type and value of a parameter that AddParameter already added, for example
        ' "@p1" for the first placeholder.
        Select Case adoConn
            Case Enm_Db.SqlServer

                DaList(tbName).SelectCommand.Parameters(ParamName).SqlDbType = GetDataType(Ftype)
                DaList(tbName).SelectCommand.Parameters(ParamName).value = Value

            Case Enm_Db.Asa
                DaList(tbName).SelectCommand.Parameters(ParamName).AsaDbType = GetDataType(Ftype)
                DaList(tbName).SelectCommand.Parameters(ParamName).value = Value
        End Select
    End Sub

    ''' <summary>
    ''' Default property, so obj("Orders") returns the parameter collection of that table's select
    ''' command.
    ''' </summary>
    Default Public ReadOnly Property SelectParam(ByVal tbName As String) As Object
        Get
            Return DaList(tbName).SelectCommand().Parameters()

        End Get
    End Property

    Public Property SelectCommandText(ByVal tbName As String) As String
        Get
            Return DaList(tbName).SelectCommand.CommandText
        End Get
        Set(ByVal Value As String)

            ' Converts "?" to @p names the same way CreateAdapter does, so parameters added later
            ' match the new text.
            If adoConn = Enm_Db.SqlServer Then
                sqlStrFormat(Value)
            End If

            DaList(tbName).SelectCommand.CommandText = Value

        End Set
    End Property
    Public ReadOnly Property Command(ByVal tbName As String) As Object
        Get
            Return DaList(tbName).SelectCommand
        End Get
    End Property

    ''' <summary>
    ''' Only SqlServer gets a connection, and it is not opened here; later members open it when
    ''' needed.
    ''' </summary>
    Public Sub New(ByVal xType As Enm_Db, ByVal strcon As String)
        adoConn = xType
        Select Case xType
            Case Enm_Db.SqlServer
                conn = New SqlConnection(strcon)

        End Select
    End Sub

    Public Sub AddParameter(ByVal TbName As String, ByVal FName As String, ByVal Ftype As String, ByVal Fvalue As Object)
        ' A repeated name is ignored, so the first type and value stay; change them with
        ' EditParameter.
        If DaList(TbName).SelectCommand.Parameters.IndexOf(FName) >= 0 Then
            Exit Sub
        End If

        Select Case adoConn
            Case Enm_Db.SqlServer
                ' FName should be @p plus the placeholder's position after sqlStrFormat so that
                ' SqlClient binds it to that placeholder.
                Dim arrparam As New SqlParameter()
                arrparam.ParameterName = FName
                arrparam.SqlDbType = GetDataType(FType)
                arrparam.value = Fvalue
                DaList(TbName).SelectCommand.Parameters.add(arrparam)
        End Select


    End Sub
    Public Function Contains(ByVal tbname As String) As Boolean
        Return DaList.ContainsKey(tbname)
    End Function

    Public Sub CreateAdapter(ByVal strsql As String, ByVal tbname As String)
        '--------------------------------ก่อนประกาศให้เช็คก่อนว่า ชื่อนี้ประกาศใน Hashtable หรือยัง------------------------------------------------
        If DaList.ContainsKey(tbname) Then
            Dim cmpsql As String = strsql
            sqlStrFormat(cmpsql)
            If DaList(tbname).SelectCommand.CommandText <> cmpsql Then
                MsgBox(" CreateAdapter ซ้ำ", MsgBoxStyle.Critical)
            End If
            Exit Sub
        End If
        '-------------------------------------------------------------------------------------------------------------------------------------------

        Select Case adoConn
            Case Enm_Db.SqlServer
                ' Placeholders become @p1, @p2… first; the adapter holds only a select command
                ' until Update builds the rest.
                sqlStrFormat(strsql)
                Dim FAdapter As New SqlDataAdapter

                FAdapter.SelectCommand = New SqlCommand(strsql, conn)
                DaList.Add(tbname, FAdapter)
        End Select

    End Sub
    Public Function GetSchema(ByVal dataDS As DataSet, ByVal tbName As String, ByVal AutoID As Boolean, _
                              Optional ByVal strsql As String = "") As DataSet
        ' ใส่บางครั้ง ที่อยากให้มียอดที่ตกมา

        Select Case adoConn

            Case Enm_Db.SqlServer
                ' FillSchema with SchemaType.Source creates or extends the table named tbName with
                ' source columns, types and keys, but no rows.
                DaList(tbName).FillSchema(dataDS, SchemaType.Source, tbName)
            Case Enm_Db.Asa
                DaList(tbName).FillSchema(dataDS, SchemaType.Source, tbName)
        End Select
    End Function
    Public Function GetDataset(ByVal dataDS As DataSet, ByVal tbName As String, ByVal AutoID As Boolean, _
                               Optional ByVal strsql As String = "") As DataSet

        Try
            ' Clearing first makes repeated calls replace the rows rather than append them.
            If dataDS.Tables.IndexOf(tbName) >= 0 Then
                dataDS.Tables(tbName).Clear()
            End If

            ' An adapter is created on demand only when SQL is given; otherwise an unknown name
            ' raises an exception at Fill.
            If Not DaList.ContainsKey(tbName) Then
                If Not strsql = String.Empty Then
                    CreateAdapter(strsql, tbName)
                End If
            End If
        Catch ex As Exception
            MsgBox("ยังไม่ได้ CreateAdapter")
        End Try


        '----------------------------------------------
        If AutoID = True Then

            ' P_ID is rebuilt on each call, so with the table cleared above, numbering restarts:
            ' three fetched rows get 1, 2, 3. Errors in this block are swallowed by the empty
            ' Catch.
            Try
                If dataDS.Tables.IndexOf(tbName) >= 0 Then
                    Dim dt As DataTable = dataDS.Tables(tbName)
                    If dt.Columns.IndexOf("P_ID") >= 0 Then
                        dt.Columns.Remove("P_ID")
                    End If
                    dt.Columns.Add(New DataColumn("P_ID", GetType(System.Int64)))
                    dt.Columns("P_ID").AutoIncrement = True
                    dt.Columns("P_ID").AutoIncrementStep = 1
                    dt.Columns("P_ID").AutoIncrementSeed = 1

                Else
                    ' A table that doesn't exist yet starts with P_ID alone, so Fill appends the
                    ' source columns after it.
                    Dim dt As New DataTable(tbName)
                    dt.Columns.Add(New DataColumn("P_ID", GetType(System.Int64)))
                    dt.Columns("P_ID").AutoIncrement = True
                    dt.Columns("P_ID").AutoIncrementStep = 1
                    dt.Columns("P_ID").AutoIncrementSeed = 1
                    dataDS.Tables.Add(dt)
                End If
            Catch ex As Exception

            End Try

        End If
        Select Case adoConn
            '***********************************************************
            Case Enm_Db.SqlServer
                ' Fill opens and closes a closed connection itself; SqlServer errors propagate,
                ' while the Asa branch only shows them.
                DaList(tbName).Fill(dataDS, tbName)
                '***********************************************************
            Case Enm_Db.Asa
                Try
                    DaList(tbName).Fill(dataDS, tbName)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
                '***********************************************************
        End Select

    End Function

    Public Function ChkChanges(ByVal ds As DataSet, ByVal tblname As String) As Boolean

        ' GetChanges returns Nothing when no row is added, modified or deleted, so the result is
        ' True exactly when the table has pending changes.
        Dim dt As DataTable = ds.Tables(tblname).GetChanges
        If Not IsNothing(dt) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Set by Update for one call only and cleared in its Finally.
    ''' </summary>
    Private _idencol As DataColumn
    Private Sub SqlDataAdapter1_RowUpdated(ByVal sender As Object, ByVal e As System.Data.SqlClient.SqlRowUpdatedEventArgs) Handles da.RowUpdated
        If _idencol Is Nothing Then Exit Sub
        If e.StatementType = StatementType.Insert Then

            Dim Identity As New SqlCommand("select @@identity", conn, CTR)
            e.Row(_idencol.ColumnName) = Identity.ExecuteScalar.ToString
            'select last insert id  
            Identity.Dispose()
        End If
    End Sub
    Public Function Update(ByVal ds As DataSet, ByVal tbName As String, ByVal UseTransaction As Boolean, Optional ByVal IdentityCol As DataColumn = Nothing, Optional ByVal _UpdateSql As String = "") As Boolean

        ' Must be set before da.Update so that RowUpdated sees it.
        _idencol = IdentityCol
        ' Variable
        Dim cmdbd As SqlCommandBuilder ' , OleDbCommand builder
        Select Case adoConn
            ' SqlServer
            Case Enm_Db.SqlServer
                If conn.State = ConnectionState.Closed Then
                    conn.Open()
                End If

                Try
                    Dim dt As System.Data.DataTable = ds.Tables(tbName).GetChanges
                    If dt Is Nothing Then Return False
                    If _UpdateSql = String.Empty Then
                        ' Assigning the WithEvents field hooks RowUpdated onto this adapter;
                        ' _UpdateSql lets a different select define the columns the builder uses.
                        da = CType(DaList(tbName), SqlClient.SqlDataAdapter)
                    Else
                        da = New SqlDataAdapter(_UpdateSql, conn)
                    End If
                    ' The builder derives INSERT, UPDATE and DELETE from the select command, which
                    ' must return a primary key or unique column for UPDATE and DELETE.
                    cmdbd = New SqlCommandBuilder(da)

                    If UseTransaction = True Then
                        ' Joins the transaction from BeginTransaction, so CTR must exist and
                        ' belong to conn.
                        da.SelectCommand.Transaction = CTR
                        ' Without an identity column, the copy dt is sent and the caller's rows
                        ' stay untouched. With one, the real table is sent so that RowUpdated
                        ' writes the new keys into the caller's rows.
                        If IdentityCol Is Nothing Then
                            da.Update(dt)
                        Else
                            da.Update(ds, tbName)
                        End If
                    Else
                        If IdentityCol Is Nothing Then
                            da.Update(dt)
                        Else
                            da.Update(ds, tbName)
                        End If

                        ' Only the non-transaction path accepts changes, so rows sent through dt
                        ' inside a transaction stay pending after a Rollback.
                        ds.Tables(tbName).AcceptChanges()
                    End If
                    Return False
                Catch ex As Exception
                    Throw ex
                Finally
                    ' Inside a transaction the connection stays open, because Commit or Rollback
                    ' closes it.
                    If UseTransaction = False Then
                        conn.Close()
                    End If
                    If cmdbd IsNot Nothing Then cmdbd = Nothing
                    _idencol = Nothing
                    ' Clearing da detaches RowUpdated until the next Update.
                    da = Nothing
                End Try


                ' Sqlserver
        End Select

    End Function


    Public Sub BeginTransaction(Optional ByVal IsolationLevel As IsolationLevel = IsolationLevel.ReadCommitted)
        Select Case adoConn
            ' SqlServer
            Case Enm_Db.SqlServer
                If conn.State = ConnectionState.Closed Then
                    conn.Open()
                End If
                ' Calls made with UseTransaction True run inside this transaction until Commit or
                ' Rollback.
                CTR = conn.BeginTransaction(IsolationLevel)
            Case Enm_Db.Asa
                ' Sqlserver
        End Select
    End Sub
    Public Sub Commit()
        Select Case adoConn
            ' SqlServer
            Case Enm_Db.SqlServer
                ' Needs BeginTransaction first; CTR is Nothing otherwise.
                CTR.Commit()
                conn.Close()
            Case Enm_Db.Asa


        End Select
    End Sub
    Public Sub Rollback()
        Select Case adoConn
            ' SqlServer
            Case Enm_Db.SqlServer
                ' Discards the work and closes the connection, as Commit does.
                CTR.Rollback()
                conn.Close()
            Case Enm_Db.Asa


            Case Else

        End Select
    End Sub
    Public Function ExecuteNonQuery(ByVal tbname As String, ByVal UseTransaction As Boolean) As Boolean

        Select Case adoConn
            ' SqlServer
            Case Enm_Db.SqlServer
                Try

                    ' Runs the stored select command's text as a non-query, so an adapter
                    ' registered with INSERT, UPDATE or DELETE text serves as a reusable statement
                    ' with its @p parameters.
                    Dim sldcmp As SqlCommand = DaList(tbname).SelectCommand
                    If conn.State = ConnectionState.Closed Then
                        conn.Open()
                    End If
                    If UseTransaction = True Then
                        sldcmp.Transaction = CTR
                    End If

                    sldcmp.ExecuteNonQuery()
                    sldcmp = Nothing

                Catch ex As SqlException
                    Throw ex
                Finally
                    ' Outside a transaction the connection closes even when the command throws.
                    If UseTransaction = False Then
                        conn.Close()
                    End If
                End Try
                Return False
            Case Enm_Db.Asa


        End Select

    End Function
    Public Function ExecuteScalar(ByVal tbname As String, Optional ByVal UseTransaction As Boolean = False) As String
        Select Case adoConn
            ' SqlServer
            Case Enm_Db.SqlServer
                Try

                    Dim sldcmp As SqlCommand = DaList(tbname).SelectCommand
                    If conn.State = ConnectionState.Closed Then
                        conn.Open()
                    End If
                    If UseTransaction = True Then
                        sldcmp.Transaction = CTR
                    End If


                    ' No rows or a DBNull give Nothing; any other value is converted to String by
                    ' the return type, so a count of 5 becomes "5".
                    Dim scalarVal As Object = sldcmp.ExecuteScalar
                    If scalarVal Is DBNull.Value Then Return Nothing
                    Return scalarVal

                Catch ex As SqlException
                    Throw ex
                Finally
                    If UseTransaction = False Then
                        conn.Close()
                    End If
                End Try
            Case Enm_Db.Asa


        End Select
    End Function

    Public Function ExecuteReader(ByVal tbname As String) As Object
        Dim rdOpen As Boolean = False
        Select Case adoConn
            ' SqlServer
            Case Enm_Db.SqlServer
                Try
                    Dim sldcmp As SqlCommand = DaList(tbname).SelectCommand
                    If conn.State = ConnectionState.Closed Then
                        conn.Open()
                    End If

                    ' CloseConnection ties conn to the reader, so closing the reader closes the
                    ' connection. The caller must close it.
                    Dim dataRd As SqlDataReader = sldcmp.ExecuteReader(CommandBehavior.CloseConnection)
                    rdOpen = True
                    sldcmp = Nothing
                    Return dataRd

                Catch ex As SqlException
                    Throw ex
                Finally
                    ' rdOpen keeps Finally from closing a connection that the returned reader
                    ' still uses; on an earlier error the connection is closed.
                    If conn.State = ConnectionState.Open AndAlso Not rdOpen Then
                        conn.Close()
                    End If
                End Try
            Case Enm_Db.Asa

        End Select

    End Function

    Public Function GetSelectNoPic(ByVal _Tbl As String) As String
        Dim _Str As New StringBuilder
        Dim _SqlStr As String = "select * from " & _Tbl

        Select Case adoConn
            ' SqlServer
            Case Enm_Db.SqlServer
                Try
                    '*****************************************************
                    Dim sqlcm As New SqlCommand(_SqlStr, conn)

                    If conn.State = ConnectionState.Closed Then
                        conn.Open()
                    End If
                    Dim dr As SqlDataReader = sqlcm.ExecuteReader
                    ' GetSchemaTable has one row per result column. Column 0 is the name and
                    ' DataType the .NET type, so byte[] columns are dropped: Emp(ID, Name, Photo
                    ' image) gives "Emp.ID,Emp.Name".
                    For Each row As DataRow In dr.GetSchemaTable.Rows
                        If Not row("datatype").ToString.ToLower = "system.byte[]" Then
                            _Str.Append(_Tbl & "." & row(0).ToString & ",")
                        End If
                    Next


                    sqlcm = Nothing
                Catch ex As SqlException
                    Throw ex
                Finally
                    If conn.State = ConnectionState.Open Then
                        conn.Close()
                    End If
                End Try


        End Select
        ' Removes the trailing comma; if no column was kept, Remove at -1 throws.
        _Str = _Str.Remove(_Str.Length - 1, 1)

        Return _Str.ToString
    End Function

    Public Sub AddRow(ByVal _dr_in As DataRow, ByVal _dt As DataTable, ByRef _dr_out As DataRow)

        Dim dr As DataRow = _dt.NewRow
        For Each col As DataColumn In _dr_in.Table.Columns
            ' Values are matched by name, so the target needs every non-auto-increment source
            ' column. Auto-increment columns are skipped so that the target generates its own,
            ' such as P_ID.
            If Not col.AutoIncrement Then
                dr(col.ColumnName) = _dr_in(col)
            End If
        Next
        ' _dr_out is assigned before Rows.Add, so it holds the new row even if Add throws.
        _dr_out = dr
        _dt.Rows.Add(dr)

    End Sub

    Public Function GetDbDate() As Date
        Dim _sqlStr As String
        ' convert(date, …) removes the time part, so the server's date comes back at midnight.
        _sqlStr = "select convert(date,CURRENT_TIMESTAMP)"

        Select Case adoConn
            ' SqlServer
            Case Enm_Db.SqlServer

                ' A transaction counts only while CTR still has a connection. After Commit or
                ' Rollback, SqlTransaction.Connection is Nothing, so the query runs alone and the
                ' connection is closed.
                Dim inTran As Boolean = CTR IsNot Nothing AndAlso CTR.Connection IsNot Nothing
                Try
                    Dim sqlcm As New SqlCommand(_sqlStr, conn)
                    If inTran Then sqlcm.Transaction = CTR

                    If conn.State = ConnectionState.Closed Then
                        conn.Open()
                    End If

                    Return CDate(sqlcm.ExecuteScalar)


                Catch ex As SqlException
                    Throw ex
                Finally
                    If Not inTran Then
                        conn.Close()
                    End If

                End Try

        End Select

    End Function
    Private Sub sqlStrFormat(ByRef sqlstr As String)
        ' sqlstr "select * from dbase where f1 =? and f2=?"
        Dim cidx As Integer
        Dim I As Integer = 1
        Dim str As New StringBuilder("")
        ' Trace "select * from t where a=? and b=?": the first pass appends "…a=@p1" and keeps "
        ' and b=?"; the second appends " and b=@p2" and keeps ""; the third finds no "?" and joins
        ' them into "select * from t where a=@p1 and b=@p2".
        While True
            cidx = sqlstr.IndexOf("?")
            ' A "?" at index 0 ends the loop unreplaced; every other "?" is replaced, including
            ' any inside quoted literals.
            If cidx > 0 Then
                str.Append(sqlstr.Substring(0, cidx) & "@p" & I)
                sqlstr = sqlstr.Substring(cidx + 1)
            Else
                sqlstr = str.ToString & sqlstr
                Exit While
            End If
            I += 1
        End While
    End Sub

    ''' <summary>
    ''' Codes ignore case under Option Compare Text, so "nv" gives NVarChar; unlisted codes and
    ''' non-SqlServer connections return Nothing.
    ''' </summary>
    Private Function GetDataType(ByVal ftype As String)
        Select Case adoConn
            Case Enm_Db.SqlServer
                ' FType คือการนำตัวแปรตัวเดียว มาเทียบอย่าง If ก็ใช้ได้ แต่ Case จะทำงานเร็วกว่า
                Select Case ftype
                    Case "D"
                        Return SqlDbType.DateTime
                    Case "C"
                        Return SqlDbType.VarChar
                    Case "I"
                        Return SqlDbType.Int
                    Case "NV"
                        Return SqlDbType.NVarChar
                    Case "NM"
                        Return SqlDbType.Decimal
                    Case "NT"
                        Return SqlDbType.NText
                    Case "B"
                        Return SqlDbType.Bit
                    Case "T"
                        Return SqlDbType.Text
                    Case "IM"
                        Return SqlDbType.Image


                End Select
            Case Else

        End Select
    End Function

End Class
