' Stand-in for Microsoft SQL Server: tokens of T-SQL, statement splitting and the rewriting of T-SQL into
' SQLite's SQL.
Imports System.Globalization
Imports System.Text.RegularExpressions

Public Enum TK
    Word
    Ident
    Str
    Num
    Var
    Op
End Enum

Public Class Tok
    Public Kind As TK
    Public Text As String
    Public Sub New(k As TK, t As String)
        Kind = k : Text = t
    End Sub
    Public Function IsWord(ParamArray words As String()) As Boolean
        If Kind <> TK.Word Then Return False
        For Each w In words
            If String.Equals(Text, w, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function
    Public Function IsOp(t As String) As Boolean
        Return Kind = TK.Op AndAlso Text = t
    End Function
    ' A word or a [bracketed] name.
    Public ReadOnly Property IsName As Boolean
        Get
            Return Kind = TK.Word OrElse Kind = TK.Ident
        End Get
    End Property
    Public Overrides Function ToString() As String
        Select Case Kind
            Case TK.Str : Return "'" & Text.Replace("'", "''") & "'"
            Case TK.Ident : Return """" & Text.Replace("""", """""") & """"
            Case TK.Word : Return If(Text.StartsWith("#"), """" & Text & """", Text)
            Case Else : Return Text
        End Select
    End Function
End Class

' One statement of a batch: a plain statement, IF ... [ELSE ...], a BEGIN ... END block, or nothing to do.
Public Class Stmt
    Public Kind As String
    Public Toks As List(Of Tok)
    Public Cond As List(Of Tok)
    Public ThenS As Stmt
    Public ElseS As Stmt
    Public Body As New List(Of Stmt)
End Class

Public Module TSql

    Public Function Tokenize(sql As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0, n = sql.Length
        While i < n
            Dim c = sql(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                While i < n AndAlso sql(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim e = sql.IndexOf("*/", i + 2)
                i = If(e < 0, n, e + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                Dim sb As New StringBuilder()
                i += 1
                While i < n
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then
                            sb.Append("'"c) : i += 2
                        Else
                            Exit While
                        End If
                    Else
                        sb.Append(sql(i)) : i += 1
                    End If
                End While
                i += 1
                r.Add(New Tok(TK.Str, sb.ToString()))
            ElseIf c = "["c OrElse c = """"c Then
                Dim close = If(c = "["c, "]"c, """"c)
                Dim sb As New StringBuilder()
                i += 1
                While i < n
                    If sql(i) = close Then
                        If i + 1 < n AndAlso sql(i + 1) = close Then
                            sb.Append(close) : i += 2
                        Else
                            Exit While
                        End If
                    Else
                        sb.Append(sql(i)) : i += 1
                    End If
                End While
                i += 1
                r.Add(New Tok(TK.Ident, sb.ToString()))
            ElseIf c = "0"c AndAlso i + 1 < n AndAlso (sql(i + 1) = "x"c OrElse sql(i + 1) = "X"c) Then
                Dim s = i + 2
                i = s
                While i < n AndAlso Uri.IsHexDigit(sql(i)) : i += 1 : End While
                r.Add(New Tok(TK.Num, "X'" & sql.Substring(s, i - s) & "'"))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                Dim s = i
                While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(sql(i + 1)) OrElse sql(i + 1) = "-"c OrElse sql(i + 1) = "+"c) Then
                    i += 2
                    While i < n AndAlso Char.IsDigit(sql(i)) : i += 1 : End While
                End If
                r.Add(New Tok(TK.Num, sql.Substring(s, i - s)))
            ElseIf c = "@"c OrElse Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                Dim s = i
                i += 1
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "@"c OrElse sql(i) = "#"c OrElse sql(i) = "$"c) : i += 1 : End While
                Dim w = sql.Substring(s, i - s)
                r.Add(New Tok(If(c = "@"c, TK.Var, TK.Word), w))
            Else
                Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                ' SQL Server also takes < = and > = with white space between the two.
                Dim j = i + 1
                While (c = "<"c OrElse c = ">"c) AndAlso j < n AndAlso Char.IsWhiteSpace(sql(j)) : j += 1 : End While
                If j > i + 1 AndAlso j < n AndAlso sql(j) = "="c Then two = c & "=" : i = j - 1
                If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" OrElse two = "||" OrElse two = "!<" OrElse two = "!>" Then
                    r.Add(New Tok(TK.Op, two)) : i += 2
                Else
                    r.Add(New Tok(TK.Op, c.ToString())) : i += 1
                End If
            End If
        End While
        Return r
    End Function

    Public Function Join(toks As IEnumerable(Of Tok)) As String
        Return String.Join(" ", toks.Select(Function(t) t.ToString()))
    End Function

#Region " Statements "

    Private ReadOnly Starters As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "INSERT", "UPDATE", "DELETE", "SET", "CREATE", "ALTER", "DROP", "DECLARE", "EXEC", "EXECUTE",
        "TRUNCATE", "IF", "ELSE", "BEGIN", "END", "PRINT", "RETURN", "USE", "COMMIT", "ROLLBACK", "GRANT", "WHILE"}

    Public Function ParseBatch(toks As List(Of Tok)) As List(Of Stmt)
        Dim r As New List(Of Stmt)
        Dim i = 0
        While i < toks.Count
            If toks(i).IsOp(";") Then i += 1 : Continue While
            r.Add(ParseOne(toks, i))
        End While
        Return r
    End Function

    Private Function ParseOne(toks As List(Of Tok), ByRef i As Integer) As Stmt
        While i < toks.Count AndAlso toks(i).IsOp(";") : i += 1 : End While
        If i >= toks.Count Then Return New Stmt With {.Kind = "noop"}
        Dim t = toks(i)
        If t.IsWord("IF") Then
            i += 1
            Dim cond As New List(Of Tok)
            Dim depth = 0
            While i < toks.Count
                Dim c = toks(i)
                If c.IsOp("(") Then depth += 1
                If c.IsOp(")") Then depth -= 1
                If depth = 0 AndAlso c.Kind = TK.Word AndAlso Starters.Contains(c.Text) AndAlso Not (c.IsWord("SELECT") AndAlso cond.Count > 0 AndAlso cond.Last.IsOp("(")) Then Exit While
                cond.Add(c) : i += 1
            End While
            Dim s As New Stmt With {.Kind = "if", .Cond = cond}
            s.ThenS = ParseOne(toks, i)
            While i < toks.Count AndAlso toks(i).IsOp(";") : i += 1 : End While
            If i < toks.Count AndAlso toks(i).IsWord("ELSE") Then
                i += 1
                s.ElseS = ParseOne(toks, i)
            End If
            Return s
        End If
        If t.IsWord("BEGIN") AndAlso Not (i + 1 < toks.Count AndAlso toks(i + 1).IsWord("TRAN", "TRANSACTION")) Then
            i += 1
            Dim b As New Stmt With {.Kind = "block"}
            While i < toks.Count AndAlso Not toks(i).IsWord("END")
                If toks(i).IsOp(";") Then i += 1 : Continue While
                b.Body.Add(ParseOne(toks, i))
            End While
            i += 1
            Return b
        End If
        If t.IsWord("CREATE") AndAlso i + 1 < toks.Count AndAlso toks(i + 1).IsWord("TRIGGER") Then
            ' The rest of the batch is the trigger; SqlEngine.CreateTrigger makes it a SQLite trigger.
            Dim trig = toks.GetRange(i, toks.Count - i)
            i = toks.Count
            Return New Stmt With {.Kind = "trigger", .Toks = trig}
        End If
        ' CREATE or ALTER of a function or procedure, and ALTER TRIGGER, use up every remaining
        ' token of the batch and run nothing. SQL Server creates or alters the object instead. Any
        ' statements after it in the same batch are skipped as well.
        If t.IsWord("CREATE", "ALTER") AndAlso i + 1 < toks.Count AndAlso toks(i + 1).IsWord("FUNCTION", "PROCEDURE", "PROC", "TRIGGER") Then
            ' Functions and procedures stay out: dbo.ISOGetDate is answered by a built-in function.
            i = toks.Count
            Return New Stmt With {.Kind = "noop"}
        End If
        If t.IsWord("DECLARE", "WHILE") Then
            Throw New SqlError(50000, "The stand-in does not run T-SQL variables or loops.")
        End If

        Dim first = t.Text.ToUpperInvariant()
        Dim st As New List(Of Tok) From {t}
        i += 1
        Dim d = 0, caseDepth = 0
        Dim seenValues = False, seenSet = False
        While i < toks.Count
            Dim c = toks(i)
            If d = 0 Then
                If c.IsOp(";") Then Exit While
                If caseDepth = 0 AndAlso c.IsWord("ELSE", "END") Then Exit While
                If c.Kind = TK.Word AndAlso Starters.Contains(c.Text) AndAlso Not c.IsWord("ELSE", "END") Then
                    Dim prev = st.Last
                    Dim keep = False
                    Select Case c.Text.ToUpperInvariant()
                        Case "SELECT"
                            keep = prev.IsWord("UNION", "ALL", "EXCEPT", "INTERSECT", "AS") OrElse (first = "INSERT" AndAlso Not seenValues)
                            If first = "INSERT" Then seenValues = True
                        Case "SET"
                            keep = (first = "UPDATE" OrElse first = "ALTER") AndAlso Not seenSet
                            seenSet = True
                        Case "DELETE", "UPDATE"
                            keep = prev.IsWord("ON", "FOR", "AFTER")
                        Case "ALTER", "DROP"
                            keep = first = "ALTER"
                        Case "EXEC", "EXECUTE"
                            keep = first = "INSERT"
                    End Select
                    If first = "WITH" AndAlso Not seenValues Then keep = True : seenValues = True
                    If Not keep Then Exit While
                End If
                If c.IsWord("VALUES") Then seenValues = True
            End If
            If c.IsWord("CASE") Then caseDepth += 1
            If c.IsWord("END") AndAlso caseDepth > 0 Then caseDepth -= 1
            If c.IsOp("(") Then d += 1
            If c.IsOp(")") Then d -= 1
            st.Add(c) : i += 1
        End While
        Return New Stmt With {.Kind = "simple", .Toks = st}
    End Function

#End Region

#Region " Rewriting "

    ' Index of the ")" matching the "(" at position open.
    Public Function MatchParen(t As List(Of Tok), open As Integer) As Integer
        Dim d = 0
        For k = open To t.Count - 1
            If t(k).IsOp("(") Then d += 1
            If t(k).IsOp(")") Then
                d -= 1
                If d = 0 Then Return k
            End If
        Next
        Return t.Count - 1
    End Function

    Private Function IsCall(t As List(Of Tok), k As Integer) As Boolean
        Return t(k).Kind = TK.Word AndAlso k + 1 < t.Count AndAlso t(k + 1).IsOp("(")
    End Function

    Private ReadOnly Renames As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"ISNULL", "ifnull"}, {"GETDATE", "isogetdate"}, {"ISOGETDATE", "isogetdate"}, {"GETUTCDATE", "tsql_getutcdate"},
        {"CURRENT_TIMESTAMP", "isogetdate"}, {"SYSDATETIME", "isogetdate"},
        {"LEN", "tsql_len"}, {"CHARINDEX", "tsql_charindex"}, {"LEFT", "tsql_left"}, {"RIGHT", "tsql_right"},
        {"YEAR", "tsql_year"}, {"MONTH", "tsql_month"}, {"DAY", "tsql_day"}, {"NEWID", "tsql_newid"},
        {"SPACE", "tsql_space"}, {"REPLICATE", "tsql_replicate"}, {"ISNUMERIC", "tsql_isnumeric"},
        {"DATALENGTH", "length"}, {"SCOPE_IDENTITY", "last_insert_rowid"}, {"CEILING", "tsql_ceiling"},
        {"FLOOR", "tsql_floor"}, {"STR", "tsql_str"}, {"ISDATE", "tsql_isdate"}, {"PATINDEX", "tsql_patindex"},
        {"SUBSTRING", "tsql_substring"}, {"ROUND", "tsql_round"}, {"POWER", "tsql_power"}, {"SQUARE", "tsql_square"},
        {"SQRT", "tsql_sqrt"}, {"DATEADD", "tsql_dateadd"}, {"DATEDIFF", "tsql_datediff"},
        {"HASHBYTES", "tsql_hashbytes"},
        {"DATEPART", "tsql_datepart"}, {"DATENAME", "tsql_datename"}, {"ASCII", "unicode"}, {"NCHAR", "char"}}

    Private ReadOnly Catalog As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"INFORMATION_SCHEMA.TABLES", "information_schema_tables"}, {"INFORMATION_SCHEMA.COLUMNS", "information_schema_columns"},
        {"INFORMATION_SCHEMA.VIEWS", "information_schema_views"}, {"INFORMATION_SCHEMA.ROUTINES", "information_schema_routines"},
        {"sys.tables", "sys_tables"}, {"sys.columns", "sys_columns"}, {"sys.objects", "sys_objects"},
        {"sys.views", "sys_views"}, {"sys.indexes", "sys_indexes"}, {"sys.types", "sys_types"},
        {"sys.triggers", "sys_triggers"}}

    Private ReadOnly DateLiteral As New Regex("^(\d{4})-(\d{1,2})-(\d{1,2})(?:[ T](\d{1,2}):(\d{2})(?::(\d{2})(?:\.(\d{1,3}))?)?)?$")

    ' Rewrites the tokens of one plain statement. isString tells whether a column name or @parameter holds text.
    Public Function Rewrite(src As List(Of Tok), isString As Func(Of Tok, Boolean), Optional isDate As Func(Of Tok, Boolean) = Nothing) As List(Of Tok)
        If isDate Is Nothing Then isDate = Function(x) False
        Dim t As New List(Of Tok)(src)
        Dim k = 0
        ' Names: dbo. prefixes, catalog views, date literals, @@ variables, table hints.
        While k < t.Count
            Dim c = t(k)
            If c.IsName AndAlso k + 1 < t.Count AndAlso t(k + 1).IsOp(".") AndAlso String.Equals(c.Text, "dbo", StringComparison.OrdinalIgnoreCase) Then
                t.RemoveRange(k, 2) : Continue While
            End If
            If c.IsName AndAlso k + 2 < t.Count AndAlso t(k + 1).IsOp(".") AndAlso t(k + 2).IsName AndAlso Catalog.ContainsKey(c.Text & "." & t(k + 2).Text) Then
                t(k) = New Tok(TK.Word, Catalog(c.Text & "." & t(k + 2).Text))
                t.RemoveRange(k + 1, 2)
            End If
            If c.Kind = TK.Str Then
                Dim m = DateLiteral.Match(c.Text)
                If m.Success Then t(k) = New Tok(TK.Str, CanonicalDate(c.Text))
            End If
            If c.Kind = TK.Var AndAlso c.Text.StartsWith("@@") Then
                Select Case c.Text.ToUpperInvariant()
                    Case "@@IDENTITY" : t(k) = New Tok(TK.Word, "last_insert_rowid()")
                    Case "@@ROWCOUNT" : t(k) = New Tok(TK.Word, "changes()")
                    ' @@TRANCOUNT and @@ERROR are the fixed number 0 here, even inside a
                    ' transaction or after a failed statement. SQL Server gives the count of open
                    ' transactions and the error number of the last statement.
                    Case "@@TRANCOUNT" : t(k) = New Tok(TK.Word, "0")
                    Case "@@ERROR" : t(k) = New Tok(TK.Word, "0")
                    ' @@VERSION and @@SERVERNAME become fixed strings here, not the running
                    ' server's own build description and name.
                    Case "@@VERSION" : t(k) = New Tok(TK.Str, "Microsoft SQL Server 2012 (stand-in on SQLite)")
                    Case "@@SERVERNAME" : t(k) = New Tok(TK.Str, "SQLSTANDIN")
                End Select
            End If
            If c.IsWord("WITH") AndAlso k + 2 < t.Count AndAlso t(k + 1).IsOp("(") AndAlso t(k + 2).IsWord("NOLOCK", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST", "TABLOCK") Then
                t.RemoveRange(k, MatchParen(t, k + 1) - k + 1) : Continue While
            End If
            If c.IsWord("CURRENT_TIMESTAMP") AndAlso Not (k + 1 < t.Count AndAlso t(k + 1).IsOp("(")) Then
                t(k) = New Tok(TK.Word, "isogetdate()")
            End If
            k += 1
        End While

        ' Functions.
        k = 0
        While k < t.Count
            If IsCall(t, k) Then
                Dim name = t(k).Text.ToUpperInvariant()
                Dim close = MatchParen(t, k + 1)
                Select Case name
                    Case "DATEADD", "DATEDIFF", "DATEPART", "DATENAME"
                        If t(k + 2).IsName Then t(k + 2) = New Tok(TK.Str, t(k + 2).Text.ToLowerInvariant())
                        t(k) = New Tok(TK.Word, Renames(name))
                    Case "CONVERT", "TRY_CONVERT"
                        ' CONVERT(type, expr [, style]) -> tsql_convert('type', expr, style)
                        Dim comma = k + 3
                        While comma < close AndAlso Not t(comma).IsOp(",") : comma += 1 : End While
                        Dim typeText = String.Join("", t.GetRange(k + 2, comma - k - 2).Select(Function(x) x.Text))
                        t.RemoveRange(k + 2, comma - k - 2)
                        t.Insert(k + 2, New Tok(TK.Str, typeText))
                        t(k) = New Tok(TK.Word, "tsql_convert")
                    Case "CAST", "TRY_CAST"
                        ' CAST(expr AS type) -> tsql_convert('type', expr)
                        Dim d = 0, asAt = -1
                        For j = k + 2 To close - 1
                            If t(j).IsOp("(") Then d += 1
                            If t(j).IsOp(")") Then d -= 1
                            If d = 0 AndAlso t(j).IsWord("AS") Then asAt = j
                        Next
                        If asAt > 0 Then
                            Dim typeText = String.Join("", t.GetRange(asAt + 1, close - asAt - 1).Select(Function(x) x.Text))
                            Dim expr = t.GetRange(k + 2, asAt - k - 2)
                            t.RemoveRange(k + 2, close - k - 2)
                            t.InsertRange(k + 2, New Tok() {New Tok(TK.Str, typeText), New Tok(TK.Op, ",")})
                            t.InsertRange(k + 4, expr)
                            t(k) = New Tok(TK.Word, "tsql_convert")
                        End If
                    Case "IDENT_CURRENT"
                        Dim arg = t.GetRange(k + 2, close - k - 2)
                        t.RemoveRange(k, close - k + 1)
                        Dim repl = Tokenize("(SELECT seq FROM sqlite_sequence WHERE lower(name) = lower(tsql_objname(")
                        repl.AddRange(arg)
                        repl.AddRange(Tokenize(")))"))
                        t.InsertRange(k, repl)
                    Case "OBJECT_ID"
                        Dim argEnd = k + 2
                        While argEnd < close AndAlso Not t(argEnd).IsOp(",") : argEnd += 1 : End While
                        Dim arg = t.GetRange(k + 2, argEnd - k - 2)
                        t.RemoveRange(k, close - k + 1)
                        Dim repl = Tokenize("(SELECT rowid FROM sqlite_master WHERE lower(name) = lower(tsql_objname(")
                        repl.AddRange(arg)
                        repl.AddRange(Tokenize(")))"))
                        t.InsertRange(k, repl)
                    Case Else
                        If Renames.ContainsKey(name) AndAlso Not (k > 0 AndAlso t(k - 1).IsOp(".")) Then t(k) = New Tok(TK.Word, Renames(name))
                End Select
            End If
            k += 1
        End While

        ' TOP n -> LIMIT n at the end of that SELECT.
        k = 0
        While k < t.Count
            If t(k).IsWord("TOP") AndAlso k > 0 AndAlso t(k - 1).IsWord("SELECT", "DISTINCT", "ALL") Then
                Dim countToks As List(Of Tok)
                Dim last As Integer
                If t(k + 1).IsOp("(") Then
                    last = MatchParen(t, k + 1)
                    countToks = t.GetRange(k + 1, last - k)
                Else
                    last = k + 1
                    countToks = New List(Of Tok) From {t(k + 1)}
                End If
                ' With PERCENT the whole TOP clause is removed and no LIMIT is added, so every row
                ' comes back. SQL Server returns only that percentage of the rows.
                Dim percent = last + 1 < t.Count AndAlso t(last + 1).IsWord("PERCENT")
                If percent Then last += 1
                ' WITH TIES is dropped, so the LIMIT stops at exactly n rows. SQL Server also
                ' returns the rows that tie with the last one on the ORDER BY.
                If last + 2 < t.Count AndAlso t(last + 1).IsWord("WITH") AndAlso t(last + 2).IsWord("TIES") Then last += 2
                t.RemoveRange(k, last - k + 1)
                If Not percent Then
                    Dim d = 0, j = k
                    While j < t.Count
                        If t(j).IsOp("(") Then d += 1
                        If t(j).IsOp(")") Then
                            If d = 0 Then Exit While
                            d -= 1
                        End If
                        If d = 0 AndAlso t(j).IsWord("UNION", "EXCEPT", "INTERSECT") Then Exit While
                        j += 1
                    End While
                    t.Insert(j, New Tok(TK.Word, "LIMIT"))
                    t.InsertRange(j + 1, countToks)
                    ' A part of a UNION with its own TOP: SQLite takes LIMIT only on the whole compound, so the part
                    ' becomes SELECT * FROM (part).
                    Dim sel = k - 1
                    If t(sel).IsWord("DISTINCT", "ALL") Then sel -= 1
                    Dim after = j + 1 + countToks.Count
                    If (after < t.Count AndAlso t(after).IsWord("UNION", "EXCEPT", "INTERSECT")) OrElse
                       (sel > 0 AndAlso t(sel - 1).IsWord("UNION", "ALL", "EXCEPT", "INTERSECT")) Then
                        t.Insert(after, New Tok(TK.Op, ")"))
                        t.InsertRange(sel, Tokenize("SELECT * FROM ("))
                        k += 4
                    End If
                End If
                Continue While
            End If
            k += 1
        End While

        ' DELETE t WHERE ... -> DELETE FROM t; INSERT t -> INSERT INTO t.
        If t.Count > 1 AndAlso t(0).IsWord("DELETE") AndAlso Not t(1).IsWord("FROM") Then t.Insert(1, New Tok(TK.Word, "FROM"))
        If t.Count > 1 AndAlso t(0).IsWord("INSERT") AndAlso Not t(1).IsWord("INTO") Then t.Insert(1, New Tok(TK.Word, "INTO"))

        ' Datetime arithmetic: d + n, d - n (days), DataDate + DataTime -> tsql_dtadd / tsql_dtsub.
        k = 1
        While k < t.Count - 1
            If (t(k).IsOp("+") OrElse t(k).IsOp("-")) AndAlso IsOperandEnd(t(k - 1)) Then
                Dim lStart = OperandStart(t, k - 1), rEnd = OperandEnd(t, k + 1)
                If IsDateOperand(t, lStart, k - 1, isDate) OrElse (t(k).IsOp("+") AndAlso IsDateOperand(t, k + 1, rEnd, isDate)) Then
                    k = OperatorToCall(t, lStart, k, rEnd, If(t(k).IsOp("+"), "tsql_dtadd", "tsql_dtsub"))
                    Continue While
                End If
            End If
            k += 1
        End While

        ' A date written another way, compared with a datetime column: SQL Server converts it to datetime.
        For k = 1 To t.Count - 1
            If t(k).Kind = TK.Str AndAlso Not DateLiteral.IsMatch(t(k).Text) AndAlso (t(k - 1).Kind = TK.Op OrElse t(k - 1).IsWord("BETWEEN", "AND")) AndAlso
                Enumerable.Range(Math.Max(0, k - 4), Math.Min(4, k)).Any(Function(j) t(j).IsName AndAlso isDate(t(j))) Then
                ' A string that ToDate rejects with a SqlError stays as text and no error is
                ' raised. SQL Server fails such a comparison with a conversion error.
                Try
                    t(k) = New Tok(TK.Str, DateStr(ToDate(t(k).Text)))
                Catch ex As SqlError
                End Try
            End If
        Next

        ' INSERT INTO t (cols) VALUES ('...'): a date written another way, into a datetime column, is stored as a datetime.
        If t.Count > 4 AndAlso t(0).IsWord("INSERT") Then
            Dim open = t.FindIndex(Function(x) x.IsOp("("))
            Dim vals = t.FindIndex(Function(x) x.IsWord("VALUES"))
            If open > 0 AndAlso vals > open AndAlso vals + 1 < t.Count AndAlso t(vals + 1).IsOp("(") Then
                Dim cols = t.GetRange(open + 1, MatchParen(t, open) - open - 1).Where(Function(x) Not x.IsOp(",")).ToList()
                ' The column as the target table declares it (a name may be a datetime in one table and text in another).
                Dim target = t(If(t(1).IsWord("INTO"), 2, 1)).Text.Trim("["c, "]"c, """"c) & "."
                Dim col = 0, d = 0
                For j = vals + 2 To t.Count - 1
                    If t(j).IsOp("(") Then d += 1
                    If t(j).IsOp(")") Then
                        If d = 0 Then Exit For
                        d -= 1
                    End If
                    If d = 0 AndAlso t(j).IsOp(",") Then col += 1
                    If d = 0 AndAlso t(j).Kind = TK.Str AndAlso col < cols.Count AndAlso isDate(New Tok(TK.Word, target & cols(col).Text.Trim("["c, "]"c, """"c))) AndAlso Not DateLiteral.IsMatch(t(j).Text) Then
                        ' As in the comparison case, a value that ToDate rejects is stored as
                        ' written rather than failing the insert as SQL Server does.
                        Try
                            t(j) = New Tok(TK.Str, DateStr(ToDate(t(j).Text)))
                        Catch ex As SqlError
                        End Try
                    End If
                Next
            End If
        End If

        ' '+' where one side is binary (HASHBYTES, CONVERT to VARBINARY) -> tsql_binconcat(a, b).
        k = 1
        While k < t.Count - 1
            If t(k).IsOp("+") AndAlso IsOperandEnd(t(k - 1)) Then
                Dim lStart = OperandStart(t, k - 1), rEnd = OperandEnd(t, k + 1)
                If IsBinaryOperand(t, lStart) OrElse IsBinaryOperand(t, k + 1) Then
                    k = OperatorToCall(t, lStart, k, rEnd, "tsql_binconcat")
                    Continue While
                End If
            End If
            k += 1
        End While

        ' '+' between strings -> '||'.
        Dim changed = True
        Dim stringy As New HashSet(Of Integer)
        For k = 1 To t.Count - 2
            If t(k).IsOp("+") AndAlso IsOperandEnd(t(k - 1)) Then
                If IsStringOperand(t, OperandStart(t, k - 1), k - 1, isString) OrElse IsStringOperand(t, k + 1, OperandEnd(t, k + 1), isString) Then stringy.Add(k)
            End If
        Next
        While changed
            changed = False
            For k = 1 To t.Count - 2
                If t(k).IsOp("+") AndAlso Not stringy.Contains(k) AndAlso IsOperandEnd(t(k - 1)) Then
                    Dim rEnd = OperandEnd(t, k + 1)
                    Dim lStart = OperandStart(t, k - 1)
                    If (rEnd + 1 < t.Count AndAlso stringy.Contains(rEnd + 1)) OrElse (lStart - 1 > 0 AndAlso stringy.Contains(lStart - 1)) Then
                        stringy.Add(k) : changed = True
                    End If
                End If
            Next
        End While
        For Each s In stringy
            t(s) = New Tok(TK.Op, "||")
        Next
        ' CROSS APPLY over the flowsheet's list-splitting table functions (created by FlowsheetBuilder, skipped here)
        ' -> a join on the rows whose ID is an item of the comma-separated list.
        For k = t.Count - 4 To 0 Step -1
            If t(k).IsWord("CROSS") AndAlso t(k + 1).IsWord("APPLY") AndAlso ListFunctions.ContainsKey(t(k + 2).Text) AndAlso t(k + 3).IsOp("(") Then
                Dim close = MatchParen(t, k + 3)
                Dim comma = k + 4, d = 0
                While Not (d = 0 AndAlso t(comma).IsOp(","))
                    If t(comma).IsOp("(") Then d += 1
                    If t(comma).IsOp(")") Then d -= 1
                    comma += 1
                End While
                Dim aliasAt = If(t(close + 1).IsWord("AS"), close + 2, close + 1)
                Dim sql = String.Format(ListFunctions(t(k + 2).Text), t(aliasAt).ToString(), Join(t.GetRange(k + 4, comma - k - 4)), Join(t.GetRange(comma + 1, close - comma - 1)))
                t.RemoveRange(k, aliasAt - k + 1)
                t.InsertRange(k, Tokenize(sql))
            End If
        Next
        Return t
    End Function

    ' {0} the alias, {1} the first argument, {2} the list.
    Private ReadOnly ListFunctions As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"BuildNrsChildTable", "JOIN (SELECT NursingFlowsheetCodeID AS FSCodeID, Code AS FSCode, CodeDescription AS FSDescription, CodeType AS FSCodeType FROM NursingFlowSheetCodes) AS {0} " &
                               "ON {0}.FSCodeType = {1} AND ',' || replace({2}, ' ', '') || ',' LIKE '%,' || {0}.FSCodeID || ',%'"},
        {"BuildNrsIVMedicationsChildTable", "JOIN (SELECT InfantMedications.OrgID AS FSOrgID, InfantMedications.MedicationGivenID, MedicationCodes.MedicationCodeID, MedicationCodes.BrandName, MedicationCodes.GenericName " &
                               "FROM InfantMedications LEFT JOIN MedicationCodes ON InfantMedications.MedicationCodeID = MedicationCodes.MedicationCodeID) AS {0} " &
                               "ON {0}.FSOrgID = {1} AND ',' || replace({2}, ' ', '') || ',' LIKE '%,' || CAST({0}.MedicationGivenID AS INTEGER) || ',%'"}}

    Private Function IsOperandEnd(p As Tok) As Boolean
        Return p.IsOp(")") OrElse p.Kind = TK.Str OrElse p.Kind = TK.Num OrElse p.Kind = TK.Var OrElse p.Kind = TK.Ident OrElse
            (p.Kind = TK.Word AndAlso Not p.IsWord("SELECT", "WHERE", "AND", "OR", "NOT", "THEN", "ELSE", "WHEN", "ON", "SET", "VALUES", "RETURN", "IN", "LIKE", "IS", "AS"))
    End Function

    ' First token of the operand that ends at e.
    Private Function OperandStart(t As List(Of Tok), e As Integer) As Integer
        Dim s = e
        If t(e).IsOp(")") Then
            Dim d = 0
            For j = e To 0 Step -1
                If t(j).IsOp(")") Then d += 1
                If t(j).IsOp("(") Then
                    d -= 1
                    If d = 0 Then s = j : Exit For
                End If
            Next
            If s > 0 AndAlso t(s - 1).Kind = TK.Word Then s -= 1
        End If
        While s >= 2 AndAlso t(s - 1).IsOp(".") AndAlso t(s - 2).IsName
            s -= 2
        End While
        Return s
    End Function

    ' Last token of the operand that starts at s.
    Private Function OperandEnd(t As List(Of Tok), s As Integer) As Integer
        If s >= t.Count Then Return t.Count - 1
        If t(s).IsOp("(") Then Return MatchParen(t, s)
        If IsCall(t, s) Then Return MatchParen(t, s + 1)
        Dim e = s
        While e + 2 < t.Count AndAlso t(e + 1).IsOp(".") AndAlso t(e + 2).IsName
            e += 2
        End While
        Return e
    End Function

    Private ReadOnly StringFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "ltrim", "rtrim", "trim", "upper", "lower", "substr", "tsql_substring", "replace", "tsql_left", "tsql_right", "tsql_space",
        "tsql_replicate", "char", "tsql_str", "tsql_datename", "tsql_newid"}

    Private ReadOnly DateFunctions As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "isogetdate", "tsql_getutcdate", "tsql_dateadd", "tsql_dtadd", "tsql_dtsub"}

    ''' <summary>Replaces the operands lStart..rEnd around the operator at k by fn(left, right); returns the index after fn's name.</summary>
    Private Function OperatorToCall(t As List(Of Tok), lStart As Integer, k As Integer, rEnd As Integer, fn As String) As Integer
        Dim callToks As New List(Of Tok) From {New Tok(TK.Word, fn), New Tok(TK.Op, "(")}
        callToks.AddRange(t.GetRange(lStart, k - lStart))
        callToks.Add(New Tok(TK.Op, ","))
        callToks.AddRange(t.GetRange(k + 1, rEnd - k))
        callToks.Add(New Tok(TK.Op, ")"))
        t.RemoveRange(lStart, rEnd - lStart + 1)
        t.InsertRange(lStart, callToks)
        Return lStart + 1
    End Function

    Private Function IsDateOperand(t As List(Of Tok), s As Integer, e As Integer, isDate As Func(Of Tok, Boolean)) As Boolean
        If s < 0 OrElse e >= t.Count OrElse s > e Then Return False
        Dim f = t(s)
        If f.Kind = TK.Var Then Return isDate(f)
        If IsCall(t, s) Then
            If DateFunctions.Contains(f.Text) Then Return True
            If f.IsWord("tsql_convert") AndAlso t(s + 2).Kind = TK.Str Then Return t(s + 2).Text.ToLowerInvariant().Contains("date")
            Return False
        End If
        If f.IsOp("(") Then Return IsDateOperand(t, s + 1, OperandEnd(t, s + 1), isDate)
        If t(e).IsName AndAlso Not IsCall(t, e) Then Return isDate(t(e))
        Return False
    End Function

    Private Function IsBinaryOperand(t As List(Of Tok), s As Integer) As Boolean
        If s < 0 OrElse s >= t.Count OrElse Not IsCall(t, s) Then Return False
        If t(s).IsWord("tsql_hashbytes", "tsql_binconcat") Then Return True
        If t(s).IsWord("tsql_convert") Then Return t(s + 2).Text.ToLowerInvariant().Contains("binary")
        Return t(s).IsWord("ifnull") AndAlso IsBinaryOperand(t, s + 2)
    End Function

    Private Function IsStringOperand(t As List(Of Tok), s As Integer, e As Integer, isString As Func(Of Tok, Boolean)) As Boolean
        If s < 0 OrElse e >= t.Count OrElse s > e Then Return False
        Dim f = t(s)
        If f.Kind = TK.Str Then Return True
        If f.Kind = TK.Var Then Return isString(f)
        If IsCall(t, s) Then
            Dim n = f.Text
            If StringFunctions.Contains(n) Then Return True
            If n.Equals("tsql_convert", StringComparison.OrdinalIgnoreCase) Then
                Dim ty = t(s + 2).Text.ToLowerInvariant()
                Return ty.Contains("char") OrElse ty.Contains("text")
            End If
            If n.Equals("ifnull", StringComparison.OrdinalIgnoreCase) OrElse n.Equals("coalesce", StringComparison.OrdinalIgnoreCase) Then
                Return IsStringOperand(t, s + 2, OperandEnd(t, s + 2), isString) OrElse t.GetRange(s + 2, e - s - 2).Any(Function(x) x.Kind = TK.Str)
            End If
            Return False
        End If
        If f.IsOp("(") Then
            For j = s + 1 To e - 1
                If t(j).IsOp("+") OrElse t(j).IsOp("||") Then
                    Return IsStringOperand(t, s + 1, j - 1, isString) OrElse t(j).IsOp("||")
                End If
            Next
            Return IsStringOperand(t, s + 1, e - 1, isString)
        End If
        If t(e).IsName Then Return isString(t(e))
        Return False
    End Function

    ' The types of the SELECT list items that are a CONVERT/CAST, by position (Nothing where unknown); given isDate,
    ' also "datetime" for an item that is a date expression (a date column, date function, or MIN/MAX of one).
    Public Function SelectTypeHints(t As List(Of Tok), Optional isDate As Func(Of Tok, Boolean) = Nothing) As List(Of String)
        Dim hints As New List(Of String)
        If t.Count = 0 OrElse Not t(0).IsWord("SELECT") Then Return hints
        Dim k = 1
        If k < t.Count AndAlso t(k).IsWord("DISTINCT", "ALL") Then k += 1
        ' SELECT * FROM (SELECT ...): the inner list's types.
        If k + 3 < t.Count AndAlso t(k).IsOp("*") AndAlso t(k + 1).IsWord("FROM") AndAlso t(k + 2).IsOp("(") AndAlso t(k + 3).IsWord("SELECT") Then
            Return SelectTypeHints(t.GetRange(k + 3, MatchParen(t, k + 2) - k - 3), isDate)
        End If
        Dim start = k, d = 0
        While k <= t.Count
            Dim atEnd = k = t.Count OrElse (d = 0 AndAlso (t(k).IsOp(",") OrElse t(k).IsWord("FROM", "LIMIT", "UNION", "WHERE", "ORDER", "INTO")))
            If atEnd Then
                Dim hint As String = Nothing
                If k - start >= 4 AndAlso t(start).IsWord("tsql_convert") AndAlso t(start + 2).Kind = TK.Str Then
                    Dim close = MatchParen(t, start + 1)
                    If close = k - 1 OrElse (close < k - 1 AndAlso (t(close + 1).IsWord("AS") OrElse close + 2 = k)) Then hint = t(start + 2).Text
                End If
                Dim e = If(k - start >= 3 AndAlso t(k - 2).IsWord("AS"), k - 3, k - 1)
                If hint Is Nothing AndAlso isDate IsNot Nothing AndAlso e >= start Then
                    If t(start).IsWord("MIN", "MAX") AndAlso IsCall(t, start) AndAlso MatchParen(t, start + 1) = e Then
                        If IsDateOperand(t, start + 2, e - 1, isDate) Then hint = "datetime"
                    ElseIf IsDateOperand(t, start, e, isDate) Then
                        hint = "datetime"
                    End If
                End If
                hints.Add(hint)
                If k = t.Count OrElse Not t(k).IsOp(",") Then Exit While
                start = k + 1
            Else
                If t(k).IsOp("(") Then d += 1
                If t(k).IsOp(")") Then d -= 1
            End If
            k += 1
        End While
        Return hints
    End Function

    Public Function CanonicalDate(s As String) As String
        Dim m = DateLiteral.Match(s)
        If Not m.Success Then Return s
        Dim g = Function(i As Integer) If(m.Groups(i).Success, CInt(m.Groups(i).Value), 0)
        Dim ms = If(m.Groups(7).Success, CInt(m.Groups(7).Value.PadRight(3, "0"c)), 0)
        Try
            Return DateStr(New Date(g(1), g(2), g(3), g(4), g(5), g(6), ms))
        Catch ex As ArgumentException
            Return s
        End Try
    End Function

#End Region

#Region " Tables "

    Private ReadOnly StringTypes As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "char", "varchar", "nchar", "nvarchar", "text", "ntext", "sysname", "uniqueidentifier", "xml"}

    ' CREATE TABLE in T-SQL -> SQLite: IDENTITY -> INTEGER PRIMARY KEY AUTOINCREMENT, text columns compare
    ' without case (as SQL Server's default collation does), (max) lengths, storage clauses dropped.
    Public Function RewriteCreateTable(t As List(Of Tok)) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim open = t.FindIndex(Function(x) x.IsOp("("))
        If open < 0 Then Return t
        Dim close = MatchParen(t, open)
        r.AddRange(t.GetRange(0, open + 1))
        ' Split the body at top-level commas.
        Dim parts As New List(Of List(Of Tok))
        Dim cur As New List(Of Tok)
        Dim d = 0
        For k = open + 1 To close - 1
            If t(k).IsOp("(") Then d += 1
            If t(k).IsOp(")") Then d -= 1
            If d = 0 AndAlso t(k).IsOp(",") Then
                parts.Add(cur) : cur = New List(Of Tok)
            Else
                cur.Add(t(k))
            End If
        Next
        If cur.Count > 0 Then parts.Add(cur)
        Dim hasIdentity = parts.Any(Function(p) p.Any(Function(x) x.IsWord("IDENTITY")))
        Dim outParts As New List(Of List(Of Tok))
        For Each p In parts
            outParts.Add(ColumnDef(p, hasIdentity))
        Next
        For k = 0 To outParts.Count - 1
            If k > 0 Then r.Add(New Tok(TK.Op, ","))
            r.AddRange(outParts(k))
        Next
        r.Add(New Tok(TK.Op, ")"))
        Return r
    End Function

    ' One column definition or table constraint.
    Public Function ColumnDef(p As List(Of Tok), hasIdentity As Boolean) As List(Of Tok)
        Dim o As New List(Of Tok)
        Dim isConstraint = p.Count > 0 AndAlso p(0).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX")
        Dim identity = p.Any(Function(x) x.IsWord("IDENTITY"))
        Dim k = 0
        While k < p.Count
            Dim c = p(k)
            If c.IsWord("CLUSTERED", "NONCLUSTERED", "ROWGUIDCOL", "ASC", "DESC") AndAlso Not isConstraint Then k += 1 : Continue While
            If c.IsWord("CLUSTERED", "NONCLUSTERED", "PERSISTED") Then k += 1 : Continue While
            If k = 1 AndAlso c.Kind = TK.Ident Then c = New Tok(TK.Word, c.Text)
            If c.IsWord("NOT") AndAlso k + 2 < p.Count AndAlso p(k + 1).IsWord("FOR") Then k += 3 : Continue While
            If c.IsWord("WITH") AndAlso k + 1 < p.Count AndAlso p(k + 1).IsOp("(") Then k = MatchParen(p, k + 1) + 1 : Continue While
            If c.IsWord("ON") AndAlso k + 1 < p.Count AndAlso p(k + 1).IsName AndAlso Not p(k + 1).IsWord("DELETE", "UPDATE") Then k += 2 : Continue While
            If c.IsWord("IDENTITY") Then
                ' The type before it becomes INTEGER.
                For j = o.Count - 1 To 1 Step -1
                    If o(j).Kind = TK.Word AndAlso Not o(j).IsOp(")") Then o(j) = New Tok(TK.Word, "INTEGER") : o.RemoveRange(j + 1, o.Count - j - 1) : Exit For
                Next
                o.Add(New Tok(TK.Word, "PRIMARY KEY AUTOINCREMENT"))
                k += 1
                ' The IDENTITY seed and increment in parentheses are skipped. New keys therefore
                ' follow SQLite's AUTOINCREMENT rowids instead of starting at the seed and
                ' stepping by the increment as in SQL Server.
                If k < p.Count AndAlso p(k).IsOp("(") Then k = MatchParen(p, k) + 1
                Continue While
            End If
            If c.IsWord("PRIMARY") AndAlso k + 1 < p.Count AndAlso p(k + 1).IsWord("KEY") Then
                If identity Then k += 2 : Continue While
                ' In a table with an IDENTITY column, any other PRIMARY KEY becomes UNIQUE. Unlike
                ' SQL Server's primary key, this does not by itself make its columns NOT NULL, and
                ' it lets several rows hold NULL there.
                If hasIdentity Then o.Add(New Tok(TK.Word, "UNIQUE")) : k += 2 : Continue While
            End If
            If c.IsWord("DEFAULT") AndAlso k + 1 < p.Count AndAlso Not p(k + 1).IsOp("(") AndAlso p(k + 1).Kind = TK.Word AndAlso k + 2 < p.Count AndAlso p(k + 2).IsOp("(") Then
                Dim e = MatchParen(p, k + 2)
                o.Add(c) : o.Add(New Tok(TK.Op, "("))
                o.AddRange(p.GetRange(k + 1, e - k))
                o.Add(New Tok(TK.Op, ")"))
                k = e + 1
                Continue While
            End If
            o.Add(c)
            If Not isConstraint AndAlso k = 1 AndAlso c.IsName AndAlso StringTypes.Contains(c.Text) Then
                Dim size As Tok = Nothing
                If k + 1 < p.Count AndAlso p(k + 1).IsOp("(") Then
                    Dim e = MatchParen(p, k + 1)
                    For j = k + 1 To e
                        o.Add(If(p(j).IsWord("MAX"), New Tok(TK.Num, "-1"), p(j)))
                    Next
                    If p(k + 2).Kind = TK.Num Then size = p(k + 2)
                    k = e
                End If
                o.Add(New Tok(TK.Word, "COLLATE NOCASE"))
                ' A longer value is refused, as SQL Server refuses it (trailing blanks aside). A datetime (kept here as
                ' its text) is not: SQL Server converts it to the column's length.
                If size IsNot Nothing Then
                    o.AddRange(Tokenize("CHECK (length(rtrim("))
                    o.Add(p(0))
                    o.AddRange(Tokenize(", ' ')) <= " & size.Text & " OR coalesce(julianday("))
                    o.Add(p(0))
                    o.AddRange(Tokenize("), 0) > 0)"))
                End If
            ElseIf Not isConstraint AndAlso k = 1 AndAlso k + 2 < p.Count AndAlso p(k + 1).IsOp("(") AndAlso p(k + 2).IsWord("MAX") Then
                o.Add(p(k + 1)) : o.Add(New Tok(TK.Num, "-1")) : k += 2
            End If
            k += 1
        End While
        Return o
    End Function

#End Region

End Module
