' Checks the integrity of two audit tables, AuditTrail and AuditPatientDataEvents. It recomputes
' SHA1 hashes of their rows in SQL and compares them with the rows stored in the companion _Hash
' tables. Each table has a seed row (TableName 'AuditTrail_Hash' or AuditType 'H') whose key marks
' where hashing starts, and the count checks, key ranges and record queries all measure from that
' key. A caller can confirm the seed exists, compare counts, turn a date window into a key range,
' and then fetch a per-row Valid flag for that range. Every method works on the shared connection
' opened by EnsureCnOpen and reports failures through GenericErrorPrompt instead of throwing.
Imports Garvefen.Generic
Imports Garvefen.Generic.GenericADO

Namespace NNM
''' <summary>
''' All members are Shared, so the class is only a holder for these queries and is never
''' instantiated for state.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class NNMAuditIntegrity


#Region "Properties"

    ''' <summary>
    ''' Returns when integrity checking was last switched on, but only if that happened after the
    ''' most recent switch-off.
    ''' </summary>
    Friend Shared Function GetIntegrityEnabledDate() As DateTime
        Try
            If EnsureCnOpen() Then

                Dim sb As New Text.StringBuilder

                sb.AppendLine(" SELECT Max(EventDateTime) ")
                sb.AppendLine(" FROM   EventLog")
                ' If there is no 'AIntegOff' event, the ISNULL floor of 1900-01-01 lets any
                ' 'AIntegOn' qualify. If the latest Off is newer than every On, Max returns NULL
                ' and the result is whatever DbDate makes of it.
                sb.AppendLine(" WHERE  [Type] = 'AIntegOn' ")
                sb.AppendLine("        AND EventDateTime > isnull((SELECT Max(EventDateTime) ")
                sb.AppendLine("                                    FROM   EventLog")
                sb.AppendLine("                                    WHERE  [Type] = 'AIntegOff'), '1900-01-01')  ")

                Return DbDate(ExecScalar(sb.ToString, Nothing, False))
            Else
                ' The Throw lands in this method's own Catch. After the prompt the function ends
                ' without a Return, so callers get the type's default value, here
                ' DateTime.MinValue. The same pattern applies to every method below.
                Throw New ExceptionDBUnavailable(GetConnection)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function


    ''' <summary>
    ''' True only when every AuditTrail row from the seed key onward has exactly one counterpart row
    ''' in AuditTrail_Hash by count. For example, seed key 100 with keys 100 to 149 gives 50 rows,
    ''' which must match 50 hash rows.
    ''' </summary>
    Public Shared Function Validate_AuditTrailRecordCount() As Boolean
        Try
            If EnsureCnOpen() Then

                ' The >= keeps the seed row itself in the count, so the seed's own hash row is
                ' expected in AuditTrail_Hash.
                Dim RecordCount As Integer = DbInt(ExecScalar("SELECT COUNT(1) FROM AuditTrail WHERE MyKey >= (Select TOP 1 MyKey FROM AuditTrail Where TableName = 'AuditTrail_Hash')", Nothing, False))
                Dim HashCount As Integer = DbInt(ExecScalar("SELECT COUNT(1) FROM AuditTrail_Hash", Nothing, False))

                ' HashCount > 0 stops an empty hash table from passing when the record count is
                ' also zero, such as when no seed row exists.
                If (HashCount > 0) And (RecordCount = HashCount) Then
                    Return True
                Else
                    Return False
                End If

            Else
                Throw New ExceptionDBUnavailable(GetConnection)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function


    ''' <summary>
    ''' Exists only if the seed row's recomputed RowID hash is found in AuditTrail_Hash, not merely
    ''' if the seed row is present.
    ''' </summary>
    Public Shared Function Validate_AuditTrailHasSeedRecord() As Boolean
        Return GetAuditTrailSeedRecordID() > 0
    End Function


    ''' <summary>
    ''' Returns the seed row's MyKey, or whatever DbInt gives for no result, which
    ''' Validate_AuditTrailHasSeedRecord treats as absent unless it is above 0.
    ''' </summary>
    Public Shared Function GetAuditTrailSeedRecordID() As Integer
        Try
            If EnsureCnOpen() Then

                Dim sb As New Text.StringBuilder

                sb.AppendLine(" SELECT TOP 1 AT.MyKey ")
                sb.AppendLine(" FROM   AuditTrail_Hash AS AT_Hash ")
                sb.AppendLine("        INNER JOIN (SELECT MyKey, ")
                sb.AppendLine("                           HASHBYTES('SHA1', Cast(MyKey AS VARCHAR(20)) ")
                ' RowID is SHA1 of the key text plus up to 7 characters of the session's
                ' CONTEXT_INFO. A stored RowID therefore matches only when the current session
                ' carries the same context info it was written with.
                sb.AppendLine("                                             + isnull(CONVERT(VARCHAR(7), CONTEXT_INFO()), '')) AS [RowID] ")
                sb.AppendLine("                    FROM   AuditTrail")
                sb.AppendLine("                    WHERE  TableName = 'AuditTrail_Hash') AS AT ")
                sb.AppendLine("                ON AT.[RowID] = AT_Hash.[RowID]")

                Return DbInt(ExecScalar(sb.ToString, Nothing, False))
            Else
                Throw New ExceptionDBUnavailable(GetConnection)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function


    ''' <summary>
    ''' Maps a date window to the lowest and highest AuditTrail keys in it, so GetAuditTrailRecords
    ''' can work by key. The result is delivered through the ByRef parameters, while the Boolean is
    ''' True only on success.
    ''' </summary>
    Public Shared Function GetAuditTrailRecordKeyRange(ByVal StartDate As Date, ByVal EndDate As Date, <System.Runtime.InteropServices.Out()> ByRef MinKey As Integer, <System.Runtime.InteropServices.Out()> ByRef MaxKey As Integer) As Boolean
        Try
            If EnsureCnOpen() Then

                Dim sb As New Text.StringBuilder

                sb.AppendLine(" SELECT Min(MyKey) AS MinMyKey, ")
                sb.AppendLine("        Max(MyKey) AS MaxMyKey ")
                sb.AppendLine(" FROM   AuditTrail")
                ' BETWEEN is inclusive at both ends, and the dates go through SQLDateTime before
                ' being placed directly into the SQL text.
                sb.AppendLine(" WHERE  UpdateDateTime BETWEEN " & SQLDateTime(StartDate, True) & " AND " & SQLDateTime(EndDate, True))
                ' The strict > leaves out the seed row, which is a marker and not an audited
                ' change.
                sb.AppendLine("        AND MyKey > (SELECT TOP 1 MyKey ")
                sb.AppendLine("                     FROM   AuditTrail")
                sb.AppendLine("                     WHERE  TableName = 'AuditTrail_Hash')")

                Dim Dt As DataTable = Nothing

                If Not CreateAndFillDt(sb.ToString, Dt, Nothing) Then Throw New Exception("Unable to get AuditTrail key ranges")

                ' An aggregate query always returns one row, so Rows(0) exists even when nothing
                ' matches. In that case both columns are NULL and DbInt decides the key values.
                MinKey = DbInt(Dt.Rows(0).Item("MinMyKey"))
                MaxKey = DbInt(Dt.Rows(0).Item("MaxMyKey"))

                Return True
            Else
                Throw New ExceptionDBUnavailable(GetConnection)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function


    ''' <summary>
    ''' Returns one row per AuditTrail key in StartKey..EndKey with a Valid bit that shows whether
    ''' its recomputed hash equals the stored one. The column names ID, UpdateDateTime,
    ''' AuditTableName and Valid are shared with GetPatientEventsRecords.
    ''' </summary>
    Public Shared Function GetAuditTrailRecords(ByVal StartKey As Integer, ByVal EndKey As Integer, ByVal OnlyFailedRecords As Boolean) As DataTable
        Try
            If EnsureCnOpen() Then

                Dim sb As New Text.StringBuilder

                sb.AppendLine(" SELECT AT.MyKey as ID, ")
                sb.AppendLine("        AT.UpdateDateTime, ")
                sb.AppendLine("        'AuditTrail' as AuditTableName, ")
                sb.AppendLine("        Cast(CASE ")
                ' A row with no matching RowID in the hash table has a NULL AT_Hash.Hash. The
                ' comparison is then not true, so the row falls to ELSE and reports Valid = 0.
                sb.AppendLine("               WHEN AT.[Hash] = AT_Hash.[Hash] THEN 1 ")
                sb.AppendLine("               ELSE 0 ")
                sb.AppendLine("             END AS BIT) AS Valid ")
                sb.AppendLine(" FROM   AuditTrail_Hash AS AT_Hash ")
                ' RIGHT JOIN keeps every audit row in the key range, including those with no hash
                ' row, so missing hashes show up as failures instead of vanishing.
                sb.AppendLine("        RIGHT JOIN (SELECT Mykey, ")
                sb.AppendLine("                           UpdateDatetime, ")
                sb.AppendLine("                           HASHBYTES('SHA1', Cast(MyKey AS VARCHAR(20)) ")
                sb.AppendLine("                                             + isnull(CONVERT(VARCHAR(7), CONTEXT_INFO()), ''))    AS [RowID], ")
                ' Fields are joined with NULLs turned into empty strings, and UpdateDateTime is in
                ' style 120 (yyyy-mm-dd hh:mi:ss), so fractional seconds do not affect the hash.
                sb.AppendLine("                           HASHBYTES('SHA1', CONVERT(VARBINARY(max), ISNULL(TableName, '') + ISNULL(TableKey, '') + ISNULL(TableKeyLiterals, '') + ISNULL(CONVERT(NVARCHAR(19), UpdateDateTime, 120), '') + ISNULL(UpdateUser, '') + ISNULL(UpdateType, '') + ISNULL(Cast(PatientID AS VARCHAR(20)), '') + ISNULL(ParentTableName, '') + ISNULL(ParentTableKey, '') + ISNULL(Workstation, '')) ")
                ' ListChanges is hashed separately and appended, and only its first 8000
                ' characters after the VARCHAR cast take part.
                sb.AppendLine("                                             + HASHBYTES('SHA1', ISNULL(Cast(ListChanges AS VARCHAR(8000)), '')) ")
                ' The session's CONTEXT_INFO is appended before the outer SHA1, so the stored hash
                ' only matches under the same context info.
                sb.AppendLine("                                             + isnull(CONVERT(VARBINARY(max), CONTEXT_INFO()), 0)) AS [Hash] ")
                sb.AppendLine("                    FROM   AuditTrail")
                sb.AppendLine("                    WHERE  MyKey BETWEEN " & StartKey & " AND " & EndKey & ") AS AT ")
                sb.AppendLine("                ON AT.[RowID] = AT_Hash.[RowID]  ")

                If OnlyFailedRecords Then
                    ' Wrapping the query as a derived table lets the filter use the Valid alias,
                    ' which a WHERE on the inner SELECT could not reference.
                    sb.Insert(0, " SELECT * FROM (")
                    sb.AppendLine(" ) AS Results WHERE Results.Valid = 0")
                End If

                Dim Dt As DataTable = Nothing

                If Not CreateAndFillDt(sb.ToString, Dt, Nothing) Then Throw New Exception("Failed to get audit trail records.")

                Return Dt

            Else
                Throw New ExceptionDBUnavailable(GetConnection)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            ' Unlike most of the methods above, this one returns Nothing explicitly after the
            ' error prompt, so callers must check for Nothing before use.
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Same count rule as Validate_AuditTrailRecordCount, but the seed is the row with AuditType
    ''' 'H' and the key column is AuditID.
    ''' </summary>
    Public Shared Function Validate_PatientEventsRecordCount() As Boolean
        Try
            If EnsureCnOpen() Then

                Dim RecordCount As Integer = DbInt(ExecScalar("SELECT COUNT(1) FROM AuditPatientDataEvents WHERE AuditID >= (Select TOP 1 AuditID FROM AuditPatientDataEvents Where AuditType = 'H')", Nothing, False))
                Dim HashCount As Integer = DbInt(ExecScalar("SELECT COUNT(1) FROM AuditPatientDataEvents_Hash", Nothing, False))

                If (HashCount > 0) And (RecordCount = HashCount) Then
                    Return True
                Else
                    Return False
                End If

            Else
                Throw New ExceptionDBUnavailable(GetConnection)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function


    ''' <summary>
    ''' True only when the seed row's RowID hash is found in AuditPatientDataEvents_Hash.
    ''' </summary>
    Public Shared Function Validate_PatientEventsHasSeedRecord() As Boolean
        Return GetPatientEventsSeedRecordID() > 0
    End Function


    Public Shared Function GetPatientEventsSeedRecordID() As Integer
        Try
            If EnsureCnOpen() Then

                Dim sb As New Text.StringBuilder

                sb.AppendLine(" SELECT TOP 1 AT.AuditId ")
                sb.AppendLine(" FROM   AuditPatientDataEvents_Hash AS AT_Hash ")
                sb.AppendLine("        INNER JOIN (SELECT AuditId, ")
                sb.AppendLine("                           HASHBYTES('SHA1', Cast(AuditId AS VARCHAR(20)) ")
                sb.AppendLine("                                             + isnull(CONVERT(VARCHAR(7), CONTEXT_INFO()), '')) AS [RowID] ")
                sb.AppendLine("                    FROM   AuditPatientDataEvents")
                sb.AppendLine("                    WHERE  AuditType = 'H') AS AT ")
                sb.AppendLine("                ON AT.[RowID] = AT_Hash.[RowID]")

                Return DbInt(ExecScalar(sb.ToString, Nothing, False))
            Else
                Throw New ExceptionDBUnavailable(GetConnection)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function


    ''' <summary>
    ''' Same contract as GetAuditTrailRecordKeyRange, with AuditDate as the date column and AuditID
    ''' as the key.
    ''' </summary>
    Public Shared Function GetPatientEventsRecordKeyRange(ByVal StartDate As Date, ByVal EndDate As Date, <System.Runtime.InteropServices.Out()> ByRef MinKey As Integer, <System.Runtime.InteropServices.Out()> ByRef MaxKey As Integer) As Boolean
        Try
            If EnsureCnOpen() Then

                Dim sb As New Text.StringBuilder


                sb.AppendLine(" SELECT Min(AuditID) AS MinKey, ")
                sb.AppendLine("        Max(AuditID) AS MaxKey ")
                sb.AppendLine(" FROM   AuditPatientDataEvents")
                sb.AppendLine(" WHERE  AuditDate BETWEEN " & SQLDateTime(StartDate, True) & " AND " & SQLDateTime(EndDate, True))
                sb.AppendLine("        AND AuditID > (SELECT TOP 1 AuditID ")
                sb.AppendLine("                     FROM   AuditPatientDataEvents")
                sb.AppendLine("                     WHERE  AuditType = 'H')")

                Dim Dt As DataTable = Nothing

                If Not CreateAndFillDt(sb.ToString, Dt, Nothing) Then Throw New Exception("Unable to getpatient data events key ranges")

                MinKey = DbInt(Dt.Rows(0).Item("MinKey"))
                MaxKey = DbInt(Dt.Rows(0).Item("MaxKey"))

                Return True
            Else
                Throw New ExceptionDBUnavailable(GetConnection)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function


    Public Shared Function GetPatientEventsRecords(ByVal StartKey As Integer, ByVal EndKey As Integer, ByVal OnlyFailedRecords As Boolean) As DataTable
        Try
            If EnsureCnOpen() Then

                Dim sb As New Text.StringBuilder

                sb.AppendLine(" SELECT AT.AuditID as ID, ")
                ' AuditDate is aliased to UpdateDateTime so the result lines up column for column
                ' with GetAuditTrailRecords.
                sb.AppendLine("        AT.AuditDate as UpdateDateTime, ")
                sb.AppendLine("        'AuditPatientDataEvents' as AuditTableName, ")
                sb.AppendLine("        Cast(CASE ")
                sb.AppendLine("               WHEN AT.[Hash] = AT_Hash.[Hash] THEN 1 ")
                sb.AppendLine("               ELSE 0 ")
                sb.AppendLine("             END AS BIT) AS Valid ")
                sb.AppendLine(" FROM   AuditPatientDataEvents_Hash AS AT_Hash ")
                sb.AppendLine("        RIGHT JOIN (SELECT AuditID, ")
                sb.AppendLine("                           AuditDate, ")
                sb.AppendLine("                           HASHBYTES('SHA1', Cast([AuditID] AS VARCHAR(20)) ")
                sb.AppendLine("                                             + isnull(CONVERT(VARCHAR(7), CONTEXT_INFO()), ''))    AS [RowID], ")
                ' Only ORGPTPATIENTID is wrapped in ISNULL. Under default concatenation settings,
                ' a NULL in any other listed column makes the whole input NULL, which gives a NULL
                ' Hash and Valid = 0 for that row.
                sb.AppendLine("                           HASHBYTES('SHA1', CONVERT(VARBINARY(max), CONVERT(NVARCHAR(19), [AuditDate], 120) + [AuditWorkstation] + [AuditNNMUser] + [AuditType] + [DataDescription] + cast([IncludesMultPts] as varchar(1)) + ISNULL(Cast([ORGPTPATIENTID] AS VARCHAR(20)), ''))")
                sb.AppendLine("                                                                     + isnull(CONVERT(VARBINARY(max), CONTEXT_INFO()), 0)) AS [Hash] ")
                sb.AppendLine("                    FROM   AuditPatientDataEvents")
                sb.AppendLine("                    WHERE  AuditID BETWEEN " & StartKey & " AND " & EndKey & ") AS AT ")
                sb.AppendLine("                ON AT.[RowID] = AT_Hash.[RowID]  ")

                If OnlyFailedRecords Then
                    ' Same wrapping as in GetAuditTrailRecords, so only rows with Valid = 0 are
                    ' returned.
                    sb.Insert(0, " SELECT * FROM (")
                    sb.AppendLine(" ) AS Results WHERE Results.Valid = 0")
                End If

                Dim Dt As DataTable = Nothing

                If Not CreateAndFillDt(sb.ToString, Dt, Nothing) Then Throw New Exception("Failed to get patient data events records.")

                Return Dt

            Else
                Throw New ExceptionDBUnavailable(GetConnection)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            Return Nothing
        End Try
    End Function

#End Region
End Class
End Namespace
