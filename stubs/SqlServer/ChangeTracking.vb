' Stand-in for Microsoft SQL Server: its change tracking, kept in the database's SQLite file.
' ALTER DATABASE ... SET CHANGE_TRACKING = ON makes the version counter (table __ct_version, one row); ALTER TABLE t
' ENABLE CHANGE_TRACKING makes t's change log (table __ct_t: the version, the operation and t's primary key columns)
' and SQLite triggers on t that move the version on with each row written and log the row's key under it; DISABLE
' drops them. CHANGE_TRACKING_CURRENT_VERSION() is the counter (NULL while the database has no change tracking) and
' CHANGETABLE(CHANGES t, v) one row for each key of t changed after version v: the key's last version, its net
' operation (I for a row inserted after v, D for one deleted, else U) and the key columns.
Imports System.Data
Imports Mono.Data.Sqlite

Public Module ChangeTracking

    ' ALTER DATABASE ... SET CHANGE_TRACKING = ON|OFF and ALTER TABLE t ENABLE|DISABLE CHANGE_TRACKING; False for
    ' any other statement.
    Public Function Alter(cn As SqliteConnection, t As List(Of Tok)) As Boolean
        If Not t.Any(Function(x) x.IsWord("CHANGE_TRACKING")) Then Return False
        If t(1).IsWord("DATABASE") Then
            If t(t.FindIndex(Function(x) x.IsWord("CHANGE_TRACKING")) + 2).IsWord("ON") Then
                Exec(cn, "CREATE TABLE IF NOT EXISTS __ct_version (v INTEGER NOT NULL)")
                Exec(cn, "INSERT INTO __ct_version (v) SELECT 0 WHERE NOT EXISTS (SELECT 1 FROM __ct_version)")
            Else
                Exec(cn, "DROP TABLE IF EXISTS __ct_version")
            End If
            Return True
        End If
        Dim table = t(If(t(3).IsOp("."), 4, 2)).Text
        For Each evt In {"INSERT", "UPDATE", "DELETE"}
            Exec(cn, "DROP TRIGGER IF EXISTS ""__ct_" & table & "_" & evt & """")
        Next
        Exec(cn, "DROP TABLE IF EXISTS ""__ct_" & table & """")
        If Not t.Any(Function(x) x.IsWord("ENABLE")) Then Return True
        If Not Exists(cn, "__ct_version") Then Throw New SqlError(4997, "Cannot enable change tracking on table '" & table & "'. Change tracking must be enabled on the database first.")
        Dim keys = KeyColumns(cn, table)
        If keys.Count = 0 Then Throw New SqlError(4997, "Cannot enable change tracking on table '" & table & "'. Change tracking requires a primary key on the table. Create a primary key on the table before enabling change tracking.")
        Exec(cn, "CREATE TABLE ""__ct_" & table & """ (SYS_CHANGE_VERSION INTEGER NOT NULL, SYS_CHANGE_OPERATION nchar(1) NOT NULL, " &
                 String.Join(", ", keys.Select(Function(k) """" & k(0) & """ " & k(1))) & ")")
        For Each evt In {"INSERT", "UPDATE", "DELETE"}
            Dim row = If(evt = "DELETE", "OLD.", "NEW.")
            Exec(cn, "CREATE TRIGGER ""__ct_" & table & "_" & evt & """ AFTER " & evt & " ON """ & table & """ FOR EACH ROW BEGIN " &
                     "UPDATE __ct_version SET v = v + 1; " &
                     "INSERT INTO ""__ct_" & table & """ (SYS_CHANGE_VERSION, SYS_CHANGE_OPERATION, " & String.Join(", ", keys.Select(Function(k) """" & k(0) & """")) & ") " &
                     "SELECT v, '" & evt(0) & "', " & String.Join(", ", keys.Select(Function(k) row & """" & k(0) & """")) & " FROM __ct_version; END")
        Next
        Return True
    End Function

    ' CHANGE_TRACKING_CURRENT_VERSION() and CHANGETABLE(CHANGES t, v) -> SQL over the version counter and t's change log.
    Public Function Rewrite(cn As SqliteConnection, t As List(Of Tok)) As List(Of Tok)
        For k = t.Count - 3 To 0 Step -1
            If t(k).IsWord("CHANGE_TRACKING_CURRENT_VERSION") AndAlso t(k + 1).IsOp("(") AndAlso t(k + 2).IsOp(")") Then
                t.RemoveRange(k, 3)
                t.InsertRange(k, TSql.Tokenize(If(Exists(cn, "__ct_version"), "(SELECT v FROM __ct_version)", "NULL")))
            ElseIf t(k).IsWord("CHANGETABLE") AndAlso t(k + 1).IsOp("(") AndAlso k + 5 < t.Count AndAlso t(k + 2).IsWord("CHANGES") Then
                Dim close = TSql.MatchParen(t, k + 1)
                Dim table = t(close - 3).Text
                Dim since = TSql.Join(t.GetRange(close - 1, 1))
                If Not Exists(cn, "__ct_" & table) Then Throw New SqlError(22105, "Change tracking is not enabled on table '" & table & "'.")
                Dim keys = String.Join(", ", KeyColumns(cn, "__ct_" & table).Where(Function(c) Not c(0).StartsWith("SYS_CHANGE_")).Select(Function(c) "c.[" & c(0) & "]"))
                Dim op = "(SELECT o.SYS_CHANGE_OPERATION FROM [__ct_" & table & "] o WHERE o.SYS_CHANGE_VERSION = c."
                t.RemoveRange(k, close - k + 1)
                t.InsertRange(k, TSql.Tokenize("(SELECT c.SYS_CHANGE_VERSION, CASE WHEN " & op & "firstv) = 'I' THEN c.firstv END AS SYS_CHANGE_CREATION_VERSION, " &
                    "CASE WHEN " & op & "SYS_CHANGE_VERSION) = 'D' THEN 'D' WHEN " & op & "firstv) = 'I' THEN 'I' ELSE 'U' END AS SYS_CHANGE_OPERATION, " &
                    "NULL AS SYS_CHANGE_COLUMNS, NULL AS SYS_CHANGE_CONTEXT, " & keys & " FROM (SELECT " & keys.Replace("c.", "") & ", MAX(SYS_CHANGE_VERSION) AS SYS_CHANGE_VERSION, " &
                    "MIN(SYS_CHANGE_VERSION) AS firstv FROM [__ct_" & table & "] WHERE SYS_CHANGE_VERSION > " & since & " GROUP BY " & keys.Replace("c.", "") & ") c)"))
            End If
        Next
        Return t
    End Function

    ' The table's primary key columns (all of its columns for a change log), each as {name, declared type}.
    Private Function KeyColumns(cn As SqliteConnection, table As String) As List(Of String())
        Dim r As New List(Of String())
        Using cmd As New SqliteCommand("SELECT name, type, pk FROM pragma_table_info(@t) ORDER BY pk", cn)
            cmd.Parameters.Add(New SqliteParameter("@t", table))
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    If rd.GetInt64(2) > 0 OrElse table.StartsWith("__ct_") Then r.Add({rd.GetString(0), rd.GetString(1)})
                End While
            End Using
        End Using
        Return r
    End Function

    Private Function Exists(cn As SqliteConnection, table As String) As Boolean
        Using cmd As New SqliteCommand("SELECT COUNT(*) FROM main.sqlite_master WHERE type = 'table' AND name = @t COLLATE NOCASE", cn)
            cmd.Parameters.Add(New SqliteParameter("@t", table))
            Return CLng(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    Private Sub Exec(cn As SqliteConnection, sql As String)
        Using cmd As New SqliteCommand(sql, cn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module
