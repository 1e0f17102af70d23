' Wraps one DataRow of a shared DataTable as an entity model, with the connection, data adapter,
' user and application needed to save it. All field reads and writes go through the overridable
' default Field property, which checks the CustomFields dictionary first and then the row, so the
' typed accessors and validators share that routing. Commit and Delete reuse or open a
' transaction, raise cancellable before/after events, push the single row through the adapter,
' write audit records and commit only a transaction they opened. The constructor hooks the
' custom-field handlers onto those events, so child tables registered as custom fields are
' validated, committed, deleted, audited and reverted together with the parent row. Validators and
' the save methods report failure by setting Err and returning False; unexpected exceptions are
' rethrown after rollback.
Imports System.Collections.Specialized
Imports System.Data.Common
Imports Garvefen.NNM
Public MustInherit Class mdlBase : Implements IIsoDataObject

    ''' <summary>
    ''' Keys are always stored and looked up lowercased, so custom field names match
    ''' case-insensitively, and a custom field hides a row column of the same name in Field,
    ''' OriginalFieldValue, FieldExists and FieldMaxLen.
    ''' </summary>
    Protected Property CustomFields As New Dictionary(Of String, ICustomField)
    ''' <summary>
    ''' An empty value means "not yet computed": the Field getter fills it on demand and the Field
    ''' setter empties it when UpdatedBy is assigned, so the next read queries again.
    ''' </summary>
    Private _updatedByFullName As String = "" 'This is only used for the UpdatedByFullName field property as to not have to recalculate it each time.

    'The following are meant to be overridden in the "Entity" child classes.  Hence, why they are virtual
    'Call format:  Friend overrides function AuditExcludedColumns        'Sub Class
    '              auditData.ExcludedColumns = AuditExcludedColumns      'Audit Data Class

    Public Overridable ReadOnly Property AuditExcludedColumns As List(Of String)
        Get
            ' A new empty list is built on each read, so the base model excludes no columns; the
            ' list is passed straight into the insert, change and delete audit calls.
            Return New List(Of String)
        End Get
    End Property
    ''' <summary>
    ''' The base model renames nothing; subclasses return a mapping that the audit calls receive
    ''' alongside the excluded columns.
    ''' </summary>
    Public Overridable ReadOnly Property AuditRenamedColumns As StringDictionary
        Get
            Return New StringDictionary
        End Get
    End Property
    ''' <summary>
    ''' An empty string means no override; CustomFieldMultiSelect.Audit uses the override only when
    ''' both this and AuditTableKeyLiteralsOverride are non-empty, otherwise it builds the key from
    ''' the entity's primary key values.
    ''' </summary>
    Public Overridable ReadOnly Property AuditTableKeyOverride As String 'Was called PKValueOverride.
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Paired with AuditTableKeyOverride: if either of the two is empty, both are ignored by the
    ''' multi-select audit and the primary key columns are used instead.
    ''' </summary>
    Public Overridable ReadOnly Property AuditTableKeyLiteralsOverride As String 'Was called PKLiteralsOverride.
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' These are assigned once by the constructor; only the row reference changes later, when a
    ''' successful Delete sets it to Nothing, and the error changes through SetError and ClearError.
    ''' </summary>
    Private _userId As String
    Private _cn As IDbConnection
    Private _applicationDb As GarvefenAppsEnum
    Private _da As Common.DbDataAdapter
    Private _drEntry As DataRow
    Private _err As ErrBase

    Public Overridable ReadOnly Property UserID As String
        Get
            Return _userId
        End Get
    End Property
    Public Overridable ReadOnly Property Connection As IDbConnection
        Get
            Return _cn
        End Get
    End Property
    Public Overridable ReadOnly Property ApplicationDB As GarvefenAppsEnum
        Get
            Return _applicationDb
        End Get
    End Property
    ''' <summary>
    ''' Read from the row's table, so it needs a live DrEntry; after a successful Delete the row
    ''' reference is Nothing and this property can no longer be read.
    ''' </summary>
    Public Overridable ReadOnly Property TableName As String Implements IIsoDataObject.TableName
        Get
            Return DrEntry.Table.TableName
        End Get
    End Property
    ''' <summary>
    ''' Protected because subclasses and the custom fields need the adapter to run updates inside
    ''' the entity's transaction; the commit and delete methods attach and detach the transaction on
    ''' it.
    ''' </summary>
    Protected Overridable ReadOnly Property DataAdapter As Common.DbDataAdapter
        Get
            Return _da
        End Get
    End Property
    Public Overridable ReadOnly Property DataTable As DataTable
        Get
            Return DrEntry.Table
        End Get
    End Property
    Protected Overridable Property DrEntry As DataRow
        Get
            Return _drEntry
        End Get
        Set(value As DataRow)
            _drEntry = value
        End Set
    End Property
    ''' <summary>
    ''' Lookup order is: a registered custom field, then the computed "UpdatedByFullName" name, then
    ''' the row column; Item, Fields, FieldObj and all typed accessors funnel through here, so
    ''' overriding this changes all of them.
    ''' </summary>
    Default Public Overridable Property Field(ByVal FieldName As String) As Object Implements IIsoDataObject.Field
        Get
            'If this value has a custom implementation then return it's value
            If CustomFields.ContainsKey(FieldName.ToLower) Then
                Return CustomFields(FieldName.ToLower).Value

                'Place custom overrides here with the Case values
                '===============================================================================================================
            Else
                ' Names are lowercased before matching, so any casing of the computed field name
                ' reaches the special case.
                Select Case FieldName.ToLower
                    Case "updatedbyfullname"
                        Dim dtEmployee As DataTable = Nothing
                        ' Only an empty cache triggers a lookup; when the lookup fails or the
                        ' table has no UpdatedBy column the cache stays empty, so the query runs
                        ' again on every read.
                        If _updatedByFullName.Trim = "" Then
                            If FieldExists("UpdatedBy") Then
                                ' The staff row is found by the current UpdatedBy value, quoted
                                ' through SQLStr; a table without an UpdatedBy column skips the
                                ' query and returns the empty cache.
                                ICLADO.CreateAndFillDt("SELECT FirstName, MiddleName, LastName FROM MedicalStaff WHERE MedicalStaffID = " & SQLStr(Me("UpdatedBy")), dtEmployee, Nothing)
                                If dtEmployee.Rows.Count = 0 Then
                                    ' With no staff row, the one reserved user name compared here
                                    ' yields an empty name, and any other value yields an
                                    ' explanatory message returned as the field value instead of
                                    ' an exception; neither result is cached.
                                    If FieldStr("UpdatedBy").ToLower = "garvefen" Then Return ""
                                    Return "User '" & FieldStr("UpdatedBy") & "' not found.   This should not have happened.  Please contact Garvefen Technical Support and report this error."
                                End If
                                Dim dr As DataRow = dtEmployee.Rows(0)
                                ' The middle name is included only when present, e.g. First/M/Last
                                ' gives "First M Last", while an empty middle name gives "First
                                ' Last"; the result is cached until UpdatedBy is set again.
                                If DbStr(dr("MiddleName")) <> "" Then
                                    _updatedByFullName = DbStr(dr("FirstName")) & " " & DbStr(dr("MiddleName")) & " " & DbStr(dr("LastName"))
                                Else
                                    _updatedByFullName = DbStr(dr("FirstName")) & " " & DbStr(dr("LastName"))
                                End If
                            End If
                        End If
                        Return _updatedByFullName

                    Case Else
                        ' Null columns come back as DBNull, not Nothing; a name that is neither a
                        ' custom field, the computed name nor a column makes the DataRow indexer
                        ' raise an ArgumentException.
                        Return DrEntry(FieldName) 'Return the underlying value.
                End Select
            End If
        End Get
        Set(ByVal value As Object)
            ' Custom fields receive the value unchanged: no Nothing-to-DBNull conversion, no type
            ' check and no UpdatedBy cache reset apply to them.
            If CustomFields.ContainsKey(FieldName.ToLower) Then
                CustomFields(FieldName.ToLower).Value = value
            Else
                'Set the value to DBnull
                If value Is Nothing Then
                    ' Converting Nothing to DBNull lets a caller clear a column by assigning
                    ' Nothing, and keeps FieldIsNull true afterwards.
                    value = DBNull.Value
                End If
                'If the respective column will be changed...then remove the current calculated _updatedByFullName.
                'Don't need to do this in the get because during a get, the subsequently called DrEntry.RowState will not change since nothing was done.
                If FieldName.ToLower = "updatedby" AndAlso _updatedByFullName <> "" Then _updatedByFullName = ""

                'Check for invalid casting    
                Try
                    If Not IsDBNull(value) Then
                        ' The conversion result is discarded; it is only a trial cast to the
                        ' column's DataType so a bad value fails with the field name in the
                        ' message before the row is modified, e.g. "abc" into an Integer column
                        ' raises "Set Field 'Qty' - ...".
                        CTypeDynamic(value, Me.DataTable.Columns(FieldName).DataType)
                    End If
                Catch ex As InvalidCastException
                    ' The same exception type is rethrown with the field name prefixed and the
                    ' original kept as the inner exception; the row still holds its previous
                    ' value.
                    Throw New InvalidCastException("Set Field '" & FieldName & "' - " & ex.Message, ex)
                Catch ex As OverflowException
                    Throw New OverflowException("Set Field '" & FieldName & "' - " & ex.Message, ex)
                End Try

                'Set the value
                DrEntry(FieldName) = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Item and Fields are other names for the default Field, so overrides of Field apply to them too.
    ''' </summary>
    Public Property Item(ByVal FieldName As String) As Object
        Get
            Return Me(FieldName)
        End Get
        Set(value As Object)
            Me(FieldName) = value
        End Set
    End Property
    Public Property Fields(ByVal FieldName As String) As Object
        Get
            Return Me(FieldName)
        End Get
        Set(value As Object)
            Me(FieldName) = value
        End Set
    End Property
    Public Property FieldObj(ByVal FieldName As String) As Object
        Get
            Return Me(FieldName)
        End Get
        Set(value As Object)
            Me(FieldName) = value
        End Set
    End Property
    ''' <summary>
    ''' Because it goes through Field, custom fields and the computed full name are covered too; the
    ''' computed name is a string and so never reports null.
    ''' </summary>
    Public ReadOnly Property FieldIsNull(FieldName As String) As Boolean Implements IIsoDataObject.FieldIsNull
        Get
            Return IsDBNull(Me(FieldName))
        End Get
    End Property
    Public ReadOnly Property FieldIsNullOrEmpty(FieldName As String) As Boolean
        Get
            ' A value counts as empty when it is DBNull or when DbStr turns it into an empty
            ' string, so this also applies to non-string columns through their string form.
            If IsDBNull(Me(FieldName)) OrElse FieldStr(FieldName) = "" Then Return True
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Each typed getter converts the Field value with the matching Db helper, and each setter
    ''' boxes the typed value back into Field, so the trial cast, DBNull handling and custom-field
    ''' routing all still apply.
    ''' </summary>
    Public Property FieldStr(FieldName As String) As String Implements IIsoDataObject.FieldStr
        Get
            Return DbStr(Me(FieldName))
        End Get
        Set(value As String)
            Me(FieldName) = value
        End Set
    End Property
    Public Property FieldInt(FieldName As String) As Integer Implements IIsoDataObject.FieldInt
        Get
            Return DbInt(Me(FieldName))
        End Get
        Set(value As Integer)
            Me(FieldName) = value
        End Set
    End Property
    Public Property FieldDate(FieldName As String) As Date Implements IIsoDataObject.FieldDate
        Get
            Return DbDate(Me(FieldName))
        End Get
        Set(value As Date)
            Me(FieldName) = value
        End Set
    End Property
    ''' <summary>
    ''' Combines two separate fields, one holding the date and one the time, through the GenericADO
    ''' helper; there is no setter because the parts live in different columns.
    ''' </summary>
    Public ReadOnly Property FieldDateTime(DateFieldName As String, TimeFieldName As String) As DateTime
        Get
            Return GenericADO.DbDateTimeCombine(Me(DateFieldName), Me(TimeFieldName))
        End Get
    End Property
    Public Property FieldBool(FieldName As String) As Boolean Implements IIsoDataObject.FieldBool
        Get
            Return DbBool(Me(FieldName))
        End Get
        Set(value As Boolean)
            Me(FieldName) = value
        End Set
    End Property
    Public Property FieldSingle(FieldName As String) As Single
        Get
            Return DbSng(Me(FieldName))
        End Get
        Set(value As Single)
            Me(FieldName) = value
        End Set
    End Property
    Public Property FieldDouble(FieldName As String) As Double Implements IIsoDataObject.FieldDouble
        Get
            Return DbDbl(Me(FieldName))
        End Get
        Set(value As Double)
            Me(FieldName) = value
        End Set
    End Property
    Public Property FieldDecimal(FieldName As String) As Decimal
        Get
            Return DbDec(Me(FieldName))
        End Get
        Set(value As Decimal)
            Me(FieldName) = value
        End Set
    End Property
    ''' <summary>
    ''' Custom fields report their own snapshot; row columns read the Original version, which a
    ''' DataRow has only after load or AcceptChanges, so on an Added row this raises
    ''' VersionNotFoundException, which is why callers test IsNewAndUncommited first.
    ''' </summary>
    Public Overridable ReadOnly Property OriginalFieldValue(ByVal FieldName As String) As Object
        Get
            If CustomFields.ContainsKey(FieldName.ToLower) Then
                Return CustomFields(FieldName.ToLower).OriginalValue
            Else
                Return DrEntry(FieldName, DataRowVersion.Original)
            End If
        End Get
    End Property
    Public ReadOnly Property OriginalFieldValueIsNull(ByVal FieldName As String) As Boolean
        Get
            Return IsDBNull(OriginalFieldValue(FieldName))
        End Get
    End Property
    Public ReadOnly Property OriginalFieldValueStr(ByVal FieldName As String) As String
        Get
            Return DbStr(OriginalFieldValue(FieldName))
        End Get
    End Property
    Public ReadOnly Property OriginalFieldValueInt(ByVal FieldName As String) As Integer
        Get
            Return DbInt(OriginalFieldValue(FieldName))
        End Get
    End Property
    Public ReadOnly Property OriginalFieldValueDate(ByVal FieldName As String) As Date
        Get
            Return DbDate(OriginalFieldValue(FieldName))
        End Get
    End Property
    Public ReadOnly Property OriginalFieldValueBool(ByVal FieldName As String) As Boolean
        Get
            Return DbBool(OriginalFieldValue(FieldName))
        End Get
    End Property
    Public ReadOnly Property OriginalFieldValueSingle(ByVal FieldName As String) As Single
        Get
            Return DbSng(OriginalFieldValue(FieldName))
        End Get
    End Property
    Public ReadOnly Property OriginalFieldValueDouble(ByVal FieldName As String) As Double
        Get
            Return DbDbl(OriginalFieldValue(FieldName))
        End Get
    End Property
    ''' <summary>
    ''' A name is known if it is a column of the row's table or a registered custom field; the
    ''' computed "UpdatedByFullName" is neither, so this reports False for it even though Field can
    ''' read it.
    ''' </summary>
    Public Overridable ReadOnly Property FieldExists(ByVal FieldName As String) As Boolean Implements IIsoDataObject.FieldExists
        Get
            If DrEntry.Table.Columns.Contains(FieldName) OrElse CustomFields.ContainsKey(FieldName.ToLower) Then Return True
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Columns come first, and DataColumn.MaxLength is -1 for non-text columns; both custom field
    ''' classes also return -1, so the uniqueness validators use "&gt; 0" to decide whether an empty
    ''' string counts as blank. Unknown names raise KeyNotFoundException.
    ''' </summary>
    Public Overridable ReadOnly Property FieldMaxLen(ByVal FieldName As String) As Integer Implements IIsoDataObject.FieldMaxLen
        Get
            If DrEntry.Table.Columns.Contains(FieldName) Then
                Return DrEntry.Table.Columns(FieldName).MaxLength
            ElseIf CustomFields.ContainsKey(FieldName.ToLower) Then
                Return CustomFields(FieldName.ToLower).MaxLength
            Else
                Throw New KeyNotFoundException(SQLStr(FieldName) & " field name not found within the model")
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the DataTable's primary key columns, which is empty when the table was loaded
    ''' without key information; the uniqueness validators and multi-select audit depend on it being
    ''' filled.
    ''' </summary>
    Public Overridable ReadOnly Property PrimaryKey As DataColumn()
        Get
            Return DataTable.PrimaryKey
        End Get
    End Property

    ''' <summary>
    ''' Values are read through Field in the DataTable's key column order, so a two-column key such
    ''' as (PatientID, AdmitID) gives a two-element array; with no key defined the array is empty.
    ''' </summary>
    Public Overridable ReadOnly Property PrimaryKeyValue As Object()
        Get
            Dim PkCols As DataColumn() = DataTable.PrimaryKey()
            Dim PkValue As New List(Of Object)
            For Each col In PkCols
                PkValue.Add(Me(col.ColumnName))
            Next
            Return PkValue.ToArray()
        End Get
    End Property
    ''' <summary>
    ''' Deleted models are never "new"; otherwise Detached or Added rows count as new, and since the
    ''' constructor attaches detached rows, a freshly created entry normally reports Added.
    ''' </summary>
    Public Overridable ReadOnly Property IsNewAndUncommited As Boolean Implements IIsoDataObject.IsNewAndUncommited
        Get
            If IsDeleted Then Return False
            If DrEntry.RowState = DataRowState.Detached Or DrEntry.RowState = DataRowState.Added Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    Public Overridable ReadOnly Property HasChanges As Boolean
        Get
            ' Callers must check IsDeleted first; CommitEntryToDB does so before reaching this
            ' property.
            If IsDeleted Then Throw New NullReferenceException("Entry has been deleted.")
            If IsNewAndUncommited Then Return True
            ' An open edit keeps values in the Proposed version; ending it moves them into Current
            ' so the comparison below sees them.
            If DrEntry.HasVersion(DataRowVersion.Proposed) Then DrEntry.EndEdit() 'Not sure if this is needed... It's here just incase...vb.net 2010 seems to call EndEdit automatically
            ' Values are compared column by column with Equals, so a row edited and then set back
            ' (for example Name "A" to "B" and back to "A") is Modified by state yet reports no
            ' change here.
            If DrEntry.RowState <> DataRowState.Unchanged And DrEntry.HasVersion(DataRowVersion.Original) Then
                For i = 0 To DataTable.Columns.Count - 1
                    If Not (DrEntry(i, DataRowVersion.Current).Equals(DrEntry(i, DataRowVersion.Original))) Then
                        Return True
                    End If
                Next
            End If
            ' Custom fields are checked last, so a change only in a child table still makes the
            ' entity count as changed and lets CommitEntryToDB proceed.
            For Each cf In CustomFields.Values
                If cf.HasChanges Then Return True
            Next
            Return False
        End Get
    End Property
    Public Overridable ReadOnly Property IsDeleted As Boolean
        Get
            ' A Nothing row is the state left by a successful Delete; a Deleted row state covers
            ' rows marked for deletion but not yet removed.
            If DrEntry Is Nothing OrElse DrEntry.RowState = DataRowState.Deleted Then Return True
            Return False
        End Get
    End Property
    ''' <summary>
    ''' When True, InquirePrompt never shows a dialog and returns the supplied default result
    ''' instead.
    ''' </summary>
    Public Overridable Property IsInterfaceMode As Boolean = False
    Public ReadOnly Property Err() As ErrBase
        Get
            Return _err
        End Get
    End Property
    ''' <summary>
    ''' Only the most recent error is kept; Commit, Delete and both ValidateEntry methods clear it
    ''' at the start, so it reflects the last of those calls.
    ''' </summary>
    Public ReadOnly Property HasError() As Boolean
        Get
            If Err Is Nothing Then
                Return False
            End If
            Return True
        End Get
    End Property
    ''' <summary>
    ''' All SetError overloads build an ErrBase and end in SetError(ErrBase), which replaces any
    ''' earlier error instead of collecting them; overriding that one overload intercepts every
    ''' path.
    ''' </summary>
    Public Overridable Sub SetError(ByVal Description As String)
        SetError(New ErrBase("Error Message", Description))
    End Sub
    Public Overridable Sub SetError(ByVal Title As String, ByVal Description As String)
        SetError(New ErrBase(Title, Description))
    End Sub
    Public Overridable Sub SetError(ByVal Title As String, ByVal Description As String, ByVal FieldName As String)
        SetError(New ErrBase(Title, Description, FieldName, False))
    End Sub
    Public Overridable Sub SetError(ByVal Title As String, ByVal Description As String, ByVal FieldName As String, ByVal ConcurrencyProblem As Boolean)
        SetError(New ErrBase(Title, Description, FieldName, ConcurrencyProblem))
    End Sub
    Public Overridable Sub SetError(ByVal EntryError As ErrBase)
        _err = EntryError
    End Sub
    Public Overridable Sub ClearError()
        _err = Nothing
    End Sub

    ''' <summary>
    ''' The private parameterless constructor stops subclasses or callers from building a model
    ''' without connection, adapter and row.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Sub New(DataSeed As ModelDataSeed)
        ' The seed is unpacked into the full constructor, so both creation paths run the same
        ' attachment, handler wiring and identity reset.
        Me.New(DataSeed.Connection, DataSeed.DbApp, DataSeed.UserID, DataSeed.Da, DataSeed.Dr)
    End Sub

    Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal Da As Common.DbDataAdapter, ByVal DrEntry As DataRow)
        MyBase.New()
        Me._cn = Cn : Me._applicationDb = App : Me._userId = UserID
        Me._da = Da : Me._drEntry = DrEntry

        'For any table that doesn't utilize Subqueries, we can suspend the enforcement of constraints, as to improve performance when creating new rows for the table. This was done for the AccountsReceivableInvoice table to create models that were 10x faster.
        'Primary Keys still get enforced and that's the most important thing, because it ensures that we do not insert a duplicate row and it taking priority away from the original due to Garvefen's concatenation logic.
        GetType(DataTable).GetProperty("SuspendEnforceConstraints", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(DataTable, True, Nothing)

        'NOTE: Make sure DrEntry is added to the table.  This fix is here to handle the VB.Net client 
        '      file issue...  when using this file with the NET EF we connect directly to the 
        '      BizContext table without using a DataAdapter object.
        If Me._drEntry.RowState = DataRowState.Detached Then
            ' The row must be attached before ZeroAutoIdentityCol runs, because that method only
            ' acts on rows in the Added state.
            Me._drEntry.Table.Rows.Add(Me._drEntry)
        End If
        ' The custom-field handlers are registered before any subclass handlers can be added;
        ' child commits run inside AfterCommit, after the parent row is written and its identity
        ' retrieved, so copy-forward columns can pick up that new value.
        AddHandler AfterCommit, AddressOf CustomFields_AfterCommit
        AddHandler BeforeDelete, AddressOf CustomFields_BeforeDelete
        AddHandler ValidatingForCommit, AddressOf CustomFields_ValidateForCommit
        AddHandler ValidatingForDelete, AddressOf CustomFields_ValidateForDelete
        AddHandler RejectingChanges, AddressOf CustomFields_RejectChanges

        ' Runs last so that the row is already attached and in the Added state when applicable.
        ZeroAutoIdentityCol()
    End Sub
    ''' <summary>
    ''' For a new row, the first AutoIncrement column is forced to 0, temporarily lifting ReadOnly,
    ''' replacing the value the DataTable generated locally; after the insert,
    ''' PrimaryKeyRetrievalOnInsert writes the database identity into the same column. Loaded rows
    ''' and tables without such a column are left alone.
    ''' </summary>
    Private Sub ZeroAutoIdentityCol()
        If DrEntry.RowState = DataRowState.Added Then
            Dim AutoIncCol As DataColumn = Nothing
            For Each col As DataColumn In DataTable.Columns
                If col.AutoIncrement Then
                    AutoIncCol = col
                    Exit For
                End If
            Next

            If AutoIncCol IsNot Nothing Then
                Dim isReadOnly = AutoIncCol.ReadOnly
                If isReadOnly Then AutoIncCol.ReadOnly = False
                DrEntry(AutoIncCol) = 0
                If isReadOnly Then AutoIncCol.ReadOnly = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs before CommitEntryToDB tests HasChanges, so a new UpdatedOn value that differs from the
    ''' stored one is itself a change and gets written; setting UpdatedBy also empties the cached
    ''' full name.
    ''' </summary>
    Protected Overridable Sub SetCommonValues()
        If FieldExists("UpdatedBy") Then Me("UpdatedBy") = UserID
        ' The timestamp source depends on the connection kind: the SQL Server helper reads it
        ' through the connection, any other connection uses the Access-style helper.
        If CnIsSQL(Connection) Then
            If FieldExists("UpdatedOn") Then Me("UpdatedOn") = SQLServerDateTime(Connection)
        Else
            If FieldExists("UpdatedOn") Then Me("UpdatedOn") = MSAccessDateTime()
        End If
    End Sub
    ''' <summary>
    ''' The base version only sets bit fields to False; subclasses extend it with their own
    ''' defaults.
    ''' </summary>
    Protected Overridable Sub SetDefaultValues()
        DefaultBitFields()
    End Sub
    ''' <summary>
    ''' Every Boolean column is written straight into the row, bypassing Field, so custom fields are
    ''' not touched and no cast check runs; on a loaded row this would overwrite the stored values.
    ''' </summary>
    Protected Sub DefaultBitFields()
        For Each Column As DataColumn In DataTable.Columns
            If Column.DataType Is GetType(Boolean) Then
                DrEntry(Column) = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns False with Err set on a handled concurrency problem, and False without a new error
    ''' if a before/after handler cancels without supplying one.
    ''' </summary>
    Public Overridable Function Commit() As Boolean
        SetCommonValues()
        Return CommitEntryToDB()
    End Function

    ''' <summary>
    ''' Removing first keeps the handler registered at most once even if this is called again; only
    ''' SqlDataAdapter and OleDbDataAdapter are wired, so any other adapter gets no identity
    ''' retrieval or affected-row check.
    ''' </summary>
    Protected Sub RowUpdatedHandlerAdd()
        RowUpdatedHandlerRemove()
        If TypeOf DataAdapter Is SqlClient.SqlDataAdapter Then
            AddHandler CType(DataAdapter, SqlClient.SqlDataAdapter).RowUpdated, AddressOf RowUpdatedHandler
        ElseIf TypeOf DataAdapter Is OleDb.OleDbDataAdapter Then
            AddHandler CType(DataAdapter, OleDb.OleDbDataAdapter).RowUpdated, AddressOf RowUpdatedHandler
        End If
    End Sub
    Protected Sub RowUpdatedHandlerRemove()
        If TypeOf DataAdapter Is SqlClient.SqlDataAdapter Then
            RemoveHandler CType(DataAdapter, SqlClient.SqlDataAdapter).RowUpdated, AddressOf RowUpdatedHandler
        ElseIf TypeOf DataAdapter Is OleDb.OleDbDataAdapter Then
            RemoveHandler CType(DataAdapter, OleDb.OleDbDataAdapter).RowUpdated, AddressOf RowUpdatedHandler
        End If
    End Sub

    ''' <summary>
    ''' The adapter raises RowUpdated for each row it sends; the handler acts only when the table
    ''' has a primary key, the update succeeded so far, and the row is this entry, since the adapter
    ''' may also be used for other rows.
    ''' </summary>
    Private Sub RowUpdatedHandler(sender As Object, e As Common.RowUpdatedEventArgs)
        If DataTable IsNot Nothing AndAlso DataTable.PrimaryKey IsNot Nothing AndAlso DataTable.PrimaryKey.Count > 0 Then
            If e.Status = UpdateStatus.Continue AndAlso e.Row Is DrEntry Then
                ' Identity retrieval happens before the affected-row check so the row already
                ' carries its database key if the check then fails.
                If e.StatementType = StatementType.Insert Then PrimaryKeyRetrievalOnInsert(e.Row)
                ' The exception is thrown inside DataAdapter.Update and surfaces in the
                ' DBConcurrencyException catch of CommitEntryToDB or Delete, which rolls back an
                ' owned transaction and sets a concurrency error.
                If Not NeoDataAuditConcurrencyCheck(e.RecordsAffected, e.StatementType) Then
                    Throw New DBConcurrencyException
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks for the first AutoIncrement column of the table, not specifically a key column; the
    ''' loop exits with Index pointing at that column, or finds none and does nothing.
    ''' </summary>
    Private Sub PrimaryKeyRetrievalOnInsert(ByRef Row As DataRow)
        If DataTable.PrimaryKey.Count > 0 Then
            'INSERT - Autoincrement PK's
            Dim dcCol As DataColumnCollection = DataTable.Columns
            Dim Index As Integer
            Dim isAutoIncrement As Boolean = False
            Dim AutoIncrement As Boolean
            For Index = 0 To (dcCol.Count - 1)
                AutoIncrement = dcCol(Index).AutoIncrement
                If AutoIncrement Then
                    isAutoIncrement = True
                    Exit For
                End If
            Next

            If isAutoIncrement Then
                'NOTE: If we retrive the PK incorrectly, then the wrong record will be reading after the commit
                Dim dcPKcol As DataColumn = dcCol(Index)
                Dim columnName As String = dcPKcol.ColumnName

                'FUTURE NOTE: With ADO or through code in the future, we can follow contructs similar to the following which was used for OleDB inserts previously (which is no longer the case.)
                'This will ensure as to read the last row for the most recent parent-child key relationships (in the case of master later systems.)
                'Example: "insert into Drugs (field1, field2, field3) values (?, ?, ?); select max(ID) from Drugs WHERE field1 = ? AND field2 = ?"
                Dim PKValueObj As Object
                ' @@Identity is the last identity made on this connection, so another user's insert is not read.
                Dim CMD As String = "SELECT @@Identity"
                ' The identity query runs on the same connection and inside the current
                ' transaction as the insert that just executed.
                PKValueObj = ExecScalar(Connection, CMD, CnGetTransaction(Connection), False, 30)
                If PKValueObj Is Nothing OrElse IsDBNull(PKValueObj) Then Throw New Exception("Could not find the current identity for the table: " & TableName)
                Dim isReadOnly As Boolean = dcPKcol.ReadOnly
                If isReadOnly Then dcPKcol.ReadOnly = False
                ' The identity is written as an Integer and AcceptChanges then marks the row
                ' Unchanged, so the written key is not treated as a pending modification; the
                ' column's ReadOnly flag is restored afterwards.
                Row(columnName) = DbInt(PKValueObj)
                Row.AcceptChanges()
                If isReadOnly Then dcPKcol.ReadOnly = True
            End If
        Else
            ' RowUpdatedHandler only calls this method when the table has a key, so this branch is
            ' not reached from that path.
            Throw New Exception("Unknown primary keys for the table: " & TableName)
        End If
    End Sub

    ''' <summary>
    ''' Only the appNeodata application, only updates and deletes, and only when the SQLUseAuditing
    ''' setting is on are checked; the exact expected count depends on
    ''' SQLAuditEnableIntegrityChecks. E.g. with auditing on and integrity checks off, an update
    ''' affecting 2 passes and one affecting 1 returns False, which the caller turns into
    ''' DBConcurrencyException.
    ''' </summary>
    Private Function NeoDataAuditConcurrencyCheck(ByVal RecordsAffected As Integer, ByVal Type As StatementType) As Boolean
        If ApplicationDB = GarvefenAppsEnum.appNeodata Then
            If (Type = StatementType.Update) Or (Type = StatementType.Delete) Then
                If Neodata.NDConfig.InteropSetting(Connection, "SQLUseAuditing") Then
                    If Neodata.NDConfig.InteropSetting(Connection, "SQLAuditEnableIntegrityChecks") Then
                        Select Case Type
                            Case StatementType.Update
                                If RecordsAffected <> 3 Then Return False
                            Case StatementType.Delete
                                If RecordsAffected <> 4 Then Return False
                        End Select
                    Else
                        Select Case Type
                            Case StatementType.Update
                                If RecordsAffected <> 2 Then Return False
                            Case StatementType.Delete
                                If RecordsAffected <> 3 Then Return False
                        End Select
                    End If
                End If
            End If
        End If
        ' Inserts, other applications and auditing turned off always pass.
        Return True
    End Function
    ''' <summary>
    ''' Captured before anything runs because after a successful Update the row becomes Unchanged;
    ''' the catch block uses it to treat a unique-key violation on a new entry as a concurrency
    ''' error.
    ''' </summary>
    Protected Overridable Function CommitEntryToDB() As Boolean
        Dim DidOpenTn As Boolean = False
        Dim Tn As IDbTransaction = Nothing
        Dim EntryRowState As DataRowState
        Dim IsNew As Boolean = IsNewAndUncommited

        Try
            ClearError()
            If IsDeleted Then Throw New Exception("Can not commit model because it has been deleted.")

            ' With nothing changed, no connection, transaction, event or audit is touched and the
            ' method returns True.
            If HasChanges Then
                If Not (DataAdapter Is Nothing) And Not (DrEntry Is Nothing) Then
                    If EnsureCnOpen(Connection, False) Then

                        'Transaction Setup: Not using a transaction, but open a new one if not one is already existing
                        Tn = CnGetTransaction(Connection)
                        ' An existing transaction on the connection is reused and left for its
                        ' owner to finish; DidOpenTn marks that this method opened it, so only
                        ' then does it commit or roll back.
                        If Tn Is Nothing Then
                            DidOpenTn = True
                            Tn = CnBeginTransaction(Connection)
                        End If
                        ' The adapter's commands must carry the transaction to run inside it; the
                        ' Finally block detaches it again on every exit path.
                        SetDataAdapterTransaction(DataAdapter, Tn)

                        'Before Commit 
                        If Not OnBeforeCommit() Then
                            ' Before-commit handlers ran before any write, so rolling back an
                            ' owned transaction only discards work the handlers did themselves.
                            If DidOpenTn Then CnRollbackTransaction(Connection)
                            Return False
                        End If

                        RowUpdatedHandlerAdd()
                        ' The state is read before Update, because Update leaves the row
                        ' Unchanged; the saved value decides after the write whether an insert
                        ' audit is needed.
                        EntryRowState = DrEntry.RowState
                        Select Case EntryRowState
                            ' A detached row is reattached so the adapter can send it as an
                            ' insert; the constructor normally attaches it already.
                            Case DataRowState.Detached
                                'This can be fixed in a later release... to just directly add to the datatable, however it produces an interfered with update locking if the datatable is shared
                                'It's better to leave it this way rather
                                DataTable.Rows.Add(DrEntry)
                            Case DataRowState.Modified
                                ' The change audit is written before Update, while the row still
                                ' holds the Original values to compare against.
                                AuditEntryChange()
                        End Select

                        'Commit to DB... note this will throw a DBConcurrency Exception on a DB concurrency error... This should not be handled in here as it is up to the final entity object to rescue the concurrency
                        DataAdapter.Update(New DataRow() {DrEntry})

                        'After commit
                        If Not OnAfterCommit() Then
                            ' AfterCommit includes the custom-field commits; if one cancels, an
                            ' owned transaction is rolled back, taking the parent row write with
                            ' it.
                            If DidOpenTn Then CnRollbackTransaction(Connection)
                            Return False
                        End If

                        'Finish
                        If EntryRowState = DataRowState.Detached OrElse EntryRowState = DataRowState.Added Then AuditEntryInsert()
                        ' PostCommit is raised only after the owned transaction is committed and
                        ' cannot cancel anything.
                        If DidOpenTn Then Tn.Commit()
                        RaiseEvent PostCommit(Me, EventArgs.Empty)
                    Else
                        Throw New ExceptionDBUnavailable(Connection)
                    End If
                Else
                    Throw New Exception("Unable to commit the entry to the database because it was improperly initiated.  This should not have happened.  Please contact Garvefen for support.")
                End If
            End If
            Return True
        Catch DBConException As DBConcurrencyException
            ' Concurrency failures are reported through Err with its concurrency flag set and a
            ' False result rather than an exception.
            If DidOpenTn Then CnRollbackTransaction(Connection)
            SetError("Concurrency Error", "While you were editing information, another user changed the same data. Your data cannot be saved, since this would cause the other user's changes to be lost." & vbNewLine _
                     & vbNewLine & "You may need to re-enter your changes.", "", True)
            Return False
        Catch Exception As Exception
            If DidOpenTn Then CnRollbackTransaction(Connection)
            'For New Entries, Locking Prevention Action
            If IsNew AndAlso GetSQLErrorCode(Exception) = GenericADO.ErrorCodeUniqueKeyViolation Then
                SetError("Concurrency Error", "You and another user attempted to create the same entry, simultaneously. Your data cannot be saved, since this would cause the other user's changes to be lost.", "", True)
                Return False
            End If
            Throw 'Throw if another exception was captured
        Finally
            ' Runs on every exit, including early returns, so the adapter never keeps a finished
            ' transaction or a second RowUpdated handler.
            SetDataAdapterTransaction(DataAdapter, Nothing)
            RowUpdatedHandlerRemove()
        End Try
    End Function

    ''' <summary>
    ''' For tables whose ID is not an identity column: new entries get max(ID)+1 read inside the
    ''' transaction and retry with the next number on duplicate-key errors; existing entries are
    ''' handed to CommitEntryToDB. Unlike Commit, this does not call SetCommonValues itself, and new
    ''' entries skip the HasChanges test.
    ''' </summary>
    Protected Overridable Function CommitEntryWithManualID(ByVal IDColumnName As String) As Boolean
        'Note that this override was implemented for vitals in order to make better transaction managment code
        'This transaction managment code is used in the event where we have an ID column that is not identity.  Therefore
        'it needs to be done manually.
        Dim DidOpenTn As Boolean = False
        Dim Tn As IDbTransaction = Nothing
        Try
            ClearError()
            If IsDeleted Then Throw New Exception("Can not commit model because it has been deleted.")
            If Not (DataAdapter Is Nothing) And Not (DrEntry Is Nothing) Then
                If IsNewAndUncommited Then
                    'Ensure Connection
                    If EnsureCnOpen(Connection, False) Then

                        'Transaction Setup: Not using a transaction, but open a new one if not one is already existing
                        Tn = CnGetTransaction(Connection)
                        If Tn Is Nothing Then
                            DidOpenTn = True
                            Tn = CnBeginTransaction(Connection)
                        End If
                        SetDataAdapterTransaction(DataAdapter, Tn)

                        'Before Commit 
                        If Not OnBeforeCommit() Then
                            If DidOpenTn Then CnRollbackTransaction(Connection)
                            Return False
                        End If

                        RowUpdatedHandlerAdd()
                        ' The highest stored ID is read inside the same transaction and
                        ' incremented, e.g. a stored maximum of 41 gives 42; the value is assigned
                        ' through Field so the trial cast applies.
                        Me(IDColumnName) = DbInt(GetMaxKey(Connection, Tn, TableName, IDColumnName, True)) + 1
                        If DrEntry.RowState = DataRowState.Detached Then DataTable.Rows.Add(DrEntry)
                        'Commit to DB

                        Dim Attempt As Integer = 0
                        Dim KeyError As Boolean = True
                        ' The loop repeats only while the last attempt ended in a key error, with
                        ' at most 1000 failed attempts counted.
                        While Attempt < 1000 And KeyError
                            Try
                                ' Reset before each attempt so only a caught key-violation error
                                ' causes another pass.
                                KeyError = False
                                DataAdapter.Update(New DataRow() {DrEntry})

                                'After commit
                                If Not OnAfterCommit() Then
                                    If DidOpenTn Then CnRollbackTransaction(Connection)
                                    Return False
                                End If

                                'Finish
                                AuditEntryInsert()
                                If DidOpenTn Then Tn.Commit()
                            Catch ex As System.Data.OleDb.OleDbException
                                Dim ErrNum As Integer = ex.ErrorCode
                                ' OleDb errors are matched on ErrorCode against the
                                ' column-constraint code and SQL errors on Number against the
                                ' unique-key code; on a match the ID is bumped by one (42 to 43)
                                ' and the insert retried, any other error goes to the outer catch.
                                If ErrNum = GenericADO.ErrorCodeColumnConstraintViolation Then
                                    Attempt += 1 '<- Should only do this a select few times...Otherwise there is a different issue and we would lock up the program until we would run out of ints
                                    FieldInt(IDColumnName) += 1
                                    KeyError = True
                                Else
                                    Throw
                                End If
                            Catch ex As SqlClient.SqlException
                                Dim ErrNum As Integer = ex.Number
                                If ErrNum = GenericADO.ErrorCodeUniqueKeyViolation Then
                                    Attempt += 1 '<- Should only do this a select few times...Otherwise there is a different issue and we would lock up the program until we would run out of ints
                                    FieldInt(IDColumnName) += 1
                                    KeyError = True
                                Else
                                    Throw
                                End If
                            End Try
                        End While

                        ' Attempt counts failed tries only, so reaching 1000 means every try
                        ' collided and the result is an error instead of PostCommit.
                        If Attempt < 1000 Then
                            RaiseEvent PostCommit(Me, EventArgs.Empty)
                            Return True
                        Else
                            SetError("Database Commit Error", "Over 1000 attempts were made to update the database without success.")
                            Return False
                        End If
                    Else
                        Throw New ExceptionDBUnavailable(Connection)
                    End If
                Else
                    'This case does not consider new entries
                    Return CommitEntryToDB()
                End If
            Else
                Throw New Exception("Unable to commit the entry to the database because it was improperly initiated.  This should not have happened.  Please contact Garvefen for support.")
            End If
        Catch DBConException As DBConcurrencyException
            If DidOpenTn Then CnRollbackTransaction(Connection)
            SetError("Concurrency Error", "While you were editing information, another user changed the same data. Your data cannot be saved, since this would cause the other user's changes to be lost." & vbNewLine _
                     & vbNewLine & "You may need to re-enter your changes.", "", True)
            Return False
        Catch Exception As Exception
            If DidOpenTn Then CnRollbackTransaction(Connection)
            Throw 'Throw if another exception was captured
        Finally
            SetDataAdapterTransaction(DataAdapter, Nothing)
            RowUpdatedHandlerRemove()
        End Try
    End Function

    ''' <summary>
    ''' The event runs first so custom fields revert their child tables, then the row is reverted;
    ''' for an Added row DataRow.RejectChanges removes it from the table, leaving it Detached.
    ''' </summary>
    Public Overridable Sub RejectChanges()
        RaiseEvent RejectingChanges(Me, EventArgs.Empty)
        If DrEntry.RowState <> DataRowState.Detached Then DrEntry.RejectChanges()
    End Sub

    ''' <summary>
    ''' Chooses by row state: an Added row is removed from the table locally, a Detached or Deleted
    ''' row only gets the events, and an Unchanged or Modified row is deleted in the database inside
    ''' a transaction. On success DrEntry becomes Nothing; an already deleted model returns True
    ''' with nothing done.
    ''' </summary>
    Public Overridable Function Delete() As Boolean
        Dim DidOpenTn As Boolean = False
        Dim Tn As IDbTransaction = Nothing
        Try
            ClearError()
            If Not IsDeleted Then
                Select Case DrEntry.RowState
                    Case DataRowState.Added
                        ' BeforeDelete still runs for a new row; the custom fields' Delete sends
                        ' nothing to the database here because the entity reports itself as new.
                        If Not OnBeforeDelete() Then
                            Return False
                        End If
                        ' Removing the row detaches it from the shared table without any database
                        ' command, since it was never stored.
                        DataTable.Rows.Remove(DrEntry)

                        If Not OnAfterDelete() Then
                            Return False
                        End If

                        RaiseEvent PostDelete(Me, EventArgs.Empty)

                        ' Clearing the reference makes IsDeleted True from now on; TableName,
                        ' DataTable and Field can no longer be read through this model.
                        DrEntry = Nothing
                        Return True

                    Case DataRowState.Detached
                        If Not OnBeforeDelete() Then Return False
                        If Not OnAfterDelete() Then Return False

                        RaiseEvent PostDelete(Me, EventArgs.Empty)
                        DrEntry = Nothing
                        Return True

                    Case DataRowState.Deleted
                        If Not OnBeforeDelete() Then Return False
                        If Not OnAfterDelete() Then Return False

                        RaiseEvent PostDelete(Me, EventArgs.Empty)
                        DrEntry = Nothing
                        Return True

                    Case Else
                        ' Pending edits are undone first so the delete sends the stored values;
                        ' this also raises RejectingChanges, reverting child tables before
                        ' BeforeDelete marks their rows deleted.
                        RejectChanges() 'This is to ensure no changes on the rowstate before deletion takes place

                        If EnsureCnOpen(Connection, False) Then
                            'Transaction Setup: Not using a transac, but open a new one if not one is already existing
                            RowUpdatedHandlerAdd()
                            Tn = CnGetTransaction(Connection)
                            If Tn Is Nothing Then
                                DidOpenTn = True
                                Tn = CnBeginTransaction(Connection)
                            End If
                            SetDataAdapterTransaction(DataAdapter, Tn)

                            ' BeforeDelete deletes the custom-field child rows in the database
                            ' first, so children are removed before the parent row.
                            If Not OnBeforeDelete() Then
                                If DidOpenTn Then CnRollbackTransaction(Connection)
                                Return False
                            End If

                            ' The audit runs before DrEntry.Delete because a Deleted row's current
                            ' values can no longer be read.
                            AuditEntryDelete()
                            DrEntry.Delete()
                            DataAdapter.Update(New DataRow() {DrEntry})

                            If Not OnAfterDelete() Then
                                If DidOpenTn Then CnRollbackTransaction(Connection)
                                Return False
                            End If

                            If DidOpenTn Then Tn.Commit()
                            RaiseEvent PostDelete(Me, EventArgs.Empty)
                            DrEntry = Nothing
                            Return True
                        Else : Throw New ExceptionDBUnavailable(Connection)
                        End If
                End Select
            End If
            ' Reached only when the model was already deleted on entry; every other branch returns
            ' earlier.
            Return True
        Catch DBConException As DBConcurrencyException
            If DidOpenTn Then CnRollbackTransaction(Connection)
            SetError("Concurrency Error", "Your changes were not made." & vbNewLine & vbNewLine & "Someone else has made changes to the same information; requiring your changes to be cancelled.", "", True)
            Return False
        Catch Exception As Exception
            If DidOpenTn Then CnRollbackTransaction(Connection)
            Throw 'Throw if another exception was captured
        Finally
            SetDataAdapterTransaction(DataAdapter, Nothing)
            RowUpdatedHandlerRemove()
        End Try
    End Function
    ''' <summary>
    ''' The base Commit does not call this, so callers validate first; handlers run until one sets
    ''' Cancel, and the Err it supplies becomes the model's error.
    ''' </summary>
    Public Overridable Function ValidateEntryForCommit() As Boolean
        ClearError()
        If Not OnValidationForCommit() Then Return False
        Return True
    End Function
    ''' <summary>
    ''' A HashSet stores the handlers, so adding the same delegate twice registers it once; raising
    ''' walks the set and stops at the first handler that sets Cancel. The other custom events below
    ''' follow the same pattern.
    ''' </summary>
    Private _ValidatingForCommitHandlerList As New HashSet(Of EventHandler(Of ModelEventArgs))
    Public Custom Event ValidatingForCommit As EventHandler(Of ModelEventArgs)
        AddHandler(value As EventHandler(Of ModelEventArgs))
            _ValidatingForCommitHandlerList.Add(value)
        End AddHandler
        RemoveHandler(value As EventHandler(Of ModelEventArgs))
            _ValidatingForCommitHandlerList.Remove(value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As ModelEventArgs)
            For Each handler In _ValidatingForCommitHandlerList
                If handler IsNot Nothing Then
                    handler.Invoke(sender, e)
                    If e.Cancel Then Exit For
                End If
            Next
        End RaiseEvent
    End Event
    ''' <summary>
    ''' Accepts only Integer or String codes: DBNull, zero or negative numbers and empty strings
    ''' pass, as does an existing entry whose value equals its stored original, so a code saved
    ''' before it was deactivated stays valid. Otherwise the code is looked up in ConfigTable and
    ''' fails as invalid when missing or inactive when its Active flag is false.
    ''' </summary>
    Public Function Validate_FieldCodeIsActive(FieldName As String, ConfigTable As String, IdColName As String, DescColName As String, CodeTypeDesc As String, Optional AdditionalWhereClause As String = "") As Boolean
        Dim ControlValue As Object = Me(FieldName)
        Dim ControlValueType = ControlValue.GetType
        ' DBNull is let through the type check here because it is tested for right after.
        If Not ControlValueType Is GetType(Integer) AndAlso Not ControlValueType Is GetType(String) AndAlso Not IsDBNull(ControlValue) Then Throw New ArgumentException(FieldName & " is not a valid object type (" & ControlValueType.ToString & ").  Expected String or Integer")
        If IsDBNull(ControlValue) Then Return True
        If (ControlValueType Is GetType(Integer) AndAlso DbInt(ControlValue) <= 0) OrElse (ControlValueType Is GetType(String) AndAlso DbStr(ControlValue).Length <= 0) Then Return True
        ' OriginalFieldValue is only read for stored rows with a non-null original, which avoids
        ' the version error an Added row would give.
        If Not IsNewAndUncommited AndAlso Not OriginalFieldValueIsNull(FieldName) AndAlso NNMMisc.CompareSystemTypeObjects(ControlValue, OriginalFieldValue(FieldName)) = 0 Then Return True

        'If this was only an addition to the entry then do not check for an active status
        If EnsureCnOpen(Connection, False) Then
            'Set SQL command
            Dim SQL As String = "Select TOP 1 Active, " & DescColName & " from " & ConfigTable & _
                                " where [" & IdColName & "] = "
            ' Strings are quoted through SQLStr and numbers through SQLInt; AdditionalWhereClause
            ' is appended as-is after the ID condition, so it must start with its own connective
            ' such as "AND".
            If ControlValueType Is GetType(String) Then SQL &= SQLStr(ControlValue) Else SQL &= SQLInt(ControlValue)
            If AdditionalWhereClause.Length > 0 Then SQL &= " " & AdditionalWhereClause
            'Fill Dataset with Fields if active
            Dim Dt As DataTable = Nothing
            ' The lookup runs inside the connection's current transaction so it sees uncommitted
            ' config changes made in that transaction.
            CreateDaAndFillDs(Nothing, Connection, SQL, DaCommands.dacNone, False, Dt, CnGetTransaction(Connection), False)
            'Validate that only 1 field was passed.  If more than 1 fields are passed then Flag Error
            If Dt.Rows.Count > 0 Then
                If Not DbBool(Dt.Rows(0)("Active")) Then
                    SetError(CodeTypeDesc & " Inactive", "The " & CodeTypeDesc & " '" & DbStr(Dt.Rows(0)(DescColName)) & "' is not currently active and cannot be used.")
                    ' The field name is attached after SetError so the caller can point the user
                    ' at the failing field.
                    Err.FieldName = FieldName
                    Return False
                Else
                    Return True
                End If
            Else
                SetError(CodeTypeDesc & " Invalid", "The " & CodeTypeDesc & " entered is not a valid selection.")
                Err.FieldName = FieldName
                Return False
            End If
        Else : Throw New Exception("Unable to validate the " & CodeTypeDesc & " for the entry because the database connection is not available. This could be because of either a network related issue or that the database is offline.")
        End If
    End Function
    ''' <summary>
    ''' Compares the custom field's current table with its OriginalFieldValue snapshot: each
    ''' non-deleted code must exist in ConfigTable, and an inactive code passes only if its row,
    ''' matched by primary key, was already present in the snapshot. An empty current table passes
    ''' without querying.
    ''' </summary>
    Public Overridable Function Validate_MultiSelectCodesAreActive(MultiSelectFieldName As String, FieldCodeColName As String, ConfigTable As String, ConfigCodeColName As String, DescColName As String, CodeTypeDesc As String, Optional AdditionalWhereClause As String = "") As Boolean
        Dim ModifiedDt As DataTable = Me(MultiSelectFieldName)
        Dim OriginalDt As DataTable = OriginalFieldValue(MultiSelectFieldName)
        ' The primary key is required because already-stored selections are found in the snapshot
        ' by key values.
        If ModifiedDt.PrimaryKey Is Nothing OrElse ModifiedDt.PrimaryKey.Count = 0 Then Throw New Exception(MultiSelectFieldName & " datatable field does not have a PrimaryKey collection.")
        Dim ControlValueType = ModifiedDt.Columns(FieldCodeColName).DataType
        If ControlValueType IsNot GetType(Integer) AndAlso ControlValueType IsNot GetType(String) Then Throw New ArgumentException(FieldCodeColName & " is not a valid object type (" & ControlValueType.ToString & ").  Expected String or Integer")
        If ModifiedDt.Rows.Count = 0 Then Return True
        If EnsureCnOpen(Connection, False) Then
            'Get a Datatable that holds all of the codes in the config table
            Dim SQL As String = "Select [" & ConfigCodeColName & "], [" & DescColName & "], [Active] FROM " & ConfigTable & IfStr(AdditionalWhereClause.Length > 0, " WHERE " & AdditionalWhereClause)
            Dim ActiveDt As DataTable = Nothing
            ' All config codes are loaded once, then each selected code is matched in memory with
            ' DataTable.Select.
            CreateDaAndFillDs(Nothing, Connection, SQL, DaCommands.dacNone, False, ActiveDt, CnGetTransaction(Connection), False)

            'Loop through every value selected in the datatable and compare against the active datatable
            For Each ModifiedDr As DataRow In ModifiedDt.Rows
                If ModifiedDr.RowState <> DataRowState.Deleted Then
                    Dim CodeColValue As Object = ModifiedDr(FieldCodeColName)

                    'Get the corresponding row in the active table
                    Dim SelectValue As String = If(ControlValueType Is GetType(String), SQLStr(CodeColValue), SQLInt(CodeColValue))
                    ' The filter is built from the config column name and the quoted code, e.g.
                    ' "Code = 'A1'" for strings or a bare number for integers.
                    Dim ActiveDrArray As DataRow() = ActiveDt.Select(ConfigCodeColName & " = " & SelectValue)

                    'If there is no corresponding row, then the code is invalid.
                    If ActiveDrArray.Count = 0 Then
                        SetError(CodeTypeDesc & " Invalid", "The " & CodeTypeDesc & " entered (" & SelectValue & ") is not a valid selection.")
                        Err.FieldName = MultiSelectFieldName
                        Return False
                    End If
                    Dim ActiveDr = ActiveDrArray(0)

                    'If the code exists but is not active... then check if it has been changed...
                    If Not DbBool(ActiveDr("Active")) Then

                        'If it has been changed or no originals exist, then flag an error
                        If OriginalDt.Select(GenWhereClause(ModifiedDr, ModifiedDt.PrimaryKey, CnIsSQL(Connection))).Length = 0 Then
                            SetError(CodeTypeDesc & " Inactive", "The " & CodeTypeDesc & " '" & DbStr(ActiveDr(DescColName)) & "' is not currently active and cannot be used.")
                            Err.FieldName = MultiSelectFieldName
                            Return False
                        End If

                    End If
                End If
            Next

            Return True
        Else
            Throw New Exception("Unable to validate the " & CodeTypeDesc & " for the entry because the database connection is not available. This could be because of either a network related issue or that the database is offline.")
        End If
    End Function
    ''' <summary>
    ''' Nothing and DBNull fail; strings fail when blank after trimming; DateTime fails at MinValue
    ''' or MaxValue. Every other type passes, so an integer 0 counts as entered.
    ''' </summary>
    Public Overridable Function Validate_FieldIsRequired(FieldName As String, FieldDesc As String) As Boolean
        Dim ControlValue As Object = Me(FieldName)
        Dim ControlValueType As Type = If(ControlValue Is Nothing, Nothing, ControlValue.GetType)
        Dim RequiredErr As New ErrBase("Error Message", FieldDesc & " must be entered.", FieldName, False)
        If ControlValue Is Nothing OrElse IsDBNull(ControlValue) Then
            SetError(RequiredErr)
            Return False
        ElseIf ControlValueType Is GetType(String) Then 'In case the ValueMember is of a string type
            If CStr(ControlValue).Trim.Length = 0 Then  'Check if the string is only composed of white-space of nothing at all.
                SetError(RequiredErr)
                Return False
            Else
                Return True
            End If
        ElseIf ControlValueType Is GetType(DateTime) Then
            'Check a Date's value is equal to it's min or max value, which would be equal to the DateTime having not being set with the current controls.
            If CDate(ControlValue) = DateTime.MinValue Or CDate(ControlValue) = DateTime.MaxValue Then
                SetError(RequiredErr)
                Return False
            Else
                Return True
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Blank values pass. Other rows of the same in-memory DataTable are checked first (strings
    ''' trimmed and case-insensitive), then the database, excluding this entry's own stored record;
    ''' only a database match sets the concurrency flag on the error.
    ''' </summary>
    Public Overridable Function Validate_FieldIsUnique(ModelDesc As String, FieldName As String, FieldDesc As String) As Boolean
        Dim UniqueErr As New ErrBase("Error Message", CC(ModelDesc, FieldDesc) & " already exists.", FieldName, False)

        'Primary contependant for an efficient validator
        'Query db to find entry containing the same field value
        'Concurrency check for updates by comparing Primary Key to the original Pk value if a match is found in this aforementioned query

        'Validate that the field is not Nothing or DBNull
        If FieldIsNull(FieldName) OrElse (FieldMaxLen(FieldName) > 0 AndAlso FieldStr(FieldName).Length = 0) Then Return True 'if it is nothing, then don't ensure uniqueness (Handled by a separate function... Validate_FieldisRequired(modAssemHead.AssemHdHeadNum, "Assem Head #")

        'Check if the specified field value is unique                
        Dim Value As Object = Me(FieldName)
        ' The value is known to be non-null here because null values returned True above.
        Dim ValueType = Value.GetType

        ' Scanning the shared table catches duplicates among unsaved models that share the same
        ' DataTable.
        For Each dr As DataRow In DataTable.Rows
            If Not dr Is DrEntry Then
                Dim CompareValue = dr(FieldName)

                'CASE 1: Compare as a string if the object is a string
                If ValueType Is GetType(String) Then
                    ' E.g. " abc" and "ABC " compare equal, so the entry is rejected even though
                    ' the raw strings differ.
                    If String.Compare(Value.ToString.Trim, CompareValue.ToString.Trim, True) = 0 Then
                        'Set the error if a value already exists
                        SetError(UniqueErr)
                        Return False
                    End If
                    'CASE 2: Compare as normal object if not a string (handles polymorphic operators for custom classes)
                ElseIf Value.Equals(CompareValue) Then
                    SetError(UniqueErr)
                    Return False
                End If
            End If
        Next

        'Set the concurrency problem flag if a match is found with another db record
        Dim matchFound As Boolean = False

        ' Any connection that is not a SqlConnection takes the OleDb branch and is cast to
        ' OleDbCommand.
        If TypeOf Connection Is SqlClient.SqlConnection Then
            Dim Cmd As SqlClient.SqlCommand = CType(Connection.CreateCommand, SqlClient.SqlCommand)
            ' Table and field names are concatenated into the text while the value itself travels
            ' as a parameter.
            Cmd.CommandText = "SELECT TOP 1 1 FROM " & TableName & " WHERE " & FieldName & " = @FieldValue"
            Cmd.Parameters.AddWithValue("FieldValue", Value)
            'If there is a PK specified use it to check for concurrency
            If Not IsNewAndUncommited Then
                'Concurrency check by adding a PK where clause (e.g. "AND NOT ((LineItem1_PkValue = @LineItem1_PkValue) AND (LineItem2_PkValue = @LineItem2_PkValue))") for a concurrency check (pk fields and values will be automatically appended and returned)
                If DrEntry.Table.PrimaryKey Is Nothing OrElse DrEntry.Table.PrimaryKey.Count = 0 Then Throw New Exception("Primary keys not loaded for DataTable.")
                Dim PkList As String = ""
                For Each PkCol In DrEntry.Table.PrimaryKey
                    PkList = CCM(PkList, PkCol.ColumnName & " = @" & PkCol.ColumnName & "_PkValue", " AND ")
                    ' The SQL branch excludes the record by its Original key values, so an entry
                    ' whose key was edited still excludes the record it was loaded from.
                    Cmd.Parameters.AddWithValue(PkCol.ColumnName & "_PkValue", DrEntry(PkCol, DataRowVersion.Original))
                Next
                Cmd.CommandText &= " AND NOT (" & PkList & ")"
            End If
            ' ExecuteScalar returns Nothing when the query yields no row, and 1 when any matching
            ' record exists.
            If Cmd.ExecuteScalar IsNot Nothing Then matchFound = True
        Else
            Dim Cmd As OleDb.OleDbCommand = CType(Connection.CreateCommand, OleDb.OleDbCommand)
            Cmd.CommandText = "SELECT TOP 1 1 FROM " & TableName & " WHERE " & FieldName & " = ?"
            ' OleDb parameters are positional, so the value is added first and the key values
            ' afterwards, matching the order of the "?" placeholders; this branch reads the
            ' current key values.
            Cmd.Parameters.AddWithValue("FieldValue", Value)
            'If there is a PK specified use it to check for concurrency
            If Not IsNewAndUncommited Then
                'Concurrency check by adding a PK where clause (e.g. "AND NOT ((LineItem1_PkValue = @LineItem1_PkValue) AND (LineItem2_PkValue = @LineItem2_PkValue))") for a concurrency check (pk fields and values will be automatically appended and returned)
                If DrEntry.Table.PrimaryKey Is Nothing OrElse DrEntry.Table.PrimaryKey.Count = 0 Then Throw New Exception("Primary keys not loaded for DataTable.")
                Dim PkList As String = ""
                For Each PkCol In DrEntry.Table.PrimaryKey
                    PkList = CCM(PkList, PkCol.ColumnName & " = ?", " AND ")
                    'Note: When connecting using an OleDB connection, the Parameter names don't actually get used, instead the Drentry values get used as a positional array.
                    'Because of this. The PkList parameters names don't have meaning or affect.
                    Cmd.Parameters.AddWithValue(PkCol.ColumnName & "_PkValue", DrEntry(PkCol))
                Next
                Cmd.CommandText &= " AND NOT (" & PkList & ")"
            End If
            If Cmd.ExecuteScalar IsNot Nothing Then matchFound = True
        End If

        'Once done... check if a match was found
        If matchFound Then
            ' A database match is flagged as a concurrency problem, unlike the in-memory match
            ' above.
            UniqueErr.ConcurrencyProblem = True
            SetError(UniqueErr)
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Composite uniqueness across several fields: any blank field passes, an in-memory row
    ''' matching on every field fails, then the database is checked, only for SQL Server
    ''' connections. The error names the first field.
    ''' </summary>
    Public Function Validate_FieldsAreUnique(ErrorMessage As String, ParamArray FieldNames As String()) As Boolean
        If FieldNames.Length = 0 Then Return True

        Dim Err As New ErrBase("Error Message", ErrorMessage, FieldNames(0), False)

        'Validation failure if any field equals null
        For Each FieldName In FieldNames
            ' One blank field in the combination is enough to skip the whole check.
            If FieldIsNull(FieldName) OrElse (FieldMaxLen(FieldName) > 0 AndAlso FieldStr(FieldName).Length = 0) Then Return True
        Next

        'Check if there is a unique record based off of a combined query of all of the fields
        For Each dr As DataRow In DataTable.Rows
            If Not dr Is DrEntry Then
                Dim Match As Boolean = True

                For Each FieldName In FieldNames
                    Dim Value As Object = Me(FieldName)
                    Dim ValueType = Value.GetType

                    Dim CompareValue = dr(FieldName)

                    If ValueType Is GetType(String) Then
                        ' A row stops matching at the first differing field; e.g. (1, "x") against
                        ' (1, "X ") still matches because strings are trimmed and compared
                        ' case-insensitively.
                        If Not (String.Compare(Value.ToString.Trim, CompareValue.ToString.Trim, True) = 0) Then
                            Match = False
                            Exit For
                        End If
                    Else
                        If Not Value.Equals(CompareValue) Then
                            Match = False
                            Exit For
                        End If
                    End If
                Next

                'Set the error if a value already exists
                If Match Then
                    SetError(Err)
                    Return False
                End If
            End If
        Next

        'Any further tests are for records in the database
        'Setup a varialbe that is set if a full match is found that is in the database
        Dim matchFound As Boolean = False

        If TypeOf Connection Is SqlClient.SqlConnection Then

            'Create the command object which will be used, no matter the validation outcome
            Dim Cmd As SqlClient.SqlCommand = CType(Connection.CreateCommand, SqlClient.SqlCommand)

            'Validation failure version if any record equals the Field values
            Dim WhereClause As String = ""
            For Each FieldName In FieldNames
                WhereClause = CCM(WhereClause, FieldName & " = @Val" & FieldName, " AND ")
                ' Each field gets a parameter named "Val" plus the field name, matching the
                ' placeholder written into the WHERE text.
                Cmd.Parameters.AddWithValue("Val" & FieldName, Me(FieldName))
            Next

            Cmd.CommandText = "SELECT TOP 1 1 FROM " & TableName & " WHERE " & WhereClause

            'Add a concurrency where clause: if there was a record returned, then either there was no match found, or there was a match, but it was not concurrent problem...
            If Not IsNewAndUncommited Then
                'Concurrency check by adding a PK where clause (e.g. "AND NOT ((LineItem1_PkValue = @LineItem1_PkValue) AND (LineItem2_PkValue = @LineItem2_PkValue))") for a concurrency check (pk fields and values will be automatically appended and returned)
                If DrEntry.Table.PrimaryKey Is Nothing OrElse DrEntry.Table.PrimaryKey.Count = 0 Then Throw New Exception("Primary keys not loaded for DataTable.")
                Dim PkList As String = ""
                For Each PkCol In DrEntry.Table.PrimaryKey
                    PkList = CCM(PkList, PkCol.ColumnName & " = @" & PkCol.ColumnName & "_PkValue", " AND ")
                    ' This branch excludes the entry's record by its current key values.
                    Cmd.Parameters.AddWithValue(PkCol.ColumnName & "_PkValue", DrEntry(PkCol))
                Next
                Cmd.CommandText &= " AND NOT (" & PkList & ")"
            End If

            If Cmd.ExecuteScalar IsNot Nothing Then
                matchFound = True
            End If
        Else
            ' Any non-SQL Server connection raises here after the in-memory check has already
            ' passed.
            Throw New NotImplementedException("OleDB is not implemented for the Validate_FieldsAreUnique function.")
        End If

        'Once done... check if a match was found
        If matchFound Then
            Err.ConcurrencyProblem = True
            SetError(Err)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Clears the error and raises ValidatingForDelete, which also runs each custom field's
    ''' ValidateForDelete through the handler wired in the constructor.
    ''' </summary>
    Public Overridable Function ValidateEntryForDelete() As Boolean
        ClearError()
        If Not OnValidationForDelete() Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Writes only for the appNNM application and when PreventAuditing is False; the patient
    ''' argument is always 0 and each custom field's AuditInsert runs in the same call.
    ''' CommitEntryToDB calls this after the row has its final key.
    ''' </summary>
    Protected Overridable Sub AuditEntryInsert()
        If ApplicationDB = GarvefenAppsEnum.appNNM AndAlso Not PreventAuditing Then
            clsNNMAudit.AuditNNMCreateInsertRecord(Connection, UserID, 0, TableName, DrEntry, AuditExcludedColumns, AuditRenamedColumns, AuditTableKeyOverride, AuditTableKeyLiteralsOverride)
            For Each cf In CustomFields.Values
                cf.AuditInsert()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Called before Update for Modified rows so the audit can compare current with original
    ''' values; custom fields add their own change audits.
    ''' </summary>
    Protected Overridable Sub AuditEntryChange()
        If ApplicationDB = GarvefenAppsEnum.appNNM AndAlso Not PreventAuditing Then
            clsNNMAudit.AuditNNMCreateChangeRecord(Connection, UserID, 0, TableName, DrEntry, AuditExcludedColumns, AuditRenamedColumns, AuditTableKeyOverride, AuditTableKeyLiteralsOverride)
            For Each cf In CustomFields.Values
                cf.AuditChange()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Called before the row is marked deleted so its values are still readable.
    ''' </summary>
    Protected Overridable Sub AuditEntryDelete()
        If ApplicationDB = GarvefenAppsEnum.appNNM AndAlso Not PreventAuditing Then
            clsNNMAudit.AuditNNMCreateDeleteRecord(Connection, UserID, 0, TableName, DrEntry, AuditExcludedColumns, AuditRenamedColumns, AuditTableKeyOverride, AuditTableKeyLiteralsOverride)
            For Each cf In CustomFields.Values
                cf.AuditDelete()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Gates only the three entity audit methods above; CustomFieldDataTable.Commit writes its own
    ''' per-row audits, which are controlled by SkipAuditing instead.
    ''' </summary>
    Public Property PreventAuditing As Boolean = False
    ''' <summary>
    ''' Outside interface mode a message box is shown only when no transaction is open, and raises
    ''' otherwise; in interface mode the supplied default is returned, and a default of Nothing,
    ''' which equals DialogResult.None, raises.
    ''' </summary>
    Public Overridable Function InquirePrompt(Text As String, Caption As String, Buttons As MessageBoxButtons, InterfaceDefaultResult As DialogResult) As DialogResult
        If Not IsInterfaceMode Then
            If CnGetTransaction(Connection) Is Nothing Then
                Return MessageBox.Show(Text, Caption, Buttons, MessageBoxIcon.None)
            Else 'If trying to make a dialog confirmation during a transaction, then throw an exception meaning the logic should be redesigned because it is being done incorrectly.  
                Throw New Exception("Can not show message box while within a transaction.")
            End If
        Else
            If InterfaceDefaultResult = Nothing Then Throw New Exception("InquirePrompt must have a default value while being used by the interface.") 'Throw an exception meaning that the InterfaceDefaultResult must be set by the interface.
            Return InterfaceDefaultResult
        End If
    End Function
    ''' <summary>
    ''' Copies each writable column of this table into any target field with the same name, through
    ''' the target's Field setter so cast checks and custom fields apply; with the flag set, only
    ''' target fields that are null or empty are filled. This model's custom fields are not copied.
    ''' </summary>
    Public Overridable Sub CopyTo(copyToModel As mdlBase, dontOverwriteFieldsWithData As Boolean)
        For Each col As DataColumn In DataTable.Columns
            If Not col.ReadOnly AndAlso copyToModel.FieldExists(col.ColumnName) Then
                If Not dontOverwriteFieldsWithData OrElse copyToModel.FieldIsNullOrEmpty(col.ColumnName) Then
                    copyToModel(col.ColumnName) = Me(col.ColumnName)
                End If
            End If
        Next
    End Sub
    Public Overridable Sub CopyTo(copyToModel As mdlBase)
        ' The single empty name excludes no real column, so every matching writable column is
        ' copied.
        Me.CopyTo(copyToModel, CType({""}, String()))
    End Sub
    Public Overridable Sub CopyTo(copyToModel As mdlBase, ByVal excludedFields As String())
        For Each col As DataColumn In DataTable.Columns
            ' Excluded names are compared ordinal and case-insensitively, so "patientid" excludes
            ' "PatientID".
            If Not col.ReadOnly AndAlso copyToModel.FieldExists(col.ColumnName) AndAlso Not excludedFields.Contains(col.ColumnName, StringComparer.OrdinalIgnoreCase) Then
                copyToModel(col.ColumnName) = Me(col.ColumnName)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Handlers set Cancel to stop the operation and may attach Err, which the On methods copy into
    ''' the model.
    ''' </summary>
    Public Class ModelEventArgs : Inherits System.ComponentModel.CancelEventArgs
        Public Property Err As ErrBase = Nothing
    End Class

    ''' <summary>
    ''' Same HashSet handler store and stop-at-first-cancel raising as ValidatingForCommit.
    ''' </summary>
    Private _BeforeCommitHandlerList As New HashSet(Of EventHandler(Of ModelEventArgs))
    Public Custom Event BeforeCommit As EventHandler(Of ModelEventArgs)
        AddHandler(value As EventHandler(Of ModelEventArgs))
            _BeforeCommitHandlerList.Add(value)
        End AddHandler
        RemoveHandler(value As EventHandler(Of ModelEventArgs))
            _BeforeCommitHandlerList.Remove(value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As ModelEventArgs)
            For Each handler In _BeforeCommitHandlerList
                If handler IsNot Nothing Then
                    handler.Invoke(sender, e)
                    If e.Cancel Then Exit For
                End If
            Next
        End RaiseEvent
    End Event
    Private _AfterCommitHandlerList As New HashSet(Of EventHandler(Of ModelEventArgs))
    Public Custom Event AfterCommit As EventHandler(Of ModelEventArgs)
        AddHandler(value As EventHandler(Of ModelEventArgs))
            _AfterCommitHandlerList.Add(value)
        End AddHandler
        RemoveHandler(value As EventHandler(Of ModelEventArgs))
            _AfterCommitHandlerList.Remove(value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As ModelEventArgs)
            For Each handler In _AfterCommitHandlerList
                If handler IsNot Nothing Then
                    handler.Invoke(sender, e)
                    If e.Cancel Then Exit For
                End If
            Next
        End RaiseEvent
    End Event
    ''' <summary>
    ''' An ordinary event raised only after a successful commit, including commit of an owned
    ''' transaction.
    ''' </summary>
    Public Event PostCommit As EventHandler
    Private _BeforeDeleteHandlerList As New HashSet(Of EventHandler(Of ModelEventArgs))
    Public Custom Event BeforeDelete As EventHandler(Of ModelEventArgs)
        AddHandler(value As EventHandler(Of ModelEventArgs))
            _BeforeDeleteHandlerList.Add(value)
        End AddHandler
        RemoveHandler(value As EventHandler(Of ModelEventArgs))
            _BeforeDeleteHandlerList.Remove(value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As ModelEventArgs)
            For Each handler In _BeforeDeleteHandlerList
                If handler IsNot Nothing Then
                    handler.Invoke(sender, e)
                    If e.Cancel Then Exit For
                End If
            Next
        End RaiseEvent
    End Event
    Private _AfterDeleteHandlerList As New HashSet(Of EventHandler(Of ModelEventArgs))
    Public Custom Event AfterDelete As EventHandler(Of ModelEventArgs)
        AddHandler(value As EventHandler(Of ModelEventArgs))
            _AfterDeleteHandlerList.Add(value)
        End AddHandler
        RemoveHandler(value As EventHandler(Of ModelEventArgs))
            _AfterDeleteHandlerList.Remove(value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As ModelEventArgs)
            For Each handler In _AfterDeleteHandlerList
                If handler IsNot Nothing Then
                    handler.Invoke(sender, e)
                    If e.Cancel Then Exit For
                End If
            Next
        End RaiseEvent
    End Event
    ''' <summary>
    ''' Raised after a successful delete, just before the row reference is cleared.
    ''' </summary>
    Public Event PostDelete As EventHandler

    ''' <summary>
    ''' Each On method raises its event with fresh args; a cancel without an Err leaves the model's
    ''' error unchanged, so a False result may come with HasError False.
    ''' </summary>
    Protected Overridable Function OnBeforeCommit() As Boolean
        Dim e As New ModelEventArgs
        RaiseEvent BeforeCommit(Me, e)
        If e.Cancel Then
            If e.Err IsNot Nothing Then SetError(e.Err)
            Return False
        Else : Return True
        End If
    End Function
    Protected Overridable Function OnAfterCommit() As Boolean
        Dim e As New ModelEventArgs
        RaiseEvent AfterCommit(Me, e)
        If e.Cancel Then
            If e.Err IsNot Nothing Then SetError(e.Err)
            Return False
        Else : Return True
        End If
    End Function
    Protected Overridable Function OnBeforeDelete() As Boolean
        Dim e As New ModelEventArgs
        RaiseEvent BeforeDelete(Me, e)
        If e.Cancel Then
            If e.Err IsNot Nothing Then SetError(e.Err)
            Return False
        Else : Return True
        End If
    End Function
    Protected Overridable Function OnAfterDelete() As Boolean
        Dim e As New ModelEventArgs
        RaiseEvent AfterDelete(Me, e)
        If e.Cancel Then
            If e.Err IsNot Nothing Then SetError(e.Err)
            Return False
        Else : Return True
        End If
    End Function
    Protected Overridable Function OnValidationForCommit() As Boolean
        Dim e As New ModelEventArgs
        RaiseEvent ValidatingForCommit(Me, e)
        If e.Cancel Then
            If e.Err IsNot Nothing Then SetError(e.Err)
            Return False
        Else : Return True
        End If
    End Function
    Protected Overridable Function OnValidationForDelete() As Boolean
        Dim e As New ModelEventArgs
        RaiseEvent ValidatingForDelete(Me, e)
        If e.Cancel Then
            If e.Err IsNot Nothing Then SetError(e.Err)
            Return False
        Else : Return True
        End If
    End Function
    Private _ValidatingForDeleteHandlerList As New HashSet(Of EventHandler(Of ModelEventArgs))
    Public Custom Event ValidatingForDelete As EventHandler(Of ModelEventArgs)
        AddHandler(value As EventHandler(Of ModelEventArgs))
            _ValidatingForDeleteHandlerList.Add(value)
        End AddHandler
        RemoveHandler(value As EventHandler(Of ModelEventArgs))
            _ValidatingForDeleteHandlerList.Remove(value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As ModelEventArgs)
            For Each handler In _ValidatingForDeleteHandlerList
                If handler IsNot Nothing Then
                    handler.Invoke(sender, e)
                    If e.Cancel Then Exit For
                End If
            Next
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Commits each custom field in turn inside the entity's transaction; the first failure
    ''' cancels, leaving earlier fields written but subject to the caller's rollback.
    ''' </summary>
    Private Sub CustomFields_AfterCommit(sender As Object, e As ModelEventArgs)
        For Each cf In CustomFields.Values
            If Not cf.Commit Then
                e.Cancel = True
                Return
            End If
        Next
    End Sub
    ''' <summary>
    ''' Each custom field deletes its child rows here, before the parent row is deleted.
    ''' </summary>
    Private Sub CustomFields_BeforeDelete(sender As Object, e As ModelEventArgs)
        For Each cf In CustomFields.Values
            If Not cf.Delete Then
                e.Cancel = True
                Return
            End If
        Next
    End Sub
    Private Sub CustomFields_ValidateForCommit(sender As Object, e As ModelEventArgs)
        For Each cf In CustomFields.Values
            If Not cf.ValidateForCommit Then
                e.Cancel = True
                Return
            End If
        Next
    End Sub
    Private Sub CustomFields_ValidateForDelete(sender As Object, e As ModelEventArgs)
        For Each cf In CustomFields.Values
            If Not cf.ValidateForDelete Then
                e.Cancel = True
                Return
            End If
        Next
    End Sub
    ''' <summary>
    ''' Every custom field reverts, with no cancel option.
    ''' </summary>
    Private Sub CustomFields_RejectChanges(sender As Object, e As System.EventArgs)
        For Each cf In CustomFields.Values
            cf.RejectChanges()
        Next
    End Sub

#Region " Custom Fields "
    ''' <summary>
    ''' A plain event, so RejectChanges always reaches every registered handler.
    ''' </summary>
    Public Event RejectingChanges As EventHandler

    ''' <summary>
    ''' Sets the back-reference the field needs for connection, user and copy-forward values;
    ''' Dictionary.Add raises ArgumentException if the lowercased name is already registered, so
    ''' names differing only by case collide.
    ''' </summary>
    Protected Function AddCustomField(FieldName As String, NewField As ICustomField) As ICustomField
        NewField.Entity = Me
        CustomFields.Add(FieldName.ToLower, NewField)
        Return NewField
    End Function
    ''' <summary>
    ''' Loads the SQL into a new DataTable and adapter requesting dacAll commands, inside the
    ''' current transaction, and registers the multi-select field under the given name.
    ''' </summary>
    Protected Function AddCustomField_MultiSelect(FieldName As String, SQL As String) As CustomFieldMultiSelect
        Dim Da As Common.DbDataAdapter = Nothing
        Dim Dt As DataTable = Nothing
        CreateDaAndFillDs(Da, Connection, SQL, DaCommands.dacAll, True, Dt, CnGetTransaction(Connection), False)
        Dim NewCF As New CustomFieldMultiSelect(Dt, Da)
        Return AddCustomField(FieldName, NewCF)
    End Function
    Protected Function AddCustomField_DataTable(FieldName As String, SQL As String) As CustomFieldDataTable
        Dim Da As Common.DbDataAdapter = Nothing
        Dim Dt As DataTable = Nothing
        CreateDaAndFillDs(Da, Connection, SQL, DaCommands.dacAll, True, Dt, CnGetTransaction(Connection), False)
        Dim NewCF As New CustomFieldDataTable(Dt, Da)
        Return AddCustomField(FieldName, NewCF)
    End Function
    ''' <summary>
    ''' A plain value holder: the first assignment also becomes the original, Commit makes the
    ''' current value the new original, and auditing, deletion and validation do nothing.
    ''' </summary>
    Protected Class CustomFieldObject : Implements ICustomField

        Private _firstSet As Boolean = True
        Private _value As Object

        Public Property Entity As mdlBase Implements ICustomField.Entity

        Public Property Value As Object Implements ICustomField.Value
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = value
                ' Only the first set records the original, e.g. setting 5 then 7 leaves original 5
                ' and HasChanges True until Commit copies 7 over.
                If Me._firstSet Then
                    Me._firstSet = False
                    Me.OriginalValue = value
                End If
            End Set
        End Property

        Public Property OriginalValue As Object Implements ICustomField.OriginalValue

        Public ReadOnly Property MaxLength As Integer Implements ICustomField.MaxLength
            Get
                Return -1
            End Get
        End Property

        Public ReadOnly Property HasChanges As Boolean Implements ICustomField.HasChanges
            Get
                ' Value must not be Nothing here, since Equals is called on it.
                Return Not Value.Equals(OriginalValue)
            End Get
        End Property

        Public Sub RejectChanges() Implements ICustomField.RejectChanges
            _value = OriginalValue
        End Sub

        Public Sub AuditInsert() Implements ICustomField.AuditInsert

        End Sub

        Public Sub AuditChange() Implements ICustomField.AuditChange

        End Sub

        Public Sub AuditDelete() Implements ICustomField.AuditDelete

        End Sub

        Public Function Commit() As Boolean Implements ICustomField.Commit
            OriginalValue = Value
            Return True
        End Function

        Public Function Delete() As Boolean Implements ICustomField.Delete
            Return True
        End Function

        Public Function ValidateForCommit() As Boolean Implements ICustomField.ValidateForCommit
            Return True
        End Function

        Public Function ValidateForDelete() As Boolean Implements ICustomField.ValidateForDelete
            Return True
        End Function

    End Class
    ''' <summary>
    ''' Exposes a child DataTable as a field: OriginalValue is an independent copy taken at load and
    ''' after each commit, HasChanges compares against it, Commit writes the table row by row with
    ''' copy-forward columns and audits, and the setters return Me so they can be chained.
    ''' </summary>
    Protected Class CustomFieldDataTable : Implements ICustomField
        Private _SkipAuditing As Boolean = False
        Public Property SkipAuditing As Boolean
            Get
                Return _SkipAuditing
            End Get
            Set(value As Boolean)
                _SkipAuditing = value
            End Set
        End Property

        Public Property Entity As mdlBase Implements ICustomField.Entity

        Public Property OriginalValue As Object Implements ICustomField.OriginalValue

        Private _dt As System.Data.DataTable
        Public Property Value As Object Implements ICustomField.Value
            Get
                Return _dt
            End Get
            Set(value As Object)
                Dim NewValue As DataTable = CType(value, DataTable)

                'This is done so that datatables that will have a lot of subqueries get performance benefit.
                'Examples:  Passed all the unit tests and there were no regressions.
                '   Model:  AccountsReceivableInvoice - Jet:  From 45ms to 6.59ms - SQL: From 5.5ms to 5.5 ms
                '   Model:  BillPayment - Jet: From 626ms to 8ms - SQL: ??
                GetType(DataTable).GetProperty("SuspendEnforceConstraints", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(NewValue, True, Nothing)
                _dt = NewValue
            End Set
        End Property
        Protected ReadOnly Property Dt As DataTable
            Get
                Return _dt
            End Get
        End Property
        Protected ReadOnly Property OrgDt As DataTable
            Get
                Return CType(OriginalValue, DataTable)
            End Get
        End Property
        Public Property DataAdapter As DbDataAdapter
        Public ReadOnly Property MaxLength As Integer Implements ICustomField.MaxLength
            Get
                Return -1
            End Get
        End Property
        ''' <summary>
        ''' When non-empty, Commit numbers added rows from the stored maximum of this column instead
        ''' of relying on an identity.
        ''' </summary>
        Public Property ManualIDColumn As String = Nothing
        Public Structure ParentChildCols
            Public ParentCol As String
            Public ChildCol As String
            Public Sub New(parent As String, child As String)
                ParentCol = parent
                ChildCol = child
            End Sub
        End Structure
        ''' <summary>
        ''' Each pair copies the parent entity's field value into the child column on commit, so
        ''' child rows follow the parent's keys and stamps.
        ''' </summary>
        Public Property CopyFwdCols As New List(Of ParentChildCols)
        Public Function AddCopyFwd(ParentChildCol As String) As CustomFieldDataTable
            CopyFwdCols.Add(New ParentChildCols(ParentChildCol, ParentChildCol))
            Return Me
        End Function
        Public Function AddCopyFwd(ParentCol As String, ChildCol As String) As CustomFieldDataTable
            CopyFwdCols.Add(New ParentChildCols(ParentCol, ChildCol))
            Return Me
        End Function
        Public Function SetManualIDCol(ByVal Name As String) As CustomFieldDataTable
            ManualIDColumn = Name
            Return Me
        End Function
        Public Function SetSkipAuditing(ByVal value As Boolean) As CustomFieldDataTable
            SkipAuditing = value
            Return Me
        End Function

        Protected Sub New()

        End Sub
        Public Sub New(dt As DataTable, da As DbDataAdapter)
            Initalize(dt, da)
        End Sub
        Protected Sub Initalize(Dt As DataTable, da As DbDataAdapter)
            Me.DataAdapter = da
            Me.Value = Dt
            ' A copy rather than the same object, so later edits to the live table do not alter
            ' the snapshot used by HasChanges, OrgDt and auditing.
            OriginalValue = Dt.Copy
            'Add Standard Columns that will be Copied Forward
            If Dt.Columns.Contains("OrgID") Then AddCopyFwd("OrgID")
            If Dt.Columns.Contains("MotherID") Then AddCopyFwd("MotherID")
            If Dt.Columns.Contains("PregnancyID") Then AddCopyFwd("PregnancyID")
            If Dt.Columns.Contains("PatientID") Then AddCopyFwd("PatientID")
            If Dt.Columns.Contains("AdmitID") Then AddCopyFwd("AdmitID")
            If Dt.Columns.Contains("UpdatedBy") Then AddCopyFwd("UpdatedBy")
            If Dt.Columns.Contains("UpdatedOn") Then AddCopyFwd("UpdatedOn")
        End Sub
        ''' <summary>
        ''' Differing row counts mean a change; otherwise GetChanges supplies only changed rows,
        ''' where a deleted row or one without an Original version (a new row) counts at once and a
        ''' modified row counts only if some value really differs.
        ''' </summary>
        Public Overridable ReadOnly Property HasChanges As Boolean Implements ICustomField.HasChanges
            Get
                'Check for a different record count
                If OrgDt.Rows.Count <> Dt.Rows.Count Then Return True

                'Check for datatable changes
                Dim NewDt As DataTable = Dt.GetChanges

                'Check if DT.GetChanges returned Nothing.
                If NewDt IsNot Nothing Then
                    ' GetChanges returns Nothing when no row changed, which the check above
                    ' handles.
                    For Each dr As DataRow In NewDt.Rows

                        'Check if the current row has a version of Original
                        If dr.HasVersion(DataRowVersion.Original) Then

                            'This is a special case because deleted rows will have currentversion=Nothing.  So you need to check the row state first
                            If dr.RowState = DataRowState.Deleted Then Return True

                            'Now check all value to see if they have differing version values
                            For i = 0 To NewDt.Columns.Count - 1
                                ' Equals is used per column, so a value edited and set back to its
                                ' original counts as no change.
                                If Not (dr(i, DataRowVersion.Current).Equals(dr(i, DataRowVersion.Original))) Then
                                    Return True
                                End If
                            Next

                        Else
                            'If the Row does not have a version of original, then it is a new row.  Note: Newly edited (not new rows) have been coverend in the deleted code scope from above.
                            Return True
                        End If
                    Next
                End If

                'If nothing exists, then return False
                Return False
            End Get
        End Property
        ''' <summary>
        ''' Uses the entity's transaction rather than opening one. Unchanged and Modified rows get
        ''' copy-forward values and are written only if a column really differs; added rows get
        ''' manual IDs, copy-forward values, an insert and an insert audit; deleted rows are audited
        ''' and queued, then sent last. Finally the table is accepted and re-snapshotted.
        ''' </summary>
        Public Overridable Function Commit() As Boolean Implements ICustomField.Commit
            'Set transaction
            Dim Tn As IDbTransaction = CnGetTransaction(Entity.Connection)
            Dim UserID As String = Entity.UserID
            Dim TableName As String = Dt.TableName
            Dim AutoIncrementCount As Integer = -1
            Try
                SetDataAdapterTransaction(DataAdapter, Tn)
                'Copy Forward Parental Columns (ie: OrgID, PatientID)
                Dim Rows As New List(Of DataRow)
                For Each dr As DataRow In Dt.Rows
                    If dr.RowState = DataRowState.Modified Or dr.RowState = DataRowState.Unchanged Then
                        'Check to see if the row's parental columns match the parent entity's values
                        For Each PCCol In CopyFwdCols
                            ' Copy-forward runs even on Unchanged rows, so a changed parent value
                            ' is pushed into existing children.
                            dr(PCCol.ChildCol) = Entity(PCCol.ParentCol) 'should know which chidren columns link to which parent columns
                        Next
                        'Audit and Commit only if the row's data value columns have changed values (i.e. disregard if the only changes are the ones copied forward
                        Dim rowHasChanges As Boolean
                        Dim DataHasChanges As Boolean

                        rowHasChanges = False
                        DataHasChanges = False
                        For Each Col As DataColumn In Dt.Columns
                            ' Any differing column means the row must be written; a difference
                            ' outside the skipped columns also triggers the change audit, e.g. a
                            ' row where only UpdatedOn changed is written without an audit record.
                            If Not dr(Col).Equals(dr(Col, DataRowVersion.Original)) Then
                                DataHasChanges = True
                                If Not AuditOverride_SkippedColumns().Contains(Col.ColumnName, StringComparer.OrdinalIgnoreCase) Then
                                    rowHasChanges = True
                                    Exit For
                                End If
                            End If
                        Next

                        If DataHasChanges Then
                            ' The if condition on SkipAuditing enables skipping of auditing on having the SkipAuditing property of the CustomField object set
                            If rowHasChanges AndAlso Not SkipAuditing Then
                                clsNNMAudit.AuditNNMCreateChangeRecord(Entity.Connection, Tn, UserID, AuditOverride_PatientID, TableName, dr, AuditOverride_SkippedColumns, Nothing, AuditOverride_TableKey(dr), AuditOverride_TableKeyLiteral(dr))
                            End If
                            DataAdapter.Update(New DataRow() {dr})
                        End If

                    ElseIf dr.RowState = DataRowState.Added Then
                        'Manually Alter the ID if a manual ID code has been applied
                        If Me.ManualIDColumn <> "" Then
                            ' The stored maximum is fetched once per commit and incremented per
                            ' added row, e.g. maximum 10 with three new rows gives 11, 12 and 13.
                            If AutoIncrementCount = -1 Then AutoIncrementCount = DbInt(GetMaxKey(Entity.Connection, CnGetTransaction(Entity.Connection), TableName, ManualIDColumn, True)) 'Note: If an error occurs here, an exception is properly thrown.
                            AutoIncrementCount += 1
                            dr(ManualIDColumn) = AutoIncrementCount
                        End If

                        'Copy Forward Parental Columns (ie: OrgID, PatientID)
                        For Each PCCol In CopyFwdCols
                            dr(PCCol.ChildCol) = Entity(PCCol.ParentCol) 'should know which chidren columns link to which parent columns
                        Next
                        DataAdapter.Update(New DataRow() {dr})
                        If Not SkipAuditing Then
                            clsNNMAudit.AuditNNMCreateInsertRecord(Entity.Connection, Tn, UserID, AuditOverride_PatientID, TableName, dr, AuditOverride_SkippedColumns, Nothing, AuditOverride_TableKey(dr), AuditOverride_TableKeyLiteral(dr))
                        End If

                    ElseIf dr.RowState = DataRowState.Deleted And dr.HasVersion(DataRowVersion.Original) Then
                        'Audit Delete before updating the record
                        Dim pk As New List(Of Object)
                        For Each col In Dt.PrimaryKey
                            pk.Add(dr(col, DataRowVersion.Original))
                        Next

                        ' DataRowCollection.Find needs the snapshot's primary key, which Copy
                        ' preserves; a deleted row whose key is not in the snapshot is neither
                        ' audited nor sent, and AcceptChanges below then drops it locally.
                        Dim OrgRow As DataRow = OrgDt.Rows.Find(pk.ToArray)
                        If OrgRow IsNot Nothing Then
                            If Not SkipAuditing Then
                                clsNNMAudit.AuditNNMCreateDeleteRecord(Entity.Connection, Tn, UserID, AuditOverride_PatientID, TableName, dr, AuditOverride_SkippedColumns, Nothing, AuditOverride_TableKey(OrgRow), AuditOverride_TableKeyLiteral(OrgRow))
                            End If
                            Rows.Add(dr)
                        End If
                    End If
                Next

                'Delete Rows after adding them to the DB
                For i = Rows.Count - 1 To 0 Step -1
                    ' Deletes go out after all inserts and updates, walking the queue backwards.
                    DataAdapter.Update(New DataRow() {Rows(i)})
                Next

                'Finally do a commit to
                Dt.AcceptChanges()

                'Since this value is the same object... setting the original value to Nothing will null the current value.
                OriginalValue = Dt.Copy
            Finally
                ' Only the adapter's transaction is cleared here; errors propagate to the entity's
                ' commit, which rolls back if it owns the transaction.
                SetDataAdapterTransaction(DataAdapter, Nothing)
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Marks every stored (Unchanged or Modified) row deleted, then sends the table only if the
        ''' parent entity is already stored; for a new entity nothing has reached the database.
        ''' Returns True unless the update throws.
        ''' </summary>
        Public Function Delete() As Boolean Implements ICustomField.Delete
            For Each dr As DataRow In Dt.Rows
                If dr.RowState = DataRowState.Unchanged Or dr.RowState = DataRowState.Modified Then
                    dr.Delete()
                End If
            Next


            If Not Entity.IsNewAndUncommited Then
                Try
                    SetDataAdapterTransaction(DataAdapter, CnGetTransaction(Entity.Connection))
                    DataAdapter.Update(Dt)
                Finally
                    SetDataAdapterTransaction(DataAdapter, Nothing)
                End Try
            End If
            Return True
        End Function
        Public Overridable Sub AuditInsert() Implements ICustomField.AuditInsert

        End Sub
        Public Overridable Sub AuditChange() Implements ICustomField.AuditChange

        End Sub
        ''' <summary>
        ''' Writes one delete audit per snapshot row unless SkipAuditing is set; the snapshot is
        ''' expected to hold only Unchanged rows, and any other state raises
        ''' InvalidOperationException.
        ''' </summary>
        Public Overridable Sub AuditDelete() Implements ICustomField.AuditDelete
            'Set Audit Environment Data
            If Not SkipAuditing Then
                If OrgDt.Rows.Count <> 0 Then
                    Dim Tn As IDbTransaction = CnGetTransaction(Entity.Connection)
                    Dim UserID As String = Entity.UserID
                    Dim TableName As String = OrgDt.TableName

                    For Each dr As DataRow In OrgDt.Rows
                        Select Case dr.RowState
                            Case DataRowState.Unchanged
                                clsNNMAudit.AuditNNMCreateDeleteRecord(Entity.Connection, Tn, UserID, AuditOverride_PatientID, TableName, dr, AuditOverride_SkippedColumns, Nothing, AuditOverride_TableKey(dr), AuditOverride_TableKeyLiteral(dr))

                            Case Else
                                Throw New InvalidOperationException("RowState is not valid in AuditDelete of the CustomField for DataTable.  RowState:" & dr.RowState.ToString)
                        End Select
                    Next
                End If
            End If
        End Sub
        ''' <summary>
        ''' Nothing means the audit call gets no key override; subclasses return a key string for
        ''' the row.
        ''' </summary>
        Protected Overridable Function AuditOverride_TableKey(ByVal dr As DataRow) As String
            Return Nothing
        End Function
        Protected Overridable Function AuditOverride_TableKeyLiteral(ByVal dr As DataRow) As String
            Return Nothing
        End Function
        ''' <summary>
        ''' The patient for child audits is the entity's PatientID field when present, otherwise 0.
        ''' </summary>
        Protected Overridable Function AuditOverride_PatientID() As Integer
            If Entity.FieldExists("PatientID") Then
                Return Entity.FieldInt("PatientID")
            Else
                Return 0
            End If
        End Function
        ''' <summary>
        ''' Changes confined to these columns are written without a change audit, and the same list
        ''' is passed to the audit calls as skipped columns; matching in Commit ignores case.
        ''' </summary>
        Protected Overridable Function AuditOverride_SkippedColumns() As List(Of String)
            Return New List(Of String)({"updatedby", "updatedon"})
        End Function
        Public Overridable Function ValidateForCommit() As Boolean Implements ICustomField.ValidateForCommit
            Return True
        End Function
        Public Overridable Function ValidateForDelete() As Boolean Implements ICustomField.ValidateForDelete
            Return True
        End Function
        ''' <summary>
        ''' Reverts the live table to its last accepted state; the snapshot is left as it is.
        ''' </summary>
        Public Overridable Sub RejectChanges() Implements ICustomField.RejectChanges
            _dt.RejectChanges()
        End Sub
    End Class
    ''' <summary>
    ''' Treats the child table as a set of codes: HasChanges compares sorted code lists instead of
    ''' rows, and the parent's audit methods write one summary record listing old and new codes
    ''' instead of per-row audits.
    ''' </summary>
    Protected Class CustomFieldMultiSelect : Inherits CustomFieldDataTable
        ''' <summary>
        ''' Label written at the start of each summary audit string.
        ''' </summary>
        Protected Const AUDIT_FIELD As String = "ResultSummary"
        Public Property CodeColumn As String = Nothing
        Public Function SetCodeCol(ByVal Name As String) As CustomFieldMultiSelect
            CodeColumn = Name
            Return Me
        End Function
        Public Shadows Function SetManualIDCol(ByVal Name As String) As CustomFieldMultiSelect
            Return CType(MyBase.SetManualIDCol(Name), CustomFieldMultiSelect)
        End Function
        Public Sub New(dt As DataTable, da As DbDataAdapter)
            MyBase.New(dt, da)
        End Sub
        Public Overrides ReadOnly Property HasChanges As Boolean

            Get
                ' CodeColumn must be set through SetCodeCol before HasChanges or the audit methods
                ' are used.
                If CodeColumn Is Nothing Then Throw New InvalidOperationException("CodeColumn can not be nothing.")
                Dim view As DataView = Dt.DefaultView
                ' Sorting both views makes order irrelevant, and the default view leaves out
                ' deleted rows, so {B, A} against {a, B} compares equal after lowercasing.
                view.Sort = CodeColumn
                Dim currentCodes As String = ""
                For Each row As DataRowView In view
                    currentCodes = CC(currentCodes, DbStr(row(CodeColumn)))
                Next
                Dim OldView As DataView = OrgDt.DefaultView
                OldView.Sort = CodeColumn
                Dim OldCodes As String = ""
                For Each row As DataRowView In OldView
                    OldCodes = CC(OldCodes, DbStr(row(CodeColumn)))
                Next
                Return (currentCodes.ToLower <> OldCodes.ToLower)
            End Get
        End Property

        ''' <summary>
        ''' Records old and new code lists, each joined with ", ", as a "Chg" summary, only when the
        ''' code sets really differ.
        ''' </summary>
        Public Overrides Sub AuditChange()
            If Me.HasChanges Then
                Dim view As DataView = Dt.DefaultView
                view.Sort = CodeColumn
                Dim currentCodes As String = ""
                For Each row As DataRowView In view
                    currentCodes = CCM(currentCodes, DbStr(row(CodeColumn)), ", ")
                Next
                Dim OldView As DataView = OrgDt.DefaultView
                OldView.Sort = CodeColumn
                Dim OldCodes As String = ""
                For Each row As DataRowView In OldView
                    OldCodes = CCM(OldCodes, DbStr(row(CodeColumn)), ", ")
                Next
                ' The summary is the label, the old list and the new list, each followed by a "µ"
                ' separator.
                Dim NewChanges As String = AUDIT_FIELD & "µ"
                NewChanges &= OldCodes & "µ"
                NewChanges &= currentCodes & "µ"
                Audit(NewChanges, "Chg")
            End If
        End Sub
        ''' <summary>
        ''' Lists the snapshot's codes as a "Del" summary; an empty snapshot writes nothing.
        ''' </summary>
        Public Overrides Sub AuditDelete()
            If OrgDt.Rows.Count <> 0 Then
                Dim OldView As DataView = OrgDt.DefaultView
                OldView.Sort = CodeColumn
                Dim currentCodes As String = ""
                For Each row As DataRowView In OldView
                    currentCodes = CCM(currentCodes, DbStr(row(CodeColumn)), ", ")
                Next
                Dim NewChanges As String = AUDIT_FIELD & "µ" & currentCodes & "µ"
                Audit(NewChanges, "Del")
            End If
        End Sub
        ''' <summary>
        ''' Lists the current codes as an "Ins" summary; an empty table writes nothing.
        ''' </summary>
        Public Overrides Sub AuditInsert()
            If Dt.Rows.Count <> 0 Then
                Dim view As DataView = Dt.DefaultView
                view.Sort = CodeColumn
                Dim currentCodes As String = ""
                For Each row As DataRowView In view
                    currentCodes = CCM(currentCodes, DbStr(row(CodeColumn)), ", ")
                Next
                Dim NewChanges As String = AUDIT_FIELD & "µ" & currentCodes & "µ"
                Audit(NewChanges, "Ins")
            End If
        End Sub
        ''' <summary>
        ''' Audit records are keyed to the parent entity: the override pair is used only when both
        ''' parts are set, otherwise key values are concatenated with no separator, e.g. PatientID 7
        ''' and AdmitID 3 give "73", and the literals read "PatientID: 7" and "AdmitID: 3" joined by
        ''' CC.
        ''' </summary>
        Protected Sub Audit(Changes As String, AuditType As String)
            Dim Tn As IDbTransaction = CnGetTransaction(Entity.Connection)
            Dim UserID As String = Entity.UserID
            Dim PatientID As Integer = AuditOverride_PatientID()
            Dim TableName As String = Dt.TableName
            Dim PkValue As String = ""
            Dim PkListAndValueLiterals As String = ""
            Dim ParentTableName As String = Entity.TableName
            If Entity.AuditTableKeyOverride = "" OrElse Entity.AuditTableKeyLiteralsOverride = "" Then
                For Each col In Entity.PrimaryKey
                    PkValue &= DbStr(Entity(col.ColumnName))
                    PkListAndValueLiterals = CC(PkListAndValueLiterals, col.ColumnName & ": " & DbStr(Entity(col.ColumnName)))
                Next
            Else
                PkValue = Entity.AuditTableKeyOverride
                PkListAndValueLiterals = Entity.AuditTableKeyLiteralsOverride
            End If
            clsNNMAudit.AuditNNMCreateRecord(Entity.Connection, Tn, TableName, PkValue, PkListAndValueLiterals, UserID, AuditType, Changes, PatientID, ParentTableName, PkListAndValueLiterals)
        End Sub
        ''' <summary>
        ''' Numbers added rows from the stored maximum when ManualIDColumn is set, copies parent
        ''' values into children, then sends the whole table in one Update, which inserts, updates
        ''' and deletes as needed; no per-row audits are written here.
        ''' </summary>
        Public Overrides Function Commit() As Boolean
            'Manually Alter the ID if a manual ID code has been applied
            Dim AutoIncrementCount As Integer = -1
            For Each dr As DataRow In Dt.Rows
                If dr.RowState <> DataRowState.Deleted Then
                    If Me.ManualIDColumn <> "" Then
                        If dr.RowState = DataRowState.Added Then
                            If AutoIncrementCount = -1 Then AutoIncrementCount = DbInt(GetMaxKey(Me.Entity.Connection, CnGetTransaction(Me.Entity.Connection), Me.Dt.TableName, Me.ManualIDColumn, True))
                            AutoIncrementCount += 1
                            dr(Me.ManualIDColumn) = AutoIncrementCount
                        End If
                    End If

                    'Copy  Fwd parent cols
                    For Each pcCol In Me.CopyFwdCols
                        ' Assignment is skipped when the child already equals the parent, so such
                        ' rows are left untouched by the copy-forward.
                        If Me.Entity(pcCol.ParentCol).Equals(dr(pcCol.ChildCol)) = False Then
                            dr(pcCol.ChildCol) = Entity(pcCol.ParentCol)
                        End If
                    Next
                End If
            Next

            'Commit to DB
            Try
                ' Runs inside the entity's transaction; the adapter accepts each row it stores, so
                ' the following copy reflects the stored state.
                SetDataAdapterTransaction(DataAdapter, CnGetTransaction(Entity.Connection))
                DataAdapter.Update(Dt)
            Finally
                SetDataAdapterTransaction(DataAdapter, Nothing)
            End Try

            'Set Original Value Copy
            OriginalValue = Dt.Copy

            Return True
        End Function

    End Class
    ''' <summary>
    ''' The contract mdlBase uses to drive a custom field: Entity is set by AddCustomField, Value
    ''' and OriginalValue back Field and OriginalFieldValue, HasChanges feeds the entity's
    ''' HasChanges, and the commit, delete, validate, audit and reject members are called from the
    ''' entity's events and audit methods.
    ''' </summary>
    Public Interface ICustomField
        Property Entity As mdlBase
        Property Value As Object
        Property OriginalValue As Object
        ReadOnly Property MaxLength As Integer
        ReadOnly Property HasChanges As Boolean
        Function Commit() As Boolean
        Function Delete() As Boolean
        Function ValidateForCommit() As Boolean
        Function ValidateForDelete() As Boolean
        Sub RejectChanges()
        Sub AuditInsert()
        Sub AuditChange()
        Sub AuditDelete()
    End Interface
#End Region

End Class
