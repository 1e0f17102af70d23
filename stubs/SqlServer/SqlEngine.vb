' Stand-in for Microsoft SQL Server: runs one connection's T-SQL batches on a SQLite database file.
Imports System.Data
Imports System.Text.RegularExpressions
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

Public Class SqlError
    Inherits Exception
    Public ReadOnly Number As Integer
    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

Public Enum ColKind
    NVarChar
    Int
    BigInt
    SmallInt
    TinyInt
    Bit
    Float
    Real
    [Decimal]
    Money
    DateTime
    Guid
    VarBinary
End Enum

Public Class ColInfo
    Public Name As String
    Public Kind As ColKind
    Public MaxLen As Integer = 4000  ' characters or bytes; -1 = max
    Public Precision As Integer = 18
    Public Scale As Integer
    Public Table As String = ""
    Public BaseColumn As String = ""
    Public IsKey As Boolean
    Public IsIdentity As Boolean
    Public IsComputed As Boolean
    Public NotNull As Boolean
End Class

Public Class StmtResult
    Public Columns As List(Of ColInfo)
    Public Rows As New List(Of Object())
    Public RowCount As Long
    Public CurCmd As Integer
    Public Counted As Boolean
    Public Browse As Boolean
End Class

Public Class SqlEngine

    Private ReadOnly cn As SqliteConnection
    Private ReadOnly dbName As String
    Public NoCount As Boolean
    ' SQLSTANDIN_LOG=1 prints each statement as it is handed to SQLite.
    Private Shared ReadOnly LogSql As Boolean = Environment.GetEnvironmentVariable("SQLSTANDIN_LOG") = "1"
    Private fmtOnly As Boolean
    Private browse As Boolean
    Private tranDepth As Integer
    Public TranId As Long
    Private schemaVersion As Long = -1
    ' Column name -> declared type, over all tables (for '+' between strings).
    Private stringColumns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Private dateColumns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    ' "table.column" -> declared type.
    Private declaredTypes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    ' "table.column" of computed columns.
    Private computedColumns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    ' "table.column" of primary key columns.
    Private keyColumns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Private identityColumns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    ' "table.column" of NOT NULL and key columns.
    Private notNullColumns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(database As String, allowCreate As Boolean)
        dbName = database
        Dim file = Path.Combine(DataFolder, database & ".db")
        ' Database names compare without case, as SQL Server's do.
        Dim existing = Directory.GetFiles(DataFolder, "*.db").FirstOrDefault(Function(f) String.Equals(Path.GetFileName(f), database & ".db", StringComparison.OrdinalIgnoreCase))
        If existing IsNot Nothing Then file = existing
        If Not IO.File.Exists(file) AndAlso Not allowCreate Then
            Throw New SqlError(4060, "Cannot open database """ & database & """ requested by the login. The login failed.")
        End If
        cn = New SqliteConnection("Data Source=" & file & ";Version=3;")
        cn.Open()
        Exec("PRAGMA busy_timeout = 15000")
        Exec("PRAGMA case_sensitive_like = 0")
        For Each v In CatalogViews
            Exec(v)
        Next
    End Sub

    ''' <summary>
    ''' These views answer catalog queries from main.sqlite_master, and their answers differ from
    ''' SQL Server's in several ways. TABLE_CATALOG is always 'db' rather than the database's name,
    ''' and every schema is 'dbo'. Object ids are sqlite_master rowids. is_identity is 1 for any
    ''' integer primary key column. information_schema_routines lists one fixed function under two
    ''' spellings, whatever the database holds.
    ''' </summary>
    Private Shared ReadOnly CatalogViews As String() = {
        "CREATE TEMP VIEW sysobjects AS SELECT name COLLATE NOCASE AS name, rowid AS id, CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' ELSE 'K' END AS xtype, CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' ELSE 'K' END AS type, 0 AS parent_obj, 1 AS uid FROM main.sqlite_master WHERE name NOT LIKE 'sqlite_%'",
        "CREATE TEMP VIEW syscolumns AS SELECT m.rowid AS id, p.name COLLATE NOCASE AS name, p.cid + 1 AS colid, p.type AS type FROM main.sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type IN ('table','view')",
        "CREATE TEMP VIEW sys_objects AS SELECT name COLLATE NOCASE AS name, rowid AS object_id, CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' ELSE 'K' END AS type, CASE type WHEN 'table' THEN 'USER_TABLE' WHEN 'view' THEN 'VIEW' ELSE 'INDEX' END AS type_desc, 1 AS schema_id, 0 AS parent_object_id FROM main.sqlite_master WHERE name NOT LIKE 'sqlite_%'",
        "CREATE TEMP VIEW sys_tables AS SELECT name COLLATE NOCASE AS name, rowid AS object_id, 1 AS schema_id, 'U' AS type FROM main.sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite_%'",
        "CREATE TEMP VIEW sys_views AS SELECT name, rowid AS object_id, 1 AS schema_id FROM main.sqlite_master WHERE type = 'view'",
        "CREATE TEMP VIEW sys_columns AS SELECT m.rowid AS object_id, p.name COLLATE NOCASE AS name, p.cid + 1 AS column_id, p.type AS type_name, CASE WHEN p.pk > 0 AND lower(p.type) = 'integer' THEN 1 ELSE 0 END AS is_identity, 1 - p.""notnull"" AS is_nullable FROM main.sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type IN ('table','view')",
        "CREATE TEMP VIEW sys_indexes AS SELECT m.name AS name, t.rowid AS object_id, m.rowid AS index_id FROM main.sqlite_master m JOIN main.sqlite_master t ON t.name = m.tbl_name AND t.type = 'table' WHERE m.type = 'index'",
        "CREATE TEMP VIEW sys_triggers AS SELECT name COLLATE NOCASE AS name, rowid AS object_id, (SELECT t.rowid FROM main.sqlite_master t WHERE t.name = m.tbl_name AND t.type = 'table') AS parent_id, 'TR' AS type FROM main.sqlite_master m WHERE type = 'trigger'",
        "CREATE TEMP VIEW information_schema_tables AS SELECT 'db' AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name COLLATE NOCASE AS TABLE_NAME, CASE type WHEN 'view' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE FROM main.sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite_%'",
        "CREATE TEMP VIEW information_schema_views AS SELECT 'db' AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name COLLATE NOCASE AS TABLE_NAME, sql AS VIEW_DEFINITION FROM main.sqlite_master WHERE type = 'view'",
        "CREATE TEMP VIEW information_schema_routines AS SELECT 'isogetdate' AS ROUTINE_NAME, 'dbo' AS ROUTINE_SCHEMA, 'FUNCTION' AS ROUTINE_TYPE UNION ALL SELECT 'ISOGetDate', 'dbo', 'FUNCTION'",
        "CREATE TEMP VIEW information_schema_columns AS SELECT 'db' AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, m.name COLLATE NOCASE AS TABLE_NAME, p.name COLLATE NOCASE AS COLUMN_NAME, p.cid + 1 AS ORDINAL_POSITION, p.dflt_value AS COLUMN_DEFAULT, CASE p.""notnull"" WHEN 1 THEN 'NO' ELSE 'YES' END AS IS_NULLABLE, lower(trim(CASE WHEN instr(p.type, '(') > 0 THEN substr(p.type, 1, instr(p.type, '(') - 1) ELSE p.type END)) AS DATA_TYPE, CASE WHEN instr(p.type, '(') > 0 AND lower(p.type) LIKE '%char%' THEN CAST(substr(p.type, instr(p.type, '(') + 1) AS INTEGER) WHEN lower(p.type) LIKE '%text%' THEN 2147483647 ELSE NULL END AS CHARACTER_MAXIMUM_LENGTH FROM main.sqlite_master m JOIN pragma_table_info(m.name) p WHERE m.type IN ('table','view') AND m.name NOT LIKE 'sqlite_%'"}

    Public Sub Close()
        cn.Close()
    End Sub

    Private Sub Exec(sql As String)
        Using cmd As New SqliteCommand(sql, cn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Only a line holding GO alone, with an optional semicolon, splits the script; GO followed by
    ''' a repeat count, which sqlcmd accepts, is not taken as a separator here.
    ''' </summary>
    Public Shared Function SplitGo(script As String) As List(Of String)
        Return Regex.Split(script, "^\s*GO\s*;?\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase).Where(Function(s) s.Trim() <> "").ToList()
    End Function

#Region " Transactions "

    ' A pooled connection handed out again: session options off, an open transaction rolled back.
    Public Sub ResetSession()
        NoCount = False : fmtOnly = False : browse = False
        If tranDepth > 0 Then RollbackTran()
    End Sub

    Public Sub BeginTran()
        If tranDepth = 0 Then
            ' BEGIN IMMEDIATE takes SQLite's write lock on the whole database file as soon as the
            ' outermost transaction begins. Other connections' writes then wait up to the busy
            ' timeout, or fail. SQL Server locks rows or pages only as statements touch them.
            Exec("BEGIN IMMEDIATE")
            TranId += 1
        End If
        tranDepth += 1
    End Sub

    Public Sub CommitTran()
        If tranDepth = 0 Then Throw New SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        tranDepth -= 1
        If tranDepth = 0 Then Exec("COMMIT")
    End Sub

    Public Sub RollbackTran()
        If tranDepth = 0 Then Throw New SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        tranDepth = 0
        Exec("ROLLBACK")
    End Sub

#End Region

    Public Sub Execute(sql As String, params As Dictionary(Of String, Object), emit As Action(Of StmtResult))
        If params Is Nothing Then params = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        RefreshSchema()
        ' A failed batch leaves FMTONLY as it found it (a schema probe's closing SET FMTONLY OFF is not reached).
        Dim fmtOnlyBefore = fmtOnly
        Try
            For Each s In TSql.ParseBatch(TSql.Tokenize(sql))
                Run(s, params, emit)
            Next
        Catch ex As SqliteException
            fmtOnly = fmtOnlyBefore
            Throw Translate(ex)
        Catch
            fmtOnly = fmtOnlyBefore
            Throw
        End Try
    End Sub

    Private Sub RefreshSchema()
        Dim v As Long
        Using cmd As New SqliteCommand("PRAGMA schema_version", cn)
            v = CLng(cmd.ExecuteScalar())
        End Using
        If v = schemaVersion Then Return
        schemaVersion = v
        stringColumns.Clear()
        dateColumns.Clear()
        declaredTypes.Clear()
        computedColumns.Clear()
        keyColumns.Clear()
        identityColumns.Clear()
        notNullColumns.Clear()
        Using cmd As New SqliteCommand("SELECT p.name, p.type, m.name, p.hidden, p.pk, p.""notnull"", m.sql LIKE '%AUTOINCREMENT%' FROM main.sqlite_master m JOIN pragma_table_xinfo(m.name) p WHERE m.type = 'table'", cn)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    Dim ty = r.GetString(1).ToLowerInvariant()
                    declaredTypes(r.GetString(2) & "." & r.GetString(0)) = ty
                    If r.GetInt64(3) >= 2 Then computedColumns.Add(r.GetString(2) & "." & r.GetString(0))
                    If r.GetInt64(4) > 0 Then keyColumns.Add(r.GetString(2) & "." & r.GetString(0))
                    If r.GetInt64(4) > 0 AndAlso r.GetInt64(6) = 1 AndAlso ty = "integer" Then identityColumns.Add(r.GetString(2) & "." & r.GetString(0))
                    If r.GetInt64(4) > 0 OrElse r.GetInt64(5) > 0 Then notNullColumns.Add(r.GetString(2) & "." & r.GetString(0))
                    If IsDateType(ty) Then dateColumns.Add(r.GetString(0))
                    If IsStringType(ty) Then stringColumns.Add(r.GetString(0))
                End While
            End Using
        End Using
        ' A view's date expression columns (e.g. MIN(AdmitDate + AdmitTime) AS FirstInfantAdmitDateTime) are date columns too.
        Dim views As New List(Of String())
        Using cmd As New SqliteCommand("SELECT m.sql, (SELECT group_concat(p.name, ',') FROM pragma_table_info(m.name) p) FROM main.sqlite_master m WHERE m.type = 'view' ORDER BY m.rowid", cn)
            Using r = cmd.ExecuteReader()
                While r.Read() : views.Add({r.GetString(0), If(r.IsDBNull(1), "", r.GetString(1))}) : End While
            End Using
        End Using
        For Each vw In views
            Dim toks = TSql.Tokenize(vw(0))
            Dim names = vw(1).Split(","c)
            Dim hints = TSql.SelectTypeHints(toks.Skip(toks.FindIndex(Function(x) x.IsWord("SELECT"))).ToList(), Function(x) dateColumns.Contains(x.Text))
            If hints.Count <> names.Length Then Continue For
            For i = 0 To names.Length - 1
                If hints(i) IsNot Nothing AndAlso IsDateType(hints(i).ToLowerInvariant()) Then dateColumns.Add(names(i))
            Next
        Next
    End Sub

    Private Sub Run(s As Stmt, params As Dictionary(Of String, Object), emit As Action(Of StmtResult))
        Select Case s.Kind
            Case "noop"
            Case "block"
                For Each b In s.Body : Run(b, params, emit) : Next
            Case "trigger"
                CreateTrigger(s.Toks, params)
            Case "if"
                Dim cond = New List(Of Tok)(TSql.Tokenize("SELECT CASE WHEN"))
                cond.AddRange(s.Cond)
                cond.AddRange(TSql.Tokenize("THEN 1 ELSE 0 END"))
                Dim hit As Boolean
                Using cmd = Command(Rewrite(cond, params), params)
                    hit = CLng(cmd.ExecuteScalar()) = 1
                End Using
                If hit Then
                    Run(s.ThenS, params, emit)
                ElseIf s.ElseS IsNot Nothing Then
                    Run(s.ElseS, params, emit)
                End If
            Case Else
                RunSimple(s.Toks, params, emit)
        End Select
    End Sub

    ' The client's workstation name (from its login); the session's SET CONTEXT_INFO value, on the session's thread.
    Public HostName As String = ""
    <ThreadStatic> Public Shared ContextInfo As Byte()

    ' A declared type (lower case) that holds a date or time.
    Private Shared Function IsDateType(ty As String) As Boolean
        Return ty.Contains("date") OrElse ty.StartsWith("time")
    End Function

    Private Function Rewrite(t As List(Of Tok), params As Dictionary(Of String, Object)) As List(Of Tok)
        t = ChangeTracking.Rewrite(cn, New List(Of Tok)(t))
        For k = t.Count - 3 To 0 Step -1
            If t(k).IsWord("HOST_NAME", "CONTEXT_INFO") AndAlso t(k + 1).IsOp("(") AndAlso t(k + 2).IsOp(")") Then
                Dim v = If(t(k).IsWord("HOST_NAME"), New Tok(TK.Str, HostName), New Tok(TK.Word, "tsql_context_info()"))
                t.RemoveRange(k, 3)
                t.Insert(k, v)
            End If
        Next
        ' A column is typed as the statement's own tables declare it (a name may be a datetime in one table and text in
        ' another); a name none of them declares (a view's or alias's column) by any table's.
        Dim tables = t.Where(Function(x, k) k > 0 AndAlso x.IsName AndAlso (t(k - 1).IsWord("FROM", "JOIN", "UPDATE", "INTO") OrElse t(k - 1).IsOp(",") OrElse t(k - 1).IsOp("."))).Select(Function(x) x.Text & ".").ToList()
        Dim ownType = Function(x As Tok) tables.Where(Function(tb) declaredTypes.ContainsKey(tb & x.Text)).Select(Function(tb) declaredTypes(tb & x.Text)).ToList()
        Return TSql.Rewrite(t, Function(x)
                                   If x.Kind = TK.Var Then Return params.ContainsKey(x.Text) AndAlso TypeOf params(x.Text) Is String
                                   Dim own = ownType(x)
                                   Return If(own.Count > 0, own.Any(AddressOf IsStringType), stringColumns.Contains(x.Text))
                               End Function,
                            Function(x)
                                If x.Kind = TK.Var Then Return params.ContainsKey(x.Text) AndAlso TypeOf params(x.Text) Is Date
                                If declaredTypes.ContainsKey(x.Text) Then Return IsDateType(declaredTypes(x.Text))
                                Dim own = ownType(x)
                                Return If(own.Count > 0, own.Any(AddressOf IsDateType), dateColumns.Contains(x.Text))
                            End Function)
    End Function

    ' A declared type (lower case) that holds text.
    Private Shared Function IsStringType(ty As String) As Boolean
        Return ty.Contains("char") OrElse ty.Contains("text") OrElse ty.Contains("uniqueidentifier") OrElse ty.Contains("xml") OrElse ty.Contains("sysname")
    End Function

    Private Function Command(t As List(Of Tok), params As Dictionary(Of String, Object)) As SqliteCommand
        Dim cmd As New SqliteCommand(TSql.Join(t), cn)
        For Each name In t.Where(Function(x) x.Kind = TK.Var).Select(Function(x) x.Text).Distinct(StringComparer.OrdinalIgnoreCase)
            If Not params.ContainsKey(name) Then Throw New SqlError(137, "Must declare the scalar variable """ & name & """.")
            cmd.Parameters.Add(New SqliteParameter(name, ToSqlite(params(name))))
        Next
        If LogSql Then Console.WriteLine(cmd.CommandText & String.Concat(cmd.Parameters.Cast(Of SqliteParameter)().Select(Function(p) " " & p.ParameterName & "=" & System.Convert.ToString(p.Value, Inv))))
        Return cmd
    End Function

    Private Shared Function ToSqlite(v As Object) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        If TypeOf v Is Date Then Return DateStr(CDate(v))
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        If TypeOf v Is Guid Then Return v.ToString().ToUpperInvariant()
        If TypeOf v Is Decimal Then Return CDbl(v)
        If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return CLng(v)
        Return v
    End Function

    Private Sub RunSimple(t As List(Of Tok), params As Dictionary(Of String, Object), emit As Action(Of StmtResult))
        Dim first = t(0).Text.ToUpperInvariant()
        Dim second = If(t.Count > 1, t(1).Text.ToUpperInvariant(), "")
        Select Case first
            Case "SET"
                Dim isOn = t.Last().IsWord("ON")
                ' Any SET option not listed here is accepted and ignored, and still answers with
                ' an empty result, where SQL Server would apply it.
                Select Case second
                    Case "NOCOUNT" : NoCount = isOn
                    Case "FMTONLY" : fmtOnly = isOn
                    Case "NO_BROWSETABLE" : browse = isOn
                    ' Only a literal whose token starts with X' is taken, two hex digits per byte:
                    ' X'0A0B' is 7 characters, giving (7 - 3) \ 2 = 2 bytes. Any other argument,
                    ' such as a variable, leaves ContextInfo unchanged, where SQL Server would set
                    ' it.
                    Case "CONTEXT_INFO" : If t.Count > 2 AndAlso t(2).Text.StartsWith("X'") Then ContextInfo = Enumerable.Range(0, (t(2).Text.Length - 3) \ 2).Select(Function(j) System.Convert.ToByte(t(2).Text.Substring(2 + 2 * j, 2), 16)).ToArray()
                End Select
                emit(New StmtResult())
                Return
            Case "BEGIN"
                BeginTran() : Return
            Case "COMMIT"
                CommitTran() : Return
            Case "ROLLBACK"
                RollbackTran() : Return
            ' USE does not switch databases here, and PRINT sends no message to the client. RETURN
            ' only skips itself, so the batch's later statements still run, unlike SQL Server,
            ' where RETURN ends the batch.
            Case "USE", "PRINT", "GRANT", "RETURN"
                Return
            Case "EXEC", "EXECUTE"
                RunProcedure(t, params, emit) : Return
            Case "TRUNCATE"
                ' TRUNCATE TABLE t becomes DELETE FROM t. Unlike SQL Server, the table's DELETE
                ' triggers (change tracking's included) fire for each row, and an AUTOINCREMENT
                ' counter is not reset.
                t = New List(Of Tok)(TSql.Tokenize("DELETE FROM")).Concat(t.Skip(2)).ToList()
                first = "DELETE"
            Case "CREATE"
                If t.Any(Function(x) x.IsWord("INDEX")) Then
                    ' CLUSTERED and NONCLUSTERED are dropped, and everything after the column list
                    ' (INCLUDE, WHERE, WITH options) is cut off. SQLite therefore gets a plain
                    ' index on the listed columns, where SQL Server would honour those clauses.
                    t = t.Where(Function(x) Not x.IsWord("CLUSTERED", "NONCLUSTERED")).ToList()
                    Dim close = TSql.MatchParen(t, t.FindIndex(Function(x) x.IsOp("(")))
                    t = t.GetRange(0, close + 1)
                    ExecDdl(t, params) : Return
                End If
                If second = "TABLE" Then ExecDdl(TSql.RewriteCreateTable(t), params) : Return
                ExecDdl(t, params) : Return
            Case "ALTER"
                ' An ALTER that is neither a change tracking switch nor ADD or DROP COLUMN on a
                ' table does nothing and reports no error, unlike SQL Server. This covers ALTER
                ' COLUMN, added constraints, ALTER VIEW and the like.
                If Not ChangeTracking.Alter(cn, t) Then AlterTable(t, params)
                Return
            Case "DROP"
                If second = "INDEX" Then
                    ' DROP INDEX t.ix / DROP INDEX ix ON t -> DROP INDEX ix
                    Dim ix = t(2).Text
                    If t.Count > 4 AndAlso t(3).IsOp(".") Then ix = t(4).Text
                    Exec("DROP INDEX """ & ix & """") : Return
                End If
                ExecDdl(t, params) : Return
        End Select

        Dim sqlToks = Rewrite(t, params)
        Using cmd = Command(sqlToks, params)
            Try
                If first = "SELECT" OrElse first = "WITH" OrElse first = "(" Then
                    emit(Query(cmd, TSql.SelectTypeHints(sqlToks), TSql.SelectTypeHints(sqlToks, Function(x) dateColumns.Contains(x.Text))))
                ElseIf fmtOnly Then
                    emit(New StmtResult())
                Else
                    Dim n = cmd.ExecuteNonQuery()
                    Dim cur = If(first = "INSERT", &HC3, If(first = "DELETE", &HC4, If(first = "UPDATE", &HC5, 0)))
                    emit(New StmtResult With {.RowCount = n, .CurCmd = cur, .Counted = cur <> 0})
                End If
            Catch ex As SqliteException
                Throw Translate(ex)
            End Try
        End Using
    End Sub

    ' CREATE TRIGGER name ON table AFTER|FOR INSERT|UPDATE|DELETE AS statements -> a SQLite trigger FOR EACH ROW
    ' whose statements read the row through inserted/deleted, a one-row table of its NEW/OLD columns.
    Private Sub CreateTrigger(t As List(Of Tok), params As Dictionary(Of String, Object))
        ' SQL Server runs a trigger once per statement, with inserted and deleted holding every
        ' affected row; this trigger runs once per row instead, with a one-row inserted or
        ' deleted. Only the event word just before AS is used, so AFTER INSERT, UPDATE makes an
        ' UPDATE trigger only, and INSTEAD OF is created as AFTER.
        Dim onAt = t.FindIndex(Function(x) x.IsWord("ON"))
        Dim asAt = t.FindIndex(Function(x) x.IsWord("AS"))
        Dim table = t(If(t(onAt + 2).IsOp("."), onAt + 3, onAt + 1)).Text
        Dim evt = t(asAt - 1).Text.ToUpperInvariant()
        Dim columns As New List(Of String)
        Using cmd As New SqliteCommand("SELECT name FROM pragma_table_info(@t)", cn)
            cmd.Parameters.Add(New SqliteParameter("@t", table))
            Using r = cmd.ExecuteReader()
                While r.Read() : columns.Add(r.GetString(0)) : End While
            End Using
        End Using
        Dim body As New List(Of String)
        Dim stmts = TSql.ParseBatch(t.GetRange(asAt + 1, t.Count - asAt - 1))
        While stmts.Count = 1 AndAlso stmts(0).Kind = "block" : stmts = stmts(0).Body : End While
        For Each st In stmts
            Dim toks = New List(Of Tok)(st.Toks)
            For j = toks.Count - 1 To 1 Step -1
                If toks(j).IsName AndAlso (toks(j).Text.ToLowerInvariant() = "inserted" OrElse toks(j).Text.ToLowerInvariant() = "deleted") AndAlso toks(j - 1).IsWord("FROM", "JOIN") Then
                    Dim row = If(toks(j).Text.ToLowerInvariant() = "inserted", "NEW.", "OLD.")
                    Dim hasAlias = j + 1 < toks.Count AndAlso (toks(j + 1).IsWord("AS") OrElse (toks(j + 1).IsName AndAlso Not toks(j + 1).IsWord("WHERE", "GROUP", "ORDER", "JOIN", "INNER", "LEFT", "ON")))
                    Dim sel = "(SELECT " & String.Join(", ", columns.Select(Function(c) row & """" & c & """ AS """ & c & """")) & ")" & If(hasAlias, "", " AS " & toks(j).Text)
                    toks.RemoveAt(j)
                    toks.InsertRange(j, TSql.Tokenize(sel))
                End If
            Next
            body.Add(TSql.Join(Rewrite(toks, params)))
        Next
        Exec("CREATE TRIGGER """ & t(onAt - 1).Text & """ AFTER " & evt & " ON """ & table & """ FOR EACH ROW BEGIN " & String.Join("; ", body) & "; END")
    End Sub

    Private Sub ExecDdl(t As List(Of Tok), params As Dictionary(Of String, Object))
        Using cmd = Command(Rewrite(t, params), params)
            Try
                cmd.ExecuteNonQuery()
            Catch ex As SqliteException
                Throw Translate(ex)
            End Try
        End Using
    End Sub

    ' ALTER TABLE t ADD col type, ... / DROP COLUMN c; other changes (ALTER COLUMN, constraints) are left alone.
    Private Sub AlterTable(t As List(Of Tok), params As Dictionary(Of String, Object))
        If t.Count < 5 OrElse Not t(1).IsWord("TABLE") Then Return
        Dim table = t(2)
        Dim k = 3
        If t(k).IsOp(".") Then table = t(k + 1) : k += 2
        If t(k).IsWord("WITH") Then k += 2
        Dim verb = t(k).Text.ToUpperInvariant()
        If verb = "ADD" AndAlso Not t(k + 1).IsWord("CONSTRAINT", "PRIMARY", "FOREIGN", "UNIQUE", "CHECK", "DEFAULT") Then
            Dim parts As New List(Of List(Of Tok))
            Dim cur As New List(Of Tok)
            Dim d = 0
            For j = k + 1 To t.Count - 1
                If t(j).IsOp("(") Then d += 1
                If t(j).IsOp(")") Then d -= 1
                If d = 0 AndAlso t(j).IsOp(",") Then parts.Add(cur) : cur = New List(Of Tok) : Continue For
                cur.Add(t(j))
            Next
            parts.Add(cur)
            For Each p In parts
                Dim def = TSql.ColumnDef(p, False)
                ' SQLite adds no NOT NULL column without a default.
                If Not def.Any(Function(x) x.IsWord("DEFAULT")) Then
                    ' The column is then added as nullable. SQL Server would keep it NOT NULL and
                    ' refuse the ADD on a table that already has rows.
                    For j = def.Count - 2 To 0 Step -1
                        If def(j).IsWord("NOT") AndAlso def(j + 1).IsWord("NULL") Then def.RemoveRange(j, 2)
                    Next
                End If
                Dim stmt = New List(Of Tok)(TSql.Tokenize("ALTER TABLE"))
                stmt.Add(table)
                stmt.AddRange(TSql.Tokenize("ADD COLUMN"))
                stmt.AddRange(def)
                ExecDdl(stmt, params)
            Next
        ElseIf verb = "DROP" AndAlso t(k + 1).IsWord("COLUMN") Then
            ExecDdl(New List(Of Tok)(TSql.Tokenize("ALTER TABLE")).Concat({table}).Concat(t.Skip(k)).ToList(), params)
        End If
    End Sub

    Private Sub RunProcedure(t As List(Of Tok), params As Dictionary(Of String, Object), emit As Action(Of StmtResult))
        Dim name = t(1).Text
        Dim k = 2
        If k < t.Count AndAlso t(k).IsOp(".") Then name = t(k + 1).Text : k += 2
        Dim args = t.Skip(k).Where(Function(x) x.Kind = TK.Str).Select(Function(x) x.Text).ToList()
        ' sp_rename is the only procedure known here; every other name fails with 2812, even one
        ' SQL Server provides as a system procedure.
        Select Case name.ToLowerInvariant()
            Case "sp_rename"
                If args.Count >= 3 AndAlso args(2).Equals("COLUMN", StringComparison.OrdinalIgnoreCase) Then
                    Dim p = args(0).Split("."c)
                    Exec("ALTER TABLE """ & p(0) & """ RENAME COLUMN """ & p(1) & """ TO """ & args(1) & """")
                Else
                    Exec("ALTER TABLE """ & args(0) & """ RENAME TO """ & args(1) & """")
                End If
            Case Else
                Throw New SqlError(2812, "Could not find stored procedure '" & name & "'.")
        End Select
    End Sub

    ' emptyHints: the item types a column without a value is described by, with its date expressions (SQL Server types them; no value shows it here).
    Private Function Query(cmd As SqliteCommand, Optional hints As List(Of String) = Nothing, Optional emptyHints As List(Of String) = Nothing) As StmtResult
        Dim res As New StmtResult With {.CurCmd = &HC1, .Counted = True, .Browse = browse}
        Using r = cmd.ExecuteReader()
            Dim cols As New List(Of ColInfo)
            Dim declared As New List(Of String)
            Dim stmt = StatementHandle(r)
            For i = 0 To r.FieldCount - 1
                ' An expression without an alias has no name in SQL Server.
                Dim c As New ColInfo With {.Name = r.GetName(i)}
                If c.Name.IndexOfAny("('+-*/|".ToCharArray()) >= 0 OrElse (c.Name <> "" AndAlso Char.IsDigit(c.Name(0))) Then c.Name = ""
                Dim baseTab = Marshal.PtrToStringUni(ColumnTableName(stmt, i))
                Dim baseCol = Marshal.PtrToStringUni(ColumnOriginName(stmt, i))
                Dim key = baseTab & "." & baseCol
                Dim ty As String = Nothing
                If baseTab <> "" AndAlso baseCol <> "" AndAlso declaredTypes.TryGetValue(key, ty) Then
                    c.Table = baseTab : c.BaseColumn = baseCol
                    c.IsKey = keyColumns.Contains(key)
                    c.IsIdentity = identityColumns.Contains(key)
                    c.IsComputed = computedColumns.Contains(key)
                    c.NotNull = notNullColumns.Contains(key)
                    declared.Add(ty)
                Else
                    declared.Add("")
                End If
                cols.Add(c)
            Next
            If Not fmtOnly Then
                While r.Read()
                    Dim vals(r.FieldCount - 1) As Object
                    For i = 0 To r.FieldCount - 1
                        Try
                            vals(i) = r.GetValue(i)
                        Catch ex As Exception
                            vals(i) = RawValue(r, i)
                        End Try
                    Next
                    res.Rows.Add(vals)
                End While
            End If
            For i = 0 To cols.Count - 1
                Dim h = If(emptyHints IsNot Nothing AndAlso res.Rows.All(Function(x) IsNull(x(i))), emptyHints, hints)
                If declared(i) = "" AndAlso h IsNot Nothing AndAlso i < h.Count AndAlso h(i) IsNot Nothing Then declared(i) = h(i)
                If declared(i) <> "" Then
                    SetKind(cols(i), declared(i))
                Else
                    Infer(cols(i), res.Rows.Select(Function(x) x(i)))
                End If
                For Each row In res.Rows
                    row(i) = ToKind(cols(i), row(i))
                    If IsNull(row(i)) Then cols(i).NotNull = False
                Next
            Next
            res.Columns = cols
        End Using
        res.RowCount = res.Rows.Count
        Return res
    End Function

    ' Where each result column comes from, asked of SQLite for the reader's statement.
    <DllImport("sqlite3", EntryPoint:="sqlite3_column_table_name16")>
    Private Shared Function ColumnTableName(stmt As IntPtr, i As Integer) As IntPtr
    End Function
    <DllImport("sqlite3", EntryPoint:="sqlite3_column_origin_name16")>
    Private Shared Function ColumnOriginName(stmt As IntPtr, i As Integer) As IntPtr
    End Function

    Private Shared ReadOnly ActiveStatement As FieldInfo = GetType(SqliteDataReader).GetField("_activeStatement", BindingFlags.NonPublic Or BindingFlags.Instance)
    Private Shared ReadOnly HandleField As FieldInfo = GetType(CriticalHandle).GetField("handle", BindingFlags.NonPublic Or BindingFlags.Instance)

    Private Shared Function StatementHandle(r As SqliteDataReader) As IntPtr
        Dim st = ActiveStatement.GetValue(r)
        Dim h = st.GetType().GetField("_sqlite_stmt", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(st)
        Return DirectCast(HandleField.GetValue(h), IntPtr)
    End Function

    Private Shared Function RawValue(r As SqliteDataReader, i As Integer) As Object
        Try
            Return r.GetString(i)
        Catch ex As Exception
            Return DBNull.Value
        End Try
    End Function

    Private Shared Sub SetKind(c As ColInfo, declared As String)
        Dim t = declared.ToLowerInvariant().Replace(" ", "")
        Dim args As String() = {}
        Dim p = t.IndexOf("("c)
        If p >= 0 Then
            args = t.Substring(p + 1).TrimEnd(")"c).Split(","c)
            t = t.Substring(0, p)
        End If
        Dim n = -1
        If args.Length > 0 Then Integer.TryParse(args(0), n)
        ' Kind stays at its default, NVarChar, for char, varchar, text and any type not listed, so
        ' non-Unicode columns reach the client described as Unicode. Date, time, datetime2 and
        ' smalldatetime all go as the one DateTime kind, where SQL Server describes each with its
        ' own type.
        Select Case t
            Case "int", "integer" : c.Kind = ColKind.Int
            Case "bigint" : c.Kind = ColKind.BigInt
            Case "smallint" : c.Kind = ColKind.SmallInt
            Case "tinyint" : c.Kind = ColKind.TinyInt
            Case "bit" : c.Kind = ColKind.Bit
            Case "float", "double", "doubleprecision" : c.Kind = ColKind.Float
            Case "real" : c.Kind = ColKind.Real
            Case "money", "smallmoney" : c.Kind = ColKind.Money
            Case "decimal", "numeric"
                c.Kind = ColKind.Decimal
                c.Precision = If(n > 0, n, 18)
                c.Scale = If(args.Length > 1, CInt(args(1)), 0)
            Case "datetime", "smalldatetime", "date", "datetime2", "time" : c.Kind = ColKind.DateTime
            Case "uniqueidentifier" : c.Kind = ColKind.Guid
            Case "varbinary", "binary", "image", "blob", "timestamp", "rowversion"
                c.Kind = ColKind.VarBinary
                c.MaxLen = If(n > 0 AndAlso n <= 8000 AndAlso t <> "image", n, -1)
            Case "char", "varchar", "nchar", "nvarchar"
                c.MaxLen = If(n > 0 AndAlso n <= 4000, n, -1)
            Case "sysname" : c.MaxLen = 128
            Case Else : c.MaxLen = -1
        End Select
    End Sub

    ' The type of an expression column, from its values.
    Private Shared Sub Infer(c As ColInfo, values As IEnumerable(Of Object))
        Dim vals = values.Where(Function(v) Not IsNull(v)).ToList()
        c.MaxLen = 4000
        If vals.Count = 0 Then Return
        If vals.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Integer) Then
            c.Kind = If(vals.All(Function(v) CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue), ColKind.Int, ColKind.BigInt)
        ElseIf vals.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double OrElse TypeOf v Is Integer OrElse TypeOf v Is Decimal) Then
            c.Kind = ColKind.Float
        ElseIf vals.All(Function(v) TypeOf v Is Byte()) Then
            c.Kind = ColKind.VarBinary : c.MaxLen = -1
        ElseIf vals.All(Function(v) TypeOf v Is String AndAlso Regex.IsMatch(CStr(v), "^[0-9A-F]{8}-[0-9A-F]{4}-[0-9A-F]{4}-[0-9A-F]{4}-[0-9A-F]{12}$")) Then
            c.Kind = ColKind.Guid
        ElseIf vals.All(Function(v) IsDateText(v)) Then
            c.Kind = ColKind.DateTime
        ElseIf vals.All(Function(v) TypeOf v Is Boolean) Then
            c.Kind = ColKind.Bit
        ElseIf vals.All(Function(v) TypeOf v Is Guid) Then
            c.Kind = ColKind.Guid
        ElseIf vals.Any(Function(v) TypeOf v Is String AndAlso CStr(v).Length > 4000) Then
            c.MaxLen = -1
        End If
    End Sub

    ' A SQLite value as the .NET value of the column's TDS type.
    Private Shared Function ToKind(c As ColInfo, v As Object) As Object
        If IsNull(v) Then Return DBNull.Value
        Try
            Select Case c.Kind
                Case ColKind.Int, ColKind.BigInt, ColKind.SmallInt, ColKind.TinyInt
                    If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
                    If TypeOf v Is String Then Return CLng(SqlFunctions.Convert("bigint", v, 0))
                    Return CLng(Math.Truncate(System.Convert.ToDouble(v, Inv)))
                Case ColKind.Bit
                    If TypeOf v Is Boolean Then Return v
                    Return CLng(SqlFunctions.Convert("bit", v, 0)) <> 0
                Case ColKind.Float, ColKind.Real
                    Return System.Convert.ToDouble(v, Inv)
                Case ColKind.Money, ColKind.Decimal
                    Return System.Convert.ToDecimal(v, Inv)
                Case ColKind.DateTime
                    Return ToDate(v)
                Case ColKind.Guid
                    If TypeOf v Is Guid Then Return v
                    If TypeOf v Is Byte() Then Return New Guid(DirectCast(v, Byte()))
                    Return New Guid(CStr(v))
                Case ColKind.VarBinary
                    If TypeOf v Is Byte() Then Return v
                    Return Encoding.Unicode.GetBytes(System.Convert.ToString(v, Inv))
                Case Else
                    If TypeOf v Is Date Then Return DateStr(CDate(v))
                    If TypeOf v Is Double Then Return CDbl(v).ToString("R", Inv)
                    If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
                    If TypeOf v Is Guid Then Return v.ToString().ToUpperInvariant()
                    If TypeOf v Is Byte() Then Return Encoding.Unicode.GetString(DirectCast(v, Byte()))
                    Return System.Convert.ToString(v, Inv)
            End Select
        Catch ex As SqlError
            Throw
        Catch ex As Exception
            Throw New SqlError(245, "Conversion failed when converting the value '" & System.Convert.ToString(v, Inv) & "' of column " & c.Name & " to its data type.")
        End Try
    End Function

    ' SQLite's message -> SQL Server's error number and text.
    Private Function Translate(ex As SqliteException) As SqlError
        Dim msg = ex.Message
        Dim m As Match
        m = Regex.Match(msg, "no such table: (?:\w+\.)?(\S+)")
        If m.Success Then Return New SqlError(208, "Invalid object name '" & m.Groups(1).Value & "'.")
        m = Regex.Match(msg, "no such column: (\S+)")
        If m.Success Then Return New SqlError(207, "Invalid column name '" & m.Groups(1).Value.Split("."c).Last() & "'.")
        m = Regex.Match(msg, "UNIQUE constraint failed: (\w+)")
        ' Every UNIQUE failure, a unique index's included, is reported as a primary key violation
        ' (2627) without a constraint name. SQL Server gives 2601 for a unique index.
        If m.Success Then Return New SqlError(2627, "Violation of PRIMARY KEY constraint. Cannot insert duplicate key in object 'dbo." & m.Groups(1).Value & "'.")
        m = Regex.Match(msg, "NOT NULL constraint failed: (\w+)\.(\w+)")
        If m.Success Then Return New SqlError(515, "Cannot insert the value NULL into column '" & m.Groups(2).Value & "', table '" & dbName & ".dbo." & m.Groups(1).Value & "'; column does not allow nulls.")
        m = Regex.Match(msg, "(?:table|index|view) (\S+) already exists")
        If m.Success Then Return New SqlError(2714, "There is already an object named '" & m.Groups(1).Value & "' in the database.")
        m = Regex.Match(msg, "no such function: (\w+)")
        If m.Success Then Return New SqlError(195, "'" & m.Groups(1).Value & "' is not a recognized built-in function name.")
        If msg.Contains("CHECK constraint failed: length") Then Return New SqlError(8152, "String or binary data would be truncated.")
        If msg.Contains("FOREIGN KEY") Then Return New SqlError(547, "The statement conflicted with a FOREIGN KEY constraint.")
        ' SQLite's busy and locked errors, raised once the busy timeout runs out, are reported as
        ' a deadlock (1205), though no deadlock need have occurred.
        If msg.Contains("database is locked") OrElse msg.Contains("busy") Then Return New SqlError(1205, "Transaction was deadlocked on lock resources with another process and has been chosen as the deadlock victim. Rerun the transaction.")
        m = Regex.Match(msg, "near ""([^""]*)"": syntax error")
        If m.Success Then Return New SqlError(102, "Incorrect syntax near '" & m.Groups(1).Value & "'.")
        ' Any other SQLite message passes through as error 50000, the number SQL Server gives to
        ' errors raised by user code.
        Return New SqlError(50000, msg.Replace(vbLf, " "))
    End Function

End Class
