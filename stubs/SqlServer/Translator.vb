' Stand-in for Microsoft SQL Server: turns the T-SQL the program sends into SQLite statements.
' A token-level translator, not a full parser: it handles the forms the program uses.

Public Enum TokKind
    Word
    Quoted
    Str
    Num
    Param
    Op
End Enum

Public Class Tok
    Public Kind As TokKind
    Public T As String
    Public Sub New(k As TokKind, text As String)
        Kind = k
        T = text
    End Sub
    Public ReadOnly Property U As String
        Get
            Return If(Kind = TokKind.Word, T.ToUpperInvariant(), "")
        End Get
    End Property
    ' The name of an identifier (bracketed or not).
    Public ReadOnly Property Name As String
        Get
            If Kind = TokKind.Quoted Then Return T.Substring(1, T.Length - 2)
            Return T
        End Get
    End Property
    Public ReadOnly Property IsIdent As Boolean
        Get
            Return Kind = TokKind.Word OrElse Kind = TokKind.Quoted
        End Get
    End Property
    Public Overrides Function ToString() As String
        Return T
    End Function
End Class

' One T-SQL statement made ready for the engine.
Public Class Stmt
    Public Kind As String          ' sql, set, begin, commit, rollback, createdb, use, createtable, alteradd, altercol, ddl, ignore, error
    Public Sql As String           ' the SQLite statement (for sql, ddl, createtable)
    Public Command As Integer      ' TDS current-command code for the DONE token
    Public IsSelect As Boolean
    Public Name As String          ' table or database name
    Public Arg As String
    Public Columns As New List(Of ColDef)
End Class

Public Class ColDef
    Public Name As String
    Public Type As String
    Public Identity As Boolean
    Public Key As Boolean
    Public Sql As String
End Class

Public Module Translator
    Private ReadOnly StatementStart As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "ALTER", "DROP", "SET", "USE", "TRUNCATE",
        "BEGIN", "COMMIT", "ROLLBACK", "EXEC", "EXECUTE", "DECLARE", "PRINT", "GO"}
    Private ReadOnly JoinWords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "JOIN", "INNER", "LEFT", "RIGHT", "FULL", "CROSS", "OUTER"}
    Private ReadOnly ClauseEnd As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "WHERE", "GROUP", "ORDER", "HAVING", "UNION", "EXCEPT", "INTERSECT", "LIMIT", "SET"}

    ' SQLite keywords that SQLite takes for no identifier and T-SQL does not reserve: names, quoted.
    Private ReadOnly SqliteOnlyKeywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "LIMIT", "ISNULL", "NOTNULL", "NOTHING", "RAISE", "RETURNING", "DEFERRABLE", "CAST",
        "USING", "GLOB", "REGEXP", "MATCH", "INDEXED", "NATURAL"}

    ' Set by the engine for the statement it translates on this thread: the declared T-SQL type of
    ' a table's column (Nothing when unknown) and the statement's parameter values.
    <ThreadStatic> Public ColumnType As Func(Of String, String, String)
    <ThreadStatic> Public Params As Dictionary(Of String, Object)
    <ThreadStatic> Private statement As List(Of Tok)

    ' ---------------------------------------------------------------- tokens
    Public Function Tokenize(s As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0
        Dim n = s.Length
        While i < n
            Dim c = s(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso s(i + 1) = "-"c Then
                While i < n AndAlso s(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso s(i + 1) = "*"c Then
                Dim e = s.IndexOf("*/", i + 2)
                i = If(e < 0, n, e + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso s(i + 1) = "'"c AndAlso (i = 0 OrElse Not IsIdentChar(s(i - 1)))) Then
                If c <> "'"c Then i += 1
                Dim sb As New StringBuilder("'")
                i += 1
                While i < n
                    If s(i) = "'"c Then
                        If i + 1 < n AndAlso s(i + 1) = "'"c Then
                            sb.Append("''") : i += 2 : Continue While
                        End If
                        Exit While
                    End If
                    sb.Append(s(i)) : i += 1
                End While
                i += 1
                sb.Append("'")
                r.Add(New Tok(TokKind.Str, sb.ToString()))
            ElseIf c = "["c Then
                Dim e = s.IndexOf("]"c, i + 1)
                If e < 0 Then e = n - 1
                r.Add(New Tok(TokKind.Quoted, """" & s.Substring(i + 1, e - i - 1).Replace("""", "") & """"))
                i = e + 1
            ElseIf c = """"c Then
                Dim e = s.IndexOf(""""c, i + 1)
                If e < 0 Then e = n - 1
                r.Add(New Tok(TokKind.Quoted, s.Substring(i, e - i + 1)))
                i = e + 1
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(s(i + 1))) Then
                Dim st = i
                While i < n AndAlso (Char.IsDigit(s(i)) OrElse s(i) = "."c) : i += 1 : End While
                If i < n AndAlso (s(i) = "e"c OrElse s(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(s(i + 1)) OrElse ((s(i + 1) = "+"c OrElse s(i + 1) = "-"c) AndAlso i + 2 < n AndAlso Char.IsDigit(s(i + 2)))) Then
                    i += 2
                    While i < n AndAlso Char.IsDigit(s(i)) : i += 1 : End While
                End If
                r.Add(New Tok(TokKind.Num, s.Substring(st, i - st))) ' "1and" is 1 and
            ElseIf c = "@"c Then
                Dim st = i
                i += 1
                While i < n AndAlso (IsIdentChar(s(i)) OrElse s(i) = "@"c) : i += 1 : End While
                r.Add(New Tok(TokKind.Param, s.Substring(st, i - st)))
            ElseIf IsIdentChar(c) OrElse c = "#"c Then
                Dim st = i
                While i < n AndAlso (IsIdentChar(s(i)) OrElse s(i) = "#"c) : i += 1 : End While
                Dim word = s.Substring(st, i - st)
                Dim j = i
                While j < n AndAlso Char.IsWhiteSpace(s(j)) : j += 1 : End While
                If SqliteOnlyKeywords.Contains(word) AndAlso (j >= n OrElse s(j) <> "("c) Then
                    r.Add(New Tok(TokKind.Quoted, """" & word & """")) ' a column named Limit
                Else
                    r.Add(New Tok(TokKind.Word, word))
                End If
            Else
                Dim two = If(i + 1 < n, s.Substring(i, 2), "")
                If two = "<>" OrElse two = "<=" OrElse two = ">=" OrElse two = "!=" OrElse two = "!<" OrElse two = "!>" OrElse two = "||" Then
                    r.Add(New Tok(TokKind.Op, two)) : i += 2
                Else
                    r.Add(New Tok(TokKind.Op, c.ToString())) : i += 1
                End If
            End If
        End While
        Return r
    End Function

    Private Function IsIdentChar(c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "$"c
    End Function

    Public Function Join(toks As IEnumerable(Of Tok)) As String
        Dim sb As New StringBuilder()
        Dim prev As Tok = Nothing
        For Each t In toks
            If prev IsNot Nothing Then
                Dim glue = t.T = "." OrElse prev.T = "." OrElse t.T = "," OrElse t.T = ")" OrElse prev.T = "(" OrElse
                    (t.T = "(" AndAlso prev.IsIdent)
                If Not glue Then sb.Append(" "c)
            End If
            sb.Append(t.T)
            prev = t
        Next
        Return sb.ToString()
    End Function

    ' ---------------------------------------------------------------- statements
    ' Splits a batch into statements (T-SQL needs no semicolons between them).
    Public Function Split(batch As String) As List(Of List(Of Tok))
        Dim toks = Tokenize(batch)
        Dim res As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim depth = 0
        For i = 0 To toks.Count - 1
            Dim t = toks(i)
            If t.T = "(" Then depth += 1
            If t.T = ")" Then depth -= 1
            If depth = 0 AndAlso t.T = ";" Then
                If cur.Count > 0 Then res.Add(cur)
                cur = New List(Of Tok)
                Continue For
            End If
            If depth = 0 AndAlso cur.Count > 0 AndAlso t.Kind = TokKind.Word AndAlso StatementStart.Contains(t.T) AndAlso StartsStatement(cur, t, If(i + 1 < toks.Count, toks(i + 1), Nothing)) Then
                res.Add(cur)
                cur = New List(Of Tok)
            End If
            cur.Add(t)
        Next
        If cur.Count > 0 Then res.Add(cur)
        Return res
    End Function

    Private Function StartsStatement(cur As List(Of Tok), t As Tok, nxt As Tok) As Boolean
        Dim first = cur(0).U
        Dim prev = cur(cur.Count - 1).U
        Dim w = t.U
        If first = "IF" Then Return False ' IF cond statement: the rest of the batch belongs to it
        Select Case w
            Case "SELECT"
                If prev = "UNION" OrElse prev = "ALL" OrElse prev = "AS" OrElse prev = "EXCEPT" OrElse prev = "INTERSECT" Then Return False
                If first = "INSERT" Then Return cur.Any(Function(x) x.U = "VALUES") ' INSERT ... VALUES (...) SELECT @@IDENTITY
                If first = "CREATE" Then Return cur.Count > 1 AndAlso cur(1).U = "TABLE"
                Return True
            Case "SET"
                If first = "UPDATE" Then Return cur.Any(Function(x) x.U = "SET")
                If first = "ALTER" OrElse first = "CREATE" Then Return False
                Return True
            Case "ALTER", "DROP"
                If first = "ALTER" AndAlso (nxt IsNot Nothing AndAlso nxt.U = "COLUMN" OrElse w = "DROP") Then Return False
                Return True
            Case "UPDATE", "DELETE"
                If prev = "ON" Then Return False
                Return True
            Case Else
                Return True
        End Select
    End Function

    Public Function Translate(toks As List(Of Tok)) As Stmt
        statement = toks
        Dim st As New Stmt With {.Kind = "sql"}
        Dim first = toks(0).U
        Dim second = If(toks.Count > 1, toks(1).U, "")
        Select Case first
            Case "SET"
                st.Kind = "set"
                st.Name = second
                st.Arg = If(toks.Count > 2, toks(toks.Count - 1).U, "")
                Return st
            Case "BEGIN"
                If second = "TRAN" OrElse second = "TRANSACTION" OrElse second = "" Then st.Kind = "begin" Else st.Kind = "ignore"
                Return st
            Case "COMMIT" : st.Kind = "commit" : Return st
            Case "ROLLBACK" : st.Kind = "rollback" : Return st
            Case "GO", "PRINT", "END" : st.Kind = "ignore" : Return st
            Case "USE" : st.Kind = "use" : st.Name = toks(1).Name : Return st
            Case "SELECT"
                st.IsSelect = True
                st.Command = &HC1
                st.Sql = Join(Expr(toks))
            Case "INSERT"
                st.Command = &HC3
                Dim body = toks.Skip(1).ToList()
                If body.Count > 0 AndAlso body(0).U = "INTO" Then body.RemoveAt(0)
                ' INSERT INTO t (t.col, ...): SQL Server takes table-qualified names in the column list.
                Dim lp = body.FindIndex(Function(x) x.T = "(")
                If lp > 0 AndAlso body.Take(lp).All(Function(x) (x.IsIdent AndAlso x.U <> "VALUES" AndAlso x.U <> "SELECT") OrElse x.T = ".") Then
                    Dim rp = MatchParen(body, lp)
                    For k = rp - 2 To lp + 1 Step -1
                        If body(k + 1).T = "." AndAlso body(k).IsIdent Then body.RemoveRange(k, 2) : rp -= 2
                    Next
                End If
                st.Sql = "INSERT INTO " & Join(Expr(body))
            Case "UPDATE"
                st.Command = &HC5
                st.Sql = TranslateUpdate(toks)
            Case "DELETE"
                st.Command = &HC4
                st.Sql = TranslateDelete(toks)
            Case "TRUNCATE"
                st.Command = &HC4
                st.Sql = "DELETE FROM " & Join(Expr(toks.Skip(2).ToList()))
            Case "CREATE"
                Return TranslateCreate(toks)
            Case "ALTER"
                Return TranslateAlter(toks)
            Case "DROP"
                st.Kind = "ddl"
                If second = "INDEX" Then
                    Dim nm = toks(toks.Count - 1).Name
                    st.Sql = "DROP INDEX IF EXISTS """ & nm & """"
                    st.Kind = "ignoreerrors"
                Else
                    st.Name = StripNames(toks.Skip(2).ToList()).Last().Name
                    st.Sql = "DROP " & second & " IF EXISTS " & Join(StripNames(toks.Skip(2).ToList()))
                    st.Arg = second
                End If
            Case "IF"
                Return TranslateIf(toks)
            Case Else
                st.Kind = "error"
                st.Arg = "Statement not supported by this server: " & Join(toks.Take(6))
        End Select
        Return st
    End Function

    ' IF [NOT] EXISTS (select ...) statement [ELSE statement]
    Private Function TranslateIf(toks As List(Of Tok)) As Stmt
        Dim i = 1
        Dim neg = False
        If toks(i).U = "NOT" Then neg = True : i += 1
        If toks(i).U <> "EXISTS" OrElse toks(i + 1).T <> "(" Then
            Return New Stmt With {.Kind = "error", .Arg = "IF form not supported"}
        End If
        Dim close = MatchParen(toks, i + 1)
        Dim cond = toks.GetRange(i + 2, close - i - 2)
        Dim rest = toks.Skip(close + 1).ToList()
        Dim st As New Stmt With {.Kind = "if", .Arg = If(neg, "not", ""), .Sql = "SELECT EXISTS (" & Join(Expr(cond)) & ")"}
        ' IF ... statement ELSE statement: the ELSE outside CASE ... END and parentheses
        Dim d = 0, cases = 0, elseAt = -1
        For k = 0 To rest.Count - 1
            If rest(k).T = "(" Then d += 1
            If rest(k).T = ")" Then d -= 1
            If rest(k).U = "CASE" Then cases += 1
            If rest(k).U = "END" AndAlso cases > 0 Then cases -= 1
            If d = 0 AndAlso cases = 0 AndAlso rest(k).U = "ELSE" Then elseAt = k : Exit For
        Next
        st.Name = Join(If(elseAt < 0, rest, rest.Take(elseAt)))
        If elseAt >= 0 Then st.Columns.Add(New ColDef With {.Sql = Join(rest.Skip(elseAt + 1))})
        Return st
    End Function

    Public Function MatchParen(toks As List(Of Tok), open As Integer) As Integer
        Dim d = 0
        For j = open To toks.Count - 1
            If toks(j).T = "(" Then d += 1
            If toks(j).T = ")" Then
                d -= 1
                If d = 0 Then Return j
            End If
        Next
        Return toks.Count - 1
    End Function

    ' Drops dbo., master.dbo. and database.dbo. qualifiers.
    Private Function StripNames(toks As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0
        While i < toks.Count
            Dim t = toks(i)
            If t.IsIdent AndAlso i + 2 < toks.Count AndAlso toks(i + 1).T = "." AndAlso toks(i + 2).T = "." Then
                i += 3 : Continue While ' db..table
            End If
            If t.IsIdent AndAlso i + 3 < toks.Count AndAlso toks(i + 1).T = "." AndAlso String.Equals(toks(i + 2).Name, "dbo", StringComparison.OrdinalIgnoreCase) AndAlso toks(i + 3).T = "." Then
                i += 4 : Continue While ' db.dbo.x
            End If
            If String.Equals(t.Name, "dbo", StringComparison.OrdinalIgnoreCase) AndAlso i + 1 < toks.Count AndAlso toks(i + 1).T = "." AndAlso (r.Count = 0 OrElse r(r.Count - 1).T <> ".") Then
                i += 2 : Continue While
            End If
            r.Add(t)
            i += 1
        End While
        Return r
    End Function

    ' ---------------------------------------------------------------- expressions
    ' Translates names, functions, TOP, string +, COLLATE and nested joins in a token list.
    Public Function Expr(input As List(Of Tok)) As List(Of Tok)
        Dim toks = StripNames(input)
        toks = Functions(toks)
        toks = TopToLimit(toks)
        toks = Joins(toks)
        toks = Plus(toks)
        toks = TextNumbers(toks)
        NumericLiterals(toks)
        Return BitLiterals(toks)
    End Function

    ' col = 'True' / 'False' (also <>, !=): T-SQL converts the text for a bit column, SQLite would not.
    ' A bit holds an integer, so: (col = 'True' OR typeof(col) = 'integer' AND col = 1).
    Private Function BitLiterals(toks As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok)
        For i = 0 To toks.Count - 1
            Dim t = toks(i)
            Dim v = t.T.ToLowerInvariant()
            If t.Kind = TokKind.Str AndAlso (v = "'true'" OrElse v = "'false'") AndAlso i >= 2 AndAlso
                {"=", "<>", "!="}.Contains(toks(i - 1).T) AndAlso toks(i - 2).IsIdent AndAlso Not IsBoundary(toks(i - 2)) AndAlso r.Count >= 2 Then
                Dim col As New List(Of Tok) From {toks(i - 2)}
                Dim k = i - 3
                While k >= 1 AndAlso toks(k).T = "." AndAlso toks(k - 1).IsIdent
                    col.InsertRange(0, {toks(k - 1), toks(k)})
                    k -= 2
                End While
                r.RemoveRange(r.Count - col.Count - 1, col.Count + 1)
                Dim e As New List(Of Tok) From {O("(")}
                e.AddRange(col) : e.Add(O("=")) : e.Add(t) : e.Add(W("OR")) : e.Add(W("typeof")) : e.Add(O("("))
                e.AddRange(col) : e.Add(O(")")) : e.Add(O("=")) : e.Add(S("integer")) : e.Add(W("AND"))
                e.AddRange(col) : e.Add(O("=")) : e.Add(New Tok(TokKind.Num, If(v = "'true'", "1", "0"))) : e.Add(O(")"))
                If toks(i - 1).T <> "=" Then r.Add(W("NOT"))
                r.AddRange(e)
            Else
                r.Add(t)
            End If
        Next
        Return r
    End Function

    ' textcol = 5 (also <>, <, IN (5, 6), BETWEEN 1 AND 5, a numeric parameter, and a string + of text
    ' columns): T-SQL converts the text to the number, SQLite compares the number as text. The text
    ' side becomes CAST(x AS NUMERIC).
    Private Function TextNumbers(toks As List(Of Tok)) As List(Of Tok)
        If ColumnType Is Nothing OrElse statement Is Nothing Then Return toks
        Dim r As New List(Of Tok)
        Dim i = 0
        While i < toks.Count
            Dim e = OperandEnd(toks, i)
            If e > i AndAlso NumberFollows(toks, e) AndAlso IsText(toks, i, e) Then
                r.Add(W("CAST")) : r.Add(O("(")) : r.AddRange(toks.GetRange(i, e - i)) : r.Add(W("AS")) : r.Add(W("NUMERIC")) : r.Add(O(")"))
                i = e
            Else
                r.Add(toks(i)) : i += 1
            End If
        End While
        Return r
    End Function

    ' The end of a column (name or qualifier.name) or of a tsql_add(...) at i; i if none.
    Private Function OperandEnd(toks As List(Of Tok), i As Integer) As Integer
        If Not toks(i).IsIdent OrElse (i > 0 AndAlso toks(i - 1).T = ".") Then Return i
        If toks(i).T = "tsql_add" AndAlso i + 1 < toks.Count AndAlso toks(i + 1).T = "(" Then Return MatchParen(toks, i + 1) + 1
        Dim n = 1
        While i + n + 1 < toks.Count AndAlso toks(i + n).T = "." AndAlso toks(i + n + 1).IsIdent : n += 2 : End While
        If n > 3 OrElse (i + n < toks.Count AndAlso toks(i + n).T = "(") Then Return i
        Return i + n
    End Function

    ' Whether toks i to e - 1 is a text column, or a tsql_add of text columns.
    Private Function IsText(toks As List(Of Tok), i As Integer, e As Integer) As Boolean
        If toks(i).T = "tsql_add" Then
            Dim k = i + 2
            While k < e - 1
                Dim x = OperandEnd(toks, k)
                If x = k OrElse Not IsText(toks, k, x) OrElse (toks(x).T <> "," AndAlso x <> e - 1) Then Return False
                k = x + 1
            End While
            Return True
        End If
        Dim col = toks(e - 1).Name
        Dim tables As New List(Of String)
        If e - i = 1 Then
            tables.AddRange(statement.Where(Function(x) x.IsIdent).Select(Function(x) x.Name))
        Else
            ' the qualifier is a table, or the alias of the table written before it (with or without AS)
            Dim q = toks(i).Name
            tables.Add(q)
            For k = 1 To statement.Count - 1
                If Not String.Equals(statement(k).Name, q, StringComparison.OrdinalIgnoreCase) OrElse (k + 1 < statement.Count AndAlso statement(k + 1).T = ".") Then Continue For
                Dim p = If(statement(k - 1).U = "AS" AndAlso k > 1, k - 2, k - 1)
                If statement(p).IsIdent Then tables.Add(statement(p).Name)
            Next
        End If
        ' text in every table of the statement that has such a column
        Dim types = tables.Distinct(StringComparer.OrdinalIgnoreCase).Select(Function(t) ColumnType(t, col)).Where(Function(t) t IsNot Nothing).ToList()
        Return types.Count > 0 AndAlso types.All(Function(t) IsTextType(t))
    End Function

    ' A comparison with a number at k: op number, [NOT] IN (numbers), [NOT] BETWEEN number AND number.
    Private Function NumberFollows(toks As List(Of Tok), k As Integer) As Boolean
        If k >= toks.Count Then Return False
        If Comparisons.Contains(toks(k).T) Then
            Dim e = NumberAt(toks, k + 1)
            Return e > k + 1 AndAlso Not IsArithmetic(toks, e)
        End If
        If toks(k).U = "NOT" Then k += 1
        If k >= toks.Count Then Return False
        If toks(k).U = "BETWEEN" Then
            Dim a = NumberAt(toks, k + 1)
            If a = k + 1 OrElse a >= toks.Count OrElse toks(a).U <> "AND" Then Return False
            Dim b = NumberAt(toks, a + 1)
            Return b > a + 1 AndAlso Not IsArithmetic(toks, b)
        End If
        If toks(k).U = "IN" AndAlso k + 1 < toks.Count AndAlso toks(k + 1).T = "(" Then
            Dim j = k + 2
            Do
                Dim e = NumberAt(toks, j)
                If e = j OrElse e >= toks.Count Then Return False
                If toks(e).T = ")" Then Return True
                If toks(e).T <> "," Then Return False
                j = e + 1
            Loop
        End If
        Return False
    End Function

    ' The end of a number at j ([-]literal, or a parameter holding a number); j if none.
    Private Function NumberAt(toks As List(Of Tok), j As Integer) As Integer
        Dim k = j
        If k < toks.Count AndAlso (toks(k).T = "-" OrElse toks(k).T = "+") Then k += 1
        If k >= toks.Count Then Return j
        If toks(k).Kind = TokKind.Num Then Return k + 1
        If k = j AndAlso toks(k).Kind = TokKind.Param AndAlso Params IsNot Nothing Then
            Dim n = toks(k).T.TrimStart("@"c)
            For Each kv In Params
                If String.Equals(kv.Key.TrimStart("@"c), n, StringComparison.OrdinalIgnoreCase) Then Return If(TypeOf kv.Value Is Long OrElse TypeOf kv.Value Is Double, k + 1, j)
            Next
        End If
        Return j
    End Function

    Private Function IsArithmetic(toks As List(Of Tok), k As Integer) As Boolean
        Return k < toks.Count AndAlso toks(k).Kind = TokKind.Op AndAlso "+-*/%||".Contains(toks(k).T)
    End Function

    ' f(...) >= '5' (or BETWEEN '1' AND '6') where f gives a number: T-SQL converts the text to the number, SQLite would not.
    Private ReadOnly NumberFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "date2", "tsql_datediff", "tsql_datepart", "year", "month", "day", "tsql_len", "charindex", "count", "sum", "abs"}
    Private ReadOnly Comparisons As New HashSet(Of String) From {"=", "<", ">", "<=", ">=", "<>", "!="}

    Private Sub NumericLiterals(toks As List(Of Tok))
        For i = 2 To toks.Count - 1
            Dim t = toks(i)
            Dim v As Double
            Dim between = toks(i - 1).U = "BETWEEN"
            If t.Kind <> TokKind.Str OrElse Not (Comparisons.Contains(toks(i - 1).T) OrElse between) OrElse toks(i - 2).T <> ")" Then Continue For
            Dim inner = t.T.Substring(1, t.T.Length - 2).Trim()
            If Not Double.TryParse(inner, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then Continue For
            Dim d = 0
            For k = i - 2 To 1 Step -1
                If toks(k).T = ")" Then d += 1
                If toks(k).T = "(" Then
                    d -= 1
                    If d = 0 Then
                        If NumberFunctions.Contains(toks(k - 1).T) Then
                            toks(i) = New Tok(TokKind.Num, inner)
                            Dim upper As Double
                            If between AndAlso i + 2 < toks.Count AndAlso toks(i + 1).U = "AND" AndAlso toks(i + 2).Kind = TokKind.Str AndAlso
                               Double.TryParse(toks(i + 2).T.Trim("'"c).Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, upper) Then
                                toks(i + 2) = New Tok(TokKind.Num, toks(i + 2).T.Trim("'"c).Trim())
                            End If
                        End If
                        Exit For
                    End If
                End If
            Next
        Next
    End Sub

    Private Function W(s As String) As Tok
        Return New Tok(TokKind.Word, s)
    End Function
    Private Function O(s As String) As Tok
        Return New Tok(TokKind.Op, s)
    End Function
    Private Function S(v As String) As Tok
        Return New Tok(TokKind.Str, "'" & v.Replace("'", "''") & "'")
    End Function

    ' Index just after the matching ")" of the "(" at open, and the argument ranges inside.
    Private Function Args(toks As List(Of Tok), open As Integer, ByRef close As Integer) As List(Of List(Of Tok))
        Dim res As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim d = 0
        For j = open To toks.Count - 1
            Dim t = toks(j)
            If t.T = "(" Then
                d += 1
                If d = 1 Then Continue For
            ElseIf t.T = ")" Then
                d -= 1
                If d = 0 Then
                    res.Add(cur)
                    close = j
                    Return res
                End If
            ElseIf t.T = "," AndAlso d = 1 Then
                res.Add(cur)
                cur = New List(Of Tok)
                Continue For
            End If
            cur.Add(t)
        Next
        res.Add(cur)
        close = toks.Count - 1
        Return res
    End Function

    Private Function Functions(toks As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0
        While i < toks.Count
            Dim t = toks(i)
            Dim isCall = t.Kind = TokKind.Word AndAlso i + 1 < toks.Count AndAlso toks(i + 1).T = "(" AndAlso (r.Count = 0 OrElse r(r.Count - 1).T <> ".")
            If t.Kind = TokKind.Param Then
                Dim u = t.T.ToUpperInvariant()
                If u = "@@IDENTITY" Then
                    r.Add(W("last_insert_rowid")) : r.Add(O("(")) : r.Add(O(")"))
                ElseIf u = "@@ROWCOUNT" Then
                    r.Add(W("changes")) : r.Add(O("(")) : r.Add(O(")"))
                Else
                    r.Add(New Tok(TokKind.Param, t.T.ToLowerInvariant()))
                End If
                i += 1 : Continue While
            End If
            If t.Kind = TokKind.Word AndAlso t.U = "COLLATE" AndAlso i + 1 < toks.Count Then
                r.Add(W("COLLATE")) : r.Add(W("NOCASE"))
                i += 2 : Continue While
            End If
            If t.Kind = TokKind.Word AndAlso (t.U = "CURRENT_TIMESTAMP") Then
                r.Add(W("getdate")) : r.Add(O("(")) : r.Add(O(")"))
                i += 1 : Continue While
            End If
            If Not isCall Then
                r.Add(t) : i += 1 : Continue While
            End If
            Dim close As Integer
            Dim a = Args(toks, i + 1, close)
            Dim fn = t.U
            Select Case fn
                Case "CONVERT"
                    ' CONVERT(type, value [, style])
                    Dim ty = Join(a(0)).Replace("""", "")
                    r.Add(W("tsql_convert")) : r.Add(O("(")) : r.Add(S(ty)) : r.Add(O(","))
                    r.AddRange(Functions(a(1)))
                    If a.Count > 2 Then r.Add(O(",")) : r.AddRange(Functions(a(2)))
                    r.Add(O(")"))
                Case "CAST"
                    Dim inner = toks.GetRange(i + 2, close - i - 2)
                    Dim asAt = -1, d = 0
                    For k = 0 To inner.Count - 1
                        If inner(k).T = "(" Then d += 1
                        If inner(k).T = ")" Then d -= 1
                        If d = 0 AndAlso inner(k).U = "AS" Then asAt = k
                    Next
                    If asAt < 0 Then
                        r.Add(t) : i += 1 : Continue While
                    End If
                    r.Add(W("tsql_convert")) : r.Add(O("(")) : r.Add(S(Join(inner.Skip(asAt + 1)).Replace("""", ""))) : r.Add(O(","))
                    r.AddRange(Functions(inner.Take(asAt).ToList()))
                    r.Add(O(")"))
                Case "DATEDIFF", "DATEADD", "DATEPART", "DATENAME"
                    r.Add(W("tsql_" & fn.ToLowerInvariant())) : r.Add(O("(")) : r.Add(S(Join(a(0)).ToLowerInvariant()))
                    For k = 1 To a.Count - 1
                        r.Add(O(",")) : r.AddRange(Functions(a(k)))
                    Next
                    r.Add(O(")"))
                Case Else
                    Dim name As String
                    Select Case fn
                        Case "ISNULL" : name = "ifnull"
                        Case "LEFT" : name = "tsql_left"
                        Case "RIGHT" : name = "tsql_right"
                        Case "SUBSTRING" : name = "substr"
                        Case "LEN" : name = "tsql_len"
                        Case "SCOPE_IDENTITY", "IDENT_CURRENT" : name = "last_insert_rowid"
                        Case "GETDATE", "SYSDATETIME", "GETUTCDATE" : name = "getdate"
                        Case "CEILING" : name = "tsql_ceiling"
                        Case "FLOOR" : name = "tsql_floor"
                        Case "ROUND" : name = If(a.Count = 3, "tsql_round3", "tsql_round")
                        Case Else : name = t.T
                    End Select
                    r.Add(W(name)) : r.Add(O("("))
                    If name <> "last_insert_rowid" Then
                        For k = 0 To a.Count - 1
                            If k > 0 Then r.Add(O(","))
                            r.AddRange(Functions(a(k)))
                        Next
                    End If
                    r.Add(O(")"))
            End Select
            i = close + 1
        End While
        Return r
    End Function

    ' TOP n / TOP (n) / TOP 100 PERCENT: dropped, n becomes a LIMIT at the end of that SELECT.
    Private Function TopToLimit(toks As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok)(toks)
        Dim i = 0
        While i < r.Count
            If r(i).U = "TOP" AndAlso i > 0 AndAlso (r(i - 1).U = "SELECT" OrElse r(i - 1).U = "DISTINCT") Then
                Dim nTok As List(Of Tok)
                Dim len As Integer
                If r(i + 1).T = "(" Then
                    Dim c = MatchParen(r, i + 1)
                    nTok = r.GetRange(i + 2, c - i - 2)
                    len = c - i + 1
                Else
                    nTok = New List(Of Tok) From {r(i + 1)}
                    len = 2
                End If
                Dim percent = i + len < r.Count AndAlso r(i + len).U = "PERCENT"
                If percent Then len += 1
                If i + len < r.Count AndAlso r(i + len).U = "WITH" AndAlso i + len + 1 < r.Count AndAlso r(i + len + 1).U = "TIES" Then len += 2
                r.RemoveRange(i, len)
                If Not percent Then
                    ' end of this SELECT: the ")" that closes the level, or the end
                    Dim d = 0, e = r.Count
                    For k = i To r.Count - 1
                        If r(k).T = "(" Then d += 1
                        If r(k).T = ")" Then
                            d -= 1
                            If d < 0 Then e = k : Exit For
                        End If
                        If d = 0 AndAlso (r(k).U = "UNION" OrElse r(k).U = "EXCEPT" OrElse r(k).U = "INTERSECT") Then e = k : Exit For
                    Next
                    Dim lim As New List(Of Tok) From {W("LIMIT")}
                    lim.AddRange(nTok)
                    r.InsertRange(e, lim)
                End If
            End If
            i += 1
        End While
        Return r
    End Function

    ' Rewrites T-SQL's nested join form "A JOIN B JOIN C ON x ON y" as "A JOIN (B JOIN C ON x) ON y".
    Private Function Joins(toks As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0
        While i < toks.Count
            Dim t = toks(i)
            If t.U = "FROM" Then
                r.Add(t)
                Dim p = i + 1
                Dim fromEnd = FindClauseEnd(toks, p)
                Dim seg = toks.GetRange(p, fromEnd - p)
                r.AddRange(RewriteFrom(seg))
                i = fromEnd
                Continue While
            End If
            If t.T = "(" Then
                Dim c = MatchParen(toks, i)
                r.Add(t)
                r.AddRange(Joins(toks.GetRange(i + 1, c - i - 1)))
                If c < toks.Count AndAlso c > i Then r.Add(toks(c))
                i = c + 1
                Continue While
            End If
            r.Add(t)
            i += 1
        End While
        Return r
    End Function

    Private Function FindClauseEnd(toks As List(Of Tok), p As Integer) As Integer
        Dim d = 0
        For k = p To toks.Count - 1
            If toks(k).T = "(" Then d += 1
            If toks(k).T = ")" Then
                d -= 1
                If d < 0 Then Return k
            End If
            If d = 0 AndAlso (ClauseEnd.Contains(toks(k).T) AndAlso toks(k).Kind = TokKind.Word) Then Return k
        Next
        Return toks.Count
    End Function

    Private Function IsJoinStart(toks As List(Of Tok), k As Integer) As Boolean
        Return k < toks.Count AndAlso toks(k).Kind = TokKind.Word AndAlso JoinWords.Contains(toks(k).T) AndAlso toks(k).U <> "OUTER"
    End Function

    ' Parses a FROM clause into a join tree and writes it back with parentheses where T-SQL nests.
    Private Function RewriteFrom(seg As List(Of Tok)) As List(Of Tok)
        ' nothing to do without two join keywords in a row before an ON
        Dim pos = 0
        Dim res As New List(Of Tok)
        Dim needs = False
        Dim d = 0, sawJoin = False
        For k = 0 To seg.Count - 1
            If seg(k).T = "(" Then d += 1
            If seg(k).T = ")" Then d -= 1
            If d <> 0 Then Continue For
            If seg(k).U = "RIGHT" Then needs = True : Exit For
            If seg(k).U = "JOIN" Then
                If sawJoin Then needs = True : Exit For
                sawJoin = True
            ElseIf seg(k).U = "ON" Then
                sawJoin = False
            End If
        Next
        If Not needs Then Return Joins2(seg)
        While pos < seg.Count
            res.AddRange(ParseSource(seg, pos, False))
            If pos < seg.Count AndAlso seg(pos).T = "," Then res.Add(seg(pos)) : pos += 1 Else Exit While
        End While
        If pos < seg.Count Then res.AddRange(seg.Skip(pos))
        Return res
    End Function

    ' Inner parentheses (subqueries) still get their own join rewrite.
    Private Function Joins2(seg As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0
        While i < seg.Count
            If seg(i).T = "(" Then
                Dim c = MatchParen(seg, i)
                r.Add(seg(i))
                r.AddRange(Joins(seg.GetRange(i + 1, c - i - 1)))
                r.Add(seg(c))
                i = c + 1
            Else
                r.Add(seg(i))
                i += 1
            End If
        End While
        Return r
    End Function

    Private Function ParsePrimary(seg As List(Of Tok), ByRef pos As Integer) As List(Of Tok)
        Dim r As New List(Of Tok)
        If seg(pos).T = "(" Then
            Dim c = MatchParen(seg, pos)
            r.Add(seg(pos))
            r.AddRange(Joins(seg.GetRange(pos + 1, c - pos - 1)))
            r.Add(seg(c))
            pos = c + 1
        Else
            r.Add(seg(pos))
            pos += 1
            While pos + 1 < seg.Count AndAlso seg(pos).T = "." 
                r.Add(seg(pos)) : r.Add(seg(pos + 1)) : pos += 2
            End While
        End If
        ' aliasName
        If pos < seg.Count AndAlso seg(pos).U = "AS" Then r.Add(seg(pos)) : pos += 1
        If pos < seg.Count AndAlso seg(pos).IsIdent AndAlso Not JoinWords.Contains(seg(pos).T) AndAlso seg(pos).U <> "ON" AndAlso seg(pos).U <> "WITH" Then
            r.Add(seg(pos)) : pos += 1
        End If
        Return r
    End Function

    Private Function Paren(x As List(Of Tok), wrap As Boolean) As List(Of Tok)
        If Not wrap Then Return x
        Dim r As New List(Of Tok) From {O("(")}
        r.AddRange(x)
        r.Add(O(")"))
        Return r
    End Function

    Private Function ParseSource(seg As List(Of Tok), ByRef pos As Integer, inner As Boolean) As List(Of Tok)
        Dim left = ParsePrimary(seg, pos)
        Dim wrapped = False
        While IsJoinStart(seg, pos)
            Dim op As New List(Of Tok)
            While pos < seg.Count AndAlso seg(pos).U <> "JOIN"
                op.Add(seg(pos)) : pos += 1
            End While
            op.Add(seg(pos)) : pos += 1
            Dim isCross = op(0).U = "CROSS"
            Dim before = pos
            Dim right = If(isCross, ParsePrimary(seg, pos), ParseSource(seg, pos, True))
            Dim nested = Not isCross AndAlso right.Any(Function(x) x.U = "JOIN") AndAlso seg(before).T <> "("
            Dim cond As New List(Of Tok)
            If Not isCross AndAlso pos < seg.Count AndAlso seg(pos).U = "ON" Then
                pos += 1
                Dim d = 0
                While pos < seg.Count
                    Dim t = seg(pos)
                    If t.T = "(" Then d += 1
                    If t.T = ")" Then d -= 1
                    If d = 0 AndAlso (t.U = "ON" OrElse t.T = "," OrElse IsJoinStart(seg, pos)) Then Exit While
                    cond.Add(t)
                    pos += 1
                End While
            End If
            Dim nl As New List(Of Tok)
            If op(0).U = "RIGHT" Then
                ' A RIGHT JOIN B ON c is written B LEFT JOIN A ON c: SQLite rejects some nested RIGHT joins
                nl.AddRange(Paren(right, nested))
                nl.Add(W("LEFT")) : nl.Add(W("OUTER")) : nl.Add(W("JOIN"))
                nl.AddRange(Paren(left, left.Any(Function(x) x.U = "JOIN")))
            Else
                nl.AddRange(left)
                nl.AddRange(op)
                nl.AddRange(Paren(right, nested))
            End If
            If cond.Count > 0 Then
                nl.Add(W("ON"))
                nl.AddRange(Joins2(cond))
            End If
            left = nl
            ' an inner source stops at the ON that belongs to the join outside it
            If inner AndAlso pos < seg.Count AndAlso seg(pos).U = "ON" Then Exit While
        End While
        Return left
    End Function

    ' String +: every run of terms joined by + or - at one level becomes tsql_add(a, b) for the + signs.
    Private ReadOnly Boundary As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        ",", "=", "<", ">", "<=", ">=", "<>", "!=", "AND", "OR", "NOT", "AS", "THEN", "WHEN", "ELSE", "END", "CASE",
        "SELECT", "FROM", "WHERE", "GROUP", "ORDER", "BY", "HAVING", "ON", "SET", "VALUES", "LIKE", "BETWEEN", "IN", "IS",
        "DISTINCT", "UNION", "ALL", "JOIN", "LIMIT", "INTO", "ASC", "DESC", "EXISTS", "COLLATE", ";", "INNER", "LEFT",
        "RIGHT", "OUTER", "FULL", "CROSS", "UPDATE", "DELETE", "INSERT", "NULL", "ESCAPE"}

    Private Function IsBoundary(t As Tok) As Boolean
        If t.Kind = TokKind.Op Then Return Boundary.Contains(t.T)
        If t.Kind = TokKind.Word Then Return Boundary.Contains(t.T)
        Return False
    End Function

    Private Function Plus(toks As List(Of Tok)) As List(Of Tok)
        ' first the inside of every parenthesis
        Dim flat As New List(Of List(Of Tok)) ' each element: a single token or a whole parenthesised group
        Dim i = 0
        While i < toks.Count
            If toks(i).T = "(" Then
                Dim c = MatchParen(toks, i)
                Dim g As New List(Of Tok) From {toks(i)}
                g.AddRange(Plus(toks.GetRange(i + 1, Math.Max(0, c - i - 1))))
                If c > i Then g.Add(toks(c))
                flat.Add(g)
                i = c + 1
            Else
                flat.Add(New List(Of Tok) From {toks(i)})
                i += 1
            End If
        End While
        If Not toks.Any(Function(x) x.T = "+") Then Return flat.SelectMany(Function(x) x).ToList()
        Dim r As New List(Of Tok)
        Dim run As New List(Of List(Of Tok))
        For Each el In flat
            ' an alias without AS: a name straight after a complete operand
            Dim isAlias = el.Count = 1 AndAlso el(0).IsIdent AndAlso run.Count > 0 AndAlso Not IsOperator(run(run.Count - 1)) AndAlso
                run(run.Count - 1)(run(run.Count - 1).Count - 1).T <> "." AndAlso Not IsBoundary(el(0))
            If isAlias Then
                r.AddRange(FoldRun(run))
                run.Clear()
                r.Add(el(0))
                Continue For
            End If
            If el.Count = 1 AndAlso IsBoundary(el(0)) AndAlso Not (el(0).U = "NULL") Then
                r.AddRange(FoldRun(run))
                run.Clear()
                r.Add(el(0))
            ElseIf el.Count = 1 AndAlso el(0).U = "NULL" Then
                run.Add(el)
            Else
                run.Add(el)
            End If
        Next
        r.AddRange(FoldRun(run))
        Return r
    End Function

    Private Function FoldRun(run As List(Of List(Of Tok))) As List(Of Tok)
        Dim hasPlus = False
        For k = 1 To run.Count - 1
            If run(k).Count = 1 AndAlso run(k)(0).T = "+" AndAlso Not IsOperator(run(k - 1)) Then hasPlus = True
        Next
        If Not hasPlus Then Return run.SelectMany(Function(x) x).ToList()
        ' split into terms at binary + and -
        Dim terms As New List(Of List(Of Tok))
        Dim ops As New List(Of String)
        Dim cur As New List(Of Tok)
        For k = 0 To run.Count - 1
            Dim el = run(k)
            Dim isAdd = el.Count = 1 AndAlso (el(0).T = "+" OrElse el(0).T = "-") AndAlso el(0).Kind = TokKind.Op
            If isAdd AndAlso cur.Count > 0 AndAlso Not IsOperator(run(k - 1)) Then
                terms.Add(cur)
                ops.Add(el(0).T)
                cur = New List(Of Tok)
            Else
                cur.AddRange(el)
            End If
        Next
        terms.Add(cur)
        Dim acc = terms(0)
        For k = 0 To ops.Count - 1
            Dim n As New List(Of Tok)
            If ops(k) = "+" Then
                n.Add(W("tsql_add")) : n.Add(O("(")) : n.AddRange(acc) : n.Add(O(",")) : n.AddRange(terms(k + 1)) : n.Add(O(")"))
            Else
                n.AddRange(acc) : n.Add(O("-")) : n.AddRange(terms(k + 1))
            End If
            acc = n
        Next
        Return acc
    End Function

    Private Function IsOperator(el As List(Of Tok)) As Boolean
        Return el.Count = 1 AndAlso el(0).Kind = TokKind.Op AndAlso "+-*/%".Contains(el(0).T)
    End Function

    ' ---------------------------------------------------------------- UPDATE / DELETE
    Private Function TranslateUpdate(toks As List(Of Tok)) As String
        Dim t = StripNames(toks)
        ' UPDATE target SET assignments [FROM from] [WHERE where]
        Dim setAt = IndexAt0(t, "SET", 1)
        Dim target = t.GetRange(1, setAt - 1)
        Dim fromAt = IndexAt0(t, "FROM", setAt)
        Dim whereAt = IndexAt0(t, "WHERE", setAt)
        Dim setEnd = If(fromAt >= 0, fromAt, If(whereAt >= 0, whereAt, t.Count))
        Dim assigns = SplitTop(t.GetRange(setAt + 1, setEnd - setAt - 1), ",")
        Dim whereToks = If(whereAt >= 0, t.Skip(whereAt + 1).ToList(), New List(Of Tok))
        If fromAt < 0 Then
            Dim sb As New StringBuilder("UPDATE " & Join(target) & " SET ")
            Dim first = True
            For Each a In assigns
                Dim eq = a.FindIndex(Function(x) x.T = "=")
                If Not first Then sb.Append(", ")
                first = False
                sb.Append(Join(New List(Of Tok) From {a(eq - 1)}) & " = " & Join(Expr(a.Skip(eq + 1).ToList())))
            Next
            If whereAt >= 0 Then sb.Append(" WHERE " & Join(Expr(whereToks)))
            Return sb.ToString()
        End If
        ' join update: UPDATE table AS __t SET c = (SELECT v FROM from WHERE w AND aliasName.rowid = __t.rowid) WHERE __t.rowid IN (SELECT aliasName.rowid FROM from WHERE w)
        Dim fromToks = t.GetRange(fromAt + 1, If(whereAt >= 0, whereAt, t.Count) - fromAt - 1)
        Dim aliasName = target(0).Name
        Dim table = FindTableOfAlias(fromToks, aliasName)
        Dim q = """" & aliasName & """"
        Dim fromSql = Join(Expr(New List(Of Tok) From {W("FROM")}.Concat(fromToks).ToList()))
        Dim whereSql = If(whereAt >= 0, "(" & Join(Expr(whereToks)) & ")", "1")
        If table Is Nothing Then
            ' the target is not in FROM: its columns are the outer row's
            Dim u As New StringBuilder("UPDATE " & q & " SET ")
            For Each a In assigns
                Dim eq = a.FindIndex(Function(x) x.T = "=")
                If a IsNot assigns(0) Then u.Append(", ")
                u.Append(Join(New List(Of Tok) From {a(eq - 1)}) & " = (SELECT " & Join(Expr(a.Skip(eq + 1).ToList())) & " " & fromSql & " WHERE " & whereSql & " LIMIT 1)")
            Next
            u.Append(" WHERE EXISTS (SELECT 1 " & fromSql & " WHERE " & whereSql & ")")
            Return u.ToString()
        End If
        Dim res As New StringBuilder("UPDATE """ & table & """ AS __t SET ")
        Dim firstA = True
        For Each a In assigns
            Dim eq = a.FindIndex(Function(x) x.T = "=")
            If Not firstA Then res.Append(", ")
            firstA = False
            res.Append(Join(New List(Of Tok) From {a(eq - 1)}) & " = (SELECT " & Join(Expr(a.Skip(eq + 1).ToList())) & " " & fromSql & " WHERE " & whereSql & " AND " & q & ".rowid = __t.rowid LIMIT 1)")
        Next
        res.Append(" WHERE __t.rowid IN (SELECT " & q & ".rowid " & fromSql & " WHERE " & whereSql & ")")
        Return res.ToString()
    End Function

    Private Function TranslateDelete(toks As List(Of Tok)) As String
        Dim t = StripNames(toks)
        Dim p = 1
        If p < t.Count AndAlso t(p).U = "FROM" Then p += 1
        Dim target = t(p).Name
        Dim fromAt = IndexAt0(t, "FROM", p + 1)
        Dim whereAt = IndexAt0(t, "WHERE", p + 1)
        If fromAt < 0 Then
            Dim rest = t.Skip(p).ToList()
            Return "DELETE FROM " & Join(Expr(rest))
        End If
        Dim fromToks = t.GetRange(fromAt + 1, If(whereAt >= 0, whereAt, t.Count) - fromAt - 1)
        Dim table = If(FindTableOfAlias(fromToks, target), target)
        Dim whereSql = If(whereAt >= 0, " WHERE " & Join(Expr(t.Skip(whereAt + 1).ToList())), "")
        Return "DELETE FROM """ & table & """ WHERE rowid IN (SELECT """ & target & """.rowid " & Join(Expr(New List(Of Tok) From {W("FROM")}.Concat(fromToks).ToList())) & whereSql & ")"
    End Function

    Private Function FindTableOfAlias(fromToks As List(Of Tok), aliasName As String) As String
        For k = 0 To fromToks.Count - 1
            If Not fromToks(k).IsIdent Then Continue For
            Dim nk = k + 1
            If nk < fromToks.Count AndAlso fromToks(nk).U = "AS" Then nk += 1
            If nk < fromToks.Count AndAlso fromToks(nk).IsIdent AndAlso String.Equals(fromToks(nk).Name, aliasName, StringComparison.OrdinalIgnoreCase) AndAlso (k = 0 OrElse fromToks(k - 1).T <> ".") Then
                If fromToks(k).U <> "JOIN" AndAlso fromToks(k).U <> "ON" Then Return fromToks(k).Name
            End If
            ' the table itself, without an alias
            If String.Equals(fromToks(k).Name, aliasName, StringComparison.OrdinalIgnoreCase) AndAlso (k = 0 OrElse fromToks(k - 1).T <> ".") AndAlso (k + 1 >= fromToks.Count OrElse fromToks(k + 1).T <> ".") Then Return fromToks(k).Name
        Next
        Return Nothing
    End Function

    Private Function IndexAt0(t As List(Of Tok), word As String, start As Integer) As Integer
        Dim d = 0
        For k = start To t.Count - 1
            If t(k).T = "(" Then d += 1
            If t(k).T = ")" Then d -= 1
            If d = 0 AndAlso t(k).Kind = TokKind.Word AndAlso String.Equals(t(k).T, word, StringComparison.OrdinalIgnoreCase) Then Return k
        Next
        Return -1
    End Function

    Public Function SplitTop(t As List(Of Tok), sep As String) As List(Of List(Of Tok))
        Dim res As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim d = 0
        For Each x In t
            If x.T = "(" Then d += 1
            If x.T = ")" Then d -= 1
            If d = 0 AndAlso x.T = sep Then
                res.Add(cur) : cur = New List(Of Tok)
            Else
                cur.Add(x)
            End If
        Next
        If cur.Count > 0 Then res.Add(cur)
        Return res
    End Function

    ' ---------------------------------------------------------------- DDL
    Private Function TranslateCreate(toks As List(Of Tok)) As Stmt
        Dim t = StripNames(toks)
        Dim st As New Stmt With {.Kind = "ddl"}
        Dim k = 1
        Dim unique = False
        While k < t.Count AndAlso (t(k).U = "UNIQUE" OrElse t(k).U = "CLUSTERED" OrElse t(k).U = "NONCLUSTERED")
            If t(k).U = "UNIQUE" Then unique = True
            k += 1
        End While
        Select Case t(k).U
            Case "DATABASE"
                st.Kind = "createdb"
                st.Name = t(k + 1).Name
            Case "VIEW"
                Dim asAt = IndexAt0(t, "AS", k + 1)
                st.Name = t(k + 1).Name
                st.Sql = "CREATE VIEW """ & st.Name & """ AS " & Join(Expr(t.Skip(asAt + 1).ToList()))
            Case "INDEX"
                Dim onAt = IndexAt0(t, "ON", k + 1)
                Dim open = onAt + 2
                Dim close = MatchParen(t, open)
                Dim cols = t.GetRange(open + 1, close - open - 1).Where(Function(x) x.U <> "ASC" AndAlso x.U <> "DESC").ToList()
                Dim sql = "CREATE " & If(unique, "UNIQUE ", "") & "INDEX IF NOT EXISTS """ & t(k + 1).Name & """ ON """ & t(onAt + 1).Name & """(" & Join(cols) & ")"
                Dim whereAt = IndexAt0(t, "WHERE", close)
                If whereAt >= 0 Then
                    Dim e = IndexAt0(t, "WITH", whereAt)
                    If e < 0 Then e = IndexAt0(t, "ON", whereAt)
                    If e < 0 Then e = t.Count
                    sql &= " WHERE " & Join(Expr(t.GetRange(whereAt + 1, e - whereAt - 1)))
                End If
                st.Sql = sql
                st.Kind = "ignoreerrors"
            Case "TABLE"
                st.Kind = "createtable"
                st.Name = t(k + 1).Name
                Dim open = k + 2
                Dim close = MatchParen(t, open)
                ParseColumns(t.GetRange(open + 1, close - open - 1), st)
            Case Else
                st.Kind = "error"
                st.Arg = "CREATE " & t(k).T & " is not supported by this server"
        End Select
        Return st
    End Function

    ' Column definitions and table constraints of CREATE TABLE / ALTER TABLE ADD.
    Private Sub ParseColumns(body As List(Of Tok), st As Stmt)
        Dim pk As New List(Of String)
        For Each part In SplitTop(body, ",")
            If part.Count = 0 Then Continue For
            Dim p = 0
            If part(0).U = "CONSTRAINT" Then p = 2
            If p >= part.Count Then Continue For
            Dim u = part(p).U
            If u = "PRIMARY" OrElse u = "UNIQUE" OrElse u = "FOREIGN" OrElse u = "CHECK" OrElse u = "DEFAULT" Then
                If u = "PRIMARY" Then
                    Dim o = part.FindIndex(Function(x) x.T = "(")
                    If o >= 0 Then
                        For Each c In part.GetRange(o + 1, MatchParen(part, o) - o - 1)
                            If c.IsIdent AndAlso c.U <> "ASC" AndAlso c.U <> "DESC" Then pk.Add(c.Name)
                        Next
                    End If
                End If
                Continue For
            End If
            If part(0).U = "COLUMN" Then part.RemoveAt(0)
            st.Columns.Add(ParseColumn(part))
        Next
        For Each c In st.Columns
            If pk.Any(Function(x) String.Equals(x, c.Name, StringComparison.OrdinalIgnoreCase)) Then c.Key = True
        Next
    End Sub

    Private Function ParseColumn(part As List(Of Tok)) As ColDef
        Dim cd As New ColDef With {.Name = part(0).Name}
        Dim p = 1
        Dim typeToks As New List(Of Tok)
        If p < part.Count AndAlso part(p).U = "AS" Then
            cd.Type = "computed"
            cd.Sql = """" & cd.Name & """"
            Return cd
        End If
        If p < part.Count Then
            typeToks.Add(part(p)) : p += 1
            If p < part.Count AndAlso part(p).T = "(" Then
                Dim c = MatchParen(part, p)
                typeToks.AddRange(part.GetRange(p, c - p + 1))
                p = c + 1
            End If
        End If
        cd.Type = Join(typeToks).Replace("""", "").Replace(" ", "").ToLowerInvariant()
        Dim notNull = False, deflt As String = Nothing
        While p < part.Count
            Dim u = part(p).U
            If u = "IDENTITY" Then
                cd.Identity = True
                If p + 1 < part.Count AndAlso part(p + 1).T = "(" Then p = MatchParen(part, p + 1)
            ElseIf u = "PRIMARY" Then
                cd.Key = True
            ElseIf u = "NOT" AndAlso p + 1 < part.Count AndAlso part(p + 1).U = "NULL" Then
                notNull = True : p += 1
            ElseIf u = "DEFAULT" Then
                Dim v As New List(Of Tok)
                p += 1
                If p < part.Count AndAlso part(p).T = "(" Then
                    Dim c = MatchParen(part, p)
                    v = part.GetRange(p, c - p + 1)
                    p = c
                ElseIf p < part.Count Then
                    v.Add(part(p))
                End If
                deflt = Join(Functions(v))
            ElseIf u = "COLLATE" Then
                p += 1
            End If
            p += 1
        End While
        Dim sb As New StringBuilder("""" & cd.Name & """ ")
        If cd.Identity Then
            sb.Append("INTEGER PRIMARY KEY AUTOINCREMENT")
        Else
            sb.Append(cd.Type.Replace("(max)", ""))
            If IsTextType(cd.Type) Then sb.Append(" COLLATE NOCASE")
            If cd.Type.Contains("date") Then sb.Append(" COLLATE TSQLDATE")
            If deflt IsNot Nothing Then
                If deflt.Contains("(") AndAlso Not deflt.StartsWith("(") Then deflt = "(" & deflt & ")"
                sb.Append(" DEFAULT " & deflt)
                ' NOT NULL with a default: a NULL written there takes the default, as on SQL Server, whose
                ' SqlCommandBuilder leaves a NULL of a NOT NULL column out of its INSERT.
                If notNull Then sb.Append(" NOT NULL ON CONFLICT REPLACE")
            End If
        End If
        cd.Sql = sb.ToString()
        Return cd
    End Function

    Public Function IsTextType(t As String) As Boolean
        Return t.Contains("char") OrElse t.StartsWith("text") OrElse t.StartsWith("ntext") OrElse t.StartsWith("xml") OrElse t.StartsWith("sysname")
    End Function

    ' The SQLite CREATE TABLE for a parsed T-SQL one.
    Public Function CreateTableSql(st As Stmt) As String
        Dim defs = st.Columns.Where(Function(c) c.Type <> "computed").Select(Function(c) c.Sql).ToList()
        Dim keys = st.Columns.Where(Function(c) c.Key AndAlso Not c.Identity).Select(Function(c) """" & c.Name & """").ToList()
        If keys.Count > 0 Then
            If st.Columns.Any(Function(c) c.Identity) Then
                defs.Add("UNIQUE (" & String.Join(", ", keys) & ")")
            Else
                defs.Add("PRIMARY KEY (" & String.Join(", ", keys) & ")")
            End If
        End If
        Return "CREATE TABLE """ & st.Name & """ (" & String.Join(", ", defs) & ")"
    End Function

    Private Function TranslateAlter(toks As List(Of Tok)) As Stmt
        Dim t = StripNames(toks)
        Dim st As New Stmt With {.Kind = "ignore"}
        If t(1).U <> "TABLE" Then
            st.Kind = "error" : st.Arg = "ALTER " & t(1).T & " is not supported by this server"
            Return st
        End If
        st.Name = t(2).Name
        Dim k = 3
        If k < t.Count AndAlso (t(k).U = "WITH" OrElse t(k).U = "NOCHECK" OrElse t(k).U = "CHECK") Then k += 1
        If k < t.Count AndAlso t(k).U = "NOCHECK" Then k += 1
        If k >= t.Count Then Return st
        Select Case t(k).U
            Case "ADD"
                Dim body = t.Skip(k + 1).ToList()
                If body.Count > 0 AndAlso body(0).T = "(" Then body = body.GetRange(1, MatchParen(body, 0) - 1)
                ParseColumns(body, st)
                st.Kind = "alteradd"
            Case "ALTER"
                Dim p = k + 1
                If t(p).U = "COLUMN" Then p += 1
                st.Columns.Add(ParseColumn(t.Skip(p).ToList()))
                st.Kind = "altercol"
            Case "DROP"
                Dim p = k + 1
                If t(p).U = "COLUMN" Then
                    st.Kind = "dropcol"
                    st.Arg = t(p + 1).Name
                End If
        End Select
        Return st
    End Function
End Module
