' Stand-in for Microsoft SQL Server: a small TDS 7.4 server for the program's System.Data.SqlClient
' (PRELOGIN without TLS, LOGIN7, SQL batches, RPC sp_executesql, transaction-manager requests,
' attention) that hands every statement, translated from T-SQL, to SQLite (Engine.vb, Translator.vb).
' Start: dotnet run --project stubs/SqlServer -- --port 1433 --data <dir> [--schema db/schema.sql]

Module Program
    Public DataDir As String
    Public SchemaFile As String

    Function Main(args As String()) As Integer
        Dim port = 1433
        DataDir = "data"
        For i = 0 To args.Length - 2
            Select Case args(i)
                Case "--port" : port = CInt(args(i + 1))
                Case "--data" : DataDir = args(i + 1)
                Case "--schema" : SchemaFile = args(i + 1)
            End Select
        Next
        If SchemaFile Is Nothing Then SchemaFile = FindSchema()
        Directory.CreateDirectory(DataDir)
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & port)
        Console.Out.Flush()
        Do
            Dim client = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Call New Session(client).Run())
            t.IsBackground = True
            t.Start()
        Loop
    End Function

    ' db/schema.sql of the repository: looked for upwards from the working folder and from the program.
    Private Function FindSchema() As String
        For Each start In {Directory.GetCurrentDirectory(), AppContext.BaseDirectory}
            Dim d = New DirectoryInfo(start)
            While d IsNot Nothing
                Dim f = Path.Combine(d.FullName, "db", "schema.sql")
                If File.Exists(f) Then Return f
                d = d.Parent
            End While
        Next
        Return Nothing
    End Function
End Module

' One client connection: TDS framing, login, and the requests.
Public Class Session
    Private ReadOnly client As TcpClient
    Private ReadOnly stream As NetworkStream
    Private packetSize As Integer = 4096
    Private engine As Engine
    Public Shared ReadOnly Collation As Byte() = {&H1E, &H4, &HD0, &H0, &H0} ' Thai_CI_AS, code page 874

    Public Sub New(c As TcpClient)
        client = c
        client.NoDelay = True
        stream = c.GetStream()
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte, status As Byte
                Dim msg = ReadMessage(type, status)
                If msg Is Nothing Then Exit Do
                Try
                    Select Case type
                        Case &H12 : Prelogin()
                        Case &H10 : Login(msg)
                        Case &H1 : SqlBatch(msg, status)
                        Case &H3 : Rpc(msg, status)
                        Case &HE : TransactionManager(msg, status)
                        Case &H6
                            Dim w As New TokenWriter()
                            w.Done(&H20, 0, 0, &HFD)
                            Send(w)
                    End Select
                Catch ex As Exception When Not TypeOf ex Is IOException AndAlso Not TypeOf ex Is SocketException
                    ' a request this server cannot read: an error for the client, the session goes on
                    Console.Error.WriteLine("error: " & ex.ToString())
                    Dim w As New TokenWriter()
                    w.ErrorToken(50000, 1, 16, ex.Message)
                    w.Done(2, 0, 0, &HFD)
                    Send(w)
                End Try
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        Finally
            If engine IsNot Nothing Then engine.Close()
            client.Close()
        End Try
    End Sub

    ' Reads one whole message (all packets up to end-of-message); Nothing when the client went away.
    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream()
        Dim header(7) As Byte
        Do
            If Not ReadExact(header, 8) Then Return Nothing
            type = header(0)
            If ms.Length = 0 Then status = header(1) ' RESETCONNECTION comes in the first packet
            Dim len = (CInt(header(2)) << 8) Or header(3)
            Dim body(len - 9) As Byte
            If len > 8 AndAlso Not ReadExact(body, len - 8) Then Return Nothing
            ms.Write(body, 0, len - 8)
            If (header(1) And 1) = 1 Then Exit Do
        Loop
        Return ms.ToArray()
    End Function

    Private Function ReadExact(buf As Byte(), count As Integer) As Boolean
        Dim got = 0
        While got < count
            Dim n = stream.Read(buf, got, count - got)
            If n <= 0 Then Return False
            got += n
        End While
        Return True
    End Function

    Private Sub Send(w As TokenWriter, Optional type As Byte = 4)
        Dim data = w.ToArray()
        Dim max = packetSize - 8
        Dim pos = 0
        Dim id As Byte = 1
        Do
            Dim n = Math.Min(max, data.Length - pos)
            Dim last = (pos + n >= data.Length)
            Dim pk(n + 7) As Byte
            pk(0) = type
            pk(1) = CByte(If(last, 1, 0))
            pk(2) = CByte((n + 8) >> 8)
            pk(3) = CByte((n + 8) And &HFF)
            pk(4) = 0 : pk(5) = 0 : pk(6) = id : pk(7) = 0
            Buffer.BlockCopy(data, pos, pk, 8, n)
            stream.Write(pk, 0, pk.Length)
            pos += n
            id = CByte((id + 1) And &HFF)
            If last Then Exit Do
        Loop
    End Sub

    Private Sub Prelogin()
        ' VERSION, ENCRYPTION = NOT_SUP, INSTOPT, THREADID, MARS off
        Dim opts As New List(Of Tuple(Of Byte, Byte()))
        opts.Add(Tuple.Create(CByte(0), New Byte() {15, 0, 7, &HD0, 0, 0}))
        opts.Add(Tuple.Create(CByte(1), New Byte() {2}))
        opts.Add(Tuple.Create(CByte(2), New Byte() {0}))
        opts.Add(Tuple.Create(CByte(3), New Byte() {}))
        opts.Add(Tuple.Create(CByte(4), New Byte() {0}))
        Dim w As New TokenWriter()
        Dim offset = opts.Count * 5 + 1
        For Each o In opts
            w.U8(o.Item1)
            w.U16BE(offset)
            w.U16BE(o.Item2.Length)
            offset += o.Item2.Length
        Next
        w.U8(&HFF)
        For Each o In opts
            w.Bytes(o.Item2)
        Next
        Send(w)
    End Sub

    Private Shared Function LoginString(msg As Byte(), pos As Integer) As String
        Dim off = BitConverter.ToUInt16(msg, pos)
        Dim cch = BitConverter.ToUInt16(msg, pos + 2)
        If cch = 0 OrElse off + cch * 2 > msg.Length Then Return ""
        Return Encoding.Unicode.GetString(msg, off, cch * 2)
    End Function

    Private Sub Login(msg As Byte())
        Dim requested = BitConverter.ToInt32(msg, 8)
        Dim host = LoginString(msg, 36)
        Dim user = LoginString(msg, 40)
        Dim app = LoginString(msg, 48)
        Dim db = LoginString(msg, 68)
        If db = "" Then db = "master"
        Dim w As New TokenWriter()
        Try
            engine = New Engine(host, app, CType(client.Client.RemoteEndPoint, IPEndPoint).Address.ToString())
            engine.UseDatabase(db)
        Catch ex As Exception
            w.ErrorToken(4060, 1, 11, "Cannot open database """ & db & """ requested by the login. " & ex.Message)
            w.Done(2, 0, 0, &HFD)
            Send(w)
            Return
        End Try
        w.EnvChange(1, engine.Database, "master")
        w.EnvChangeBytes(7, Collation, New Byte() {})
        w.EnvChange(2, "us_english", "")
        If requested >= 512 AndAlso requested <= 32767 Then packetSize = requested
        w.EnvChange(4, packetSize.ToString(), "4096")
        ' LOGINACK
        w.U8(&HAD)
        Dim name = "Microsoft SQL Server"
        w.U16(1 + 4 + 1 + name.Length * 2 + 4)
        w.U8(1)
        w.Bytes(New Byte() {&H74, 0, 0, 4})
        w.BVarChar(name)
        w.Bytes(New Byte() {15, 0, 7, &HD0})
        w.Done(0, 0, 0, &HFD)
        Send(w)
    End Sub

    ' ALL_HEADERS: skipped; the transaction descriptor is this session's own anyway.
    Private Shared Function SkipHeaders(msg As Byte()) As Integer
        If msg.Length < 4 Then Return 0
        Dim total = BitConverter.ToInt32(msg, 0)
        If total >= 4 AndAlso total <= msg.Length AndAlso total < 1000 Then Return total
        Return 0
    End Function

    Private Sub SqlBatch(msg As Byte(), status As Byte)
        If (status And 8) <> 0 Then engine.ResetConnection()
        Dim p = SkipHeaders(msg)
        Dim text = Encoding.Unicode.GetString(msg, p, msg.Length - p)
        Dim w As New TokenWriter()
        Dim results = engine.ExecuteBatch(text, Nothing)
        WriteResults(w, results, False)
        Send(w)
    End Sub

    Private Sub Rpc(msg As Byte(), status As Byte)
        If (status And 8) <> 0 Then engine.ResetConnection()
        Dim r As New TdsReader(msg, SkipHeaders(msg))
        Dim nameLen = r.U16()
        Dim procName As String
        If nameLen = &HFFFF Then
            Dim id = r.U16()
            procName = If(id = 10, "sp_executesql", "proc" & id)
        Else
            procName = r.UcsString(nameLen)
        End If
        r.U16() ' option flags
        Dim values As New List(Of KeyValuePair(Of String, Object))
        While r.Pos < msg.Length
            If msg(r.Pos) = &HFF OrElse msg(r.Pos) = &HFE Then Exit While
            Dim pname = r.UcsString(r.U8())
            r.U8() ' status flags
            values.Add(New KeyValuePair(Of String, Object)(pname, r.ParamValue()))
        End While
        Dim w As New TokenWriter()
        If procName.ToLowerInvariant() <> "sp_executesql" OrElse values.Count = 0 Then
            w.ErrorToken(2812, 62, 16, "Could not find stored procedure '" & procName & "'.")
            w.Done(2, 0, 0, &HFE)
            Send(w)
            Return
        End If
        Dim sql = CStr(values(0).Value)
        Dim pars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For i = 2 To values.Count - 1
            pars(values(i).Key) = values(i).Value
        Next
        Dim results = engine.ExecuteSql(sql, pars)
        WriteResults(w, results, True)
        Send(w)
    End Sub

    Private Sub TransactionManager(msg As Byte(), status As Byte)
        If (status And 8) <> 0 Then engine.ResetConnection() ' a pooled connection's first request
        Dim p = SkipHeaders(msg)
        Dim req = BitConverter.ToUInt16(msg, p)
        Dim w As New TokenWriter()
        Try
            Select Case req
                Case 5 ' begin
                    engine.BeginTran()
                    w.EnvChangeBytes(8, engine.TranDescriptor, New Byte() {})
                Case 7 ' commit (may carry "begin new")
                    Dim old = engine.TranDescriptor
                    engine.CommitTran()
                    w.EnvChangeBytes(9, New Byte() {}, old)
                Case 8 ' rollback
                    Dim old = engine.TranDescriptor
                    engine.RollbackTran()
                    w.EnvChangeBytes(10, New Byte() {}, old)
                Case 6 ' promote: not supported, answer empty
            End Select
            w.Done(0, 0, 0, &HFD)
        Catch ex As Exception
            w.ErrorToken(3902, 1, 16, ex.Message)
            w.Done(2, 0, 0, &HFD)
        End Try
        Send(w)
    End Sub

    ' Writes the results of one batch or RPC.
    Private Sub WriteResults(w As TokenWriter, results As List(Of Result), rpc As Boolean)
        Dim doneToken As Byte = If(rpc, CByte(&HFF), CByte(&HFD))
        For i = 0 To results.Count - 1
            Dim res = results(i)
            Dim more = (i < results.Count - 1) OrElse rpc
            If res.TranChange <> 0 Then
                If res.TranChange = 8 Then
                    w.EnvChangeBytes(8, res.TranNew, New Byte() {})
                Else
                    w.EnvChangeBytes(res.TranChange, New Byte() {}, res.TranOld)
                End If
            End If
            If res.ErrorMessage IsNot Nothing Then
                w.ErrorToken(res.ErrorNumber, 1, 16, res.ErrorMessage)
                w.Done(CUShort(2 Or If(more, 1, 0)), 0, 0, doneToken)
                Continue For
            End If
            If res.Columns IsNot Nothing Then
                w.ColMetadata(res.Columns)
                If res.Browse Then w.BrowseInfo(res.Columns)
                For Each row In res.Rows
                    w.Row(res.Columns, row)
                Next
                w.Done(CUShort(&H10 Or If(more, 1, 0)), &HC1, res.Rows.Count, doneToken)
            ElseIf res.RowCount >= 0 Then
                w.Done(CUShort(&H10 Or If(more, 1, 0)), res.Command, res.RowCount, doneToken)
            Else
                w.Done(CUShort(If(more, 1, 0)), 0, 0, doneToken)
            End If
        Next
        If rpc Then
            w.U8(&H79) : w.I32(0)
            Dim failed = results.Any(Function(x) x.ErrorMessage IsNot Nothing)
            w.Done(CUShort(If(failed, 2, 0)), 0, 0, &HFE)
        ElseIf results.Count = 0 Then
            w.Done(0, 0, 0, &HFD)
        End If
    End Sub
End Class

' Reads RPC parameter values (TYPE_INFO and value) from a request.
Public Class TdsReader
    Private ReadOnly b As Byte()
    Public Pos As Integer

    Public Sub New(data As Byte(), start As Integer)
        b = data
        Pos = start
    End Sub

    Public Function U8() As Integer
        Pos += 1
        Return b(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(b, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4
        Return BitConverter.ToInt32(b, Pos - 4)
    End Function
    Public Function Take(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Buffer.BlockCopy(b, Pos, r, 0, n)
        Pos += n
        Return r
    End Function
    Public Function UcsString(chars As Integer) As String
        Dim s = Encoding.Unicode.GetString(b, Pos, chars * 2)
        Pos += chars * 2
        Return s
    End Function

    Private Function Plp() As Byte()
        Dim total = BitConverter.ToUInt64(b, Pos)
        Pos += 8
        If total = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            ms.Write(b, Pos, n)
            Pos += n
        Loop
        Return ms.ToArray()
    End Function

    ' varchar parameters come in the code page of the collation the server announced (874).
    Private Shared Function Text(data As Byte(), unicode As Boolean) As String
        If data Is Nothing Then Return Nothing
        If unicode Then Return Encoding.Unicode.GetString(data)
        Return Encoding.GetEncoding(874).GetString(data)
    End Function

    ' Returns the value as an object SQLite can bind: Long, Double, String, Byte() or DBNull.
    Public Function ParamValue() As Object
        Dim t = U8()
        Select Case t
            Case &H30 : Return CLng(U8())
            Case &H34 : Return CLng(BitConverter.ToInt16(Take(2), 0))
            Case &H38 : Return CLng(I32())
            Case &H7F : Return BitConverter.ToInt64(Take(8), 0)
            Case &H32 : Return CLng(U8())
            Case &H3B : Return CDbl(BitConverter.ToSingle(Take(4), 0))
            Case &H3E : Return BitConverter.ToDouble(Take(8), 0)
            Case &H3D : Return DateTimeValue(Take(8))
            Case &H3A : Return DateTimeValue(Take(4))
            Case &H3C : Return Money(Take(8))
            Case &H7A : Return Money(Take(4))
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim d = Take(n)
                Select Case t
                    Case &H26
                        Select Case n
                            Case 1 : Return CLng(d(0))
                            Case 2 : Return CLng(BitConverter.ToInt16(d, 0))
                            Case 4 : Return CLng(BitConverter.ToInt32(d, 0))
                            Case Else : Return BitConverter.ToInt64(d, 0)
                        End Select
                    Case &H68 : Return CLng(If(d(0) <> 0, 1, 0))
                    Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(d, 0)), BitConverter.ToDouble(d, 0))
                    Case &H6E : Return Money(d)
                    Case &H6F : Return DateTimeValue(d)
                    Case Else : Return New Guid(d).ToString()
                End Select
            Case &H6A, &H6C
                U8()
                U8()
                Dim scale = U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim d = Take(n)
                Dim mag As New System.Numerics.BigInteger(d.Skip(1).Concat(New Byte() {0}).ToArray())
                Dim v = CDec(mag) / CDec(Math.Pow(10, scale))
                If d(0) = 0 Then v = -v
                If v = Decimal.Truncate(v) AndAlso Math.Abs(v) < 1000000000000000000D Then Return CLng(v)
                Return CDbl(v)
            Case &H28
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim d = Take(3)
                Dim days = d(0) Or (CInt(d(1)) << 8) Or (CInt(d(2)) << 16)
                Return Engine.DateText(New DateTime(1, 1, 1).AddDays(days))
            Case &H2A, &H29, &H2B
                Dim scale = U8()
                Dim n = U8()
                If n = 0 Then Return DBNull.Value
                Dim d = Take(n)
                Dim tl = If(t = &H2B, n - 2, n) - If(t = &H29, 0, 3)
                Dim ticks As Long = 0
                For i = tl - 1 To 0 Step -1
                    ticks = (ticks << 8) Or d(i)
                Next
                ticks = ticks * CLng(Math.Pow(10, 7 - scale))
                If t = &H29 Then Return New TimeSpan(ticks).ToString()
                Dim days = d(tl) Or (CInt(d(tl + 1)) << 8) Or (CInt(d(tl + 2)) << 16)
                Return Engine.DateText(New DateTime(1, 1, 1).AddDays(days).AddTicks(ticks))
            Case &HA7, &HAF, &HE7, &HEF, &HA5, &HAD
                Dim maxLen = U16()
                Dim coll As Byte() = Nothing
                If t = &HA7 OrElse t = &HAF OrElse t = &HE7 OrElse t = &HEF Then coll = Take(5)
                Dim data As Byte()
                If maxLen = &HFFFF Then
                    data = Plp()
                Else
                    Dim n = U16()
                    data = If(n = &HFFFF, Nothing, Take(n))
                End If
                If data Is Nothing Then Return DBNull.Value
                If coll Is Nothing Then Return data
                Return Text(data, t = &HE7 OrElse t = &HEF)
            Case &H23, &H63, &H22
                I32()
                Dim coll As Byte() = Nothing
                If t <> &H22 Then coll = Take(5)
                Dim n = I32()
                If n = -1 Then Return DBNull.Value
                Dim data = Take(n)
                If t = &H22 Then Return data
                Return Text(data, t = &H63)
            Case Else
                Throw New NotSupportedException("parameter type 0x" & t.ToString("X2"))
        End Select
    End Function

    Private Shared Function Money(d As Byte()) As Object
        Dim v As Long
        If d.Length = 4 Then
            v = BitConverter.ToInt32(d, 0)
        Else
            v = (CLng(BitConverter.ToInt32(d, 0)) << 32) Or BitConverter.ToUInt32(d, 4)
        End If
        Return v / 10000.0
    End Function

    Private Shared Function DateTimeValue(d As Byte()) As Object
        Dim dt As DateTime
        If d.Length = 4 Then
            dt = New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(d, 0)).AddMinutes(BitConverter.ToUInt16(d, 2))
        Else
            dt = New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(d, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(d, 4) * 10 / 3.0))
        End If
        Return Engine.DateText(dt)
    End Function
End Class
