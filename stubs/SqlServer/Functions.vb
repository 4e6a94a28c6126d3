' Stand-in for Microsoft SQL Server: the T-SQL functions SQLite lacks, as SQLite functions, and the
' date collation that makes dates in any literal form compare as dates.
' dbo.date1 / dbo.date2 (the program's own database functions, see db/schema.sql) are here too.

Public Module Functions
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly DateFormats As String() = {
        "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-dd HH:mm:ss.ff", "yyyy-MM-dd HH:mm:ss.f",
        "yyyy-MM-dd HH:mm", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.fff", "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm",
        "yyyy/MM/dd", "yyyy/M/d", "yyyy/MM/dd HH:mm:ss", "M/d/yyyy", "M/d/yyyy H:mm:ss", "M/d/yyyy h:mm:ss tt", "yyyy-M-d", "yyyy-M-d H:m:s"}

    Private Function IsNull(v As Object) As Boolean
        Return v Is Nothing OrElse TypeOf v Is DBNull
    End Function

    Public Function DateText(d As DateTime) As String
        If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("yyyy-MM-dd", Inv)
        If d.Millisecond = 0 Then Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
        Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
    End Function

    Public Function ParseDate(s As String) As DateTime?
        Dim d As DateTime
        s = s.Trim()
        If DateTime.TryParseExact(s, DateFormats, Inv, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
        If s.Length >= 6 AndAlso DateTime.TryParse(s, Inv, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
        Return Nothing
    End Function

    Private Function ToDate(v As Object) As DateTime?
        If IsNull(v) Then Return Nothing
        If TypeOf v Is String Then Return ParseDate(CStr(v))
        If TypeOf v Is Long OrElse TypeOf v Is Double Then Return New DateTime(1900, 1, 1).AddDays(CDbl(v))
        Return Nothing
    End Function

    ' Text of a value as T-SQL would convert it to varchar.
    Public Function AsText(v As Object) As String
        If TypeOf v Is String Then Return CStr(v)
        If TypeOf v Is Double Then Return CDbl(v).ToString("0.##############", Inv)
        If TypeOf v Is Byte() Then Return Encoding.UTF8.GetString(CType(v, Byte()))
        Return Convert.ToString(v, Inv)
    End Function

    Private Function AsNumber(v As Object) As Object
        If TypeOf v Is Long OrElse TypeOf v Is Double Then Return v
        Dim s = AsText(v).Trim()
        Dim l As Long
        If Long.TryParse(s, NumberStyles.Integer, Inv, l) Then Return l
        Dim d As Double
        If Double.TryParse(s, NumberStyles.Float, Inv, d) Then Return d
        Return Nothing
    End Function

    Public Sub Register(c As SqliteConnection)
        c.CreateCollation("TSQLDATE", Function(a As String, b As String) String.CompareOrdinal(NormDate(a), NormDate(b)))
        c.CreateFunction(Of Object)("getdate", Function() DateText(DateTime.Now), False)
        c.CreateFunction(Of Object, Object, Object)("tsql_add", AddressOf Add, True)
        c.CreateFunction(Of Object, Object, Object)("tsql_convert", Function(t, v) ConvertValue(CStr(t), v, Nothing), True)
        c.CreateFunction(Of Object, Object, Object, Object)("tsql_convert", Function(t, v, st) ConvertValue(CStr(t), v, st), True)
        c.CreateFunction(Of Object, Object, Object, Object)("tsql_datediff", AddressOf DateDiff, True)
        c.CreateFunction(Of Object, Object, Object, Object)("tsql_dateadd", AddressOf DateAdd, True)
        c.CreateFunction(Of Object, Object, Object)("tsql_datepart", AddressOf DatePart, True)
        c.CreateFunction(Of Object, Object, Object)("tsql_datename", Function(u, d) If(IsNull(DatePart(u, d)), Nothing, AsText(DatePart(u, d))), True)
        c.CreateFunction(Of Object, Object)("year", Function(d) DatePart("yy", d), True)
        c.CreateFunction(Of Object, Object)("month", Function(d) DatePart("mm", d), True)
        c.CreateFunction(Of Object, Object)("day", Function(d) DatePart("dd", d), True)
        c.CreateFunction(Of Object, Object, Object)("tsql_left", Function(s, n) If(IsNull(s) OrElse IsNull(n), Nothing, Left(AsText(s), CInt(n))), True)
        c.CreateFunction(Of Object, Object, Object)("tsql_right", Function(s, n) If(IsNull(s) OrElse IsNull(n), Nothing, Right(AsText(s), CInt(n))), True)
        c.CreateFunction(Of Object, Object)("tsql_len", Function(s) If(IsNull(s), Nothing, CObj(CLng(AsText(s).TrimEnd(" "c).Length))), True)
        c.CreateFunction(Of Object(), Object)("charindex", AddressOf CharIndex, True)
        c.CreateFunction(Of Object, Object)("space", Function(n) If(IsNull(n), Nothing, New String(" "c, Math.Max(0, CInt(n)))), True)
        c.CreateFunction(Of Object, Object, Object)("replicate", Function(s, n) If(IsNull(s) OrElse IsNull(n), Nothing, String.Concat(Enumerable.Repeat(AsText(s), Math.Max(0, CInt(n))))), True)
        c.CreateFunction(Of Object(), Object)("str", AddressOf StrFn, True)
        c.CreateFunction(Of Object, Object)("tsql_floor", Function(x) If(IsNull(x), Nothing, CObj(Math.Floor(CDbl(AsNumber(x))))), True)
        c.CreateFunction(Of Object, Object)("tsql_ceiling", Function(x) If(IsNull(x), Nothing, CObj(Math.Ceiling(CDbl(AsNumber(x))))), True)
        c.CreateFunction(Of Object, Object, Object)("tsql_round", Function(x, n) If(IsNull(x), Nothing, CObj(Math.Round(CDbl(AsNumber(x)), Math.Max(0, CInt(n)), MidpointRounding.AwayFromZero))), True)
        c.CreateFunction(Of Object, Object, Object, Object)("tsql_round3", Function(x, n, f) If(IsNull(x), Nothing, CObj(If(CLng(f) <> 0, Math.Truncate(CDbl(AsNumber(x)) * Math.Pow(10, CInt(n))) / Math.Pow(10, CInt(n)), Math.Round(CDbl(AsNumber(x)), Math.Max(0, CInt(n)), MidpointRounding.AwayFromZero)))), True)
        c.CreateFunction(Of Object, Object)("isnumeric", Function(x) CObj(If(Not IsNull(x) AndAlso AsNumber(x) IsNot Nothing, 1L, 0L)), True)
        c.CreateFunction(Of Object)("newid", Function() Guid.NewGuid().ToString().ToUpperInvariant(), False)
        c.CreateFunction(Of Object, Object)("db_name", Function(id) Engine.DbName(id), False)
        c.CreateFunction(Of Object, Object, Object)("encryptbypassphrase", AddressOf Encrypt, False)
        c.CreateFunction(Of Object, Object, Object)("decryptbypassphrase", AddressOf Decrypt, True)
        c.CreateFunction(Of Object, Object, Object)("date1", AddressOf Date1, True)
        c.CreateFunction(Of Object, Object, Object)("date2", AddressOf Date2, True)
    End Sub

    Private Function NormDate(s As String) As String
        If s Is Nothing Then Return ""
        Dim d = ParseDate(s)
        If d Is Nothing Then Return s
        Return d.Value.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
    End Function

    ' T-SQL "+": text + text concatenates, otherwise numbers add.
    Private Function Add(a As Object, b As Object) As Object
        If IsNull(a) OrElse IsNull(b) Then Return Nothing
        Dim aText = TypeOf a Is String, bText = TypeOf b Is String
        If aText AndAlso bText Then Return CStr(a) & CStr(b)
        If TypeOf a Is Byte() AndAlso TypeOf b Is Byte() Then Return CType(a, Byte()).Concat(CType(b, Byte())).ToArray()
        Dim x = AsNumber(a), y = AsNumber(b)
        If x Is Nothing OrElse y Is Nothing Then Return AsText(a) & AsText(b)
        If TypeOf x Is Long AndAlso TypeOf y Is Long Then Return CLng(x) + CLng(y)
        Return CDbl(x) + CDbl(y)
    End Function

    Private Function Left(s As String, n As Integer) As String
        Return s.Substring(0, Math.Max(0, Math.Min(n, s.Length)))
    End Function
    Private Function Right(s As String, n As Integer) As String
        n = Math.Max(0, Math.Min(n, s.Length))
        Return s.Substring(s.Length - n)
    End Function

    Private Function CharIndex(a As Object()) As Object
        If IsNull(a(0)) OrElse IsNull(a(1)) Then Return Nothing
        Dim start = If(a.Length > 2 AndAlso Not IsNull(a(2)), Math.Max(1, CInt(a(2))), 1)
        Dim s = AsText(a(1))
        If start > s.Length Then Return 0L
        Return CLng(s.IndexOf(AsText(a(0)), start - 1, StringComparison.OrdinalIgnoreCase) + 1)
    End Function

    Private Function StrFn(a As Object()) As Object
        If IsNull(a(0)) Then Return Nothing
        Dim len = If(a.Length > 1, CInt(a(1)), 10)
        Dim dec = If(a.Length > 2, CInt(a(2)), 0)
        Return CDbl(AsNumber(a(0))).ToString("F" & dec, Inv).PadLeft(len)
    End Function

    Private Function Unit(u As Object) As String
        Select Case AsText(u).Trim().ToLowerInvariant()
            Case "yy", "yyyy", "year" : Return "y"
            Case "qq", "q", "quarter" : Return "q"
            Case "mm", "m", "month" : Return "m"
            Case "dd", "d", "day" : Return "d"
            Case "dy", "y", "dayofyear" : Return "dy"
            Case "wk", "ww", "week" : Return "w"
            Case "dw", "weekday" : Return "dw"
            Case "hh", "hour" : Return "h"
            Case "mi", "n", "minute" : Return "n"
            Case "ss", "s", "second" : Return "s"
            Case "ms", "millisecond" : Return "ms"
        End Select
        Return "d"
    End Function

    Private Function DateDiff(u As Object, a As Object, b As Object) As Object
        Dim x = ToDate(a), y = ToDate(b)
        If x Is Nothing OrElse y Is Nothing Then Return Nothing
        Dim p = x.Value, q = y.Value
        Select Case Unit(u)
            Case "y" : Return CLng(q.Year - p.Year)
            Case "q" : Return CLng((q.Year - p.Year) * 4 + (q.Month - 1) \ 3 - (p.Month - 1) \ 3)
            Case "m" : Return CLng((q.Year - p.Year) * 12 + q.Month - p.Month)
            Case "w" : Return CLng(Math.Floor((q.Date.AddDays(-CInt(q.DayOfWeek)) - p.Date.AddDays(-CInt(p.DayOfWeek))).TotalDays / 7))
            Case "h" : Return CLng(Math.Floor((q - p).TotalHours))
            Case "n" : Return CLng(Math.Floor((q - p).TotalMinutes))
            Case "s" : Return CLng(Math.Floor((q - p).TotalSeconds))
            Case "ms" : Return CLng((q - p).TotalMilliseconds)
            Case Else : Return CLng((q.Date - p.Date).TotalDays)
        End Select
    End Function

    Private Function DateAdd(u As Object, n As Object, d As Object) As Object
        Dim x = ToDate(d)
        If x Is Nothing OrElse IsNull(n) Then Return Nothing
        Dim k = CDbl(AsNumber(n))
        Dim r As DateTime
        Select Case Unit(u)
            Case "y" : r = x.Value.AddYears(CInt(Math.Truncate(k)))
            Case "q" : r = x.Value.AddMonths(3 * CInt(Math.Truncate(k)))
            Case "m" : r = x.Value.AddMonths(CInt(Math.Truncate(k)))
            Case "w" : r = x.Value.AddDays(7 * Math.Truncate(k))
            Case "h" : r = x.Value.AddHours(Math.Truncate(k))
            Case "n" : r = x.Value.AddMinutes(Math.Truncate(k))
            Case "s" : r = x.Value.AddSeconds(Math.Truncate(k))
            Case "ms" : r = x.Value.AddMilliseconds(k)
            Case Else : r = x.Value.AddDays(Math.Truncate(k))
        End Select
        Return DateText(r)
    End Function

    Private Function DatePart(u As Object, d As Object) As Object
        Dim x = ToDate(d)
        If x Is Nothing Then Return Nothing
        Dim v = x.Value
        Select Case Unit(u)
            Case "y" : Return CLng(v.Year)
            Case "q" : Return CLng((v.Month - 1) \ 3 + 1)
            Case "m" : Return CLng(v.Month)
            Case "dy" : Return CLng(v.DayOfYear)
            Case "w" : Return CLng(CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(v, CalendarWeekRule.FirstDay, DayOfWeek.Sunday))
            Case "dw" : Return CLng(CInt(v.DayOfWeek) + 1)
            Case "h" : Return CLng(v.Hour)
            Case "n" : Return CLng(v.Minute)
            Case "s" : Return CLng(v.Second)
            Case "ms" : Return CLng(v.Millisecond)
            Case Else : Return CLng(v.Day)
        End Select
    End Function

    ' CONVERT(type, value [, style]) and CAST(value AS type).
    Private Function ConvertValue(type As String, v As Object, style As Object) As Object
        If IsNull(v) Then Return Nothing
        Dim t = type.ToLowerInvariant().Replace(" ", "")
        Dim baseName = If(t.Contains("("), t.Substring(0, t.IndexOf("("c)), t)
        Dim args = If(t.Contains("("), t.Substring(t.IndexOf("("c) + 1).TrimEnd(")"c), "")
        Dim st = If(IsNull(style), -1, CInt(AsNumber(style)))
        Select Case baseName
            Case "int", "smallint", "tinyint", "bigint"
                Dim n = AsNumber(v)
                If n Is Nothing Then Throw New InvalidOperationException("Conversion failed when converting the value '" & AsText(v) & "' to data type " & baseName & ".")
                Return If(TypeOf n Is Long, n, CObj(CLng(Math.Truncate(CDbl(n)))))
            Case "numeric", "decimal", "money", "smallmoney"
                Dim n = AsNumber(v)
                If n Is Nothing Then Throw New InvalidOperationException("Error converting data type varchar to numeric.")
                Dim scale = If(baseName.EndsWith("money"), 4, 0)
                If args.Contains(",") Then scale = CInt(args.Split(","c)(1))
                If TypeOf n Is Long Then Return n
                Dim r = Math.Round(CDbl(n), scale, MidpointRounding.AwayFromZero)
                If scale = 0 Then Return CLng(r)
                Return r
            Case "float", "real"
                Dim n = AsNumber(v)
                If n Is Nothing Then Throw New InvalidOperationException("Error converting data type varchar to float.")
                Return CDbl(n)
            Case "bit"
                Dim n = AsNumber(v)
                If n Is Nothing Then Return If(AsText(v).Trim().ToLowerInvariant() = "true", 1L, 0L)
                Return If(CDbl(n) <> 0, 1L, 0L)
            Case "datetime", "smalldatetime", "datetime2", "date"
                Dim d As DateTime?
                If TypeOf v Is String AndAlso (st = 103 OrElse st = 3 OrElse st = 104 OrElse st = 105) Then
                    Dim x As DateTime
                    If DateTime.TryParseExact(CStr(v).Trim(), {"d/M/yyyy", "d.M.yyyy", "d-M-yyyy", "d/M/yyyy H:mm:ss"}, Inv, DateTimeStyles.None, x) Then d = x
                Else
                    d = ToDate(v)
                End If
                If d Is Nothing Then Throw New InvalidOperationException("Conversion failed when converting date and/or time from character string.")
                Return DateText(If(baseName = "date", d.Value.Date, d.Value))
            Case "varbinary", "binary", "image"
                If TypeOf v Is Byte() Then Return v
                Return Encoding.UTF8.GetBytes(AsText(v))
            Case "char", "varchar", "nchar", "nvarchar", "text", "ntext", "sysname"
                Dim s As String
                If st >= 0 AndAlso TypeOf v Is String AndAlso ParseDate(CStr(v)) IsNot Nothing Then
                    s = DateStyle(ParseDate(CStr(v)).Value, st)
                Else
                    s = AsText(v)
                End If
                Dim n As Integer
                If Integer.TryParse(args, n) AndAlso s.Length > n Then s = s.Substring(0, n)
                If args = "" AndAlso (baseName = "varchar" OrElse baseName = "nvarchar") AndAlso s.Length > 30 Then s = s.Substring(0, 30)
                Return s
        End Select
        Return v
    End Function

    Private Function DateStyle(d As DateTime, st As Integer) As String
        Select Case st
            Case 1 : Return d.ToString("MM/dd/yy", Inv)
            Case 101 : Return d.ToString("MM/dd/yyyy", Inv)
            Case 3 : Return d.ToString("dd/MM/yy", Inv)
            Case 103 : Return d.ToString("dd/MM/yyyy", Inv)
            Case 4 : Return d.ToString("dd.MM.yy", Inv)
            Case 104 : Return d.ToString("dd.MM.yyyy", Inv)
            Case 5 : Return d.ToString("dd-MM-yy", Inv)
            Case 105 : Return d.ToString("dd-MM-yyyy", Inv)
            Case 8, 108 : Return d.ToString("HH:mm:ss", Inv)
            Case 11 : Return d.ToString("yy/MM/dd", Inv)
            Case 111 : Return d.ToString("yyyy/MM/dd", Inv)
            Case 12 : Return d.ToString("yyMMdd", Inv)
            Case 112 : Return d.ToString("yyyyMMdd", Inv)
            Case 23 : Return d.ToString("yyyy-MM-dd", Inv)
            Case 20, 120 : Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
            Case 21, 121 : Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
            Case 126 : Return d.ToString("yyyy-MM-ddTHH:mm:ss.fff", Inv)
        End Select
        Return d.ToString("MMM d yyyy h:mmtt", Inv)
    End Function

    ' EncryptByPassPhrase / DecryptByPassPhrase: the stand-in's own reversible encoding (a keyed XOR
    ' stream with a check of the pass phrase), not SQL Server's format. Decrypt(Encrypt(x, p), p) = x.
    Private Function KeyStream(pass As String, length As Integer) As Byte()
        Dim key = SHA256.HashData(Encoding.UTF8.GetBytes(pass))
        Dim res(length - 1) As Byte
        Dim block = 0
        Dim pos = 0
        While pos < length
            Dim h = SHA256.HashData(key.Concat(BitConverter.GetBytes(block)).ToArray())
            For k = 0 To h.Length - 1
                If pos >= length Then Exit For
                res(pos) = h(k)
                pos += 1
            Next
            block += 1
        End While
        Return res
    End Function

    Private Function Encrypt(p As Object, v As Object) As Object
        If IsNull(p) OrElse IsNull(v) Then Return Nothing
        Dim data = If(TypeOf v Is Byte(), CType(v, Byte()), Encoding.UTF8.GetBytes(AsText(v)))
        Dim check = SHA256.HashData(Encoding.UTF8.GetBytes("check:" & AsText(p))).Take(4).ToArray()
        Dim ks = KeyStream(AsText(p), data.Length)
        Dim res(data.Length + 3) As Byte
        Buffer.BlockCopy(check, 0, res, 0, 4)
        For k = 0 To data.Length - 1
            res(k + 4) = data(k) Xor ks(k)
        Next
        Return res
    End Function

    Private Function Decrypt(p As Object, v As Object) As Object
        If IsNull(p) OrElse IsNull(v) OrElse Not TypeOf v Is Byte() Then Return Nothing
        Dim b = CType(v, Byte())
        Dim check = SHA256.HashData(Encoding.UTF8.GetBytes("check:" & AsText(p))).Take(4).ToArray()
        If b.Length < 4 OrElse Not b.Take(4).SequenceEqual(check) Then Return Nothing
        Dim ks = KeyStream(AsText(p), b.Length - 4)
        Dim res(b.Length - 5) As Byte
        For k = 0 To res.Length - 1
            res(k) = b(k + 4) Xor ks(k)
        Next
        Return res
    End Function

    ' dbo.date1(from, to): the time between two dates as "years/months/days" (whole years, then whole
    ' months, then the days left), which C_ProcessSalary and the bonus screens split at the slashes.
    Private Function Span(a As Object, b As Object, ByRef y As Integer, ByRef m As Integer, ByRef d As Integer) As Boolean
        Dim x = ToDate(a), z = ToDate(b)
        If x Is Nothing OrElse z Is Nothing Then Return False
        Dim p = x.Value.Date, q = z.Value.Date
        Dim sign = 1
        If q < p Then
            Dim t = p : p = q : q = t : sign = -1
        End If
        Dim months = (q.Year - p.Year) * 12 + q.Month - p.Month
        If p.AddMonths(months) > q Then months -= 1
        d = CInt((q - p.AddMonths(months)).TotalDays) * sign
        y = (months \ 12) * sign
        m = (months Mod 12) * sign
        Return True
    End Function

    Private Function Date1(a As Object, b As Object) As Object
        Dim y, m, d As Integer
        If Not Span(a, b, y, m, d) Then Return Nothing
        Return y & "/" & m & "/" & d
    End Function

    ' dbo.date2(from, to): whole years between two dates (the work age the bonus screens filter on).
    Private Function Date2(a As Object, b As Object) As Object
        Dim y, m, d As Integer
        If Not Span(a, b, y, m, d) Then Return Nothing
        Return CLng(y)
    End Function
End Module
