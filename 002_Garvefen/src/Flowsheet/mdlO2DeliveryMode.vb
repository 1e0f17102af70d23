' Models the O2 delivery mode setup table and its child O2 and RT relationship rows. Each table
' can be used in a live or a draft form; the draft form's name is built by appending
' IfStr(isDraft, "DRAFT") to the base table name. mdlO2DeliveryMode wraps one row and loads its
' child relationship collections on first access, keyed by O2DeliveryModeID. Commit and Delete run
' the parent and its children in one transaction: they join a transaction already open on the
' connection, or open one and then own its commit or rollback. The draft flag turns off auditing
' and skips saving or deleting classifiers.
Option Strict Off
Option Explicit On

Imports Garvefen.NNM

Namespace Flowsheet

    ''' <summary>
    ''' One delivery mode entry; ClassifierCodeType tells the classifier-aware base class which
    ''' classifier set this entry's classifiers belong to.
    ''' </summary>
    Public Class mdlO2DeliveryMode

        Inherits mdlSetupBaseWithClassifiers

        ''' <summary>
        ''' Backing field for IsDraft. Set it through the property so that PreventAuditing stays in
        ''' step with it.
        ''' </summary>
        Private _isdraft As Boolean = False
        ''' <summary>
        ''' Cached child collections. They stay Nothing until O2Fields or RTFields is first read,
        ''' and Commit only walks collections that have been loaded.
        ''' </summary>
        Private _o2Fields As mstO2Relationship
        Private _RTFields As mstRTRelationship

        Protected Overrides ReadOnly Property ClassifierCodeType As String
            Get
                Return "O2DeliveryModes"
            End Get
        End Property

        ''' <summary>
        ''' Setting IsDraft to True suppresses auditing and setting it to False re-enables it. Both
        ''' constructors assign this after the base constructor has run.
        ''' </summary>
        Public Property IsDraft() As Boolean
            Get
                Return _isdraft
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.PreventAuditing = True
                Else
                    Me.PreventAuditing = False
                End If
                _isdraft = Value
            End Set
        End Property

        ''' <summary>
        ''' On first read, selects the O2Relationships rows, or their draft-table rows, whose
        ''' DeliveryMode matches this entry's current O2DeliveryModeID, ordered by SortOrder. The
        ''' result is cached, so changing the ID later does not reload it; assign Nothing to force a
        ''' fresh query.
        ''' </summary>
        Public Property O2Fields As mstO2Relationship
            Get
                If _o2Fields Is Nothing Then
                    _o2Fields = New mstO2Relationship("SELECT * FROM O2Relationships" & modStringFunctions.IfStr(Me.IsDraft, "DRAFT") _
                                    & " WHERE DeliveryMode = " & SQLStr(Me.FieldStr("O2DeliveryModeID")) & " ORDER BY SortOrder", ICLADO.GetConnection, Me.IsDraft)
                End If
                Return _o2Fields
            End Get
            Set(value As mstO2Relationship)
                _o2Fields = value
            End Set
        End Property

        ''' <summary>
        ''' Same lazy load and caching as O2Fields, but over the RTRelationships table.
        ''' </summary>
        Public Property RTFields As mstRTRelationship
            Get
                If _RTFields Is Nothing Then
                    _RTFields = New mstRTRelationship("SELECT * FROM RTRelationships" & modStringFunctions.IfStr(Me.IsDraft, "DRAFT") _
                                    & " WHERE DeliveryMode = " & SQLStr(Me.FieldStr("O2DeliveryModeID")) & " ORDER BY SortOrder", ICLADO.GetConnection, Me.IsDraft)
                End If
                Return _RTFields
            End Get
            Set(value As mstRTRelationship)
                _RTFields = value
            End Set
        End Property

        ''' <summary>
        ''' ActiveDateHistory changes are left out of audit comparisons for this entry.
        ''' </summary>
        Public Overrides ReadOnly Property AuditExcludedColumns As System.Collections.Generic.List(Of String)
            Get
                Return New List(Of String) From {"ActiveDateHistory"}
            End Get
        End Property

        ''' <summary>
        ''' Looks up one entry by ID in the live or draft table. It returns Nothing instead of
        ''' failing when no row matches.
        ''' </summary>
        Public Shared Function GetDeliveryMode(ByVal deliveryMode As String, ByVal isDraft As Boolean) As mdlO2DeliveryMode
            Dim Seed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("O2DeliveryModes" & modStringFunctions.IfStr(isDraft, "DRAFT"), "O2DeliveryModeID = " & GenericADO.SQLStr(deliveryMode), Nothing)
            If Seed Is Nothing Then
                Return Nothing
            End If
            Return New mdlO2DeliveryMode(Seed, isDraft)
        End Function

        ''' <summary>
        ''' Builds a new, unsaved entry for the live or draft table. It returns Nothing if no seed
        ''' could be created.
        ''' </summary>
        Public Shared Function CreateDeliveryMode(ByVal isDraft As Boolean) As mdlO2DeliveryMode
            Dim Seed As ModelDataSeed = ModelDataSeed.CreateEntrySeed("O2DeliveryModes" & modStringFunctions.IfStr(isDraft, "DRAFT"))
            If Seed Is Nothing Then
                Return Nothing
            End If
            Return New mdlO2DeliveryMode(Seed, isDraft)
        End Function

        ''' <summary>
        ''' Used by mstO2DeliveryMode.MakeEntry, so the row and adapter belong to that collection.
        ''' </summary>
        Public Sub New(ByVal dr As DataRow, ByVal da As System.Data.Common.DbDataAdapter, ByVal isDraft As Boolean)
            MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID, da, dr)
            Me.IsDraft = isDraft
        End Sub

        ''' <summary>
        ''' Takes connection, application, user, adapter and row from a seed produced by
        ''' GetDeliveryMode or CreateDeliveryMode.
        ''' </summary>
        Public Sub New(ByVal DataSeed As ModelDataSeed, ByVal isDraft As Boolean)
            MyBase.New(DataSeed.Connection, DataSeed.DbApp, DataSeed.UserID, DataSeed.Da, DataSeed.Dr)
            Me.IsDraft = isDraft
        End Sub

        ''' <summary>
        ''' Gives a new entry the next sort position among active modes. For example, if the largest
        ''' active SortSequence is 7, the new entry gets 8.
        ''' </summary>
        Protected Overrides Sub SetDefaultValues()
            MyBase.SetDefaultValues()
            If Me.IsNewAndUncommited Then
                ' The draft decision comes from the table name, matched case-insensitively, rather
                ' than from the IsDraft property.
                Dim tableIsDraft As Boolean = InStr(Me.TableName, "draft", CompareMethod.Text) > 0
                Me.FieldInt("SortSequence") = GenericADO.DbInt(GenericADO.ExecScalar(Me.Connection, "Select max(SortSequence) from O2DeliveryModes" & modStringFunctions.IfStr(tableIsDraft, "DRAFT") & " where Active = 1", GenericADO.CnGetTransaction(Me.Connection), False, 30)) + 1
            End If
        End Sub

        ''' <summary>
        ''' Draft entries report success without saving classifiers, so a draft commit never touches
        ''' classifier data.
        ''' </summary>
        Protected Overrides Function SaveClassifiers() As Boolean
            If Me.IsDraft Then
                Return True
            Else
                Return MyBase.SaveClassifiers()
            End If
        End Function

        ''' <summary>
        ''' Mirrors SaveClassifiers: deleting a draft leaves classifier data alone.
        ''' </summary>
        Protected Overrides Function DeleteClassifiers() As Boolean
            If Me.IsDraft Then
                Return True
            Else
                Return MyBase.DeleteClassifiers()
            End If
        End Function

        ''' <summary>
        ''' Audits only when some column other than SortSequence differs from its original value. A
        ''' reorder-only edit therefore writes no audit entry, and the base audit runs at most once.
        ''' </summary>
        Protected Overrides Sub AuditEntryChange()
            For Each column As DataColumn In Me.DataTable.Columns
                If Me.FieldStr(column.ColumnName) <> Me.OriginalFieldValueStr(column.ColumnName) Then
                    If column.ColumnName.ToLower <> "sortsequence" Then
                        MyBase.AuditEntryChange()
                        Return
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Checks run in order and stop at the first failure: base rules, the protected IDs, use in
        ''' vitals records (nrsvitals.o2mode), then use in O2 therapy run details.
        ''' </summary>
        Public Overrides Function ValidateEntryForDelete() As Boolean
            'Validate the Entry and return True if validated successfully.

            If Not MyBase.ValidateEntryForDelete Then Return False

            'We need to check if the Delivery Mode has been used on the vitals sheet and thus restrict deletion
            'Check to make sure the entry is not being used elsewhere in non draft tables

            Select Case Me.FieldStr("O2DeliveryModeID").ToLower
                ' The ID is lower-cased first, so these protected modes cannot be deleted whatever
                ' their case.
                Case "dco2", "discontinued"
                    Me.SetError("Can Not Delete", "Deletion of the " & Me.FieldStr("Description") & " delivery mode is not allowed.")
                    Return False
            End Select

            'Dont delete if it is currently being used in the vitals sheet
            If Not Me.Validate_EntryIsNotInUse("Vitals", "select top 1 'Found' from nrsvitals where o2mode = " & SQLStr(Me("O2DeliveryModeID"))) Then Return False

            'Go no further if the delivery mode is currently being used in an O2 Therapy Run
            If Not Me.Validate_EntryIsNotInUse("O2 Therapy Runs", "select top 1 'Found' from InfantO2TherapyRunDetails where DeliveryMode = " & SQLStr(Me("O2DeliveryModeID"))) Then Return False

            Return True
        End Function

        ''' <summary>
        ''' Checks run in order and stop at the first failure, each setting its own error: required
        ''' fields, uniqueness, room air, protected modes, then the type flags.
        ''' </summary>
        Public Overrides Function ValidateEntryForCommit() As Boolean
            'Validate the Entry for Commit and return True if validated successfully.

            If Not MyBase.ValidateEntryForCommit() Then Return False

            'Make sure the required fields are filled in.
            If Not Me.Validate_FieldIsRequired("O2DeliveryModeID", "O2 Delivery Mode ID") Then Return False
            If Not Me.Validate_FieldIsRequired("Description", "Description") Then Return False
            ' An empty first argument is passed to both uniqueness checks, which cover the ID and
            ' the description separately.
            If Not Me.Validate_FieldIsUnique("", "O2DeliveryModeID", "O2 Delivery Mode ID") Then Return False
            If Not Me.Validate_FieldIsUnique("", "Description", "Description") Then Return False

            ' The comparison is case-insensitive but does not trim. "RA" and "Room Air" are
            ' rejected, but "Room Air " with a trailing space is not caught.
            If Me.FieldStr("Description").ToLower = "room air" Or Me.FieldStr("Description").ToLower = "ra" Then
                Me.SetError("Room Air Not Valid", "The creation of a Room Air delivery mode is not allowed.", "Description")
                Return False
            End If

            ' The protected IDs from ValidateEntryForDelete may be edited but must stay Active.
            Select Case Me.FieldStr("O2DeliveryModeID").ToLower
                Case "dco2", "discontinued"
                    ' Only an inactive protected mode fails here. Active ones pass through to the
                    ' type checks.
                    If Not Me.FieldBool("Active") Then
                        Me.SetError("Can Not Deactivate", "Deactivation of the " & Me.FieldStr("Description") & " delivery mode is not allowed.", "Active")
                        Return False
                    End If
            End Select

            'We need to ensure that the entry doesn't have more than one O2 Type specified (vent, CPAP, cannula, hood)
            Dim checkBoxCount As Integer = 0
            ' Counts how many of the four type flags are set. For example, IsVent and IsCPAP both
            ' True give a count of 2, which is rejected with the error attached to IsVent. A count
            ' of 0 is allowed.
            If Me.FieldBool("IsVent") Then checkBoxCount += 1
            If Me.FieldBool("IsCPAP") Then checkBoxCount += 1
            If Me.FieldBool("IsCannula") Then checkBoxCount += 1
            If Me.FieldBool("IsHood") Then checkBoxCount += 1

            If checkBoxCount > 1 Then
                Me.SetError("", "The delivery mode can have at most 1 type (Vent, CPAP, Cannula, Hood).", "IsVent")
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Saves the parent row first, then every loaded O2 and RT relationship. Any failure
        ''' returns False, and rolls back only if this method opened the transaction.
        ''' </summary>
        Public Overrides Function Commit() As Boolean
            'Save this record to the database.

            Dim mustCommit As Boolean = False
            Dim tnx As IDbTransaction = Nothing
            ' A transaction already open means an outer caller owns it, so this method neither
            ' commits nor rolls it back.
            tnx = ICLADO.CnGetTransaction()
            If tnx Is Nothing Then
                mustCommit = True
                tnx = ICLADO.CnBeginTransaction()
            End If

            ' The parent is saved before the children. A failure here stops the method before any
            ' child is touched.
            If Not MyBase.Commit Then
                If mustCommit Then
                    tnx.Rollback()
                End If
                Return False
            End If

            ' Reads the field, not the property, so an unloaded collection is not queried just to
            ' save nothing.
            If _o2Fields IsNot Nothing Then
                For Each o2Rel As mdlO2Relationship In Me.O2Fields
                    If Not o2Rel.Commit Then
                        If mustCommit Then tnx.Rollback()
                        Return False
                    End If
                Next
            End If

            If _RTFields IsNot Nothing Then
                For Each rtRel As mdlRTRelationship In Me.RTFields
                    If Not rtRel.Commit Then
                        If mustCommit Then tnx.Rollback()
                        Return False
                    End If
                Next
            End If

            ' Commits only a transaction this method opened. When it joined an outer one, that
            ' caller decides the outcome.
            If mustCommit Then tnx.Commit()
            Return True

        End Function

        ''' <summary>
        ''' Deletes all child relationships before the parent row, inside the same join-or-open
        ''' transaction pattern as Commit. Unlike Commit, it goes through the O2Fields and RTFields
        ''' properties, which load the children if they have not been read yet.
        ''' </summary>
        Public Overrides Function Delete() As Boolean
            Dim tnx As IDbTransaction = Nothing
            Dim mustCommit As Boolean = False
            tnx = GenericADO.CnGetTransaction(Me.Connection)
            If tnx Is Nothing Then
                mustCommit = True
                tnx = GenericADO.CnBeginTransaction(Me.Connection)
            End If
            ' Iterating backwards keeps the remaining indexes valid if deleting an entry removes
            ' it from the collection.
            For ix As Integer = O2Fields.Count - 1 To 0 Step -1
                Dim o2rel As mdlO2Relationship = O2Fields.Item(ix)
                If Not o2rel.Delete Then
                    ' The child's error is copied onto this entry so that callers see why the
                    ' delete stopped.
                    Me.SetError(o2rel.Err)
                    If mustCommit Then GenericADO.CnRollbackTransaction(Me.Connection)
                    Return False
                End If
            Next
            For ix As Integer = RTFields.Count - 1 To 0 Step -1
                Dim rtRel As mdlRTRelationship = RTFields.Item(ix)
                If Not rtRel.Delete Then
                    Me.SetError(rtRel.Err)
                    If mustCommit Then GenericADO.CnRollbackTransaction(Me.Connection)
                    Return False
                End If
            Next
            ' The parent row goes last. If its delete fails, the child deletions are rolled back
            ' as well, but only when this method owns the transaction.
            If Not MyBase.Delete Then
                If mustCommit Then GenericADO.CnRollbackTransaction(Me.Connection)
                Return False
            Else
                If mustCommit Then tnx.Commit()
                Return True
            End If
        End Function

    End Class

    ''' <summary>
    ''' A collection of delivery mode entries filled from a query. Each row becomes an
    ''' mdlO2DeliveryMode carrying the collection's draft flag.
    ''' </summary>
    Public Class mstO2DeliveryMode
        Inherits mstBase

        Private _IsDraft As Boolean = False
        Private Property IsDraft() As Boolean
            Get
                Return _IsDraft
            End Get
            Set(ByVal Value As Boolean)
                _IsDraft = Value
            End Set
        End Property

        ''' <summary>
        ''' Fills from a query filtered on an empty DeliveryMode, leaving the collection ready to
        ''' add entries.
        ''' </summary>
        Public Sub New(ByVal isDraft As Boolean)
            MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID)
            Me.IsDraft = isDraft
            Me.SelectQuery = "SELECT TOP 1 * FROM O2DeliveryModes" & modStringFunctions.IfStr(isDraft, "Draft") & " WHERE DeliveryMode = '' --Dummy query used to instantiate DataAdapter"
            Me.Fill()
        End Sub

        ''' <summary>
        ''' Fills from caller-supplied SQL on the given connection. The query should select from the
        ''' table matching isDraft.
        ''' </summary>
        Public Sub New(ByVal sql As String, ByVal cn As System.Data.IDbConnection, ByVal isDraft As Boolean)
            MyBase.New(cn, modGlobals.CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID)
            Me.IsDraft = isDraft
            Me.SelectQuery = sql
            Me.Fill()
        End Sub

        ''' <summary>
        ''' Each entry gets this collection's adapter and draft flag, so entries created here save
        ''' through the same adapter.
        ''' </summary>
        Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
            Return New mdlO2DeliveryMode(Dr, Me.DataAdapter, Me.IsDraft)
        End Function

    End Class

    ''' <summary>
    ''' One O2 relationship row belonging to a delivery mode, using the same draft-controlled
    ''' auditing as the delivery mode entry.
    ''' </summary>
    Public Class mdlO2Relationship
        Inherits mdlBase

        Private _isdraft As Boolean = False
        Private Property IsDraft() As Boolean
            Get
                Return _isdraft
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.PreventAuditing = True
                Else
                    Me.PreventAuditing = False
                End If
                _isdraft = Value
            End Set
        End Property

        Public Overrides ReadOnly Property AuditExcludedColumns As System.Collections.Generic.List(Of String)
            Get
                Return New List(Of String) From {"ActiveDateHistory"}
            End Get
        End Property

        Public Sub New(ByVal dr As DataRow, ByVal da As System.Data.Common.DbDataAdapter, ByVal isDraft As Boolean)
            MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID, da, dr)
            Me.IsDraft = isDraft
        End Sub

        ''' <summary>
        ''' Empty override, so inserting a relationship writes no insert audit; other audit events
        ''' fall back to the base behaviour.
        ''' </summary>
        Protected Overrides Sub AuditEntryInsert()

        End Sub

    End Class

    ''' <summary>
    ''' A collection of O2 relationship rows. O2Fields builds it with a query filtered by delivery
    ''' mode.
    ''' </summary>
    Public Class mstO2Relationship
        Inherits mstBase

        Private _IsDraft As Boolean
        Private Property IsDraft() As Boolean
            Get
                Return _IsDraft
            End Get
            Set(ByVal Value As Boolean)
                _IsDraft = Value
            End Set
        End Property

        ''' <summary>
        ''' With no SQL given, loads every row of the live or draft O2Relationships table.
        ''' </summary>
        Public Sub New(ByVal isDraft As Boolean)
            MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID)
            Me.IsDraft = isDraft
            Me.SelectQuery = "SELECT * FROM O2Relationships" & modStringFunctions.IfStr(isDraft, "Draft")
            Me.Fill()
        End Sub

        Public Sub New(ByVal sql As String, ByVal cn As System.Data.IDbConnection, ByVal isDraft As Boolean)
            MyBase.New(cn, modGlobals.CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID)
            Me.IsDraft = isDraft
            Me.SelectQuery = sql
            Me.Fill()
        End Sub

        ''' <summary>
        ''' Passes the collection's adapter and draft flag to each entry, as mstO2DeliveryMode does.
        ''' </summary>
        Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
            Return New mdlO2Relationship(Dr, Me.DataAdapter, Me.IsDraft)
        End Function

        ''' <summary>
        ''' Returns the first entry whose ColumnName field matches the argument, ignoring case, or
        ''' Nothing when none does.
        ''' </summary>
        Public Function FindO2Relationship(ByVal ColumnName As String) As mdlO2Relationship
            For Each o2rel As mdlO2Relationship In Me
                If o2rel.FieldStr("ColumnName").ToLower = ColumnName.ToLower Then
                    Return o2rel
                End If
            Next
            Return Nothing
        End Function

    End Class

    ''' <summary>
    ''' One RT relationship row, kept in RTFields and handled the same way as mdlO2Relationship.
    ''' </summary>
    Public Class mdlRTRelationship
        Inherits mdlBase

        Private _isdraft As Boolean = False
        Private Property IsDraft() As Boolean
            Get
                Return _isdraft
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.PreventAuditing = True
                Else
                    Me.PreventAuditing = False
                End If
                _isdraft = Value
            End Set
        End Property

        Public Overrides ReadOnly Property AuditExcludedColumns As System.Collections.Generic.List(Of String)
            Get
                Return New List(Of String) From {"ActiveDateHistory"}
            End Get
        End Property

        Public Sub New(ByVal dr As DataRow, ByVal da As System.Data.Common.DbDataAdapter, ByVal isDraft As Boolean)
            MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, NNMGlobals.CurrentUser.MedicalStaffID, da, dr)
            Me.IsDraft = isDraft
        End Sub

        ''' <summary>
        ''' Empty override, so inserting an RT relationship writes no insert audit.
        ''' </summary>
        Protected Overrides Sub AuditEntryInsert()

        End Sub

    End Class

End Namespace
