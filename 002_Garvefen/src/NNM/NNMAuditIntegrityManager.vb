' Installs and removes SQL Server triggers that keep SHA1 hash tables beside the AuditTrail and
' AuditPatientDataEvents tables, so that each audit row gets a matching hash row.
' EnableAuditIntegrity first calls DisableAuditIntegrity to start from a clean state. It then
' creates the AuditTrail delete and insert triggers and writes a marker row, which the new insert
' trigger hashes. Next it calls NNMAuditIntegrity.Validate_AuditTrailRecordCount, then creates the
' patient-event trigger and its marker. Any failed step calls DisableAuditIntegrity, which drops
' the triggers, empties both hash tables and deletes the marker rows.
Imports System.Runtime.InteropServices
Imports System.Text

Namespace NNM
''' <summary>
''' AutoDual gives COM clients a dual interface generated from the class's public members.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class NNMAuditIntegrityManager

#Region  "Public Methods"

    ''' <summary>
    ''' Returns True only after every statement succeeds. It returns False if a hash table is
    ''' missing or a statement fails, and also after an exception, because the Catch block does not
    ''' return a value and a Boolean function then yields False.
    ''' </summary>
    Public Function EnableAuditIntegrity() As Boolean
        Try
            ' When the connection cannot be opened, the thrown ExceptionDBUnavailable goes to the
            ' Catch below, which also runs the cleanup.
            If ICLADO.EnsureCnOpen Then
                ' The hash tables are not created here; without them enabling does nothing and returns
                ' False.
                If Not ICLADO.TableExist("AuditTrail_Hash", True) OrElse Not ICLADO.TableExist("AuditPatientDataEvents_Hash", True) Then
                    Return False
                End If

                ' Clearing first means CREATE TRIGGER does not meet triggers that already exist.
                ' It also leaves both hash tables empty, so only rows inserted from here on get
                ' hashes.
                DisableAuditIntegrity()

                ' The delete trigger rebuilds each RowID the way the insert trigger does, from
                ' MyKey plus up to 7 characters of CONTEXT_INFO. A hash row is removed only if the
                ' deleting session's context info converts to the same text as the inserting
                ' session's. For example, MyKey 42 with no context info gives
                ' HASHBYTES('SHA1','42') both times.
                Dim SQL_AuditTrail_Del As New StringBuilder
                SQL_AuditTrail_Del.AppendLine(" CREATE TRIGGER [dbo].[AuditTrail_Del] ")
                SQL_AuditTrail_Del.AppendLine(" ON AuditTrail")
                SQL_AuditTrail_Del.AppendLine(" AFTER DELETE ")
                SQL_AuditTrail_Del.AppendLine(" AS ")
                SQL_AuditTrail_Del.AppendLine("   BEGIN ")
                SQL_AuditTrail_Del.AppendLine("       DELETE FROM AuditTrail_Hash")
                SQL_AuditTrail_Del.AppendLine("       WHERE  RowID IN ")
                SQL_AuditTrail_Del.AppendLine("              (SELECT HASHBYTES('SHA1', Cast(MyKey AS VARCHAR(20)) ")
                SQL_AuditTrail_Del.AppendLine("                                        + isnull(CONVERT(VARCHAR(7), CONTEXT_INFO()), '')) ")
                SQL_AuditTrail_Del.AppendLine("               FROM   [deleted]) ")
                SQL_AuditTrail_Del.AppendLine("   END  ")
                If Not ICLADO.ExecNonQuery(SQL_AuditTrail_Del.ToString(), True, "") Then
                    DisableAuditIntegrity()
                    Return False
                End If

                ' The insert trigger reads the new rows back from AuditTrail by key, so stored
                ' default values are part of the hash. The INSERT has no column list, so the
                ' SELECT must return RowID and Hash in the same order as the columns of
                ' AuditTrail_Hash.
                Dim SQL_AuditTrail_Ins As New StringBuilder
                SQL_AuditTrail_Ins.AppendLine(" CREATE TRIGGER [dbo].[AuditTrail_Ins] ")
                SQL_AuditTrail_Ins.AppendLine(" ON AuditTrail")
                SQL_AuditTrail_Ins.AppendLine(" AFTER INSERT ")
                SQL_AuditTrail_Ins.AppendLine(" AS ")
                SQL_AuditTrail_Ins.AppendLine("   BEGIN ")
                SQL_AuditTrail_Ins.AppendLine("       INSERT INTO AuditTrail_Hash")
                SQL_AuditTrail_Ins.AppendLine("       SELECT HASHBYTES('SHA1', Cast(MyKey AS VARCHAR(20)) ")
                SQL_AuditTrail_Ins.AppendLine("                                + isnull(CONVERT(VARCHAR(7), CONTEXT_INFO()), ''))    AS [RowID], ")
                ' Every field is wrapped in ISNULL, so a NULL column adds nothing instead of
                ' making the whole string NULL. UpdateDateTime uses style 120, which gives the
                ' form yyyy-mm-dd hh:mi:ss.
                SQL_AuditTrail_Ins.AppendLine("              HASHBYTES('SHA1', CONVERT(VARBINARY(max), ISNULL(TableName, '') + ISNULL(TableKey, '') + ISNULL(TableKeyLiterals, '') + ISNULL(CONVERT(NVARCHAR(19), UpdateDateTime, 120), '') + ISNULL(UpdateUser, '') + ISNULL(UpdateType, '') + ISNULL(Cast(PatientID AS VARCHAR(20)), '') + ISNULL(ParentTableName, '') + ISNULL(ParentTableKey, '') + ISNULL(Workstation, '')) ")
                ' ListChanges is hashed on its own after a cast to VARCHAR(8000), so only its
                ' first 8000 characters affect the result.
                SQL_AuditTrail_Ins.AppendLine("                                + HASHBYTES('SHA1', ISNULL(Cast(ListChanges AS VARCHAR(8000)), '')) ")
                SQL_AuditTrail_Ins.AppendLine("                                + isnull(CONVERT(VARBINARY(max), CONTEXT_INFO()), 0)) AS [Hash] ")
                SQL_AuditTrail_Ins.AppendLine("       FROM   AuditTrail")
                SQL_AuditTrail_Ins.AppendLine("       WHERE  MyKey IN ")
                SQL_AuditTrail_Ins.AppendLine("              (SELECT MyKey ")
                SQL_AuditTrail_Ins.AppendLine("               FROM   [inserted]) ")
                SQL_AuditTrail_Ins.AppendLine("   END  ")
                If Not ICLADO.ExecNonQuery(SQL_AuditTrail_Ins.ToString(), True, "") Then
                    DisableAuditIntegrity()
                    Return False
                End If

                ' The marker row is inserted after the insert trigger exists, so it also gets a
                ' hash row. DisableAuditIntegrity later finds it through TableName =
                ' 'AuditTrail_Hash'.
                Dim SQL_AuditTrail_Hash_Record As New StringBuilder
                SQL_AuditTrail_Hash_Record.AppendLine(" INSERT INTO AuditTrail")
                SQL_AuditTrail_Hash_Record.AppendLine(" ( ")
                SQL_AuditTrail_Hash_Record.AppendLine("   [TableName], ")
                SQL_AuditTrail_Hash_Record.AppendLine("   [TableKey], ")
                SQL_AuditTrail_Hash_Record.AppendLine("   [TableKeyLiterals], ")
                SQL_AuditTrail_Hash_Record.AppendLine("   [UpdateDateTime], ")
                SQL_AuditTrail_Hash_Record.AppendLine("   [UpdateUser], ")
                SQL_AuditTrail_Hash_Record.AppendLine("   [UpdateType], ")
                SQL_AuditTrail_Hash_Record.AppendLine("   [ListChanges], ")
                SQL_AuditTrail_Hash_Record.AppendLine("   [PatientID], ")
                SQL_AuditTrail_Hash_Record.AppendLine("   [ParentTableName], ")
                SQL_AuditTrail_Hash_Record.AppendLine("   [ParentTableKey] ")
                SQL_AuditTrail_Hash_Record.AppendLine(" ) ")
                SQL_AuditTrail_Hash_Record.AppendLine(" VALUES ")
                SQL_AuditTrail_Hash_Record.AppendLine(" ( ")
                SQL_AuditTrail_Hash_Record.AppendLine("   'AuditTrail_Hash', ")
                SQL_AuditTrail_Hash_Record.AppendLine("   NULL, ")
                SQL_AuditTrail_Hash_Record.AppendLine("   NULL, ")
                SQL_AuditTrail_Hash_Record.AppendLine("   dbo.ISOGetDate(), ")
                SQL_AuditTrail_Hash_Record.AppendLine("   'Garvefen', ")
                SQL_AuditTrail_Hash_Record.AppendLine("   'H', ")
                SQL_AuditTrail_Hash_Record.AppendLine("   NULL, ")
                SQL_AuditTrail_Hash_Record.AppendLine("   NULL, ")
                SQL_AuditTrail_Hash_Record.AppendLine("   NULL, ")
                SQL_AuditTrail_Hash_Record.AppendLine("   NULL ")
                SQL_AuditTrail_Hash_Record.AppendLine(" )  ")
                If Not ICLADO.ExecNonQuery(SQL_AuditTrail_Hash_Record.ToString(), True, "") Then
                    DisableAuditIntegrity()
                    Return False
                End If

                ' If validation fails, everything created so far is removed again.
                If Not NNMAuditIntegrity.Validate_AuditTrailRecordCount Then
                    DisableAuditIntegrity()
                    Return False
                End If

                ' AuditPatientDataEvents gets only an insert trigger; there is no delete trigger
                ' for this table. Here the columns are joined without ISNULL, except
                ' ORGPTPATIENTID.
                Dim SQL_AuditPatient_Ins As New StringBuilder
                SQL_AuditPatient_Ins.AppendLine(" CREATE TRIGGER [dbo].[AuditPatientDataEvents_Ins] ")
                SQL_AuditPatient_Ins.AppendLine(" ON [dbo].AuditPatientDataEvents")
                SQL_AuditPatient_Ins.AppendLine(" AFTER INSERT ")
                SQL_AuditPatient_Ins.AppendLine(" AS ")
                SQL_AuditPatient_Ins.AppendLine("   BEGIN ")
                SQL_AuditPatient_Ins.AppendLine("       INSERT INTO AuditPatientDataEvents_Hash")
                SQL_AuditPatient_Ins.AppendLine("       SELECT HASHBYTES('SHA1', Cast([AuditID] AS VARCHAR(20)) ")
                SQL_AuditPatient_Ins.AppendLine("                                + isnull(CONVERT(VARCHAR(7), CONTEXT_INFO()), ''))    AS [RowID], ")
                ' IncludesMultPts is cast to a single character, so it adds exactly one character
                ' to the hashed text.
                SQL_AuditPatient_Ins.AppendLine("              HASHBYTES('SHA1', CONVERT(VARBINARY(max), CONVERT(NVARCHAR(19), [AuditDate], 120) + [AuditWorkstation] + [AuditNNMUser] + [AuditType] + [DataDescription] + cast([IncludesMultPts] as varchar(1)) + ISNULL(Cast([ORGPTPATIENTID] AS VARCHAR(20)), ''))")
                SQL_AuditPatient_Ins.AppendLine("                                + isnull(CONVERT(VARBINARY(max), CONTEXT_INFO()), 0)) AS [Hash] ")
                SQL_AuditPatient_Ins.AppendLine("       FROM   AuditPatientDataEvents")
                SQL_AuditPatient_Ins.AppendLine("       WHERE  AuditID IN ")
                SQL_AuditPatient_Ins.AppendLine("              (SELECT AuditID ")
                SQL_AuditPatient_Ins.AppendLine("               FROM   [inserted]) ")
                SQL_AuditPatient_Ins.AppendLine("   END  ")
                If Not ICLADO.ExecNonQuery(SQL_AuditPatient_Ins.ToString(), True, "") Then
                    DisableAuditIntegrity()
                    Return False
                End If

                ' This marker fills every column that the trigger joins without ISNULL, using
                ' Host_name() for the workstation, an empty description and 1 for IncludesMultPts.
                Dim SQL_AuditPatient_Hash_Record As New StringBuilder
                SQL_AuditPatient_Hash_Record.AppendLine(" INSERT INTO [AuditPatientDataEvents] ")
                SQL_AuditPatient_Hash_Record.AppendLine(" ( ")
                SQL_AuditPatient_Hash_Record.AppendLine("   [AuditDate], ")
                SQL_AuditPatient_Hash_Record.AppendLine("   [AuditWorkstation], ")
                SQL_AuditPatient_Hash_Record.AppendLine("   [AuditNNMUser], ")
                SQL_AuditPatient_Hash_Record.AppendLine("   [AuditType], ")
                SQL_AuditPatient_Hash_Record.AppendLine("   [DataDescription], ")
                SQL_AuditPatient_Hash_Record.AppendLine("   [IncludesMultPts] ")
                SQL_AuditPatient_Hash_Record.AppendLine(" ) ")
                SQL_AuditPatient_Hash_Record.AppendLine(" VALUES ")
                SQL_AuditPatient_Hash_Record.AppendLine(" ( ")
                SQL_AuditPatient_Hash_Record.AppendLine("   dbo.ISOGetDate(), ")
                SQL_AuditPatient_Hash_Record.AppendLine("   Host_name(), ")
                SQL_AuditPatient_Hash_Record.AppendLine("   'Garvefen', ")
                SQL_AuditPatient_Hash_Record.AppendLine("   'H', ")
                SQL_AuditPatient_Hash_Record.AppendLine("   '', ")
                SQL_AuditPatient_Hash_Record.AppendLine("   1 ")
                SQL_AuditPatient_Hash_Record.AppendLine(" ) ")
                If Not ICLADO.ExecNonQuery(SQL_AuditPatient_Hash_Record.ToString(), True, "") Then
                    DisableAuditIntegrity()
                    Return False
                End If

                Return True
            Else
                ' This throw is caught by the Catch block of this same method.
                Throw New modError.ExceptionDBUnavailable(ICLADO.GetConnection)
            End If
        Catch ex As Exception
            ' Removes any triggers that were half installed before the error is shown.
            DisableAuditIntegrity()
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function

    ''' <summary>
    ''' Each block runs only when its hash table exists, and every DROP TRIGGER is guarded by IF
    ''' EXISTS, so repeated calls do no harm. ExecNonQuery results are ignored here, so the method
    ''' returns True whenever the connection opened, even if a statement failed.
    ''' </summary>
    Public Function DisableAuditIntegrity() As Boolean
        Try
            If ICLADO.EnsureCnOpen Then
                Dim SQL As New StringBuilder
                If ICLADO.TableExist("AuditTrail_Hash", True) Then
                    SQL.AppendLine(" IF EXISTS (SELECT * ")
                    SQL.AppendLine("            FROM   sys.triggers ")
                    SQL.AppendLine("            WHERE  object_id = Object_id(N'[dbo].[AuditTrail_Ins]')) ")
                    SQL.AppendLine("   DROP TRIGGER [dbo].[AuditTrail_Ins]  ")
                    ICLADO.ExecNonQuery(SQL.ToString(), True, "")

                    ' A new builder is needed for each statement, because AppendLine would
                    ' otherwise add to the previous SQL text.
                    SQL = New StringBuilder
                    SQL.AppendLine(" IF EXISTS (SELECT * ")
                    SQL.AppendLine("            FROM   sys.triggers ")
                    SQL.AppendLine("            WHERE  object_id = Object_id(N'[dbo].[AuditTrail_Del]')) ")
                    SQL.AppendLine("   DROP TRIGGER [dbo].[AuditTrail_Del]  ")
                    ICLADO.ExecNonQuery(SQL.ToString(), True, "")


                    ' The triggers are dropped before this TRUNCATE and DELETE, so deleting the
                    ' marker row does not fire the delete trigger against the emptied hash table.
                    ICLADO.ExecNonQuery("TRUNCATE TABLE AuditTrail_Hash", "")
                    ICLADO.ExecNonQuery("DELETE FROM AuditTrail WHERE TableName = 'AuditTrail_Hash'", "")
                End If

                If ICLADO.TableExist("AuditPatientDataEvents_Hash", True) Then
                    SQL = New StringBuilder
                    SQL.AppendLine(" IF EXISTS (SELECT * ")
                    SQL.AppendLine("            FROM   sys.triggers ")
                    SQL.AppendLine("            WHERE  object_id = Object_id(N'[dbo].[AuditPatientDataEvents_Ins]')) ")
                    SQL.AppendLine("   DROP TRIGGER [dbo].[AuditPatientDataEvents_Ins]  ")
                    ICLADO.ExecNonQuery(SQL.ToString(), True, "")

                    ' The patient trigger is dropped first, for the same reason as the AuditTrail
                    ' cleanup above.
                    ICLADO.ExecNonQuery("TRUNCATE TABLE AuditPatientDataEvents_Hash", "")
                    ' Deletes every patient event whose AuditType is 'H', not only the marker
                    ' written by EnableAuditIntegrity.
                    ICLADO.ExecNonQuery("DELETE FROM AuditPatientDataEvents WHERE AuditType = 'H'", "")
                End If

                Return True
            Else
                Throw New modError.ExceptionDBUnavailable(ICLADO.GetConnection)
            End If
        Catch ex As Exception
            ' After the prompt, the function returns False, because no value is returned in this
            ' path.
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function

#End Region

End Class
End Namespace
