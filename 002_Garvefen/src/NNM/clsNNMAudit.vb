' Writes audit rows to the AuditTrail table for DataRow inserts, updates and deletes, and to the
' AuditPatientDataEvents table for patient view, copy and print events. The DataTable entry points
' walk the rows and send each one, by its RowState, to the change, insert or delete builder. Each
' builder works out a table key, either from the primary key or from caller overrides, and adds
' the key columns to the skip list. It then turns the remaining columns into µ-delimited
' name/value groups and passes them to AuditNNMCreateRecord. Overloads without a transaction use
' the connection's current one from GenericADO.CnGetTransaction. The config items "AuditTrailOn",
' "AuditTrailInsertOn" and "AuditViewCopyPrint" gate the builders and the event writer. Each
' worker method catches its exceptions and hands them to GenericErrorPrompt instead of rethrowing
' them.
Namespace NNM

Public Class clsNNMAudit

    ''' <summary>
    ''' Codes stored in the UpdateType column; each builder passes the one that matches the row
    ''' operation.
    ''' </summary>
    Public Const UpdateTypeTextChange As String = "Chg"
    Public Const UpdateTypeTextDelete As String = "Del"
    Public Const UpdateTypeTextInsert As String = "Ins"

    ''' <summary>
    ''' Every listed item ends with this character. A change record for one column reads
    ''' "Nameµoldµnewµ", and an insert or delete record reads "Nameµvalueµ" per column.
    ''' </summary>
    Public Const ListChangesDeliminator As Char = "µ"c

    ''' <summary>
    ''' Backing field for ColumnsNeverAudited; it stays Nothing until the property is first read.
    ''' </summary>
    Private Shared _columnsNeverAudted As List(Of String)
    ''' <summary>
    ''' Built on first access and reused afterwards. The builders check it case-insensitively, so
    ''' VerifiedBy and VerifiedOn never reach ListChanges, whatever skip list the caller gives.
    ''' </summary>
    Public Shared ReadOnly Property ColumnsNeverAudited As List(Of String)
        Get
            If _columnsNeverAudted Is Nothing Then
                _columnsNeverAudted = New List(Of String)
                With _columnsNeverAudted
                    .Add("VerifiedBy")
                    .Add("VerifiedOn")
                End With
            End If
            Return _columnsNeverAudted
        End Get
    End Property

    ''' <summary>
    ''' Uses the connection's current transaction, empty skip and rename collections, and no
    ''' override key, so the row's primary key identifies it.
    ''' </summary>
    Public Shared Sub AuditNNMCreateChangeRecord(ByVal cn As IDbConnection, ByVal User As String, ByVal PatientID As Integer, ByVal TableName As String, ByVal dr As DataRow)
        AuditNNMCreateChangeRecord(cn, GenericADO.CnGetTransaction(cn), User, PatientID, TableName, dr, New List(Of String)(), New Specialized.StringDictionary(), Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Same as the short form, but with the caller's skip list, renames and optional key override.
    ''' </summary>
    Public Shared Sub AuditNNMCreateChangeRecord(ByVal cn As IDbConnection, ByVal User As String, ByVal PatientID As Integer, ByVal TableName As String, ByVal dr As DataRow, ByVal SkippedColumns As List(Of String), ByVal RenamedColumns As Specialized.StringDictionary, ByVal OverrideTableKey As String, ByVal OverrideTableKeyLiterals As String)
        AuditNNMCreateChangeRecord(cn, GenericADO.CnGetTransaction(cn), User, PatientID, TableName, dr, SkippedColumns, RenamedColumns, OverrideTableKey, OverrideTableKeyLiterals)
    End Sub


    ''' <summary>
    ''' Records only columns whose original and current string forms differ, as name, old value and
    ''' new value. No row is written when nothing differs. The SkippedColumns list passed in is
    ''' changed in place, because primary key names are appended to it.
    ''' </summary>
    Public Shared Sub AuditNNMCreateChangeRecord(ByVal cn As IDbConnection, ByVal Tran As IDbTransaction, ByVal User As String, ByVal PatientID As Integer, ByVal TableName As String, ByVal dr As DataRow, ByVal SkippedColumns As List(Of String), ByVal RenamedColumns As Specialized.StringDictionary, ByVal OverrideTableKey As String, ByVal OverrideTableKeyLiterals As String)

        Try
            ' Only Modified rows have both an Original and a Current version to compare, so other
            ' states are ignored here.
            If dr.RowState = DataRowState.Modified AndAlso CBool(NNMConfig.NNMConfigItem("AuditTrailOn")) = True Then
                If SkippedColumns Is Nothing Then SkippedColumns = New List(Of String)
                Dim TableKey As String = ""
                Dim TableKeyLiterals As String = ""
                ' The override is used only when both override strings are non-empty; otherwise
                ' the primary key is read. For keys OrderID=12 and Line=3, TableKey becomes "123"
                ' with no separator, while TableKeyLiterals gathers "OrderID: 12" and "Line: 3"
                ' through CC. With no primary key and no override, both stay empty.
                If OverrideTableKey = "" OrElse OverrideTableKeyLiterals = "" Then
                    For Each dc As DataColumn In dr.Table.PrimaryKey
                        TableKey &= DbStr(dr(dc))
                        TableKeyLiterals = CC(TableKeyLiterals, dc.ColumnName & ": " & DbStr(dr(dc)))
                        ' Key columns identify the row, so they are kept out of the change list.
                        ' In the override branch the caller must skip its key columns itself.
                        SkippedColumns.Add(dc.ColumnName)
                    Next
                Else
                    TableKey = OverrideTableKey
                    TableKeyLiterals = OverrideTableKeyLiterals
                End If
                Dim ListChanges As String = ""
                For Each dc As DataColumn In dr.Table.Columns
                    ' Excludes caller-skipped columns, the never-audited ones and computed columns
                    ' (a non-empty Expression), all matched ordinally without regard to case.
                    If SkippedColumns.Contains(dc.ColumnName, StringComparer.OrdinalIgnoreCase) = False AndAlso _
                     ColumnsNeverAudited.Contains(dc.ColumnName, StringComparer.OrdinalIgnoreCase) = False AndAlso _
                     dc.Expression.Length <= 0 Then
                        ' The comparison uses the DbStr forms, so a change that leaves the string
                        ' form the same is not recorded.
                        Dim strOldValue As String = DbStr(dr(dc, DataRowVersion.Original))
                        Dim strNewValue As String = DbStr(dr(dc.ColumnName))
                        If strOldValue <> strNewValue Then
                            ' StringDictionary keys are case-insensitive, so a rename matches the
                            ' column name in any casing.
                            If RenamedColumns IsNot Nothing AndAlso RenamedColumns.ContainsKey(dc.ColumnName) Then
                                ListChanges &= RenamedColumns(dc.ColumnName) & ListChangesDeliminator
                            Else
                                ListChanges &= dc.ColumnName & ListChangesDeliminator
                            End If
                            ' Non-null Decimal values are written through ToStrISODecimalPlaces
                            ' rather than DbStr. A null Decimal falls back to its DbStr form.
                            If dc.DataType Is GetType(Decimal) AndAlso IsDBNull(dr(dc, DataRowVersion.Original)) = False Then
                                ListChanges &= DbDec(dr(dc, DataRowVersion.Original)).ToStrISODecimalPlaces() & ListChangesDeliminator
                            Else
                                ListChanges &= strOldValue & ListChangesDeliminator
                            End If
                            If dc.DataType Is GetType(Decimal) AndAlso IsDBNull(dr(dc)) = False Then
                                ListChanges &= DbDec(dr(dc)).ToStrISODecimalPlaces() & ListChangesDeliminator
                            Else
                                ListChanges &= strNewValue & ListChangesDeliminator
                            End If
                        End If

                    End If
                Next
                ' A Modified row whose values all compare equal, for example one set back to its
                ' old value, produces no audit row.
                If ListChanges <> "" Then
                    AuditNNMCreateRecord(cn, Tran, TableName, TableKey, TableKeyLiterals, User, UpdateTypeTextChange, ListChanges, PatientID, Nothing, Nothing)
                End If
            End If
        Catch ex As Exception
            ' Any failure, including a missing config item or an unreadable column, goes to
            ' GenericErrorPrompt and ends this row's audit.
            GenericErrorPrompt(ex, cn)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the current transaction, empty skip and rename collections, and the primary key as the
    ''' row identity.
    ''' </summary>
    Public Shared Sub AuditNNMCreateDeleteRecord(ByVal cn As IDbConnection, ByVal User As String, ByVal PatientID As Integer, ByVal TableName As String, ByVal dr As DataRow)
        AuditNNMCreateDeleteRecord(cn, GenericADO.CnGetTransaction(cn), User, PatientID, TableName, dr, New List(Of String)(), New Specialized.StringDictionary(), Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Same as the short form, but with the caller's skip list, renames and optional key override.
    ''' </summary>
    Public Shared Sub AuditNNMCreateDeleteRecord(ByVal cn As IDbConnection, ByVal User As String, ByVal PatientID As Integer, ByVal TableName As String, ByVal dr As DataRow, ByVal SkippedColumns As List(Of String), ByVal RenamedColumns As Specialized.StringDictionary, ByVal OverrideTableKey As String, ByVal OverrideTableKeyLiterals As String)
        AuditNNMCreateDeleteRecord(cn, GenericADO.CnGetTransaction(cn), User, PatientID, TableName, dr, SkippedColumns, RenamedColumns, OverrideTableKey, OverrideTableKeyLiterals)
    End Sub

    ''' <summary>
    ''' Lists every eligible column with its single value, not old and new pairs. Unlike the change
    ''' builder it does not check RowState, so it also serves rows that are not yet marked Deleted.
    ''' It always writes an audit row, even when no column qualifies.
    ''' </summary>
    Public Shared Sub AuditNNMCreateDeleteRecord(ByVal cn As IDbConnection, ByVal Tran As IDbTransaction, ByVal User As String, ByVal PatientID As Integer, ByVal TableName As String, ByVal dr As DataRow, ByVal SkippedColumns As List(Of String), ByVal RenamedColumns As Specialized.StringDictionary, ByVal OverrideTableKey As String, ByVal OverrideTableKeyLiterals As String)
        Try
            If CBool(NNMConfig.NNMConfigItem("AuditTrailOn")) = True Then
                If SkippedColumns Is Nothing Then SkippedColumns = New List(Of String)
                Dim TableKey As String = ""
                Dim TableKeyLiterals As String = ""
                If OverrideTableKey = "" OrElse OverrideTableKeyLiterals = "" Then
                    For Each dc As DataColumn In dr.Table.PrimaryKey
                        ' A Deleted row's current values cannot be read, since DataRow throws for
                        ' that version, so the Original version supplies the key.
                        If dr.RowState = DataRowState.Deleted Then
                            TableKey &= DbStr(dr(dc, DataRowVersion.Original))
                            TableKeyLiterals = CC(TableKeyLiterals, dc.ColumnName & ": " & DbStr(dr(dc, DataRowVersion.Original)))
                        Else
                            TableKey &= DbStr(dr(dc))
                            TableKeyLiterals = CC(TableKeyLiterals, dc.ColumnName & ": " & DbStr(dr(dc)))
                        End If
                        SkippedColumns.Add(dc.ColumnName)
                    Next
                Else
                    TableKey = OverrideTableKey
                    TableKeyLiterals = OverrideTableKeyLiterals
                End If
                Dim ListChanges As String = ""
                For Each dc As DataColumn In dr.Table.Columns
                    If SkippedColumns.Contains(dc.ColumnName, StringComparer.OrdinalIgnoreCase) = False AndAlso _
                    ColumnsNeverAudited.Contains(dc.ColumnName, StringComparer.OrdinalIgnoreCase) = False AndAlso _
                    dc.Expression.Length <= 0 Then
                        If RenamedColumns IsNot Nothing AndAlso RenamedColumns.ContainsKey(dc.ColumnName) Then
                            ListChanges &= RenamedColumns(dc.ColumnName) & ListChangesDeliminator
                        Else
                            ListChanges &= dc.ColumnName & ListChangesDeliminator
                        End If
                        Dim obj As Object = Nothing
                        ' The same Deleted-row rule applies to each value: Original for deleted
                        ' rows, Current for any other state.
                        If dr.RowState = DataRowState.Deleted Then
                            obj = dr(dc.ColumnName, DataRowVersion.Original)
                        Else
                            obj = dr(dc.ColumnName)
                        End If
                        ' Non-null Decimals are formatted through ToStrISODecimalPlaces; nulls and
                        ' other types go through DbStr.
                        If dc.DataType Is GetType(Decimal) AndAlso IsDBNull(obj) = False Then
                            ListChanges &= DbDec(obj).ToStrISODecimalPlaces() & ListChangesDeliminator
                        Else
                            ListChanges &= DbStr(obj) & ListChangesDeliminator
                        End If
                    End If
                Next
                ' Called even when ListChanges is empty, so the delete event is recorded anyway.
                AuditNNMCreateRecord(cn, Tran, TableName, TableKey, TableKeyLiterals, User, UpdateTypeTextDelete, ListChanges, PatientID, Nothing, Nothing)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, cn)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the current transaction, empty skip and rename collections, and the primary key as the
    ''' row identity.
    ''' </summary>
    Public Shared Sub AuditNNMCreateInsertRecord(ByVal cn As IDbConnection, ByVal User As String, ByVal PatientID As Integer, ByVal TableName As String, ByVal dr As DataRow)
        AuditNNMCreateInsertRecord(cn, GenericADO.CnGetTransaction(cn), User, PatientID, TableName, dr, New List(Of String)(), New Specialized.StringDictionary(), Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Same as the short form, but with the caller's skip list, renames and optional key override.
    ''' </summary>
    Public Shared Sub AuditNNMCreateInsertRecord(ByVal cn As IDbConnection, ByVal User As String, ByVal PatientID As Integer, ByVal TableName As String, ByVal dr As DataRow, ByVal SkippedColumns As List(Of String), ByVal RenamedColumns As Specialized.StringDictionary, ByVal OverrideTableKey As String, ByVal OverrideTableKeyLiterals As String)
        AuditNNMCreateInsertRecord(cn, GenericADO.CnGetTransaction(cn), User, PatientID, TableName, dr, SkippedColumns, RenamedColumns, OverrideTableKey, OverrideTableKeyLiterals)
    End Sub

    ''' <summary>
    ''' Gated by "AuditTrailInsertOn", separately from "AuditTrailOn", so inserts can be audited
    ''' independently of changes and deletes. Only columns with a non-empty value are listed, each
    ''' as "Nameµvalueµ". It reads current values only.
    ''' </summary>
    Public Shared Sub AuditNNMCreateInsertRecord(ByVal cn As IDbConnection, ByVal Tran As IDbTransaction, ByVal User As String, ByVal PatientID As Integer, ByVal TableName As String, ByVal dr As DataRow, ByVal SkippedColumns As List(Of String), ByVal RenamedColumns As Specialized.StringDictionary, ByVal OverrideTableKey As String, ByVal OverrideTableKeyLiterals As String)
        Try
            If CBool(NNMConfig.NNMConfigItem("AuditTrailInsertOn")) = True Then
                If SkippedColumns Is Nothing Then SkippedColumns = New List(Of String)
                ' Ignore certain fields.
                SkippedColumns.Add("UpdatedBy")
                ' These names are appended to the caller's list in place, like the key columns
                ' below.
                SkippedColumns.Add("UpdatedOn")
                Dim TableKey As String = ""
                Dim TableKeyLiterals As String = ""
                If OverrideTableKey = "" OrElse OverrideTableKeyLiterals = "" Then
                    ' Skip the primary key fields from listing out changes
                    For Each dc As DataColumn In dr.Table.PrimaryKey
                        TableKey &= DbStr(dr(dc))
                        TableKeyLiterals = CC(TableKeyLiterals, dc.ColumnName & ": " & DbStr(dr(dc)))
                        SkippedColumns.Add(dc.ColumnName)
                    Next
                Else
                    TableKey = OverrideTableKey
                    TableKeyLiterals = OverrideTableKeyLiterals
                End If
                Dim ListChanges As String = ""
                For Each dc As DataColumn In dr.Table.Columns
                    If SkippedColumns.Contains(dc.ColumnName, StringComparer.OrdinalIgnoreCase) = False AndAlso _
                     ColumnsNeverAudited.Contains(dc.ColumnName, StringComparer.OrdinalIgnoreCase) = False AndAlso _
                     dc.Expression.Length <= 0 AndAlso DbStr(dr(dc)).Length <> 0 Then
                        If RenamedColumns IsNot Nothing AndAlso RenamedColumns.ContainsKey(dc.ColumnName) Then
                            ListChanges &= RenamedColumns(dc.ColumnName) & ListChangesDeliminator
                        Else
                            ListChanges &= dc.ColumnName & ListChangesDeliminator
                        End If
                        ' Non-null Decimals are formatted through ToStrISODecimalPlaces; other
                        ' values go through DbStr.
                        If dc.DataType Is GetType(Decimal) AndAlso IsDBNull(dr(dc)) = False Then
                            ListChanges &= DbDec(dr(dc.ColumnName)).ToStrISODecimalPlaces() & ListChangesDeliminator
                        Else
                            ListChanges &= DbStr(dr(dc.ColumnName)) & ListChangesDeliminator
                        End If
                    End If
                Next
                ' Written even when every column was skipped or empty, leaving ListChanges as "".
                AuditNNMCreateRecord(cn, Tran, TableName, TableKey, TableKeyLiterals, User, UpdateTypeTextInsert, ListChanges, PatientID, Nothing, Nothing)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, cn)
        End Try
    End Sub


    ''' <summary>
    ''' Creates an entry in the new Audit Patient Data Events table.
    ''' This function is called on its own. There is no need to manually open an Audit Trail transaction.
    ''' </summary>
    ''' <param name="PatientID">Current patient ID.</param>
    ''' <param name="CopyDescription">String that includes information about what was copied.</param>
    Public Shared Sub AuditNNMCreateCopyRecord(ByVal PatientID As Integer, ByVal CopyDescription As String)
        ' Uses the ICLADO connection and its transaction, with CurrentUser's staff ID, so
        ' CurrentUser must be set first. PatientID must be non-zero, or the check in
        ' AuditNNMCreatePatientDataEvent rejects the call.
        AuditNNMCreatePatientDataEvent(ICLADO.GetConnection(), ICLADO.CnGetTransaction(), CurrentUser.MedicalStaffID, PatientID, False, "C", CopyDescription)
    End Sub

    ''' <summary>
    ''' Creates an entry in the new Audit Patient Data Events table.
    ''' This function is called on its own. There is no need to manually open an Audit Trail transaction.
    ''' </summary>
    ''' <param name="CopyDescription">String that includes information about what was copied. This is an AuditMultiPatients function, meant to identify aggregate data copied across several patients.</param>
    Public Shared Sub AuditNNMCreateCopyRecord(ByVal CopyDescription As String)
        ' PatientID 0 together with IsMultiPatients True is the pairing the event writer accepts
        ' for aggregate records.
        AuditNNMCreatePatientDataEvent(ICLADO.GetConnection(), ICLADO.CnGetTransaction(), CurrentUser.MedicalStaffID, 0, True, "C", CopyDescription)
    End Sub

    ''' <summary>
    ''' Creates an entry in the new Audit Patient Data Events table.
    ''' This function is called on its own. There is no need to manually open an Audit Trail transaction.
    ''' </summary>
    ''' <param name="PatientID">Current patient ID.</param>
    ''' <param name="PrintDescription">String that includes information about what was printed.</param>
    Public Shared Sub AuditNNMCreatePrintRecord(ByVal PatientID As Integer, ByVal PrintDescription As String)
        ' Same as the single-patient copy record, but with AuditType "P".
        AuditNNMCreatePatientDataEvent(ICLADO.GetConnection(), ICLADO.CnGetTransaction(), CurrentUser.MedicalStaffID, PatientID, False, "P", PrintDescription)
    End Sub

    ''' <summary>
    ''' Creates an entry in the new Audit Patient Data Events table.
    ''' This function is called on its own. There is no need to manually open an Audit Trail transaction.
    ''' </summary>
    ''' <param name="PrintDescription">String that includes information about what was printed. This is an AuditMultiPatients function, meant to identify aggregate data printed across several patients.</param>
    Public Shared Sub AuditNNMCreatePrintRecord(ByVal PrintDescription As String)
        ' Same as the multi-patient copy record, but with AuditType "P".
        AuditNNMCreatePatientDataEvent(ICLADO.GetConnection(), ICLADO.CnGetTransaction(), CurrentUser.MedicalStaffID, 0, True, "P", PrintDescription)
    End Sub

    ''' <summary>
    ''' Creates an entry in the new Audit Patient Data Events table.
    ''' This function is called on its own. There is no need to manually open an Audit Trail transaction.
    ''' </summary>
    ''' <param name="ViewedDescription">String that includes information about what was viewed.</param>
    Public Shared Sub AuditNNMCreateViewRecord(ByVal PatientID As Integer, ByVal ViewedDescription As String)
        ' Same as the single-patient copy record, but with AuditType "V"; PatientID must be
        ' non-zero.
        AuditNNMCreatePatientDataEvent(ICLADO.GetConnection(), ICLADO.CnGetTransaction(), CurrentUser.MedicalStaffID, PatientID, False, "V", ViewedDescription)
    End Sub

    ''' <summary>
    ''' Creates an entry in the new Audit Patient Data Events table.
    ''' This function is called on its own. There is no need to manually open an Audit Trail transaction.
    ''' </summary>
    ''' <param name="ViewedDescription">String that includes information about what was viewed. This is an AuditMultiPatients function, meant to identify aggregate data viewed across several patients.</param>
    Public Shared Sub AuditNNMCreateViewRecord(ByVal ViewedDescription As String)
        ' Same as the multi-patient copy record, but with AuditType "V".
        AuditNNMCreatePatientDataEvent(ICLADO.GetConnection(), ICLADO.CnGetTransaction(), CurrentUser.MedicalStaffID, 0, True, "V", ViewedDescription)
    End Sub

    ''' <summary>
    ''' Gated by "AuditViewCopyPrint". It checks that the patient ID and the multi-patient flag
    ''' agree, then inserts a single row whose date and workstation come from the database server
    ''' rather than the client.
    ''' </summary>
    Public Shared Sub AuditNNMCreatePatientDataEvent(ByVal cn As IDbConnection, ByVal Tran As IDbTransaction, ByVal User As String, ByVal PatientID As Integer, ByVal IsMultiPatients As Boolean, ByVal AuditType As String, ByVal DataDescription As String)
        Try
            If CBool(NNMConfig.NNMConfigItem("AuditViewCopyPrint")) = True Then

                ' Accepted pairings are IsMultiPatients True with an ID of 0 or below, and False
                ' with any non-zero ID. For example, (True, 5) and (False, 0) both throw. The
                ' thrown ArgumentException is caught below and shown through GenericErrorPrompt,
                ' not raised to the caller.
                If IsMultiPatients And PatientID > 0 Then
                    Throw New ArgumentException("IsMultiplePatients cannot be true if PatientID is greater than 0.")
                End If
                If Not IsMultiPatients And PatientID = 0 Then
                    Throw New ArgumentException("IsMultiplePatients must be true if PatientID is 0.")
                End If
                ' If the connection cannot be opened, ExceptionDBUnavailable is thrown and, like
                ' other errors here, routed to GenericErrorPrompt.
                If EnsureCnOpen(cn) Then
                    Dim sql As New Text.StringBuilder
                    sql.AppendLine(" INSERT INTO [dbo].[AuditPatientDataEvents] ")
                    sql.AppendLine("            ([AuditDate] ")
                    sql.AppendLine("            ,[AuditWorkstation] ")
                    sql.AppendLine("            ,[AuditNNMUser] ")
                    sql.AppendLine("            ,[AuditType] ")
                    sql.AppendLine("            ,[DataDescription] ")
                    sql.AppendLine("            ,[IncludesMultPts] ")
                    sql.AppendLine("            ,[ORGPTPATIENTID]) ")
                    sql.AppendLine("      VALUES (")
                    ' dbo.ISOGetDate supplies the timestamp, and SQL Server's HOST_NAME() gives
                    ' the client workstation name.
                    sql.AppendLine("dbo.ISOGetDate(), ")
                    sql.AppendLine("HOST_NAME(), ")
                    ' The sizes 20, 1 and 200 passed to SQLStr correspond to the user, the
                    ' one-letter type code and the description.
                    sql.AppendLine(SQLStr(User, 20) & ", ")
                    sql.AppendLine(SQLStr(AuditType, 1) & ", ")
                    sql.AppendLine(SQLStr(DataDescription, 200) & ", ")
                    sql.AppendLine(SQLBool(IsMultiPatients) & ", ")
                    sql.AppendLine(SQLInt(PatientID) & ")")
                    ' The final argument labels the statement with the description and type for
                    ' error reporting.
                    ExecNonQuery(cn, Tran, sql.ToString, , "Creating Audit Record for " & DataDescription & " Type " & AuditType)
                Else
                    Throw New ExceptionDBUnavailable(cn)
                End If

            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, cn)
        End Try
    End Sub

    ''' <summary>
    ''' Performs no config check of its own, so every call writes a row; the builders apply the
    ''' "AuditTrailOn" or "AuditTrailInsertOn" gate before calling. The builders pass Nothing for
    ''' the parent table fields, while the password-change path passes empty strings.
    ''' </summary>
    Public Shared Sub AuditNNMCreateRecord(ByVal cn As IDbConnection, ByVal Tran As IDbTransaction, ByVal TableName As String, ByVal TableKey As String, ByVal TableKeyLiterals As String, ByVal UpdateUser As String, ByVal UpdateType As String, ByVal ListChanges As String, ByVal PatientID As Integer, ByVal ParentTableName As String, ByVal ParentTableKeys As String)
        Try
            If EnsureCnOpen(cn) Then
                Dim sql As New Text.StringBuilder
                sql.AppendLine(" INSERT INTO [dbo].[AuditTrail] ")
                sql.AppendLine("            ([TableName] ")
                sql.AppendLine("            ,[TableKey] ")
                sql.AppendLine("            ,[TableKeyLiterals] ")
                sql.AppendLine("            ,[UpdateDateTime] ")
                sql.AppendLine("            ,[UpdateUser] ")
                sql.AppendLine("            ,[UpdateType] ")
                sql.AppendLine("            ,[ListChanges] ")
                sql.AppendLine("            ,[PatientID] ")
                sql.AppendLine("            ,[ParentTableName] ")
                sql.AppendLine("            ,[ParentTableKey]) ")
                sql.AppendLine("      VALUES (")
                sql.AppendLine(SQLStr(TableName) & ", ")
                sql.AppendLine(SQLStr(TableKey) & ", ")
                sql.AppendLine(SQLStr(TableKeyLiterals) & ", ")
                ' The update time is taken from the database function, not the client clock.
                sql.AppendLine("dbo.ISOGetDate() , ")
                sql.AppendLine(SQLStr(UpdateUser) & ", ")
                sql.AppendLine(SQLStr(UpdateType) & ", ")
                sql.AppendLine(SQLStr(ListChanges) & ", ")
                sql.AppendLine(SQLInt(PatientID) & ", ")
                sql.AppendLine(SQLStr(ParentTableName) & ", ")
                sql.AppendLine(SQLStr(ParentTableKeys) & ")")
                ' Runs inside the caller's transaction, so the audit row commits or rolls back
                ' together with the audited change.
                ExecNonQuery(cn, Tran, sql.ToString, , "Creating Audit Record for " & TableName & " Type " & UpdateType)
            Else
                Throw New ExceptionDBUnavailable(cn)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, cn)
        End Try
    End Sub

    ''' <summary>
    ''' A table must be passed despite the optional default. The overrides are Nothing, so each row
    ''' is keyed by its primary key.
    ''' </summary>
    Public Shared Sub AuditNNMDataTable(ByVal cn As IDbConnection, ByVal User As String, Optional ByVal PatientID As Integer = 0, Optional ByVal dt As DataTable = Nothing)
        AuditNNMDataTable(cn, GenericADO.CnGetTransaction(cn), User, PatientID, dt, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Rows must be audited before AcceptChanges or a DataAdapter update accepts them. After that,
    ''' deleted rows are gone and the rest become Unchanged, which matches no case. Detached and
    ''' Added rows both count as inserts. When SkippedColumns is supplied, the same list is shared
    ''' by every row, so key and UpdatedBy/UpdatedOn names pile up in it.
    ''' </summary>
    Public Shared Sub AuditNNMDataTable(ByVal cn As IDbConnection, ByVal Tran As IDbTransaction, ByVal User As String, ByVal PatientID As Integer, ByVal dt As DataTable, ByVal SkippedColumns As List(Of String), ByVal RenamedColumns As Specialized.StringDictionary, ByVal OverrideTableKey As String, ByVal OverrideTableKeyLiterals As String)
        Try
            For Each dr As DataRow In dt.Rows
                Select Case dr.RowState
                    Case DataRowState.Modified
                        AuditNNMCreateChangeRecord(cn, Tran, User, PatientID, dt.TableName, dr, SkippedColumns, RenamedColumns, OverrideTableKey, OverrideTableKeyLiterals)
                    Case DataRowState.Detached, DataRowState.Added
                        AuditNNMCreateInsertRecord(cn, Tran, User, PatientID, dt.TableName, dr, SkippedColumns, RenamedColumns, OverrideTableKey, OverrideTableKeyLiterals)
                    Case DataRowState.Deleted
                        AuditNNMCreateDeleteRecord(cn, Tran, User, PatientID, dt.TableName, dr, SkippedColumns, RenamedColumns, OverrideTableKey, OverrideTableKeyLiterals)
                End Select
            Next
        Catch ex As Exception
            GenericErrorPrompt(ex, cn)
        End Try
    End Sub

    ''' <summary>
    ''' Keys each row by the named columns instead of the primary key. KeyColumnNames is a
    ''' comma-separated list whose entries are trimmed, and the key columns are read from the
    ''' Original version for deleted rows.
    ''' </summary>
    Public Shared Sub AuditNNMDataTable(ByVal cn As IDbConnection, ByVal Tran As IDbTransaction, ByVal User As String, ByVal PatientID As Integer, ByVal dt As DataTable, ByVal SkippedColumns As List(Of String), ByVal RenamedColumns As Specialized.StringDictionary, ByVal KeyColumnNames As String)
        Try
            Dim OverrideTableKey As String = ""
            Dim OverrideTableKeyLiterals As String = ""
            ' Created once and shared by all rows, so the key column names accumulate across
            ' iterations; Contains treats the repeats as harmless.
            If SkippedColumns Is Nothing Then SkippedColumns = New List(Of String)
            For Each dr As DataRow In dt.Rows
                ' Reset per row so that one row's key values do not carry into the next.
                OverrideTableKey = ""
                OverrideTableKeyLiterals = ""
                ' An empty list leaves both overrides empty, so the builders fall back to the
                ' primary key. They also fall back when the concatenated key values come out
                ' empty.
                If KeyColumnNames <> "" Then
                    ' For "PatientID, VisitNo" with values 7 and 2, OverrideTableKey becomes "72"
                    ' and the literals gather "PatientID: 7" and "VisitNo: 2". A name missing from
                    ' the table makes the indexer throw, which stops all remaining rows.
                    For Each strColumnName As String In KeyColumnNames.Split(","c)
                        strColumnName = strColumnName.Trim
                        If dr.RowState = DataRowState.Deleted Then
                            OverrideTableKey &= DbStr(dr(strColumnName, DataRowVersion.Original))
                            OverrideTableKeyLiterals = CC(OverrideTableKeyLiterals, strColumnName & ": " & DbStr(dr(strColumnName, DataRowVersion.Original)))
                        Else
                            OverrideTableKey &= DbStr(dr(strColumnName))
                            OverrideTableKeyLiterals = CC(OverrideTableKeyLiterals, strColumnName & ": " & DbStr(dr(strColumnName)))
                        End If
                        SkippedColumns.Add(strColumnName)
                    Next
                End If
                Select Case dr.RowState
                    Case DataRowState.Modified
                        AuditNNMCreateChangeRecord(cn, Tran, User, PatientID, dt.TableName, dr, SkippedColumns, RenamedColumns, OverrideTableKey, OverrideTableKeyLiterals)
                    Case DataRowState.Detached, DataRowState.Added
                        AuditNNMCreateInsertRecord(cn, Tran, User, PatientID, dt.TableName, dr, SkippedColumns, RenamedColumns, OverrideTableKey, OverrideTableKeyLiterals)
                    Case DataRowState.Deleted
                        AuditNNMCreateDeleteRecord(cn, Tran, User, PatientID, dt.TableName, dr, SkippedColumns, RenamedColumns, OverrideTableKey, OverrideTableKeyLiterals)
                End Select
            Next
        Catch ex As Exception
            ' Errors from key lookup or dispatch stop the loop; rows after the failing one are not
            ' audited.
            GenericErrorPrompt(ex, cn)
        End Try
    End Sub

End Class
End Namespace
