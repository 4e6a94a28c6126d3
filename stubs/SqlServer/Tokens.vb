' Stand-in for Microsoft SQL Server: the TDS tokens the server sends (results, errors, environment changes).

Public Enum ColKind
    Int
    BigInt
    TinyInt
    [Decimal]
    Float
    Real
    DateTime
    Bit
    NVarChar
    VarBinary
End Enum

Public Class Column
    Public Name As String
    Public Kind As ColKind
    Public Precision As Integer = 18
    Public Scale As Integer
    Public IsMax As Boolean
    Public BaseTable As String
    Public BaseColumn As String
    Public IsKey As Boolean
    Public IsIdentity As Boolean
End Class

' The outcome of one statement.
Public Class Result
    Public Columns As List(Of Column)
    Public Rows As New List(Of Object())
    Public RowCount As Long = -1
    Public Command As Integer
    Public Browse As Boolean
    Public ErrorMessage As String
    Public ErrorNumber As Integer = 50000
    Public TranChange As Integer
    Public TranNew As Byte()
    Public TranOld As Byte()
End Class

Public Class TokenWriter
    Private ReadOnly ms As New MemoryStream()

    Public Function ToArray() As Byte()
        Return ms.ToArray()
    End Function
    Public Sub U8(v As Integer)
        ms.WriteByte(CByte(v And &HFF))
    End Sub
    Public Sub U16(v As Integer)
        ms.WriteByte(CByte(v And &HFF))
        ms.WriteByte(CByte((v >> 8) And &HFF))
    End Sub
    Public Sub U16BE(v As Integer)
        ms.WriteByte(CByte((v >> 8) And &HFF))
        ms.WriteByte(CByte(v And &HFF))
    End Sub
    Public Sub I32(v As Integer)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Public Sub I64(v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub
    Public Sub Bytes(b As Byte())
        ms.Write(b, 0, b.Length)
    End Sub
    Public Sub BVarChar(s As String)
        U8(s.Length)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub
    Public Sub UsVarChar(s As String)
        U16(s.Length)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub EnvChange(type As Integer, newValue As String, oldValue As String)
        U8(&HE3)
        U16(3 + newValue.Length * 2 + oldValue.Length * 2)
        U8(type)
        BVarChar(newValue)
        BVarChar(oldValue)
    End Sub
    Public Sub EnvChangeBytes(type As Integer, newValue As Byte(), oldValue As Byte())
        U8(&HE3)
        U16(3 + newValue.Length + oldValue.Length)
        U8(type)
        U8(newValue.Length) : Bytes(newValue)
        U8(oldValue.Length) : Bytes(oldValue)
    End Sub

    Public Sub Done(status As Integer, curCmd As Integer, count As Long, token As Byte)
        U8(token)
        U16(status)
        U16(curCmd)
        I64(count)
    End Sub

    Public Sub ErrorToken(number As Integer, state As Integer, cls As Integer, message As String)
        If message.Length > 4000 Then message = message.Substring(0, 4000)
        Dim server = "SQLSTANDIN"
        U8(&HAA)
        U16(4 + 1 + 1 + 2 + message.Length * 2 + 1 + server.Length * 2 + 1 + 4)
        I32(number)
        U8(state)
        U8(cls)
        UsVarChar(message)
        BVarChar(server)
        BVarChar("")
        I32(1)
    End Sub

    Public Sub ColMetadata(cols As List(Of Column))
        U8(&H81)
        U16(cols.Count)
        For Each c In cols
            I32(0)
            Dim flags = 1 ' nullable
            If c.BaseColumn IsNot Nothing Then flags = flags Or 8 ' updateable
            If c.IsIdentity Then flags = flags Or &H10
            If c.IsKey Then flags = flags Or &H4000
            U16(flags)
            Select Case c.Kind
                Case ColKind.Int : U8(&H26) : U8(4)
                Case ColKind.BigInt : U8(&H26) : U8(8)
                Case ColKind.TinyInt : U8(&H26) : U8(1)
                Case ColKind.Decimal : U8(&H6A) : U8(DecimalSize(c.Precision)) : U8(c.Precision) : U8(c.Scale)
                Case ColKind.Float : U8(&H6D) : U8(8)
                Case ColKind.Real : U8(&H6D) : U8(4)
                Case ColKind.DateTime : U8(&H6F) : U8(8)
                Case ColKind.Bit : U8(&H68) : U8(1)
                Case ColKind.NVarChar : U8(&HE7) : U16(If(c.IsMax, &HFFFF, 8000)) : Bytes(Session.Collation)
                Case ColKind.VarBinary : U8(&HA5) : U16(If(c.IsMax, &HFFFF, 8000))
            End Select
            BVarChar(If(c.Name, ""))
        Next
    End Sub

    Public Shared Function DecimalSize(p As Integer) As Integer
        If p <= 9 Then Return 5
        If p <= 19 Then Return 9
        If p <= 28 Then Return 13
        Return 17
    End Function

    ' TABNAME and COLINFO for browse mode (SqlCommandBuilder).
    Public Sub BrowseInfo(cols As List(Of Column))
        Dim tables = cols.Where(Function(c) c.BaseTable IsNot Nothing).Select(Function(c) c.BaseTable).Distinct(StringComparer.OrdinalIgnoreCase).ToList()
        Dim t As New TokenWriter()
        For Each name In tables
            t.U8(1)
            t.UsVarChar(name)
        Next
        Dim tb = t.ToArray()
        U8(&HA4)
        U16(tb.Length)
        Bytes(tb)
        Dim ci As New TokenWriter()
        For i = 0 To cols.Count - 1
            Dim c = cols(i)
            ci.U8(i + 1)
            If c.BaseTable Is Nothing Then
                ci.U8(0)
                ci.U8(4) ' expression
            Else
                ci.U8(tables.FindIndex(Function(x) String.Equals(x, c.BaseTable, StringComparison.OrdinalIgnoreCase)) + 1)
                Dim st = If(c.IsKey, 8, 0)
                Dim differs = Not String.Equals(c.BaseColumn, c.Name, StringComparison.Ordinal)
                If differs Then st = st Or &H20
                ci.U8(st)
                If differs Then ci.BVarChar(c.BaseColumn)
            End If
        Next
        Dim cb = ci.ToArray()
        U8(&HA5)
        U16(cb.Length)
        Bytes(cb)
    End Sub

    Public Sub Row(cols As List(Of Column), values As Object())
        U8(&HD1)
        For i = 0 To cols.Count - 1
            Dim c = cols(i)
            Dim v = values(i)
            Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
            Select Case c.Kind
                Case ColKind.Int
                    If isNull Then U8(0) Else U8(4) : I32(CInt(v))
                Case ColKind.BigInt
                    If isNull Then U8(0) Else U8(8) : I64(CLng(v))
                Case ColKind.TinyInt
                    If isNull Then U8(0) Else U8(1) : U8(CByte(v))
                Case ColKind.Decimal
                    If isNull Then
                        U8(0)
                    Else
                        Dim size = DecimalSize(c.Precision)
                        Dim d = Math.Round(CDec(v), c.Scale)
                        U8(size)
                        U8(If(d < 0, 0, 1))
                        Dim mag = New System.Numerics.BigInteger(Math.Abs(d) * CDec(Math.Pow(10, c.Scale)))
                        Dim raw = mag.ToByteArray()
                        Dim buf(size - 2) As Byte
                        Buffer.BlockCopy(raw, 0, buf, 0, Math.Min(raw.Length, buf.Length))
                        Bytes(buf)
                    End If
                Case ColKind.Float
                    If isNull Then U8(0) Else U8(8) : Bytes(BitConverter.GetBytes(CDbl(v)))
                Case ColKind.Real
                    If isNull Then U8(0) Else U8(4) : Bytes(BitConverter.GetBytes(CSng(v)))
                Case ColKind.DateTime
                    If isNull Then
                        U8(0)
                    Else
                        Dim dt = CDate(v)
                        Dim days = CInt((dt.Date - New DateTime(1900, 1, 1)).TotalDays)
                        Dim ticks = CInt(Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3))
                        U8(8) : I32(days) : I32(ticks)
                    End If
                Case ColKind.Bit
                    If isNull Then U8(0) Else U8(1) : U8(If(CBool(v), 1, 0))
                Case ColKind.NVarChar
                    Dim b = If(isNull, Nothing, Encoding.Unicode.GetBytes(CStr(v)))
                    WriteVar(b, c.IsMax)
                Case ColKind.VarBinary
                    WriteVar(If(isNull, Nothing, CType(v, Byte())), c.IsMax)
            End Select
        Next
    End Sub

    Private Sub WriteVar(b As Byte(), isMax As Boolean)
        If isMax Then
            If b Is Nothing Then
                I64(-1)
            Else
                I64(b.Length)
                If b.Length > 0 Then I32(b.Length) : Bytes(b)
                I32(0)
            End If
        ElseIf b Is Nothing Then
            U16(&HFFFF)
        Else
            U16(b.Length)
            Bytes(b)
        End If
    End Sub
End Class
