Imports System.Data.Common

''' <summary>
''' Wraps a DataTable and its DataAdapter. It creates one mdlBase per DataRow on first use and
''' keeps a cursor in AbsolutePosition. Most members read DataTable directly and need a table to
''' be set.
''' </summary>
Public MustInherit Class mstBase
    Implements IEnumerable(Of mdlBase)


    'Track our connection string, provided for us by the app
    Private _cn As IDbConnection
    'Track our application database:
    Private _applicationDb As GarvefenAppsEnum

    ''' <summary>
    ''' Stores the userid of the database user.
    ''' </summary>
    ''' <remarks>For the passed in data connection at construction.</remarks>
    ''' 
    Private _userId As String

    'Track our data adapter (used to fill the DT and update the DB)
    Private _da As DbDataAdapter = Nothing

    'Track our data table (contains the data)
    Private _dt As DataTable = Nothing

    'Track our entries...using a Dictionary representable as a Hashtable
    'for O(1) lookup of entry based on data row.
    Private _entriesCol As New Dictionary(Of DataRow, mdlBase)

    'Our current absolute position in the rows
    Private _absolutePosition As Integer = -1

    'Our version information, used to verify our MoveNext Enumeration
    Private _version As Integer

    'Event used to signify that the absolute position has changed.
    Public Event AbsolutePositionChanged As EventHandler
    ''' <summary>
    ''' Creates an ModelBase object via the provided datarow
    ''' </summary>
    ''' <param name="Dr"></param>
    ''' <returns></returns>
    ''' <remarks>This method does not insert the object into a hashtable.</remarks>
    Protected MustOverride Function MakeEntry(ByVal Dr As DataRow) As mdlBase

    Public Overridable ReadOnly Property UserID() As String
        Get
            Return _userId
        End Get
    End Property

    ''' <summary>
    ''' Returns the connection for this ModelSet
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable ReadOnly Property Connection() As IDbConnection
        Get
            Return _cn
        End Get
    End Property

    Public Overridable ReadOnly Property ApplicationDB() As GarvefenAppsEnum
        Get
            Return _applicationDb
        End Get
    End Property

    ''' <summary>
    ''' Returns or sets the DataAdapter used to fill our DataTable.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Setting the DataAdapter is not screened, unlike the DataTable.
    ''' Screening is only on the DataTable
    ''' </remarks>
    Protected Overridable Property DataAdapter() As DbDataAdapter
        Get
            Return _da
        End Get
        Set(ByVal value As DbDataAdapter)
            _da = value
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets the DataTable for this ModelSet
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Setting the DataTable will perform the following:
    ''' <list type="bullet">
    ''' <item>Add a handle to the new DataTable's row events to track changes</item>
    ''' <item>Remove the handle from the old DataTable's row events</item>
    ''' <item>Clear our entry collection, as the datatable has fundamentally changed 
    ''' and all references to rows are invalid.</item>
    ''' <item>
    ''' Set the AbsoluteRow value properly, based on the number of rows present in the DataTable.
    ''' </item>
    ''' </list>
    ''' Setting the DataTable will not trim out entries representing rows that are no longer present
    ''' in the DataTable.
    ''' </remarks>
    Protected Overridable Property DataTable() As DataTable
        Get
            Return _dt
        End Get
        Set(ByVal value As DataTable)
            ' Unhooking stops the old table from bumping _version. The increment makes any
            ' open enumerator throw on its next step.
            If _dt IsNot Nothing Then
                'Remove the connection to the events on our old DataTable
                RemoveHandler _dt.RowDeleted, AddressOf DataTableRowEvent
                RemoveHandler _dt.RowChanged, AddressOf DataTableRowEvent
                RemoveHandler _dt.TableCleared, AddressOf DataTableClearedEvent
                _version += 1
            End If
            'Regardless, our DataTable has changed.
            _dt = value
            'Empty the entry collection, objects may still reference old rows
            'but because those rows are no longer in the table our entry
            'collection needs to be empty.
            ClearEntryCollection()
            ' Setting Nothing ends here, leaving _absolutePosition unchanged and raising no
            ' event. SuspendEnforceConstraints is a non-public DataTable member; if it is not
            ' found, GetProperty returns Nothing and the reflection call throws.
            If _dt IsNot Nothing Then
                'Set the SuspendEnforceConstraints field in our datatable
                'to true so that we can maintain two integer values in
                'our db (Base index and index.  The index will be
                'enforced as always being unique, but they both need to
                'be populated temporarily for a short period of time when
                'we detach/attach rows.
                GetType(DataTable).GetProperty("SuspendEnforceConstraints", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(_dt, True, Nothing)
                'Handle changes to our new DataTable
                AddHandler _dt.RowDeleted, AddressOf DataTableRowEvent
                AddHandler _dt.RowChanged, AddressOf DataTableRowEvent
                AddHandler _dt.TableCleared, AddressOf DataTableClearedEvent
                'Set the absolute row
                If _dt.Rows.Count > 0 Then
                    ' MoveFirst raises AbsolutePositionChanged, so any new table with rows
                    ' lands on row 0 and notifies listeners.
                    MoveFirst()
                Else
                    AbsolutePosition = -1
                End If
            End If
        End Set

    End Property

    Public Overridable ReadOnly Property DataView() As DataView
        Get
            Return DataTable.DefaultView
        End Get

    End Property

    Public Overridable ReadOnly Property TableName() As String
        Get
            Return DataTable.TableName
        End Get
    End Property


    ''' <summary>
    ''' Returns or sets the current absolute position.  Trips the AbsolutePositionChanged event on setting.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AbsolutePosition() As Integer
        Get
            Return _absolutePosition
        End Get
        Set(ByVal value As Integer)
            ' With no rows, any value is accepted and stored as -1. With rows, the value must
            ' be 0 to Count - 1, so -1 is rejected.
            If Count = 0 Then
                _absolutePosition = -1
            Else
                If value < 0 Then
                    Throw New ArgumentOutOfRangeException("AbsolutePosition", "AbsolutePosition can not be less than 0.")
                End If
                If value > Count - 1 Then
                    Throw New ArgumentOutOfRangeException("AbsolutePosition", "AbsolutePosition can not be greater than the number of entries in the ModelSet.")
                End If
                _absolutePosition = value
            End If
            ' Raised on every set, even when the position is unchanged.
            RaiseEvent AbsolutePositionChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' Return the entry at the specified absolute row index.
    ''' </summary>
    ''' <param name="Index">Absolute Row Index</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <summary>
    ''' Another name for the default Entry.
    ''' </summary>
    Public ReadOnly Property Item(ByVal Index As Integer) As mdlBase
        Get
            Return Me(Index)
        End Get
    End Property

    Default Public Overridable ReadOnly Property Entry(ByVal Index As Integer) As mdlBase
        Get
            ' Index counts DataTable.Rows in table order, not the sorted or filtered DataView.
            ' An empty set returns Nothing for any index.
            If Me.Count > 0 Then
                If Index < 0 Then
                    Throw New ArgumentOutOfRangeException("Index can not be less than 0.")
                End If
                If Index > Count - 1 Then
                    Throw New ArgumentOutOfRangeException("Index can not be greater than the number of entries in the ModelSet.")
                End If
                Return EntryFromDr(DataTable.Rows(Index))
            Else
                Return Nothing
            End If
        End Get
    End Property


    ''' <summary>
    ''' Return the entry at the specified absolute row index.
    ''' </summary>
    ''' <param name="index">DefaultView Row Index</param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable ReadOnly Property EntryViaDataViewIndex(ByVal index As Integer) As mdlBase
        Get
            If Me.Count > 0 Then
                If index < 0 Then
                    Throw New ArgumentOutOfRangeException("Index can not be less than 0.")
                End If
                If index > Count - 1 Then
                    ' Bounds are checked against the table's row count, so an index past a
                    ' filtered view's length is left to the DataView indexer.
                    Throw New ArgumentOutOfRangeException("Index can not be greater than the number of entries in the ModelSet.")
                End If
                Return EntryFromDr(DataView(index).Row)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Return the entry with the given Primary Keys
    ''' </summary>
    ''' <param name="Dr"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>This procedure does a bit of housekeeping to make sure the data row and entry are properly synchronized.
    ''' It also adds the newly created ModelBase to the ModelBase hashtable.</remarks>
    Protected ReadOnly Property EntryFromDr(ByVal Dr As DataRow) As mdlBase

        Get
            'As more than one entry can be bound to the same DataRow we must check to
            'ensure only one is associated with any DataRow.
            If _entriesCol.ContainsKey(Dr) Then
                ' Keys compare by row reference, so each DataRow maps to one entry until the
                ' collection is cleared.
                Return _entriesCol.Item(Dr)
            Else
                'Functionality for this else clause needs to exist due to the fact
                'that some entries can be created in a detached state and attaching
                'a DataRow will be needed.
                'Only call add once as Add raises the RowChanged event.  This means that
                'sometimes the EntriesCol will contain our detached DataRow.  In that case
                'simply return that entry rather than making a new one.
                If Dr.RowState = DataRowState.Detached Then
                    ' Rows.Add raises RowChanged, which bumps _version and may reach code that
                    ' creates this row's entry through this property. The recheck keeps it to
                    ' one entry.
                    Dr.Table.Rows.Add(Dr)
                    If _entriesCol.ContainsKey(Dr) Then
                        Return _entriesCol.Item(Dr)
                    End If
                End If
                ' Any writes MakeEntry makes to the row are committed as one edit. Its
                ' RowChanged action is Change, which does not bump _version.
                Dr.BeginEdit()
                Dim NewEntry As mdlBase = MakeEntry(Dr)
                _entriesCol.Add(Dr, NewEntry)
                Dr.EndEdit()
                ' Keeps the cursor in range after this entry is deleted.
                AddHandler NewEntry.PostDelete, AddressOf Model_PostDelete
                Return NewEntry
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns or sets the Entry at the current absolute position.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>If the current absolute position is out of the DataTable bounds 
    ''' (less than 0 or greater than the row count) then Nothing is returned.
    ''' If AbsolutePosition is equal to -1 this function will also return Nothing.
    ''' If there are no rows, an ArgumentException is thrown.</remarks>
    Public Overridable Property CurrentEntry() As mdlBase
        Get
            ' Nothing both for an empty set and for a cursor at -1.
            If Count = 0 Or AbsolutePosition < 0 Then
                Return Nothing
            Else
                Return Entry(AbsolutePosition)
            End If
        End Get
        Set(ByVal value As mdlBase)
            If Count = 0 Then
                Throw New ArgumentNullException("Can not set CurrentEntry when the ModelSet does not contain any records.")
            Else
                ' Matched by row identity, so an entry whose row is not in this table throws
                ' ArgumentException.
                Dim ValueIndex As Integer = IndexOf(value)
                If ValueIndex >= 0 Then
                    AbsolutePosition = ValueIndex
                Else
                    Throw New ArgumentException("The model that was attempted to be set as the CurrentEntry is not within the ModelSet.")
                End If
            End If

        End Set
    End Property



    ''' <summary>
    ''' Returns or sets the select query associated with a data enlisted model.
    ''' WARNING: Do NOT use CheckQuery of this query unless you are sure of what
    ''' you are doing.  
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>ModelBase-derived classes should use this property to set their
    ''' ExtendedData query.  It also can be used to examine how a query is built,
    ''' because the property will return the person built CommandText of the
    ''' Select command for the DataAdapter.</remarks>
    Protected Overridable Property SelectQuery() As String
        Get
            ' Requires a DataAdapter with a SelectCommand.
            Return DataAdapter.SelectCommand.CommandText
        End Get
        Set(ByVal value As String)
            ' The adapter can only be rebuilt before a table exists. It is created within the
            ' connection's current transaction.
            If DataTable Is Nothing Then    'Then we want to set the query.
                Dim Trans As IDbTransaction = CnGetTransaction(Connection)
                If CreateDataAdapter(DataAdapter, Connection, Trans, value, DaCommands.dacAll, False) = False Then
                    Throw New Exception("Could not create DataAdapter for ModetSet.")
                End If
            Else
                Throw New Exception("SelectQuery is Read-Only when the DataTable is a valid instance.")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the number of rows in the ModelSet.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable ReadOnly Property Count() As Integer
        Get
            ' Rows.Count includes rows marked Deleted but not yet accepted, so they still
            ' occupy positions.
            Return DataTable.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Checks to see if a given field exists in the DataTable.
    ''' </summary>
    ''' <param name="FieldName"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable ReadOnly Property FieldExists(ByVal FieldName As String) As Boolean
        Get
            If DataTable.Columns.Contains(FieldName) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property


    ''' <summary>
    ''' Returns the MaxLength value of a given field in the DataTable.
    ''' </summary>
    ''' <param name="FieldName"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable ReadOnly Property FieldMaxLen(ByVal FieldName As String) As Integer
        Get
            ' -1 when the column has no length limit. For a missing column, Columns returns
            ' Nothing and this line throws.
            Return DataTable.Columns(FieldName).MaxLength
        End Get
    End Property

    ''' <summary>
    ''' Blocks construction without a connection.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String)
        _cn = Cn
        _applicationDb = App
        _userId = UserID
    End Sub

    Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal Da As DbDataAdapter, ByVal Dt As DataTable)
        MyClass.New(Cn, App, UserID)
        ' The adapter is set first. Setting the DataTable then hooks its events and moves to
        ' row 0 when it has rows.
        DataAdapter = Da
        DataTable = Dt
    End Sub


    Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal Da As DbDataAdapter)
        MyClass.New(Cn, App, UserID)
        DataAdapter = Da
    End Sub


    ''' <summary>
    ''' Fills the dataset with data.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub Fill()
        If EnsureCnOpen(Connection, False) Then
            Dim CurrentKey() As Object = Nothing
            ' Only a saved, undeleted entry has a stored key that can be found again after the
            ' reload.
            If DataTable IsNot Nothing AndAlso Me.CurrentEntry IsNot Nothing AndAlso _
                    Me.CurrentEntry.IsDeleted = False AndAlso _
                    Me.CurrentEntry.IsNewAndUncommited = False Then
                CurrentKey = Me.CurrentEntry.PrimaryKeyValue
            End If
            ' The adapter joins the connection's current transaction only for the fill.
            ' Finally detaches it even when the fill fails.
            SetDataAdapterTransaction(DataAdapter, CnGetTransaction(Connection))
            ' AddWithKey loads the primary key into the schema; FindByKeys depends on it
            ' through Rows.Find.
            DataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            ' Dropping the old table unhooks its events, invalidates enumerators and clears
            ' entries.
            DataTable = Nothing
            'Moving the next line before the try/finally structure (set of lines) ending
            'with the set of lines that sets the Trans to Nothing because if an exception
            'comes up here we do NOT want to set the transaction to Nothing.
            Try
                If FillDataSet(DataAdapter, DataTable, False) = False Then
                    Throw New Exception("Unable to fill DataTable.")
                End If
            Finally
                SetDataAdapterTransaction(DataAdapter, Nothing)
            End Try
            ' And evaluates both sides, so DataTable must be set after the fill even when no
            ' key was saved.
            If CurrentKey IsNot Nothing And DataTable.Rows.Count > 0 Then
                ' If the row is gone after the reload, the cursor stays where the DataTable
                ' setter left it.
                Dim NewCurrentEntry As mdlBase = FindByKeys(CurrentKey)
                If NewCurrentEntry IsNot Nothing Then   'Otherwise left AbsolutePosition as set by the setter for the DataTable property.
                    CurrentEntry = NewCurrentEntry
                End If
            End If

        Else
            Throw New ExceptionDBUnavailable(Connection)
        End If
    End Sub


    Public Sub Requery()
        ' Because the table is dropped first, Fill saves no current key, so Requery does not
        ' restore the position.
        DataTable = Nothing
        Fill()
    End Sub

    Protected Sub ClearEntryCollection()
        Me._entriesCol.Clear()
    End Sub


    ''' <summary>
    ''' Adds a new entry to the ModelSet (in a detached state)
    ''' Sets the current entry to the new entry.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Overridable Function NewEntry() As mdlBase
        'Create the new row, attach it to our data table
        CurrentEntry = EntryFromDr(DataTable.NewRow)
        'Set the current position to our new entry
        Return CurrentEntry
    End Function

    Private Sub Model_PostDelete(ByVal sender As Object, ByVal e As EventArgs)
        ' When a delete removes the row from Rows, the cursor can sit one past the end. For
        ' example: 3 rows, cursor 2, last row removed; Count becomes 2 and the cursor moves to
        ' 1. With no rows left, the setter stores -1.
        If AbsolutePosition = Count Then
            AbsolutePosition -= 1
        End If
    End Sub

    Public Function IndexOf(ByVal Entry As mdlBase) As Integer
        ' Empty sets return -1 before the reflection read of the non-public DrEntry. Otherwise
        ' Entry must not be Nothing.
        If Me.Count = 0 Then
            Return -1
        End If
        'Obtain the datarow referred to by the Entry.
        Dim EntryRow As DataRow = CType(GetType(mdlBase).GetProperty("DrEntry", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Entry, Nothing), DataRow)
        If EntryRow.RowState <> DataRowState.Added Then
            Return DataTable.Rows.IndexOf(EntryRow)
        Else 'When a row is added there can be more than one Dr that meets the
            'satisfy.  Therefore once we locate the Dr that satisfies which 
            'also is referred to by the passed Entry we are done.
            'To make sure the current entry is used for updating
            'a database if appropriate we search for the passed
            'Entry at the end of the table.
            For CurrentIndex As Integer = DataTable.Rows.Count - 1 To 0 Step -1
                If DataTable.Rows(CurrentIndex) Is EntryRow Then
                    Return CurrentIndex
                End If
            Next CurrentIndex
            Return -1
        End If
    End Function


    Public Overridable Function FindByKeys(ByVal Key As Object) As mdlBase
        ' Wraps a single value for a one-column primary key.
        Return FindByKeys(New Object() {Key})
    End Function

    Public Overridable Function FindByKeys(ByVal ParamArray Keys As Object()) As mdlBase
        If Count = 0 Then
            Return Nothing
        End If
        ' Rows.Find throws MissingPrimaryKeyException when the table has no primary key. Keys
        ' must follow the PrimaryKey column order.
        Dim Dr As DataRow = DataTable.Rows.Find(Keys)
        If Dr Is Nothing Then
            Return Nothing
        Else
            Return EntryFromDr(Dr)
        End If
    End Function


    ''' <summary>
    ''' Returns the first record (MdlBase) that satisfies the WhereClause (the first record
    ''' if it ends up there is more than one record that satisfies the WhereClause): Returns
    ''' Nothing is no satisfying record is found.  This applies even if the collection has 
    ''' no records.
    ''' </summary>
    ''' <param name="WhereClause"></param>
    ''' <param name="sort"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FindEntry(ByVal WhereClause As String, Optional sort As String = "") As mdlBase
        ' WhereClause and sort use DataColumn expression syntax, not SQL, e.g. "Col > 5" and
        ' "Col DESC". Select skips rows marked Deleted.
        Dim drs() As DataRow = DataTable.Select(WhereClause, sort)
        If (drs IsNot Nothing) AndAlso (drs.Count > 0) Then
            Return Me.EntryFromDr(drs(0))
        Else
            Return Nothing 'No data, returning Nothing
        End If

    End Function

    ''' <summary>
    ''' Returns a List(Of MdlBase) containing all entries (records) that satisfy the WhereClause.
    ''' Nothing is returned if no entries satisfy.
    ''' </summary>
    ''' <param name="WhereClause"></param>
    ''' <param name="sort"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FindEntries(ByVal WhereClause As String, Optional sort As String = "") As List(Of mdlBase)
        Dim drs() As DataRow = DataTable.Select(WhereClause, sort)
        ' No match returns Nothing, not an empty list, so callers must test for Nothing before
        ' looping.
        If (drs IsNot Nothing) AndAlso (drs.Count > 0) Then
            Dim lst As New List(Of mdlBase)
            For Each dr As DataRow In drs
                lst.Add(EntryFromDr(dr))
            Next
            Return lst
        Else
            Return Nothing 'No data, returning Nothing
        End If

    End Function


    Private Sub DataTableClearedEvent(ByVal sender As Object, ByVal e As DataTableClearEventArgs)
        _version += 1
    End Sub

    Private Sub DataTableRowEvent(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
        Select Case e.Action
            ' Field edits raise Change and leave _version alone, so values may be edited
            ' inside a For Each. Adding or deleting rows ends the loop.
            Case DataRowAction.Add, DataRowAction.Delete
                _version += 1
        End Select
    End Sub

    Public Function MoveFirst() As Boolean
        If Count = 0 Then
            ' Empty sets throw here. The DataTable setter and the enumerator check Count
            ' first.
            Throw New ArgumentNullException("The ModelSet does not contain any records.")
        Else
            AbsolutePosition = 0
            Return True
        End If
    End Function

    Public Function MoveNext() As Boolean
        If Count = 0 Then
            Throw New ArgumentNullException("The ModelSet does not contain any records.")
        ElseIf AbsolutePosition = Count - 1 Then
            Return False
        Else
            AbsolutePosition += 1
            Return True
        End If
    End Function

    Public Function MovePrevious() As Boolean
        If Count = 0 Then
            Throw New ArgumentNullException("The ModelSet does not contain any records.")
        ElseIf AbsolutePosition = 0 Then
            Return False
        Else
            AbsolutePosition -= 1
            Return True
        End If
    End Function

    Public Function MoveLast() As Boolean
        If Count = 0 Then
            Throw New ArgumentNullException("The ModelSet does not contain any records.")
        Else
            AbsolutePosition = Count - 1
            Return True
        End If
    End Function

    Public Function GetEnumeratorOfType() As IEnumerator(Of mdlBase) Implements IEnumerable(Of mdlBase).GetEnumerator
        Return New mstBaseEnum(Me)
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return New mstBaseEnum(Me)
    End Function

    ''' <summary>
    ''' Holds no index of its own; it drives the set's cursor. A For Each moves
    ''' AbsolutePosition, raises AbsolutePositionChanged at each step and leaves the cursor on
    ''' the last row. Two loops over one set share that cursor.
    ''' </summary>
    Private Class mstBaseEnum
        Implements IEnumerator(Of mdlBase)

        Public Sub New(ByVal ModelSet As mstBase)
            _modelSet = ModelSet
            ' Snapshot checked on every MoveNext and Reset.
            _version = _modelSet._version
        End Sub
        Private _modelSet As mstBase
        Public Overridable ReadOnly Property ModelSet() As mstBase
            Get
                Return _modelSet
            End Get
        End Property
        Private _firstMove As Boolean = True
        Private _version As Integer

        Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
            'Verify the version for our ModelSet to protect against
            'enumeration when bound to a controls.
            If _version <> _modelSet._version Then
                Throw New InvalidOperationException("Modelset collection modified during an enumeration.")
            End If
            'Now validate the count for our ModelSet, returning false if there are no rows.
            If ModelSet.Count > 0 Then
                'Handle our special case of the first move.
                If _firstMove Then
                    _firstMove = False
                    ' Always restarts at row 0, wherever the cursor was.
                    Return ModelSet.MoveFirst()
                Else
                    'Not the first move, so just move next
                    Return ModelSet.MoveNext()
                End If
            Else
                'No rows
                Return False
            End If
        End Function

        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            'Verify the version for our ModelSet to protect against
            'enumeration when bound to a controls.
            If _version <> _modelSet._version Then
                Throw New InvalidOperationException("Modelset collection modified during an enumeration.")
            End If
            ' Only rearms the first move. The cursor itself moves on the next MoveNext.
            _firstMove = True
        End Sub

        Public ReadOnly Property Current() As mdlBase Implements System.Collections.Generic.IEnumerator(Of mdlBase).Current
            Get
                ' Nothing until the first MoveNext.
                If _firstMove Then
                    Return Nothing
                Else
                    Return ModelSet.CurrentEntry
                End If
            End Get
        End Property

        Private ReadOnly Property ICurrent() As Object Implements System.Collections.IEnumerator.Current
            Get
                Return Me.Current
            End Get
        End Property

#Region "IDisposable Support"
        Private disposedValue As Boolean = False
        ' To detect redundant calls

        ' This code added by Visual Basic to correctly implement the disposable pattern.

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' No resources are held, so disposing releases nothing.
            If Not Me.disposedValue Then
            End If
            Me.disposedValue = True
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class
End Class
