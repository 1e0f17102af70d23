' Models a single flowsheet row on top of mdlPTDataBase, with the grid definition in GridDef
' deciding which columns are defaulted, validated, cleared, copied and left out of audit. A new
' entry is seeded by the constructor and can be filled from an earlier entry by
' CopyFromAnotherModel. When it is a revision, that method also links the older entry through
' mdlBeingRevised. ValidateEntryForCommit normalizes times and checks dates, code columns and
' duplicates. Commit updates an existing row in place, or for a new row stamps revision links with
' SetRevisionInformation, commits the older entry, inserts with a manually chosen ID through
' CommitEntryWithManualID, and runs hooks and event triggers, all inside one transaction that
' Commit opens only when none is open. The MonitorAudit column holds serialized monitor transfer
' data, which UpdateMonitorTransferData merges and rewrites.
Imports Garvefen.Flowsheet.FlowsheetFunctions
Imports Garvefen.NNM

Namespace Flowsheet
    Public Class mdlFlowsheet
        Inherits mdlPTDataBase

#Region " Properties "

        ''' <summary>
        ''' Supplies the column definitions, the key column name ("IDColumnName"), the caption and
        ''' flags such as RequireCommentForRevision. The constructor sets it, and almost every
        ''' method here reads it, so it must not be Nothing.
        ''' </summary>
        Friend Property GridDef() As mdlGridDefinition
        ''' <summary>
        ''' The earlier entry this one revises, set only by CopyFromAnotherModel when
        ''' isRevisionOfOtherModel is True. When it is set, Commit marks and commits that entry
        ''' before inserting this one, and validation applies the revision rules.
        ''' </summary>
        Friend Property mdlBeingRevised() As mdlFlowsheet

        ''' <summary>
        ''' Adds a computed "datadatetime" field (matched case-insensitively) made of DataDate plus
        ''' the time of day of DataTime. For example, DataDate at midnight with a DataTime of 14:30
        ''' gives that date at 14:30. Every other name, and every set, passes straight to the base.
        ''' </summary>
        Default Public Overrides Property Field(ByVal FieldName As String) As Object
            Get
                Dim MyReturnValue As Object
                Select Case FieldName.ToLower
                    Case "datadatetime"
                        MyReturnValue = Me.FieldDate("DataDate").Add(Me.FieldDate("DataTime").TimeOfDay)
                    Case Else
                        MyReturnValue = MyBase.Field(FieldName)
                End Select
                Return MyReturnValue
            End Get
            Set(ByVal value As Object)
                MyBase.Field(FieldName) = value
            End Set
        End Property

        ''' <summary>
        ''' Builds the update command used by Commit and the insert command used by
        ''' CommitEntryWithManualID, both bound to this model's row.
        ''' </summary>
        Private Property fsCB() As FlowsheetCommandBuilder = New FlowsheetCommandBuilder(Me)
        ''' <summary>
        ''' When True, the new-row path of Commit refreshes the flowsheet record for the entry's
        ''' day. The update path refreshes it for rows not marked Revised, whatever this flag holds.
        ''' </summary>
        Public Property FlowsheetRecord_UpdateOnCommit() As Boolean = True
        ''' <summary>
        ''' When True, a new row gets UpdatedBy from the current user and UpdatedOn from the
        ''' database server clock just before insert.
        ''' </summary>
        Public Property UpdatedBy_SetOnCommit() As Boolean = True
        ''' <summary>
        ''' When True, an inserted row that is already Revised with Revision 0 takes its own new ID
        ''' as EntityID.
        ''' </summary>
        Public Property EntityID_SetOnCommit() As Boolean = True

        ''' <summary>
        ''' Declared Shadows rather than Overrides, so code holding this object as its base type
        ''' reaches the base property directly. Both accessors here only forward to the base.
        ''' </summary>
        Public Shadows Property DrEntry() As DataRow
            Get
                'Derived (not derived right now but could be to be more generic) object classes use this function in order to 
                'be able to set a property on a class and have it set on the datarow(for committing).   This also allows derived
                'classes to set a property that is the corresponding datacolumn in the datarow and have the correct property
                'set even in the derived class
                Return MyBase.DrEntry
            End Get
            Set(ByVal value As DataRow)
                MyBase.DrEntry = value

            End Set
        End Property

        ''' <summary>
        ''' Builds a fresh list on every read. It holds five fixed bookkeeping columns, one extra
        ''' column for two tables, and the "Internal" companion of every list or checklist column in
        ''' every split of the grid. The visible code column stays audited while its paired internal
        ''' code does not.
        ''' </summary>
        Public Overrides ReadOnly Property AuditExcludedColumns() As List(Of String)
            Get
                Dim mcols As New List(Of String)
                mcols.Add("EntityID")
                mcols.Add("EntityIVIDUserAssigned")
                mcols.Add("EntityDateTime")
                mcols.Add("IVEntryTotal")
                mcols.Add("MonitorAudit")
                ' TableName is matched as an exact, case-sensitive string, so a differently cased
                ' table name gets no extra exclusion.
                Select Case TableName
                    Case "NrsAssessments"
                        mcols.Add("neuromotorresp")
                    Case "NrsNursingCares"
                        mcols.Add("oral")
                End Select
                For Each split As mdlGridSplitDefinition In GridDef.Splits
                    For Each Column As mdlGridColumnDefinition In split.Columns
                        If Column.DBColDef.Type = GridColumnType.MultiSelectList OrElse Column.DBColDef.Type = GridColumnType.SingleSelectList OrElse _
                            (Column.DBColDef.Type = GridColumnType.Special AndAlso Column.DBColDef.SpecialType = GridSpecialColumnType.Checklist) Then
                            mcols.Add("Internal" & Column.DBColumnname)
                        End If
                    Next
                Next
                Return mcols
            End Get
        End Property

        ''' <summary>
        ''' Maps lower-case database column names to the names shown in the audit, for two tables
        ''' only. Any other table gets an empty dictionary. StringDictionary keys are
        ''' case-insensitive.
        ''' </summary>
        Public Overrides ReadOnly Property AuditRenamedColumns() As Specialized.StringDictionary
            Get
                Dim AuditRenamedColumnsBase As New Specialized.StringDictionary
                Select Case TableName
                    Case "InfantO2TherapyRunDetails"
                        AuditRenamedColumnsBase.Add("venttubetapedat", "ETTubeTapedAt")
                        AuditRenamedColumnsBase.Add("pressuresupport", "PressureSupportIncludingPEEP")
                    Case "NrsOutputs"
                        AuditRenamedColumnsBase.Add("urinecc", "UrineML")
                        AuditRenamedColumnsBase.Add("stoolcc", "StoolML")
                        AuditRenamedColumnsBase.Add("emesiscc", "EmesisML")
                        AuditRenamedColumnsBase.Add("ngcc", "NGML")
                        AuditRenamedColumnsBase.Add("ctcollector1cc", "CTcollector1ML")
                        AuditRenamedColumnsBase.Add("ctcollector2cc", "CTcollector2ML")

                End Select

                Return AuditRenamedColumnsBase
            End Get
        End Property

        ''' <summary>
        ''' Builds the audit key by joining values with no separator: OrgID, PatientID, then either
        ''' NrsNursingCaresID for NrsWounds or DataDate and DataTime (with seconds) for the rest,
        ''' then Revision and the row's own key. For example, OrgID "AB", PatientID 12, Revision 0
        ''' and key 345 give "AB12", then the date and time text, then "0345".
        ''' </summary>
        Public Overrides ReadOnly Property AuditTableKeyOverride() As String
            Get
                Select Case TableName
                    Case "NrsWounds"
                        Return [String].Concat(Me.FieldStr("OrgID"), Me.FieldInt("PatientID").ToString(), CStr(Me.FieldDouble("NrsNursingCaresID")), Me.FieldInt("Revision").ToString(), Me.FieldInt(Me.GridDef.FieldStr("IDColumnName")).ToString())
                    Case Else
                        Return [String].Concat(Me.FieldStr("OrgID"), Me.FieldInt("PatientID").ToString(), Me.FieldDate("DataDate").ToStrISODateFmt, Me.FieldDate("DataTime").ToStrISOTimeWSecondsFmt, Me.FieldInt("Revision").ToString(), Me.FieldInt(Me.GridDef.FieldStr("IDColumnName")).ToString())
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Gives the same key parts with labels for people to read. Here DataTime goes through the
        ''' ISO format without the "WSeconds" variant that the key itself uses.
        ''' </summary>
        Public Overrides ReadOnly Property AuditTableKeyLiteralsOverride() As String
            Get
                Select Case TableName
                    Case "NrsWounds"
                        Return "OrgID: " & Me.FieldStr("OrgID") & " PatientID: " & Me.FieldInt("PatientID").ToString _
                            & " NursingCareID: " & CStr(Me.FieldDouble("NrsNursingCaresID")) & "Revision: " & Me.FieldInt("Revision").ToString _
                            & " " & Me.GridDef.FieldStr("IDColumnName") & ": " & Me.FieldInt(Me.GridDef.FieldStr("IDColumnName")).ToString
                    Case Else
                        Return "OrgID: " & Me.FieldStr("OrgID") & " PatientID: " & Me.FieldInt("PatientID").ToString _
                            & " DataDate: " & Me.FieldDate("DataDate").ToStrISODateFmt & " DataTime: " & CDate(Me.FieldDate("DataTime")).ToStrISOTimeFmt _
                            & " Revision: " & Me.FieldInt("Revision").ToString _
                            & " " & Me.GridDef.FieldStr("IDColumnName") & ": " & Me.FieldInt(Me.GridDef.FieldStr("IDColumnName")).ToString
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Checks that the column exists before reading it, so tables without a MonitorAudit column
        ''' report False instead of failing inside FieldStr.
        ''' </summary>
        Public ReadOnly Property HasMonitorAuditData() As Boolean
            Get
                Return CBool(Me.DataTable.Columns.Contains("MonitorAudit") AndAlso Me.FieldStr("MonitorAudit") <> "")
            End Get
        End Property

        ''' <summary>
        ''' Parses MonitorAudit into a new object on every read, so changes made to the result are
        ''' lost unless written back as UpdateMonitorTransferData does.
        ''' </summary>
        Public ReadOnly Property MonitorTransferData() As MonitorTransferData
            Get
                Return New MonitorTransferData(Me.FieldStr("MonitorAudit"))
            End Get
        End Property

#End Region


#Region " Flowsheet Entry Methods "

        ''' <summary>
        ''' The base is built on the shared ICLADO connection. For a row not yet committed, it
        ''' empties the grid's comments box and sets Boolean and breast-milk barcode-check columns
        ''' among the currently active ones to False, so they start as False rather than null.
        ''' </summary>
        Friend Sub New(ByVal UserID As String, ByVal Infant As IInfant, ByVal Da As System.Data.Common.DbDataAdapter, _
            ByVal DrEntry As System.Data.DataRow, ByVal gd As mdlGridDefinition)
            MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, UserID, Infant, Da, DrEntry)
            Me.GridDef = gd
            If IsNewAndUncommited Then
                If Me.GridDef.Grid IsNot Nothing AndAlso Me.GridDef.Grid.CommentsBox IsNot Nothing Then
                    Me.GridDef.Grid.CommentsBox.Text = ""
                End If
                For Each CoLDef As mdlGridColumnDefinition In Me.GridDef.ColumnDefinitionsCurrentlyActive
                    ' Columns with no database definition are skipped here. ClearEntry instead
                    ' throws for them.
                    If CoLDef.DBColDef IsNot Nothing Then
                        Select Case CoLDef.DBColDef.Type
                            Case GridColumnType.Special
                                Select Case CoLDef.DBColDef.SpecialType
                                    Case GridSpecialColumnType.BreastMilkBarcodeCheck
                                        Me.FieldBool(CoLDef.DBColumnname) = False
                                End Select
                            Case GridColumnType.Boolean
                                Me.FieldBool(CoLDef.DBColumnname) = False
                        End Select
                    End If
                Next CoLDef
            End If
        End Sub


        ''' <summary>
        ''' Unpacks a seed from ModelDataSeed into the constructor above.
        ''' </summary>
        Public Sub New(ByVal mds As ModelDataSeed, ByVal gd As mdlGridDefinition)
            Me.New(mds.UserID, mds.Infant, mds.Da, mds.Dr, gd)


        End Sub

        ''' <summary>
        ''' whereClause is passed through unchanged to the seed lookup. Nothing is returned when the
        ''' lookup yields no seed, so callers must check for Nothing.
        ''' </summary>
        Public Shared Function GetEntry(ByVal infant As IInfant, ByVal whereClause As String, _
            ByVal gd As mdlGridDefinition) As mdlFlowsheet
            ' Returns a single flowsheet entry from gd.DBTableName as defined by whereClause
            Dim mds As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK(gd.DBTableName, whereClause, infant)
            If mds Is Nothing Then
                Return Nothing
            End If
            Return New mdlFlowsheet(mds, gd)
        End Function

        Public NotOverridable Overrides Function Commit() As Boolean

            ' Hack because mdlPTDataBase.Commit (the calling commit routine) will start a transaction 
            ' (or get the existing one if it already exists) and will commit it
            ' There are issues with timeouts if we get a transaction and hold it pending various updates etc. in this routine
            ' So, we get a transaction, drain it and do the commit.  This way, we do not hold a transaction over a 
            ' bunch of stuff that does not need to be transactional.  We are making the assumption that it is safe to 
            ' drain the connection - i.e. no one else exists during this call who might be using it.
            Dim passingTrans As IDbTransaction = Nothing
            ' True only when this call began the transaction. Only then does this method commit or
            ' roll it back. Otherwise the outer owner decides, and RollbackIfNeeded does nothing.
            Dim bCloseTrans As Boolean = False
            passingTrans = GenericADO.CnGetTransaction(Me.Connection)
            If passingTrans Is Nothing Then
                bCloseTrans = True
                passingTrans = GenericADO.CnBeginTransaction(Me.Connection)
            End If

            ' The subclass hook runs before any write in both paths. A False result rolls back an
            ' owned transaction and stops the commit.
            If Not PerformFlowsheetSpecificPreCommitActions() Then
                RollbackIfNeeded(passingTrans, bCloseTrans)
                Return False
            End If

            ' An entry that already exists in the database is saved as an in-place update. Only
            ' new rows go through revision linking and manual ID assignment.
            If Not Me.IsNewAndUncommited Then
                ' The date passed is the day that DetermineFlowsheetStartDateTimeForDateTime gives
                ' for the entry's combined date and time. Rows already marked Revised skip this
                ' refresh, which covers the older entry committed from inside a revision.
                If Not Me.FieldBool("Revised") Then
                    modFlowsheetMisc.Update_Flowsheet_Record(Me.Connection, Me.UserID, DirectCast(Me.Infant, NNMInfant), FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(Me.FieldDate("datadatetime")).Date)
                End If
                ' The update command is rebuilt from fsCB on every commit, so the base commit
                ' always writes through it.
                Me.DataAdapter.UpdateCommand = DirectCast(fsCB.GetUpdateCommand, System.Data.Common.DbCommand)
                Try
                    ' A failed update on a row marked Revised is reported to the user as a
                    ' concurrent revision by someone else.
                    If Not MyBase.Commit() Then
                        If Me.FieldBool("Revised") Then
                            SetError("Error Message", "Someone else has revised the entry for this date/time while you were doing the same.  Your revision could not be made.", "", True)
                            Return False
                        Else

                            RollbackIfNeeded(passingTrans, bCloseTrans)
                            Return False
                        End If
                    End If
                Catch ex As SqlClient.SqlException
                    RollbackIfNeeded(passingTrans, bCloseTrans)

                    ' A timeout is recognized only by the word "timeout" in the exception message,
                    ' in any case. It becomes a user-facing error and False. Any other SQL error
                    ' is rethrown after rollback.
                    If ex.Message.ToLower.Contains("timeout") Then
                        SetError("Timeout Error", "There was a delay in saving your data." & vbNewLine & vbNewLine & _
                                 "Please try again.  If this continues to happen please contact Garvefen Technical Support.", "", True)
                        Return False
                    Else
                        Throw
                    End If
                Catch ex As Exception
                    RollbackIfNeeded(passingTrans, bCloseTrans)
                    Throw
                End Try

                ' An outer transaction is left open for its owner to finish.
                If bCloseTrans Then
                    passingTrans.Commit()
                End If
                Return True
            Else
                ' For a revision, SetRevisionInformation links EntityID and marks the older entry
                ' Revised. It may also hand back an UPDATE for other rows in the revision set. The
                ' older entry is committed first, and only then does that UPDATE run on the same
                ' transaction.
                If Me.mdlBeingRevised IsNot Nothing Then
                    Dim tempstring As String = ""
                    Me.SetRevisionInformation(tempstring)
                    ' On the same connection the nested Commit finds this transaction already
                    ' open, so it leaves commit and rollback to this call. Its error is copied
                    ' here before rolling back.
                    If Not Me.mdlBeingRevised.Commit() Then
                        Me.SetError(Me.mdlBeingRevised.Err)
                        RollbackIfNeeded(passingTrans, bCloseTrans)
                        Return False
                    End If
                    If tempstring <> "" Then
                        ICLADO.ExecNonQuery(tempstring, passingTrans, "")
                    End If
                End If
                ' Stamped only on new rows. The update path does not set these columns here.
                If Me.UpdatedBy_SetOnCommit Then
                    Me("UpdatedBy") = Me.UserID
                    Me("UpdatedOn") = GenericADO.SQLServerDateTime(Me.Connection)
                End If
                Try
                    ' The key column comes from the grid definition. CommitEntryWithManualID picks
                    ' the key value and retries on duplicates.
                    If Not Me.CommitEntryWithManualID(Me.GridDef.FieldStr("IDColumnName")) Then
                        RollbackIfNeeded(passingTrans, bCloseTrans)
                        Return False
                    End If
                Catch ex As SqlClient.SqlException
                    RollbackIfNeeded(passingTrans, bCloseTrans)

                    If ex.Message.ToLower.Contains("timeout") Then
                        SetError("Timeout Error", "There was a delay in saving your data." & vbNewLine & vbNewLine & _
                                 "Please try again.  If this continues to happen please contact Garvefen Technical Support.", "", True)
                        Return False
                    Else
                        Throw
                    End If
                Catch ex As Exception
                    RollbackIfNeeded(passingTrans, bCloseTrans)
                    Throw
                End Try

                ' Runs after the insert but before the transaction commits. A False result
                ' therefore undoes the insert when this call owns the transaction.
                If Not PerformFlowsheetSpecificPostCommitActions() Then
                    RollbackIfNeeded(passingTrans, bCloseTrans)
                    Return False
                End If


                If Me.FlowsheetRecord_UpdateOnCommit Then
                    modFlowsheetMisc.Update_Flowsheet_Record(Me.Connection, Me.UserID, DirectCast(Me.Infant, NNMInfant), FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(Me.FieldDate("datadatetime")).Date)
                End If
                ' These casts require the instance to be the matching subclass for these table
                ' names. A plain mdlFlowsheet on NrsVitals1 or NrsVitals would throw
                ' InvalidCastException here.
                If TableName = "NrsVitals1" Then
                    If CType(Me, mdlFlowsheetVitals1).EnvChangeTriggerNeedsRun Then
                        NNMMisc.Process_Event(DirectCast(Me.Infant, NNMInfant), "env", Me.FieldDate("DataDateTime"), "0")
                    End If
                End If

                If TableName = "NrsVitals" Then
                    If CType(Me, mdlFlowsheetVitals2).O2TriggerNeedsRun Then
                        NNMMisc.Process_Event(DirectCast(Me.Infant, NNMInfant), "o2", Me.FieldDate("DataDateTime"), "0")
                    End If
                End If

                If bCloseTrans Then
                    passingTrans.Commit()
                End If
                Return True
            End If

        End Function

        ''' <summary>
        ''' Rolls back only when doClose says this Commit call began the transaction. A transaction
        ''' owned by an outer caller is left untouched.
        ''' </summary>
        Private Sub RollbackIfNeeded(ByRef trans As System.Data.IDbTransaction, ByVal doClose As Boolean)
            If doClose Then
                trans.Rollback()
            End If
        End Sub

        Protected Overrides Sub SetCommonValues()
            'In general we are setting defaults and not common values.  If the defaults want to be changed then just override this
            'function and set the class versions.
        End Sub

        ''' <summary>
        ''' Revision 0 and Revised False are set even when the base defaults are skipped, so every
        ''' new row starts as an unrevised original.
        ''' </summary>
        Protected Overrides Sub SetDefaultValues()
            If Me.Infant IsNot Nothing Then  'In flowsheet archiving it may be nothing
                MyBase.SetDefaultValues()
            End If
            Me("Revision") = 0
            Me("Revised") = False
        End Sub

        ''' <summary>
        ''' Only an entry never committed can be discarded. A committed one throws.
        ''' RollbackDCO2RecordForReverseDischarge reaches the base Delete directly to get past this
        ''' rule.
        ''' </summary>
        Public Overrides Function Delete() As Boolean
            If IsNewAndUncommited Then
                Return MyBase.Delete()
            Else
                Throw New NotSupportedException("You cannot delete flowsheet entries." & _
                                  "     This should not have happened.  Please contact Garvefen Technical Support and report this error.")
            End If
            Return Nothing
        End Function

#End Region

        ''' <summary>
        ''' Subclass hook. It runs only in the new-row path of Commit, after the insert and before
        ''' the transaction commits, and a False result rolls the insert back.
        ''' </summary>
        Public Overridable Function PerformFlowsheetSpecificPostCommitActions() As Boolean
            Return True
        End Function
        ''' <summary>
        ''' Subclass hook that runs first in both Commit paths, before anything is written. A False
        ''' result aborts the commit.
        ''' </summary>
        Public Overridable Function PerformFlowsheetSpecificPreCommitActions() As Boolean
            Return True
        End Function

        Protected Overrides Function CommitEntryWithManualID(ByVal IDColumnName As String) As Boolean
            'The program assigns the ID for a new entry: we determine a number that should work, then by trial and error
            'increment it until the insert works
            If Me.DrEntry.RowState = DataRowState.Detached Then
                ' A detached row must join the table so its state becomes Added, which makes the
                ' adapter's Update issue an INSERT.
                Me.DataTable.Rows.Add(Me.DrEntry)
            End If
            ' The starting key is the current maximum plus one, read inside the open transaction.
            ' For example, a maximum of 500 gives 501.
            Me(IDColumnName) = GenericADO.DbInt(GenericADO.GetMaxKey(Me.Connection, ICLADO.CnGetTransaction(), Me.TableName, IDColumnName, True)) + 1

            ' For NrsIntakes, EntityID is filled from the new key only when it is null. Other
            ' tables copy the key only for a row that is Revised with Revision 0, when the
            ' EntityID column exists and EntityID_SetOnCommit is True.
            If Me.TableName = "NrsIntakes" AndAlso Me.FieldIsNull("EntityID") Then
                'Code inserted to deal with the fact that a lot of old digital L&D entries do not have EntityID set (and we want to use them as revision sources)
                Me("EntityID") = Me(IDColumnName)
            Else
                'As in 90% of the cases we want the EntityID to be the same as the original id
                If Me.FieldExists("EntityID") And Me.FieldBool("Revised") And Me.FieldInt("Revision") = 0 AndAlso EntityID_SetOnCommit Then
                    Me("EntityID") = Me(IDColumnName)
                End If
            End If

            Dim lStartIDNmber As Integer = 0
            Dim bDoItAgain As Boolean = True
            ' The SELECT is never run because the adapter is not filled. It only provides a
            ' command whose connection the insert command reuses.
            Dim mAdp As New Data.SqlClient.SqlDataAdapter("SELECT * FROM " + Me.TableName + " WHERE OrgID = 'xx' AND PatientID = -1", DirectCast(Me.Connection, SqlClient.SqlConnection))
            mAdp.InsertCommand = Me.fsCB.GetInsertCommand
            mAdp.InsertCommand.Connection = mAdp.SelectCommand.Connection

            ' Places the adapter's commands in the current transaction so the insert commits or
            ' rolls back with the rest of Commit.
            ICLADO.SetDataAdapterTransaction(mAdp, DirectCast(ICLADO.CnGetTransaction(), SqlClient.SqlTransaction))
            ' Each pass tries one insert. A unique-key violation bumps the key and sets
            ' bDoItAgain, and lStartIDNmber caps the retries at 1000. For example, if 501 and 502
            ' are taken by concurrent inserts, the third attempt uses 503.
            While lStartIDNmber < 1000 And bDoItAgain
                Try
                    bDoItAgain = False 'This is changed back to true if the insert fails below because of a duplicate key
                    ' Ends any pending edit on the row so the adapter sees the current values.
                    Me.DrEntry.EndEdit()
                    mAdp.Update({Me.DrEntry})
                    ' The audit record is written only after an insert succeeds, so failed
                    ' attempts leave no audit entry.
                    AuditEntryInsert()
                    'If we get here the try worked and we are done
                Catch ex As SqlClient.SqlException
                    ' Only the duplicate-key error code is retried. Any other SQL error is
                    ' rethrown to Commit, which rolls back.
                    Select Case ex.Number
                        Case GenericADO.ErrorCodeUniqueKeyViolation 'Violation of index constraint (specifically the PK - BUT it is a duplicate key error.
                            lStartIDNmber += 1
                            ' The key is bumped by one for the next attempt. For NrsIntakes,
                            ' EntityID then always follows the new key. For other tables it
                            ' follows only under the same Revised, Revision 0 and flag condition
                            ' used before the loop.
                            Me.FieldInt(IDColumnName) += 1
                            If Me.TableName = "NrsIntakes" Then
                                'Code inserted to deal with the fact that a lot of old digital L&D entries do not have EntityID set (and we want to use them as revision sources)
                                Me("EntityID") = Me(IDColumnName)
                            Else
                                If Me.FieldExists("EntityID") And Me.FieldBool("Revised") And Me.FieldInt("Revision") = 0 AndAlso EntityID_SetOnCommit Then
                                    Me("EntityID") = Me(IDColumnName)
                                End If
                            End If
                            bDoItAgain = True
                        Case Else
                            Throw
                    End Select
                End Try

            End While
            Return True

        End Function

        ''' <summary>
        ''' Clears any earlier error and normalizes the time fields. It then runs each check in turn
        ''' and returns False at the first failure, leaving that check's message set.
        ''' </summary>
        Public Overrides Function ValidateEntryForCommit() As Boolean

            ClearError()
            ' Formats the time with the plain ISO time format, parses it, and reformats with
            ' seconds. This drops any seconds the plain format leaves out, for example 14:30:45
            ' becoming 14:30:00. Validate_UniqueDateTime compares DataTime as text, so it relies
            ' on this format.
            If Me.FieldExists("DataTime") Then Me("DataTime") = CDate(CDate(Me("DataTime")).ToStrISOTimeFmt()).ToStrISOTimeWSecondsFmt
            If Me.FieldExists("StartTime") Then Me("StartTime") = CDate(CDate(Me("StartTime")).ToStrISOTimeFmt()).ToStrISOTimeWSecondsFmt

            ' The comments box is the source of LongComments when the grid has one. Its text is
            ' trimmed, so a box of only spaces counts as no comment below.
            If Me.GridDef.Grid IsNot Nothing AndAlso Me.GridDef.Grid.CommentsBox IsNot Nothing Then
                Me("LongComments") = Me.GridDef.Grid.CommentsBox.Text.Trim
            End If


            ' On grids flagged RequireCommentForRevision, a revision cannot be saved without a
            ' comment.
            If Me.mdlBeingRevised IsNot Nothing AndAlso Me.GridDef.FieldBool("RequireCommentForRevision") AndAlso Me.FieldStr("LongComments") = "" Then
                Me.SetError("If you revise an entry on the " & Me.GridDef.FieldStr("Caption") & " flowsheet you MUST enter a comment in the comments box")
                Return False
            End If

            ' Each date check reads DataDate together with DataTime. They compare against the
            ' active admission, the birth date and time, and the current time, and each sets its
            ' own error.
            If Not Me.Validate_NotBeforeAdmitDateTime("DataDate", "DataTime", Me.Infant.ActiveAdmission) Then
                Return False
            End If
            If Not Me.Validate_NotBeforeBirthDateTime("DataDate", "DataTime") Then
                Return False
            End If
            If Not Me.Validate_NotInFuture("DataDate", "DataTime") Then
                Return False
            End If

            ' This runs only for revisions of entries tied to an event flowsheet, and only when
            ' the DataTime text differs from the older entry's. The new date and time must fall
            ' between the event's start and one minute short of a day later. For a start of 08:00
            ' that allows 08:00 up to 07:59 the next day.
            If Me.mdlBeingRevised IsNot Nothing AndAlso Me.FieldExists("EventFlowsheetID") AndAlso _
               Not Me.FieldIsNullOrEmpty("EventFlowsheetID") AndAlso Me.FieldStr("DataTime") <> _
               mdlBeingRevised.FieldStr("DataTime") Then

                Dim myStartdateTime As Date = GenericADO.DbDate(ICLADO.ExecScalar("SELECT StartDate + StartTime As StartDateTime FROM EventFlowsheets WHERE EventFlowsheetID = " _
                                                                + GenericADO.SQLInt(Me.FieldInt("EventFlowsheetID")), Nothing, False))

                Dim myNewDateTime As Date = NDDateTime.DateAndTime(Me.FieldDate("DataDate"), Me.FieldDate("DataTime"))

                If myNewDateTime > myStartdateTime.AddDays(1).AddMinutes(-1) OrElse _
                   myNewDateTime < myStartdateTime Then
                    Me.SetError("The new time of this entry would put it outside the event flowsheet it was originally created on.")
                    Return False
                End If

            End If

            ' Column integrity checks

            For Each Column As mdlGridColumnDefinition In Me.GridDef.ColumnDefinitionsCurrentlyActive
                If Column.DBColDef.Type = GridColumnType.MultiSelectList OrElse Column.DBColDef.Type = GridColumnType.SingleSelectList OrElse _
                    (Column.DBColDef.Type = GridColumnType.Special AndAlso Column.DBColDef.SpecialType = GridSpecialColumnType.Checklist) Then
                    If Not Me.Validate_CodeColumnIntegrity(Column.DBColumnname) Then
                        Return False
                    End If
                End If
            Next

            For Each Column As mdlGridColumnDefinition In Me.GridDef.ColumnDefinitionsCurrentlyInactive
                If Column.DBColDef.Type = GridColumnType.MultiSelectList OrElse Column.DBColDef.Type = GridColumnType.SingleSelectList OrElse _
                    (Column.DBColDef.Type = GridColumnType.Special AndAlso Column.DBColDef.SpecialType = GridSpecialColumnType.Checklist) Then
                    If Not Me.Validate_CodeColumnIntegrity(Column.DBColumnname) Then
                        Return False
                    End If
                End If
            Next


            ' The duplicate check runs last because it queries the database.
            If Not Me.Validate_UniqueDateTime Then
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Passes when the table has no "Internal" companion for ColName. Otherwise the two must be
        ''' both empty or both filled. For a single-select column, the internal code must match
        ''' exactly one flowsheet code whose Code equals the visible value, ignoring case. For
        ''' example, internal "17" with visible "abc" passes if code 17 has Code "ABC". Multi-select
        ''' and checklist columns get only the empty-or-filled check.
        ''' </summary>
        Public Function Validate_CodeColumnIntegrity(ByVal ColName As String) As Boolean
            Dim expectedIntCol As String = "Internal" & ColName
            If Me.FieldExists(expectedIntCol) Then

                Dim bValExtEmpty As Boolean = Me.FieldIsNullOrEmpty(ColName)
                Dim bValIntEmpty As Boolean = Me.FieldIsNullOrEmpty(expectedIntCol)

                If bValExtEmpty <> bValIntEmpty Then
                    Me.SetError(String.Concat("Internal and External codes do not match on column ", ColName, ".  This should not have happened.  Please Contact Garvefen and report error 318."))
                    Return False
                ElseIf Not bValIntEmpty Then

                    Select Case Me.GridDef.FindColumn(Me.TableName, ColName).DBColDef.Type
                        Case GridColumnType.MultiSelectList

                        Case GridColumnType.SingleSelectList
                            ' A count of 0 or of 2 or more both fail, and the count found is put
                            ' into the message.
                            Dim codeEntries As DataView = NursingFlowsheetCodes.GetEntriesFromFlowsheetCodeIDList(Me.FieldStr(expectedIntCol))
                            If codeEntries.Count <> 1 Then
                                Dim msg As String = "The Internal code of '{0}' on the single select column '{1}' matched {2} Flowsheet Code(s).  This should not have happened.  Please contact Garvefen and report error 318-B."
                                msg = String.Format(msg, Me.FieldStr(expectedIntCol), ColName, codeEntries.Count.ToStrISO)
                                SetError(msg)
                                Return False
                            ElseIf GenericADO.DbStr(codeEntries(0)("Code")).ToLower <> Me.FieldStr(ColName).ToLower Then
                                Dim msg As String = "Internal and External codes do not match on column '{3}'.  The Internal Code of '{0}' has an External Code of '{1}', but the External Code of '{2}' was provided instead.  This should not have happened.  Please contact Garvefen and report error 318-C."
                                msg = String.Format(msg, Me.FieldStr(expectedIntCol), GenericADO.DbStr(codeEntries(0)("Code")), Me.FieldStr(ColName), ColName)
                                SetError(msg)
                                Return False
                            End If

                    End Select
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Counts non-revised rows for this patient with the same DataDate and DataTime, and any
        ''' count above zero fails. The query runs on the current transaction, so it also sees rows
        ''' written earlier in that transaction.
        ''' </summary>
        Public Function Validate_UniqueDateTime() As Boolean
            'Multiple IVs can happen at the same time, so no date/time uniqueness check is made for them

            If Me.TableName = "NrsIVs" Then
                Return True
            End If

            ' DataTime is matched as text, so it must be in the same seconds format stored in the
            ' table.
            Dim sqlNoDupDateTime As String = "SELECT COUNT(*) FROM " + Me.TableName + _
                " WHERE OrgID = " + GenericADO.SQLStr(Me.Infant.OrgID) + _
                " AND PatientID = " + CStr(Me.Infant.PatientID) + _
                 " AND DataDate = " + GenericADO.SQLDate(Me.FieldDate("DataDate"), True) + _
                 " AND DataTime = " + GenericADO.SQLStr(Me.FieldStr("DataTime")) + _
                 "  AND Revised = 0 "

            ' When revising, the row being revised is left out by its key, so keeping the same
            ' time is allowed. For example, revising row 77 at its own time counts 0 and passes.
            If Me.mdlBeingRevised IsNot Nothing Then
                sqlNoDupDateTime = sqlNoDupDateTime + _
                 " AND Revised = 0" + _
                 " AND " + Me.GridDef.FieldStr("IDColumnName") + " <> " + CStr(mdlBeingRevised.FieldDouble(Me.GridDef.FieldStr("IDColumnName")))

            End If
            ' Intakes are only duplicates when diet and method also match, and IV entries only
            ' within the same IV.
            If Me.TableName = "NrsIntakes" Then
                sqlNoDupDateTime = sqlNoDupDateTime + _
                        " AND DietID = " + GenericADO.SQLStr(Me.FieldStr("DietID")) + _
                        " AND MethodID = " + GenericADO.SQLStr(Me.FieldStr("MethodID"))
            End If

            If Me.TableName() = "NrsIVEntries" Then
                sqlNoDupDateTime = String.Concat(sqlNoDupDateTime, " AND NrsIVsID = ", CStr(Me.FieldInt("NrsIVsID")))
            End If

            If GenericADO.DbInt(ICLADO.ExecScalar(sqlNoDupDateTime, ICLADO.CnGetTransaction(), False)) > 0 Then
                Me.SetError("There is already an entry at this date/time.  If you do not see the entry on your screen, someone may have added it since you first displayed the entries.  ")
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Resets every active column except date, time and revision fields. List and checklist
        ''' columns also get their "Internal" code reset to an empty string rather than null.
        ''' Boolean columns go back to False, as the constructor sets them. A column with no
        ''' database definition throws instead of being skipped.
        ''' </summary>
        Public Overridable Sub ClearEntry()

            Dim NonClearableDefaultFieldNames() As String = {"DataDate", "DataTime", "Revision", "Revised"}
            For Each mcol As mdlGridColumnDefinition In Me.GridDef.ColumnDefinitionsCurrentlyActive

                If mcol.DBColDef IsNot Nothing Then
                    If Not NonClearableDefaultFieldNames.Contains(mcol.DBColumnname) Then
                        ' Clearing BPText also clears each of the listed blood-pressure columns,
                        ' whether or not they appear in the grid.
                        If mcol.DBColumnname = "BPText" Then
                            For Each AdditionalColumnName As String In {"CuffSiteID", "InternalCuffSiteID", "CuffSyst", "CuffDias", "CuffMean", _
                                                      "ArtSiteID", "InternalArtSiteID", "ArtSyst", "ArtDias", "ArtMean", "ArtCalib", _
                                                      "UACSyst", "UACDias", "UACMean", "UACCalib", _
                                                      "ObsID", "InternalObsID"}
                                Me(AdditionalColumnName) = Nothing
                            Next AdditionalColumnName

                        End If
                        ' The lot number and barcode columns are cleared as a group whenever their
                        ' lead column is active.
                        If mcol.DBColumnname = "LotNumber" Then
                            Me("LotNumber") = Nothing
                            Me("LotNumber1") = Nothing
                            Me("LotNumber2") = Nothing
                        End If
                        If mcol.DBColumnname = "BarcodeVerified" Then
                            Me("BarcodeVerified") = False
                            Me("Barcode") = Nothing
                        End If
                        Select Case mcol.DBColDef.Type
                            Case GridColumnType.MultiSelectList
                                Me(mcol.DBColumnname) = Nothing

                                ' Special columns named by this check have no "Internal" code to
                                ' reset. Continue For skips only that reset, because nothing
                                ' follows in the loop body. The single-select case below gets the
                                ' same result with an empty If branch.
                                If FlowsheetFunctions.FlowsheetFunctions.IsSpecialSingleSelectColumnThatDoesntUseNursingFlowsheetCodes(mcol.DBColumnname) Then
                                    Continue For
                                End If
                                Me("Internal" & mcol.DBColumnname) = ""

                            Case GridColumnType.SingleSelectList
                                Me(mcol.DBColumnname) = Nothing

                                If FlowsheetFunctions.FlowsheetFunctions.IsSpecialSingleSelectColumnThatDoesntUseNursingFlowsheetCodes(mcol.DBColumnname) Then

                                Else
                                    Me("Internal" & mcol.DBColumnname) = ""

                                End If

                            Case GridColumnType.Boolean
                                Me.FieldBool(mcol.DBColumnname) = False
                            Case GridColumnType.Special
                                If mcol.DBColDef.SpecialType = GridSpecialColumnType.Checklist Then
                                    Me(mcol.DBColumnname) = Nothing
                                    Me("Internal" & mcol.DBColumnname) = ""

                                Else
                                    Me(mcol.DBColumnname) = Nothing
                                End If

                            Case Else
                                Me(mcol.DBColumnname) = Nothing
                        End Select
                    End If
                Else
                    Throw New Exception("This column's definition doesn't exist (in ClearEntry).  Col: " & mcol.DBColumnname & _
                                      "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                End If
            Next mcol
            ' Comments are cleared even though LongComments is not a grid column.
            If Me.FieldExists("LongComments") Then
                Me("LongComments") = ""
            End If
        End Sub

        ''' <summary>
        ''' Builds the list of fields that must not be copied, then hands it to the three-argument
        ''' overload. Bookkeeping columns, the key and entity fields are always excluded. Plain
        ''' copy-forwards (not revisions) also exclude EventFlowsheetID and the barcode and lot
        ''' number columns.
        ''' </summary>
        Public Overridable Overloads Sub CopyFromAnotherModel(ByVal otherModel As mdlFlowsheet, ByVal isRevisionOfOtherModel As Boolean)

            Dim sExcludes As String() = {"UpdatedBy", "UpdatedOn", "LongComments", Me.GridDef.FieldStr("IDColumnName"), "AmtInfusedLastHr", _
                                         "EntityID", "EntityDateTime", "EntityIVIDUserAssigned"}
            If Not isRevisionOfOtherModel Then
                ' ReDim Preserve to index Length grows the array by one slot, which is then
                ' filled. For example, 8 entries become 9 with the new name last.
                ReDim Preserve sExcludes(sExcludes.Length)
                sExcludes(sExcludes.Length - 1) = "EventFlowsheetID"



                For Each Column As String In {"BarcodeVerified", "Barcode", "LotNumber", "LotNumber1", "LotNumber2"}
                    ReDim Preserve sExcludes(sExcludes.Length)
                    sExcludes(sExcludes.Length - 1) = Column
                Next

            End If

            ' The blood-pressure columns follow BPText's CopyForward flag, and only for
            ' copy-forwards. A revision always carries them over.
            If Me.FieldExists("BPText") AndAlso Me.GridDef.FindColumn(Me.TableName, "BPText") IsNot Nothing AndAlso Not Me.GridDef.FindColumn(Me.TableName, "BPText").FieldBool("CopyForward") AndAlso Not isRevisionOfOtherModel Then
                For Each AdditionalColumnName As String In {"CuffSiteID", "InternalCuffSiteID", "CuffSyst", "CuffDias", "CuffMean", _
                                        "ArtSiteID", "InternalArtSiteID", "ArtSyst", "ArtDias", "ArtMean", "ArtCalib", _
                                        "UACSyst", "UACDias", "UACMean", "UACCalib", _
                                        "ObsID", "InternalObsID"}
                    ReDim Preserve sExcludes(sExcludes.Length)
                    sExcludes(sExcludes.Length - 1) = AdditionalColumnName
                Next AdditionalColumnName
            End If
            CopyFromAnotherModel(otherModel, isRevisionOfOtherModel, sExcludes)
        End Sub

        ''' <summary>
        ''' For a plain copy-forward, every column without CopyForward is excluded, together with
        ''' its "Internal" code for list and checklist columns. The column sets are those active or
        ''' inactive as of the source entry's date and time, not the current ones. A revision copies
        ''' everything except excludedFields. The ReDim calls replace only this method's own
        ''' reference, so the caller's array is left unchanged.
        ''' </summary>
        Public Overridable Overloads Sub CopyFromAnotherModel(ByVal otherModel As mdlFlowsheet, ByVal isRevisionOfOtherModel As Boolean, ByVal excludedFields() As String)

            If Not isRevisionOfOtherModel Then
                Dim mCol As mdlGridColumnDefinition
                For Each mCol In Me.GridDef.ColumnDefinitionsActiveAsOf(otherModel.FieldDate("DataDateTime"))

                    If Not mCol.FieldBool("CopyForward") Then
                        ReDim Preserve excludedFields(excludedFields.Length)
                        excludedFields(excludedFields.Length - 1) = mCol.DBColumnname

                        If mCol.DBColDef.Type = GridColumnType.MultiSelectList OrElse mCol.DBColDef.Type = GridColumnType.SingleSelectList OrElse _
                            (mCol.DBColDef.Type = GridColumnType.Special AndAlso mCol.DBColDef.SpecialType = GridSpecialColumnType.Checklist) Then
                            ReDim Preserve excludedFields(excludedFields.Length)
                            excludedFields(excludedFields.Length - 1) = "Internal" & mCol.DBColumnname
                        End If
                    End If

                Next mCol

                For Each inactiveColumn As mdlGridColumnDefinition In Me.GridDef.ColumnDefinitionsInactiveAsOf(otherModel.FieldDate("DataDateTime"))

                    If Not inactiveColumn.FieldBool("CopyForward") Then
                        ReDim Preserve excludedFields(excludedFields.Length)
                        excludedFields(excludedFields.Length - 1) = inactiveColumn.DBColumnname

                        If inactiveColumn.DBColDef.Type = GridColumnType.MultiSelectList OrElse inactiveColumn.DBColDef.Type = GridColumnType.SingleSelectList OrElse _
                            (inactiveColumn.DBColDef.Type = GridColumnType.Special AndAlso inactiveColumn.DBColDef.SpecialType = GridSpecialColumnType.Checklist) Then
                            ReDim Preserve excludedFields(excludedFields.Length)
                            excludedFields(excludedFields.Length - 1) = "Internal" & inactiveColumn.DBColumnname
                        End If
                    End If
                Next

            End If

            ' Values flow from otherModel into this entry.
            otherModel.CopyTo(Me, excludedFields)
            ' A revision takes the next revision number, for example 2 becoming 3. It keeps the
            ' older entry's comments even though the two-argument overload excludes LongComments
            ' from the copy. It also records the older entry so Commit and validation treat this
            ' as a revision.
            If isRevisionOfOtherModel Then
                Me.FieldInt("Revision") = otherModel.FieldInt("Revision") + 1
                If Me.FieldExists("LongComments") Then
                    Me.FieldStr("LongComments") = otherModel.FieldStr("LongComments")
                End If
                Me.mdlBeingRevised = otherModel
            End If

        End Sub

        ''' <summary>
        ''' Sets EntityID, EntityDateTime and EntityIVIDUserAssigned in memory on both this entry
        ''' and the older one, and marks the older one Revised. It may run an EntityID backfill
        ''' UPDATE at once. Through passSQLQuery it returns an UPDATE for the other rows of the
        ''' revision set, or an empty string when none is needed. Commit runs that UPDATE after the
        ''' older entry is saved.
        ''' </summary>
        Public Overridable Sub SetRevisionInformation(ByRef passSQLQuery As String)
            'This allows the flowsheet record to set the entity and revision information on itself and on the entry being revised.
            'Note: If you don't set the EntityID of an original entry, it defaults the EntityID to its own key
            Dim bblnSQLSyntaxRequired As Boolean = False
            Dim strSQLComma As String
            Dim strSQLFrom As String = "UPDATE " + Me.TableName + " " + "SET "
            strSQLComma = ""

            If Me.FieldExists("EntityID") Then
                Dim strTempEntityId As String = GenericADO.DbStr(Me.mdlBeingRevised.FieldStr("EntityID"))
                Dim strUseEntity As String = ""
                'This is the common background code to set an EntityID on the original entry of a revision set
                If strTempEntityId = "" Then
                    If Me.FieldInt("Revision") > 1 Then
                        Dim strEntityIDFrom As String
                        Dim strEntityIDFrom2 As String
                        Dim strNewEntityid As String
                        strEntityIDFrom = "SELECT " + Me.GridDef.FieldStr("IDColumnName") + " FROM " + Me.TableName

                        strEntityIDFrom2 = " WHERE " & _
                        " PatientID = " & GenericADO.SQLInt(Me("PatientID")) & _
                        " AND OrgID = " & GenericADO.SQLStr(Me("OrgID"))

                        Select Case Me.TableName
                            ' Wounds stop here with only the Revised flag set on the older entry,
                            ' so no entity fields are linked and no UPDATE is returned.
                            Case "NrsWounds"
                                passSQLQuery = ""
                                mdlBeingRevised.FieldBool("Revised") = True
                                Return

                            ' Rows of a set are matched by patient plus a per-table key: the
                            ' user-assigned IV id for IVs, IV plus date and time for IV entries,
                            ' and date and time of the older entry otherwise.
                            Case "NrsIVs"
                                strEntityIDFrom2 = String.Concat(strEntityIDFrom2, " AND IVIdUserAssigned = ", GenericADO.SQLStr(Me.mdlBeingRevised("IvIDUserAssigned")))
                            Case "NrsIVEntries"
                                strEntityIDFrom2 = String.Concat(strEntityIDFrom2, " AND NrsIVsID = ", GenericADO.SQLInt(Me.mdlBeingRevised("NrsIVsID")))
                                strEntityIDFrom2 = String.Concat(strEntityIDFrom2, " AND DataDate = ", GenericADO.SQLDate(Me.mdlBeingRevised("DataDate"), True))
                                strEntityIDFrom2 = String.Concat(strEntityIDFrom2, " AND DataTime = ", GenericADO.SQLStr(Me.mdlBeingRevised.FieldDate("DataTime").ToStrISOTimeWSecondsFmt))

                            Case Else
                                strEntityIDFrom2 = String.Concat(strEntityIDFrom2, " AND DataDate = ", GenericADO.SQLDate(Me.mdlBeingRevised("DataDate"), True))
                                strEntityIDFrom2 = String.Concat(strEntityIDFrom2, " AND DataTime = ", GenericADO.SQLStr(Me.mdlBeingRevised.FieldDate("DataTime").ToStrISOTimeWSecondsFmt))
                        End Select

                        ' O2 run details take the row with the lowest revision in the set instead
                        ' of requiring Revision 0. The same filter is repeated inside the
                        ' subquery.
                        If Me.TableName.ToLower = "infanto2therapyrundetails" Then
                            Dim sbExtraO2RunDetailLookup As New Text.StringBuilder

                            sbExtraO2RunDetailLookup.AppendLine(" SELECT InfantO2TherapyRunDetailsID ")
                            sbExtraO2RunDetailLookup.AppendLine(" FROM   InfantO2TherapyRunDetails ")
                            sbExtraO2RunDetailLookup.AppendLine(strEntityIDFrom2)
                            sbExtraO2RunDetailLookup.AppendLine("        AND Revision = (SELECT Min(revision) ")
                            sbExtraO2RunDetailLookup.AppendLine("                        FROM   InfantO2TherapyRunDetails ")
                            sbExtraO2RunDetailLookup.AppendLine(String.Concat(strEntityIDFrom2, ")"))

                            strNewEntityid = GenericADO.DbStr(ICLADO.ExecScalar(sbExtraO2RunDetailLookup.ToString, ICLADO.CnGetTransaction(), False))
                        Else
                            strNewEntityid = GenericADO.DbStr(ICLADO.ExecScalar(strEntityIDFrom + strEntityIDFrom2 & " AND Revision = 0", ICLADO.CnGetTransaction(), False))
                        End If

                        If String.IsNullOrEmpty(strNewEntityid) Then
                            Throw New Exception("Can not retrieve EntityID for revisions. Unable to find first record of revision set.")
                        End If

                        ' The backfill UPDATE sets EntityID, and where the columns exist the older
                        ' entry's date and time and IV id, on every matching row except the older
                        ' entry. It runs at once on the current transaction. The older entry gets
                        ' the same values in memory and saves them in its own Commit.
                        Dim strEntityUpdate As String = String.Concat("UPDATE ", Me.TableName, " SET EntityID = ", GenericADO.SQLInt(strNewEntityid))

                        If Me.FieldExists("EntityDateTime") Then
                            strEntityUpdate = strEntityUpdate + ", EntityDateTime = " + GenericADO.SQLDateTime(Me.mdlBeingRevised("DataDateTime"), True)
                            Me.mdlBeingRevised("EntityDateTime") = Me.mdlBeingRevised("DataDateTime")
                        End If

                        If Me.FieldExists("EntityIVIDUserAssigned") Then
                            strEntityUpdate = String.Concat(strEntityUpdate, ", EntityIVIDUserAssigned = ", GenericADO.SQLStr(Me.mdlBeingRevised.FieldStr("IVIDUserAssigned")))

                            Me.mdlBeingRevised("EntityIVIDUserAssigned") = Me.mdlBeingRevised.FieldStr("IVIDUserAssigned")
                        End If
                        strEntityUpdate = String.Concat(strEntityUpdate, strEntityIDFrom2)
                        strEntityUpdate = String.Concat(strEntityUpdate, " AND ", Me.GridDef.FieldStr("IDColumnName"), " <>", Me.mdlBeingRevised.FieldStr(Me.GridDef.FieldStr("IDColumnName")))

                        ICLADO.ExecNonQuery(strEntityUpdate, ICLADO.CnGetTransaction(), "")
                        strUseEntity = strNewEntityid
                    Else
                        ' Revising the original: its own key starts the revision set.
                        strUseEntity = Me.mdlBeingRevised.FieldStr(Me.GridDef.FieldStr("IDColumnName"))
                    End If
                Else
                    strUseEntity = strTempEntityId
                End If
                ' Both entries share one EntityID, which the pending UPDATE below uses to find the
                ' rest of the set.
                Me.mdlBeingRevised.FieldStr("EntityID") = strUseEntity
                Me.FieldStr("EntityID") = strUseEntity

            End If

            ' This entry's date and time becomes the set's EntityDateTime on both entries. When
            ' this is Revision 2 or later and the value has changed, the other set rows are queued
            ' for update. For example, revising from 08:00 to 09:00 moves their EntityDateTime to
            ' 09:00. Revision 1 needs no SQL because the set is only these two rows.
            If Me.FieldExists("EntityDateTime") Then
                Dim strEntityDateTime As Date = GenericADO.DbDate(Me.mdlBeingRevised("EntityDateTime"))
                Dim newEntityDateTime As Date = Date.MinValue
                newEntityDateTime = GenericADO.DbDate(Me("DataDateTime"))
                If Me.FieldInt("Revision") > 1 AndAlso newEntityDateTime <> strEntityDateTime Then
                    strSQLComma = modStringFunctions.CCM(strSQLComma, "EntityDateTime = " + GenericADO.SQLDateTime(newEntityDateTime, True), ",")
                    bblnSQLSyntaxRequired = True
                End If
                Me("EntityDateTime") = Me("DataDateTime")
                mdlBeingRevised("EntityDateTime") = Me("DataDateTime")
            End If

            ' Same rule as EntityDateTime, for the IV id the user assigned.
            If Me.FieldExists("EntityIVIDUserAssigned") Then
                Dim currentEntityIVIDUserAssigned As String = mdlBeingRevised.FieldStr("EntityIVIDUserAssigned")
                Dim newEntityIVIDUserAssigned As String = ""
                newEntityIVIDUserAssigned = Me.FieldStr("IVIDUserAssigned")
                If Me.FieldInt("Revision") > 1 AndAlso newEntityIVIDUserAssigned <> currentEntityIVIDUserAssigned Then
                    strSQLComma = modStringFunctions.CCM(strSQLComma, "EntityIVIDUserAssigned = " + GenericADO.SQLStr(newEntityIVIDUserAssigned), ",")
                    bblnSQLSyntaxRequired = True
                End If
                Me.FieldStr("EntityIVIDUserAssigned") = newEntityIVIDUserAssigned
                mdlBeingRevised.FieldStr("EntityIVIDUserAssigned") = newEntityIVIDUserAssigned
            End If

            'Revisioning O2 run entries must carry the run ID of the original record over to the revision

            If Me.FieldExists("InfantO2TherapyRunID") Then
                ' The O2 run moves to the new entry. It is passed on through RevisedEntryRunID and
                ' cleared on the older entry, which requires this instance to be an mdlO2Detail.
                DirectCast(Me, mdlO2Detail).RevisedEntryRunID = mdlBeingRevised.FieldDouble("InfantO2TherapyRunID")
                mdlBeingRevised("InfantO2TherapyRunID") = DBNull.Value

            End If

            ' Set last, so the older entry's Commit writes the flag and, in its update path, skips
            ' the flowsheet record refresh.
            mdlBeingRevised.FieldBool("Revised") = True

            ' strSQLComma holds the collected SET clauses. The UPDATE targets every row with the
            ' shared EntityID except the older entry. This entry is not inserted yet, so it is not
            ' touched either.
            If bblnSQLSyntaxRequired Then
                strSQLFrom = String.Concat(strSQLFrom, strSQLComma, " WHERE EntityID = ", Me.FieldStr("EntityID"))
                strSQLFrom = String.Concat(strSQLFrom, " AND ", Me.GridDef.FieldStr("IDColumnName"), " <>", Me.mdlBeingRevised.FieldStr(Me.GridDef.FieldStr("IDColumnName")))
                passSQLQuery = strSQLFrom
            Else
                passSQLQuery = ""
            End If

        End Sub


        ''' <summary>
        ''' Merges new monitor points into the stored ones, matching on table and field name. A
        ''' stored point is replaced by a match whose value is not -999, dropped when the match is
        ''' -999, and kept when there is no match. Unmatched new points are added unless their value
        ''' is -999. Points for other tables are then dropped, and the result is serialized back
        ''' into MonitorAudit.
        ''' </summary>
        Public Sub UpdateMonitorTransferData(ByVal newDataPoints As MonitorTransferData)
            Dim CurrentData As MonitorTransferData = Me.MonitorTransferData
            Dim newData As New isoCollection(Of MonitorTransferData.MonitorTransferDataPoint)

            For Each dataPoint As MonitorTransferData.MonitorTransferDataPoint In CurrentData.MonitorDataTransferred
                ' Count and index 0 below refer to newDataPoints filtered to this stored point's
                ' table and field names.
                newDataPoints.MonitorDataTransferred.RemoveFilter()
                newDataPoints.MonitorDataTransferred.Filter = "DBTableName = " & GenericADO.SQLStr(dataPoint.DBTableName)
                newDataPoints.MonitorDataTransferred.Filter = "DBFieldName = " & GenericADO.SQLStr(dataPoint.DBFieldName)
                If newDataPoints.MonitorDataTransferred.Count = 0 Then
                    newData.Add(dataPoint)
                ElseIf newDataPoints.MonitorDataTransferred(0).ValueFromMonitor <> -999 Then
                    newData.Add(newDataPoints.MonitorDataTransferred(0))
                End If
            Next

            newDataPoints.MonitorDataTransferred.RemoveFilter()
            For Each dataPoint As MonitorTransferData.MonitorTransferDataPoint In newDataPoints.MonitorDataTransferred
                CurrentData.MonitorDataTransferred.RemoveFilter()
                CurrentData.MonitorDataTransferred.Filter = "DBTableName = " & GenericADO.SQLStr(dataPoint.DBTableName)
                CurrentData.MonitorDataTransferred.Filter = "DBFieldName = " & GenericADO.SQLStr(dataPoint.DBFieldName)
                If CurrentData.MonitorDataTransferred.Count = 0 Then
                    If dataPoint.ValueFromMonitor <> -999 Then
                        newData.Add(dataPoint)
                    End If
                End If
            Next

            ' Points for other tables are collected first and removed in a second pass, rather
            ' than inside the enumeration of newData.
            Dim doubleWriteDPsToRemove As New List(Of MonitorTransferData.MonitorTransferDataPoint)
            For Each dp As MonitorTransferData.MonitorTransferDataPoint In newData
                If Me.TableName <> dp.DBTableName Then
                    doubleWriteDPsToRemove.Add(dp)
                End If
            Next

            For Each dp As MonitorTransferData.MonitorTransferDataPoint In doubleWriteDPsToRemove
                newData.Remove(dp)
            Next

            ' Nothing changes on the row until this write. CurrentData is a fresh parse from
            ' MonitorTransferData, so only the serialized string persists.
            CurrentData.MonitorDataTransferred = newData
            Me.FieldStr("MonitorAudit") = CurrentData.Serialize()
        End Sub


        ''' <summary>
        ''' Returns Nothing when the row has no monitor data or no point matches the table and
        ''' field. Otherwise it returns the first match. The filters apply to a fresh parse, so they
        ''' never stick to stored data.
        ''' </summary>
        Public Function GetMonitorAuditDataForField(ByVal tableName As String, ByVal fieldName As String) As MonitorTransferData.MonitorTransferDataPoint
            If Not Me.HasMonitorAuditData Then
                Return Nothing
            End If

            Dim monitorData As MonitorTransferData = Me.MonitorTransferData

            monitorData.MonitorDataTransferred.Filter = "DBTableName = " & GenericADO.SQLStr(tableName)
            monitorData.MonitorDataTransferred.Filter = "DBFieldName = " & GenericADO.SQLStr(fieldName)
            If monitorData.MonitorDataTransferred.Count = 0 Then
                Return Nothing
            End If

            Return monitorData.MonitorDataTransferred(0)
        End Function

        ''' <summary>
        ''' Only a committed mdlFlowsheetVitals2 entry with O2Mode "DCO2", or a committed
        ''' mdlO2Detail entry with DeliveryMode "DCO2", passes the checks; anything else throws. It
        ''' then calls the base Delete directly, which gets past this class's refusal to delete
        ''' committed entries. A failed delete throws with the base error's title.
        ''' </summary>
        Public Sub RollbackDCO2RecordForReverseDischarge()
            If TypeOf Me Is mdlFlowsheetVitals2 OrElse TypeOf Me Is mdlO2Detail Then
                If Me.IsNewAndUncommited Then
                    Throw New Exception("This function is only intended for rolling back DCO2 entries during the Reverse Discharge function. " & _
                        " This is not a DCO2 entry." & _
                        "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                ElseIf (TypeOf Me Is mdlFlowsheetVitals2 AndAlso Me.FieldStr("O2Mode") <> "DCO2") OrElse _
                    (TypeOf Me Is mdlO2Detail AndAlso Me.FieldStr("DeliveryMode") <> "DCO2") Then
                    Throw New Exception("This function is only intended for rolling back DCO2 entries during the Reverse Discharge function. " & _
                        " This is not a DCO2 entry." & _
                        "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                End If
            Else
                Throw New Exception("This function is only intended for rolling back DCO2 entries during the Reverse Discharge function. " & _
                    " This is not a DCO2 entry." & _
                    "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
            End If

            If Not MyBase.Delete() Then
                Throw New Exception("Delete failed in RollbackDCO2ForReverseDischarge: " & Me.Err.Title & _
                    "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
            End If
        End Sub

    End Class
End Namespace
