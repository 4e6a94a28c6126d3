' Stand-in for Microsoft SQL Server: one session's work on SQLite (one file per database name), its
' transactions, the catalogue of declared T-SQL column types (for COLMETADATA and browse mode) and
' master.dbo.sysprocesses from the live sessions.

Public Class Engine
    Private Shared ReadOnly Sessions As New List(Of Engine)
    Private Shared ReadOnly DbIds As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase) From {{"master", 1}}
    Private Shared ReadOnly CreateLock As New Object()
    Private Shared nextSpid As Integer = 51

    Public ReadOnly Host As String, App As String, Address As String, Spid As Integer
    Public Database As String
    Private conn As SqliteConnection
    Private inTran As Boolean, wrote As Boolean
    Private tranId As Long
    ' SQL Server locks rows, SQLite the whole file: a write of a session whose own transaction (if any) has not
    ' written yet, while another session of the database holds a transaction that has, would wait for its end
    ' (the program logs on a second connection inside its transactions). Such a write runs on the holder's
    ' connection instead, so unlike SQL Server it becomes part of that transaction: it commits or rolls back
    ' with the holder's, not with its own session's, and the holder sees it at once.
    ' gate: one statement at a time on conn; runner: the session running on it now.
    Private ReadOnly gate As New Object()
    Private runner As Engine
    Private ident As Long        ' @@IDENTITY of this session (SQLite keeps it per connection)
    Private fmtOnly As Boolean, noBrowse As Boolean
    Private catalogVersion As Long = -1
    Private ReadOnly catalog As New Dictionary(Of String, Dictionary(Of String, ColDef))(StringComparer.OrdinalIgnoreCase)
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    Public Sub New(host As String, app As String, address As String)
        Me.Host = host
        Me.App = app
        Me.Address = address
        SyncLock Sessions
            Spid = nextSpid
            nextSpid += 1
            Sessions.Add(Me)
        End SyncLock
    End Sub

    Public Sub Close()
        SyncLock Sessions
            Sessions.Remove(Me)
        End SyncLock
        SyncLock gate
            If conn IsNot Nothing Then conn.Dispose()
        End SyncLock
    End Sub

    Public ReadOnly Property TranDescriptor As Byte()
        Get
            Return BitConverter.GetBytes(If(inTran, tranId, 0L))
        End Get
    End Property

    Public Sub ResetConnection()
        If inTran Then RollbackTran()
        fmtOnly = False
        noBrowse = False
    End Sub

    ' ------------------------------------------------------------ databases
    Private Shared Function FileOf(name As String) As String
        Return Path.Combine(Program.DataDir, name.ToLowerInvariant() & ".db")
    End Function

    Private Shared Sub RegisterDb(name As String)
        SyncLock DbIds
            If Not DbIds.ContainsKey(name) Then DbIds(name) = DbIds.Count + 4
        End SyncLock
    End Sub

    Public Sub UseDatabase(name As String)
        Dim f = FileOf(name)
        SyncLock CreateLock
            If Not File.Exists(f) Then CreateDatabase(name)
        End SyncLock
        RegisterDb(name)
        SyncLock gate
            If conn IsNot Nothing Then conn.Dispose()
            inTran = False
            conn = Open(f)
            runner = Me
            conn.CreateFunction("last_insert_rowid", Function() runner.ident)
            Database = name
            catalogVersion = -1
        End SyncLock
    End Sub

    ' A new database: the base schema (db/schema.sql) for any name but master.
    Private Shared Sub CreateDatabase(name As String)
        Dim f = FileOf(name)
        Dim tmp = f & ".new"
        If File.Exists(tmp) Then File.Delete(tmp)
        Dim e As New Engine("", "", "")
        Try
            e.conn = Open(tmp)
            e.Database = name
            If Not name.Equals("master", StringComparison.OrdinalIgnoreCase) AndAlso Program.SchemaFile IsNot Nothing Then
                Dim script = File.ReadAllText(Program.SchemaFile)
                For Each batch In System.Text.RegularExpressions.Regex.Split(script, "^\s*GO\s*$", System.Text.RegularExpressions.RegexOptions.Multiline Or System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                    For Each r In e.ExecuteBatch(batch, Nothing)
                        If r.ErrorMessage IsNot Nothing Then Throw New InvalidOperationException("schema: " & r.ErrorMessage)
                    Next
                Next
            End If
        Finally
            e.Close()
            SqliteConnection.ClearAllPools()
        End Try
        For Each x In {"-wal", "-shm"}
            If File.Exists(tmp & x) Then File.Delete(tmp & x)
        Next
        File.Move(tmp, f)
    End Sub

    Private Shared Function Open(f As String) As SqliteConnection
        Dim c As New SqliteConnection("Data Source=" & f & ";Pooling=False")
        c.Open()
        Exec(c, "PRAGMA journal_mode=WAL; PRAGMA busy_timeout=10000; CREATE TABLE IF NOT EXISTS __coltype (tbl TEXT COLLATE NOCASE, col TEXT COLLATE NOCASE, type TEXT, ident INTEGER, pk INTEGER, PRIMARY KEY (tbl, col)); " &
             "CREATE TABLE IF NOT EXISTS __pending (tbl TEXT COLLATE NOCASE, col TEXT, sql TEXT, type TEXT, ident INTEGER)")
        Functions.Register(c)
        Return c
    End Function

    Private Shared Sub Exec(c As SqliteConnection, sql As String)
        Using cmd = c.CreateCommand()
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Shared Function DbName(id As Object) As String
        SyncLock DbIds
            For Each kv In DbIds
                If CLng(id) = kv.Value Then Return kv.Key
            Next
        End SyncLock
        Return Nothing
    End Function

    ' ------------------------------------------------------------ transactions
    Public Sub BeginTran()
        SyncLock gate
            If inTran Then Return
            Exec(conn, "BEGIN")
            inTran = True
            wrote = False
            tranId += 1
        End SyncLock
    End Sub
    Public Sub CommitTran()
        SyncLock gate
            If Not inTran Then Return
            inTran = False
            Exec(conn, "COMMIT")
        End SyncLock
    End Sub
    Public Sub RollbackTran()
        SyncLock gate
            If Not inTran Then Return
            inTran = False
            Exec(conn, "ROLLBACK")
        End SyncLock
    End Sub

    ' Runs a write on the connection of the session that holds a written transaction of this database, if any.
    Private Function Borrowed(st As Stmt, pars As Dictionary(Of String, Object), results As List(Of Result)) As Boolean
        Dim h As Engine
        SyncLock Sessions
            h = Sessions.FirstOrDefault(Function(s) s IsNot Me AndAlso s.wrote AndAlso s.inTran AndAlso String.Equals(s.Database, Database, StringComparison.OrdinalIgnoreCase))
        End SyncLock
        If h Is Nothing Then Return False
        SyncLock h.gate
            If Not h.inTran OrElse Not h.wrote OrElse Not String.Equals(h.Database, Database, StringComparison.OrdinalIgnoreCase) Then Return False
            Dim own = conn
            conn = h.conn
            h.runner = Me
            Try
                Run(st, pars, results)
            Finally
                conn = own
                h.runner = h
            End Try
        End SyncLock
        Return True
    End Function

    Private Shared Function Writes(st As Stmt) As Boolean
        Return If(st.Kind = "sql", Not st.IsSelect, {"createtable", "alteradd", "altercol", "dropcol", "ignoreerrors", "ddl"}.Contains(st.Kind))
    End Function

    ' ------------------------------------------------------------ batches
    Public Function ExecuteBatch(text As String, pars As Dictionary(Of String, Object)) As List(Of Result)
        Dim results As New List(Of Result)
        Dim stmts As List(Of List(Of Tok))
        Try
            stmts = Translator.Split(text)
            ' CREATE FUNCTION / PROCEDURE / TRIGGER: the functions the program needs are built in (Functions.vb)
            If stmts.Count > 0 AndAlso stmts(0).Count > 1 AndAlso stmts(0)(0).U = "CREATE" AndAlso
                {"FUNCTION", "PROCEDURE", "PROC", "TRIGGER"}.Contains(stmts(0)(1).U) Then
                results.Add(New Result())
                Return results
            End If
        Catch ex As Exception
            results.Add(Fail("Incorrect syntax: " & ex.Message, 102))
            Return results
        End Try
        Dim f = fmtOnly, b = noBrowse
        For Each toks In stmts
            Dim before = results.Count
            Try
                SyncLock gate
                    Translator.ColumnType = AddressOf DeclaredType
                    Translator.Params = pars
                    catalogRead = False
                    Dim st = Translator.Translate(toks)
                    If Not Writes(st) OrElse (inTran AndAlso wrote) OrElse Not Borrowed(st, pars, results) Then
                        If Writes(st) AndAlso inTran Then wrote = True
                        Run(st, pars, results)
                    End If
                End SyncLock
            Catch ex As Exception
                Console.Error.WriteLine("error: " & ex.Message & " | " & Translator.Join(toks))
                results.Add(SqlError(ex))
            End Try
            If results.Skip(before).Any(Function(x) x.ErrorMessage IsNot Nothing) Then
                ' SQL Server would reject such a batch whole: no SET FMTONLY ON of it stays behind
                fmtOnly = f
                noBrowse = b
                Exit For
            End If
        Next
        Return results
    End Function

    ' sp_executesql: the SET options made inside it end with it, as in SQL Server (SqlCommandBuilder's
    ' "SET FMTONLY ON; select ..." with parameters comes without the SET FMTONLY OFF).
    Public Function ExecuteSql(text As String, pars As Dictionary(Of String, Object)) As List(Of Result)
        Dim f = fmtOnly, b = noBrowse
        Try
            Return ExecuteBatch(text, pars)
        Finally
            fmtOnly = f
            noBrowse = b
        End Try
    End Function

    ' SQLite's messages in SQL Server's words where the meaning is the same.
    Private Shared Function SqlError(ex As Exception) As Result
        Dim m = System.Text.RegularExpressions.Regex.Match(ex.Message, "no such (table|view|column): (?:\w+\.)?([^']+)'")
        If m.Success AndAlso m.Groups(1).Value = "column" Then Return Fail("Invalid column name '" & m.Groups(2).Value & "'.", 207)
        If m.Success Then Return Fail("Invalid object name '" & m.Groups(2).Value & "'.", 208)
        If ex.Message.Contains("UNIQUE constraint failed") Then Return Fail("Violation of PRIMARY KEY constraint. Cannot insert duplicate key. (" & ex.Message & ")", 2627)
        If ex.Message.Contains("NOT NULL constraint failed") Then Return Fail("Cannot insert the value NULL into a column that does not allow nulls. (" & ex.Message & ")", 515)
        Return Fail(ex.Message, If(TypeOf ex Is SqliteException, 50000, 102))
    End Function

    Private Shared Function Fail(msg As String, number As Integer) As Result
        Return New Result With {.ErrorMessage = msg, .ErrorNumber = number}
    End Function

    Private Sub Run(st As Stmt, pars As Dictionary(Of String, Object), results As List(Of Result))
        Select Case st.Kind
            Case "set"
                If st.Name = "FMTONLY" Then fmtOnly = (st.Arg = "ON")
                If st.Name = "NO_BROWSETABLE" Then noBrowse = (st.Arg = "ON")
            Case "ignore"
            Case "begin"
                BeginTran()
                results.Add(New Result With {.TranChange = 8, .TranNew = TranDescriptor})
            Case "commit", "rollback"
                Dim old = TranDescriptor
                If st.Kind = "commit" Then CommitTran() Else RollbackTran()
                results.Add(New Result With {.TranChange = If(st.Kind = "commit", 9, 10), .TranOld = old})
            Case "use"
                UseDatabase(st.Name)
                results.Add(New Result())
            Case "createdb"
                SyncLock CreateLock
                    If File.Exists(FileOf(st.Name)) Then
                        results.Add(Fail("Database '" & st.Name & "' already exists. Choose a different database name.", 1801))
                        Return
                    End If
                    CreateDatabase(st.Name)
                End SyncLock
                RegisterDb(st.Name)
                results.Add(New Result())
            Case "error"
                results.Add(Fail(st.Arg, 102))
            Case "if"
                Dim v = Scalar(st.Sql, pars)
                If (CLng(v) <> 0) Xor (st.Arg = "not") Then
                    results.AddRange(ExecuteBatch(st.Name, pars))
                ElseIf st.Columns.Count > 0 Then
                    results.AddRange(ExecuteBatch(st.Columns(0).Sql, pars))
                End If
            Case "createtable"
                If fmtOnly Then Return
                If ObjectExists(st.Name) Then
                    results.Add(Fail("There is already an object named '" & st.Name & "' in the database.", 2714))
                    Return
                End If
                DoExec(Translator.CreateTableSql(st), Nothing)
                DoExec("DELETE FROM __coltype WHERE tbl = @t", New Dictionary(Of String, Object) From {{"@t", st.Name}})
                For Each c In st.Columns
                    SaveType(st.Name, c)
                Next
                Dim pending As New Stmt With {.Name = st.Name}
                Using cmd = MakeCommand("SELECT col, sql, type, ident FROM __pending WHERE tbl = @t", New Dictionary(Of String, Object) From {{"@t", st.Name}})
                    Using rd = cmd.ExecuteReader()
                        While rd.Read()
                            pending.Columns.Add(New ColDef With {.Name = rd.GetString(0), .Sql = rd.GetString(1), .Type = rd.GetString(2), .Identity = rd.GetInt64(3) <> 0})
                        End While
                    End Using
                End Using
                AddColumns(pending)
                DoExec("DELETE FROM __pending WHERE tbl = @t", New Dictionary(Of String, Object) From {{"@t", st.Name}})
                results.Add(New Result())
            Case "alteradd"
                If fmtOnly Then Return
                If Not ObjectExists(st.Name) Then
                    ' The updater alters some tables before the step that creates them: kept for that CREATE.
                    For Each c In st.Columns
                        DoExec("INSERT INTO __pending (tbl, col, sql, type, ident) VALUES (@t, @c, @s, @ty, @i)", New Dictionary(Of String, Object) From {
                               {"@t", st.Name}, {"@c", c.Name}, {"@s", c.Sql}, {"@ty", c.Type}, {"@i", If(c.Identity, 1, 0)}})
                    Next
                    results.Add(New Result())
                    Return
                End If
                AddColumns(st)
                results.Add(New Result())
            Case "altercol"
                If fmtOnly Then Return
                For Each c In st.Columns
                    If ColumnsOf(st.Name).Contains(c.Name) Then
                        DoExec("UPDATE __coltype SET type = @ty WHERE tbl = @t AND col = @c", New Dictionary(Of String, Object) From {{"@t", st.Name}, {"@c", c.Name}, {"@ty", c.Type}})
                        catalogVersion = -1
                    End If
                Next
                results.Add(New Result())
            Case "dropcol"
                If fmtOnly Then Return
                Try
                    DoExec("ALTER TABLE """ & st.Name & """ DROP COLUMN """ & st.Arg & """", Nothing)
                Catch ex As SqliteException
                End Try
                results.Add(New Result())
            Case "ignoreerrors"
                If fmtOnly Then Return
                Try
                    DoExec(st.Sql, Nothing)
                Catch ex As SqliteException
                End Try
                results.Add(New Result())
            Case "ddl"
                If fmtOnly Then Return
                DoExec(st.Sql, Nothing)
                If st.Arg = "TABLE" Then DoExec("DELETE FROM __coltype WHERE tbl = @t", New Dictionary(Of String, Object) From {{"@t", st.Name}})
                results.Add(New Result())
            Case "sql"
                If fmtOnly AndAlso Not st.IsSelect Then Return
                results.Add(Query(st, pars))
        End Select
    End Sub

    Private Sub AddColumns(st As Stmt)
        Dim have = ColumnsOf(st.Name)
        For Each c In st.Columns
            If have.Contains(c.Name) OrElse c.Type = "computed" Then Continue For
            Dim def = c.Sql
            If c.Identity Then def = """" & c.Name & """ INTEGER"
            DoExec("ALTER TABLE """ & st.Name & """ ADD COLUMN " & def, Nothing)
            SaveType(st.Name, c)
            have.Add(c.Name)
        Next
    End Sub

    Private Sub SaveType(table As String, c As ColDef)
        DoExec("INSERT OR REPLACE INTO __coltype (tbl, col, type, ident, pk) VALUES (@t, @c, @ty, @i, @k)",
               New Dictionary(Of String, Object) From {{"@t", table}, {"@c", c.Name}, {"@ty", c.Type}, {"@i", If(c.Identity, 1, 0)}, {"@k", If(c.Key OrElse c.Identity, 1, 0)}})
        catalogVersion = -1
    End Sub

    Private Function ObjectExists(name As String) As Boolean
        Return CLng(Scalar("SELECT count(*) FROM sqlite_master WHERE name = @n COLLATE NOCASE AND type IN ('table','view')", New Dictionary(Of String, Object) From {{"@n", name}})) > 0
    End Function

    Private Function ColumnsOf(table As String) As HashSet(Of String)
        Dim r As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Using cmd = conn.CreateCommand()
            cmd.CommandText = "SELECT name FROM pragma_table_info(@t)"
            cmd.Parameters.AddWithValue("@t", table)
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    r.Add(rd.GetString(0))
                End While
            End Using
        End Using
        Return r
    End Function

    Private Function MakeCommand(sql As String, pars As Dictionary(Of String, Object)) As SqliteCommand
        Dim cmd = conn.CreateCommand()
        cmd.CommandText = sql
        If pars IsNot Nothing Then
            For Each kv In pars
                Dim n = kv.Key.ToLowerInvariant()
                If Not n.StartsWith("@") Then n = "@" & n
                If sql.IndexOf(n, StringComparison.Ordinal) >= 0 Then cmd.Parameters.AddWithValue(n, If(kv.Value, DBNull.Value))
            Next
        End If
        Return cmd
    End Function

    Private Sub DoExec(sql As String, pars As Dictionary(Of String, Object))
        Using cmd = MakeCommand(sql, pars)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function Scalar(sql As String, pars As Dictionary(Of String, Object)) As Object
        Using cmd = MakeCommand(sql, pars)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Private Sub RefreshSysprocesses()
        DoExec("CREATE TEMP TABLE IF NOT EXISTS sysprocesses (spid INTEGER, hostname TEXT, program_name TEXT, dbid INTEGER, net_address TEXT, loginame TEXT); DELETE FROM temp.sysprocesses", Nothing)
        Dim list As List(Of Engine)
        SyncLock Sessions
            list = Sessions.ToList()
        End SyncLock
        For Each s In list
            If s.Database Is Nothing Then Continue For
            Dim id As Integer
            SyncLock DbIds
                DbIds.TryGetValue(s.Database, id)
            End SyncLock
            DoExec("INSERT INTO temp.sysprocesses VALUES (@s, @h, @p, @d, @n, 'sa')", New Dictionary(Of String, Object) From {
                   {"@s", s.Spid}, {"@h", s.Host}, {"@p", s.App}, {"@d", id}, {"@n", s.Address}})
        Next
    End Sub

    ' ------------------------------------------------------------ queries and their column types
    Private Function Query(st As Stmt, pars As Dictionary(Of String, Object)) As Result
        If st.Sql.IndexOf("sysprocesses", StringComparison.OrdinalIgnoreCase) >= 0 Then RefreshSysprocesses()
        Dim res As New Result With {.Command = st.Command}
        Using cmd = MakeCommand(st.Sql, pars)
            If Not st.IsSelect Then
                res.RowCount = cmd.ExecuteNonQuery()
                If st.Command = &HC3 AndAlso res.RowCount > 0 Then ident = SQLitePCL.raw.sqlite3_last_insert_rowid(conn.Handle)
                Return res
            End If
            Using rd = cmd.ExecuteReader()
                If rd.FieldCount = 0 Then
                    res.RowCount = 0
                    Return res
                End If
                res.Columns = Describe(rd)
                res.Browse = noBrowse
                If Not fmtOnly Then
                    While rd.Read()
                        Dim vals(rd.FieldCount - 1) As Object
                        rd.GetValues(vals)
                        res.Rows.Add(vals)
                    End While
                End If
            End Using
        End Using
        FitTypes(res)
        Return res
    End Function

    Private Sub LoadCatalog()
        Dim v = CLng(Scalar("PRAGMA schema_version", Nothing)) * 1000 + CLng(Scalar("SELECT count(*) FROM __coltype", Nothing))
        If v = catalogVersion Then Return
        catalog.Clear()
        Using cmd = conn.CreateCommand()
            cmd.CommandText = "SELECT tbl, col, type, ident, pk FROM __coltype"
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    Dim t = rd.GetString(0)
                    If Not catalog.ContainsKey(t) Then catalog(t) = New Dictionary(Of String, ColDef)(StringComparer.OrdinalIgnoreCase)
                    catalog(t)(rd.GetString(1)) = New ColDef With {.Name = rd.GetString(1), .Type = rd.GetString(2), .Identity = rd.GetInt64(3) <> 0, .Key = rd.GetInt64(4) <> 0}
                End While
            End Using
        End Using
        catalogVersion = v
    End Sub

    ' The declared type of table.column (Nothing when unknown) for the translator; read once a statement.
    Private catalogRead As Boolean
    Private Function DeclaredType(table As String, col As String) As String
        If conn Is Nothing Then Return Nothing
        If Not catalogRead Then LoadCatalog() : catalogRead = True
        Dim cols As Dictionary(Of String, ColDef) = Nothing
        Dim cd As ColDef = Nothing
        If catalog.TryGetValue(table, cols) AndAlso cols.TryGetValue(col, cd) Then Return cd.Type
        Return Nothing
    End Function

    Private Function Describe(rd As SqliteDataReader) As List(Of Column)
        LoadCatalog()
        Dim cols As New List(Of Column)
        Dim schema = rd.GetSchemaTable()
        For i = 0 To rd.FieldCount - 1
            Dim c As New Column With {.Name = rd.GetName(i)}
            ' a column read through a parenthesized join keeps its own name, as on SQL Server (SQLite says PersonID:2)
            c.Name = System.Text.RegularExpressions.Regex.Replace(c.Name, ":\d+$", "")
            Dim row = schema.Rows(i)
            Dim bt = TryCast(row("BaseTableName"), String)
            Dim bc = TryCast(row("BaseColumnName"), String)
            Dim declared As String = Nothing
            If Not String.IsNullOrEmpty(bt) AndAlso Not String.IsNullOrEmpty(bc) Then
                Dim cd As ColDef = Nothing
                If catalog.ContainsKey(bt) AndAlso catalog(bt).TryGetValue(bc, cd) Then
                    declared = cd.Type
                    c.IsKey = cd.Key
                    c.IsIdentity = cd.Identity
                End If
                ' a column of a view keeps the names of its base table, but is not updated through it
                If IsTable(bt) Then
                    c.BaseTable = catalog.Keys.FirstOrDefault(Function(k) String.Equals(k, bt, StringComparison.OrdinalIgnoreCase))
                    If c.BaseTable Is Nothing Then c.BaseTable = bt
                    c.BaseColumn = bc
                End If
                If declared Is Nothing Then declared = TryCast(row("DataTypeName"), String)
            End If
            ' select @@identity / SCOPE_IDENTITY(): numeric(38, 0) without a name, as SQL Server gives it
            If declared Is Nothing AndAlso String.Equals(c.Name, "last_insert_rowid()", StringComparison.OrdinalIgnoreCase) Then
                c.Name = ""
                declared = "numeric(38,0)"
            End If
            SetKind(c, declared)
            cols.Add(c)
        Next
        Return cols
    End Function

    Private Function IsTable(name As String) As Boolean
        Return catalog.ContainsKey(name)
    End Function

    ' Column kind from a declared T-SQL type; Nothing leaves it to the values (Kind = -1).
    Private Shared Sub SetKind(c As Column, declared As String)
        c.Kind = CType(-1, ColKind)
        If String.IsNullOrEmpty(declared) Then Return
        Dim t = declared.ToLowerInvariant().Replace(" ", "")
        Dim baseName = t
        Dim args As String = ""
        If t.Contains("(") Then
            baseName = t.Substring(0, t.IndexOf("("c))
            args = t.Substring(t.IndexOf("("c) + 1).TrimEnd(")"c)
        End If
        Select Case baseName
            Case "int", "smallint", "integer" : c.Kind = ColKind.Int
            Case "tinyint" : c.Kind = ColKind.TinyInt
            Case "bigint" : c.Kind = ColKind.BigInt
            Case "numeric", "decimal"
                c.Kind = ColKind.Decimal
                Dim parts = args.Split(","c)
                c.Precision = If(parts(0) <> "", Math.Min(38, CInt(parts(0))), 18)
                c.Scale = If(parts.Length > 1, CInt(parts(1)), 0)
            Case "money", "smallmoney"
                c.Kind = ColKind.Decimal : c.Precision = 19 : c.Scale = 4
            Case "float"
                c.Kind = If(args <> "" AndAlso Val(args) <= 24, ColKind.Real, ColKind.Float)
            Case "real" : c.Kind = ColKind.Real
            Case "datetime", "smalldatetime", "date", "datetime2" : c.Kind = ColKind.DateTime
            Case "bit" : c.Kind = ColKind.Bit
            Case "char", "varchar", "nchar", "nvarchar", "sysname", "uniqueidentifier"
                c.Kind = ColKind.NVarChar
                c.IsMax = (args = "max")
            Case "text", "ntext", "xml"
                c.Kind = ColKind.NVarChar : c.IsMax = True
            Case "binary", "varbinary", "timestamp"
                c.Kind = ColKind.VarBinary
                c.IsMax = (args = "max")
            Case "image"
                c.Kind = ColKind.VarBinary : c.IsMax = True
        End Select
    End Sub

    ' Converts the values to their column's type; a column whose values don't fit becomes text.
    Private Shared Sub FitTypes(res As Result)
        For i = 0 To res.Columns.Count - 1
            Dim c = res.Columns(i)
            If CInt(c.Kind) = -1 Then c.Kind = Infer(res.Rows, i)
            Dim ok = True
            Dim converted(res.Rows.Count - 1) As Object
            For r = 0 To res.Rows.Count - 1
                Dim v = res.Rows(r)(i)
                If v Is Nothing OrElse TypeOf v Is DBNull Then
                    converted(r) = DBNull.Value
                    Continue For
                End If
                Try
                    converted(r) = ConvertTo(c, v)
                Catch ex As Exception
                    ok = False
                    Exit For
                End Try
            Next
            If Not ok AndAlso (c.Kind = ColKind.Int OrElse c.Kind = ColKind.TinyInt) Then
                c.Kind = ColKind.BigInt
                ok = True
                For r = 0 To res.Rows.Count - 1
                    Try
                        If Not TypeOf res.Rows(r)(i) Is DBNull Then converted(r) = ConvertTo(c, res.Rows(r)(i))
                    Catch ex As Exception
                        ok = False
                    End Try
                Next
            End If
            If Not ok Then
                c.Kind = ColKind.NVarChar
                For r = 0 To res.Rows.Count - 1
                    converted(r) = If(TypeOf res.Rows(r)(i) Is DBNull, DBNull.Value, ConvertTo(c, res.Rows(r)(i)))
                Next
            End If
            For r = 0 To res.Rows.Count - 1
                res.Rows(r)(i) = converted(r)
            Next
            Dim col = i
            If c.Kind = ColKind.NVarChar AndAlso Not c.IsMax AndAlso res.Rows.Any(Function(x) TypeOf x(col) Is String AndAlso CStr(x(col)).Length > 4000) Then c.IsMax = True
            If c.Kind = ColKind.VarBinary AndAlso Not c.IsMax AndAlso res.Rows.Any(Function(x) TypeOf x(col) Is Byte() AndAlso CType(x(col), Byte()).Length > 8000) Then c.IsMax = True
        Next
    End Sub

    Private Shared ReadOnly DateShape As New System.Text.RegularExpressions.Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}:\d{2}(\.\d{1,3})?)?$")

    Private Shared Function Infer(rows As List(Of Object()), i As Integer) As ColKind
        Dim sawInt = False, sawReal = False, sawText = False, sawBlob = False
        For Each r In rows
            Dim v = r(i)
            If TypeOf v Is Long Then
                sawInt = True
            ElseIf TypeOf v Is Double Then
                sawReal = True
            ElseIf TypeOf v Is String Then
                sawText = True
            ElseIf TypeOf v Is Byte() Then
                sawBlob = True
            End If
        Next
        If sawText AndAlso Not sawInt AndAlso Not sawReal AndAlso Not sawBlob AndAlso
            rows.All(Function(r) Not TypeOf r(i) Is String OrElse DateShape.IsMatch(CStr(r(i)))) Then Return ColKind.DateTime ' getdate(), dateadd(), convert(datetime, ...)
        If sawText Then Return ColKind.NVarChar
        If sawBlob Then Return ColKind.VarBinary
        If sawReal Then Return ColKind.Float
        If sawInt Then Return ColKind.Int
        Return ColKind.NVarChar
    End Function

    Private Shared Function ConvertTo(c As Column, v As Object) As Object
        Select Case c.Kind
            Case ColKind.Int
                If TypeOf v Is String Then v = Double.Parse(CStr(v), Inv)
                Dim l = If(TypeOf v Is Double, CLng(Math.Truncate(CDbl(v))), CLng(v))
                If l > Integer.MaxValue OrElse l < Integer.MinValue Then Throw New OverflowException()
                Return CInt(l)
            Case ColKind.BigInt
                If TypeOf v Is String Then v = Double.Parse(CStr(v), Inv)
                Return If(TypeOf v Is Double, CLng(Math.Truncate(CDbl(v))), CLng(v))
            Case ColKind.TinyInt
                If TypeOf v Is String Then v = Double.Parse(CStr(v), Inv)
                Dim l = If(TypeOf v Is Double, CLng(Math.Truncate(CDbl(v))), CLng(v))
                If l > 255 OrElse l < 0 Then Throw New OverflowException()
                Return CByte(l)
            Case ColKind.Decimal
                If TypeOf v Is String Then Return Decimal.Parse(CStr(v), NumberStyles.Float, Inv)
                If TypeOf v Is Double Then Return CDec(CDbl(v))
                Return CDec(CLng(v))
            Case ColKind.Float, ColKind.Real
                If TypeOf v Is String Then Return Double.Parse(CStr(v), Inv)
                If TypeOf v Is Byte() Then Throw New InvalidCastException()
                Return CDbl(v)
            Case ColKind.DateTime
                If TypeOf v Is String Then
                    Dim d = Functions.ParseDate(CStr(v))
                    If d Is Nothing Then Throw New FormatException()
                    Return d.Value
                End If
                Throw New InvalidCastException()
            Case ColKind.Bit
                If TypeOf v Is String Then
                    Dim s = CStr(v).Trim().ToLowerInvariant()
                    If s = "true" Then Return True
                    If s = "false" Then Return False
                    Return Double.Parse(s, Inv) <> 0
                End If
                If TypeOf v Is Byte() Then Throw New InvalidCastException()
                Return CDbl(v) <> 0
            Case ColKind.NVarChar
                Return Functions.AsText(v)
            Case Else
                If TypeOf v Is String Then Return Encoding.UTF8.GetBytes(CStr(v))
                If TypeOf v Is Byte() Then Return v
                Throw New InvalidCastException()
        End Select
    End Function

    Public Shared Function DateText(d As DateTime) As String
        Return Functions.DateText(d)
    End Function
End Class
