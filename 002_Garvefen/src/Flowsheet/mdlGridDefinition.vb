' Represents one grid definition row, read from GridDefinitions or its DRAFT table, together with
' its split definitions, its SplitID -1 column definitions and the column orders for its table.
' LoadSplitAndColumnDefinitionsFromDatabase must run before any member that walks Splits, because
' Splits stays Nothing until that call or an explicit set. From those splits the class picks the
' splits to render for a date, estimates pixel widths and finds columns by table and column name.
' Commit saves the grid row, then its splits, then the merge-deactivated columns, all in one
' transaction. mstGridDefinition is the collection that builds these entries from data rows and
' creates new default grids.
Namespace Flowsheet

    ''' <summary>
    ''' A grid is one detail table that has its own data rows and a set of column definitions to display and work with data and overlay data
    ''' </summary>
    ''' <remarks></remarks>
    Public Class mdlGridDefinition
        Inherits mdlSetupBase

#Region "Create"

        ''' <summary>
        ''' Loads and builds a new grid.  
        ''' </summary>
        ''' <param name="tableName">(Note that more than one grid can view the same table)</param>
        ''' <param name="isDraft"></param>
        ''' <remarks></remarks>
        Public Shared Function GetGrid(ByVal tableName As String, ByVal isDraft As Boolean) As mdlGridDefinition

            '==>Exceptions handled by caller and connection handled internally
            Dim ds As ModelDataSeed = ModelDataSeed.GetEntrySeed("GridDefinitions" & IfStr(isDraft, "DRAFT"), "TableName = " & SQLStr(tableName))

            ' Only the row seed is loaded here, from the table chosen by isDraft and filtered on
            ' TableName; splits and columns still need LoadSplitAndColumnDefinitionsFromDatabase
            ' before the grid can render.
            Return New mdlGridDefinition(ds, isDraft)

        End Function

#End Region

#Region "Properties"

        ''' <summary>
        ''' Name of the table that holds the data: a grid whose TableName is RespiratoryTherapy
        ''' reads and writes NrsVitals, and every other grid uses its own TableName unchanged.
        ''' </summary>
        Friend ReadOnly Property DBTableName() As String
            Get
                If FieldStr("TableName") = "RespiratoryTherapy" Then
                    Return "NrsVitals"
                Else
                    Return CStr(Me("TableName"))
                End If
            End Get
        End Property

        ''' <summary>
        ''' Filled by LoadSplitAndColumnDefinitionsFromDatabase in SortOrder; Nothing until then or
        ''' until set.
        ''' </summary>
        Friend Property Splits() As mstGridSplitDefinition

        ''' <summary>
        ''' When True, SplitsForGridRendering returns every split in stored order and skips date
        ''' filtering and the inactive split.
        ''' </summary>
        Friend Property RenderAllSplits() As Boolean = False

        ''' <summary>
        ''' Gets the splits needed to build this grid as of the required date/time.
        ''' This will include the "hidden columns" super split to the split collection if there such columns in config
        ''' </summary>
        ''' <param name="asOfDate"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend ReadOnly Property SplitsForGridRendering(ByVal asOfDate As Date) As isoCollection(Of mdlGridSplitDefinition)
            Get
                Dim splitColl As isoCollection(Of mdlGridSplitDefinition) = New isoCollection(Of mdlGridSplitDefinition)

                ' Returns a new collection each time, so callers may change it without touching
                ' Splits.
                If RenderAllSplits Then
                    For Each split As mdlGridSplitDefinition In Splits
                        splitColl.Add(split)
                    Next
                    Return splitColl
                End If

                Dim cDefs As isoCollection(Of mdlGridColumnDefinition) = ColumnDefinitionsActiveAsOf(asOfDate)

                For i As Integer = 0 To cDefs.Count - 1
                    ' Each active column adds its split once, so the order follows the first
                    ' active column of each split; columns in splits 3, 3, 5 give splits 3 then 5,
                    ' and a split with no active column at asOfDate is left out.
                    Dim split As mdlGridSplitDefinition = Splits.FindByKeys(cDefs(i).FieldInt("SplitID"))
                    If splitColl.Contains(split) = False Then splitColl.Add(split)
                Next

                ' Reading Grid creates a FlowsheetGrid when none exists or the old one is
                ' disposed, so this check can build the control. Outside design mode, grids other
                ' than QuickView, IntakeTotals and O2View get the shared inactive split appended
                ' last, but only when an unsplit column is active at asOfDate.
                If Grid.InDesignMode = False Then
                    Dim tableName As String = FieldStr("TableName")
                    If tableName <> "QuickView" AndAlso tableName <> "IntakeTotals" AndAlso tableName <> "O2View" Then
                        If ColumnDefinitionsCurrentlyInactive IsNot Nothing AndAlso ColumnDefinitionsCurrentlyInactive.Count > 0 Then
                            Dim columnsInactive = ColumnDefinitionsInactiveAsOf(asOfDate)
                            If columnsInactive.Count > 0 Then
                                splitColl.Add(FlowsheetDefaults.InactiveColumnSplit)
                            End If
                        End If
                    End If
                End If

                Return splitColl

            End Get
        End Property

        'this adds a little abstraction from the way the control is defined internally in flowsheetGrid so we have one place to modify if we change it in the future
        Private _grid As FlowsheetGrid
        ''' <summary>
        ''' Lazily creates a FlowsheetGrid bound to this definition whenever the stored one is
        ''' missing or disposed, so a read never returns a disposed control; use GridIsNothing to
        ''' test without creating one.
        ''' </summary>
        Friend Property Grid() As FlowsheetGrid
            Get

                If _grid Is Nothing OrElse _grid.IsDisposed Then
                    _grid = New FlowsheetGrid(Me)
                End If

                Return _grid

            End Get
            Set(ByVal value As FlowsheetGrid)
                _grid = value
            End Set
        End Property

        ''' <summary>
        ''' Same test the Grid getter uses, but it never creates a control.
        ''' </summary>
        Friend ReadOnly Property GridIsNothing() As Boolean
            Get
                If _grid Is Nothing OrElse _grid.IsDisposed Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

#Region "Columns"
        ''' <summary>
        ''' Ignores splits and hidden column splits and returns all column definitions all of whose activity dates are currently active.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend ReadOnly Property ColumnDefinitionsCurrentlyActive() As List(Of mdlGridColumnDefinition)
            Get

                ' Flattens the Columns of every split in split order, including any split flagged
                ' as inactive; no date test is made here, so the result holds whatever each split
                ' loaded into Columns.
                Dim cDefs As New List(Of mdlGridColumnDefinition)

                For Each gSplit As mdlGridSplitDefinition In Splits
                    For Each cDef As mdlGridColumnDefinition In gSplit.Columns
                        cDefs.Add(cDef)
                    Next
                Next

                Return cDefs

            End Get
        End Property

        ''' <summary>
        ''' Ignores the splits and only uses inactive status to filter all the grids defined in this grid excluding "hidden" super split columns.
        ''' </summary>
        ''' <param name="asOfDate"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Function ColumnDefinitionsActiveAsOf(ByVal asOfDate As Date) As isoCollection(Of mdlGridColumnDefinition)

            ' Splits flagged IsInactiveSplit are skipped, and each remaining split applies its own
            ' date filter; the result keeps split order, then column order within each split.
            Dim cDefs As New isoCollection(Of mdlGridColumnDefinition)

            For Each gSplit As mdlGridSplitDefinition In Splits
                If gSplit.IsInactiveSplit = False Then
                    For Each cDef In gSplit.ColumnDefinitionsActiveAsOf(asOfDate)
                        cDefs.Add(cDef)
                    Next
                End If
            Next

            Return cDefs
        End Function

        ''' <summary>
        ''' List of the columns that will be deactivated as a result of an update field mapping
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ColumnsToBeDeactivatedDuringMerge() As New List(Of mdlGridColumnDefinition)

        ''' <summary>
        ''' Column definitions stored with SplitID -1, loaded by
        ''' LoadSplitAndColumnDefinitionsFromDatabase; Nothing before that call.
        ''' </summary>
        Public Property ColumnDefinitionsCurrentlyInactive() As mstGridColumnDefinition

        Public Function ColumnDefinitionsInactiveAsOf(ByVal asOfDate As Date) As isoCollection(Of mdlGridColumnDefinition)
            Dim cDefs As New isoCollection(Of mdlGridColumnDefinition)
            ' Gives an empty collection rather than Nothing when the inactive columns were never
            ' loaded, so callers can use Count directly.
            If ColumnDefinitionsCurrentlyInactive Is Nothing Then Return cDefs
            For Each cDef As mdlGridColumnDefinition In ColumnDefinitionsCurrentlyInactive
                ' Keeps only the columns whose ActiveDateHistory counts as active at asOfDate.
                If FlowsheetFunctions.FlowsheetFunctions.IsActive(cDef.FieldStr("ActiveDateHistory"), asOfDate) Then
                    cDefs.Add(cDef)
                End If
            Next
            Return cDefs
        End Function

#End Region

        Public Property ColumnOrders() As mstColumnOrder
            Get
                ' The first read queries the database through GetColumnOrders; a value set here
                ' skips that query.
                If _columnOrders Is Nothing Then
                    GetColumnOrders()
                End If
                Return _columnOrders
            End Get
            Set(ByVal value As mstColumnOrder)
                _columnOrders = value
            End Set
        End Property

        Private _columnOrders As mstColumnOrder

        Public Property IsDefaultGrid() As Boolean

        Public Property MyWidthCalculatedAndAssignedByUIGrid() As Integer

        Public ReadOnly Property PropertySettings() As UserGridProperties
            Get
                ' Each read builds a new UserGridProperties around this definition.
                Return New UserGridProperties(Me)
            End Get
        End Property

        Public ReadOnly Property MyPropertyAttributeSettings() As ColumnAttributesForPropertyGrid()
            Get

                Dim list As New List(Of ColumnAttributesForPropertyGrid)
                ' NoRestriction is always first. The other flags depend on DBTableName, so a
                ' RespiratoryTherapy grid is treated as NrsVitals and gets O2Grid, plus
                ' GridAllowsCopyForward unless NrsVitals is in NotCopyableGrids.
                list.Add(ColumnAttributesForPropertyGrid.NoRestriction)

                If Me.DBTableName = "NrsMonitors" Then
                    list.Add(ColumnAttributesForPropertyGrid.GridAllowsDefaultValue)
                End If

                If FlowsheetFunctions.FlowsheetFunctions.NotCopyableGrids.Contains(Me.DBTableName) = False Then
                    list.Add(ColumnAttributesForPropertyGrid.GridAllowsCopyForward)
                End If

                If Me.DBTableName = "NrsVitals" Then
                    list.Add(ColumnAttributesForPropertyGrid.O2Grid)
                End If

                Return list.ToArray

            End Get
        End Property

        Public Property ChildGridDef() As mdlGridDefinition

        Public Property ParentGridDef() As mdlGridDefinition

#End Region

#Region "Data Handling"
        Private _isdraft As Boolean = False


        Private Property IsDraft() As Boolean
            Get
                Return _isdraft
            End Get
            Set(ByVal Value As Boolean)

                ' Draft definitions are never audited; production ones are.
                If Value = True Then
                    PreventAuditing = True
                Else
                    PreventAuditing = False
                End If

                _isdraft = Value
            End Set
        End Property

        Public Overrides ReadOnly Property AuditExcludedColumns() As System.Collections.Generic.List(Of String)
            Get
                ' ActiveDateHistory changes are left out of the audit trail.
                Return New List(Of String)({"ActiveDateHistory"})
            End Get
        End Property

        Public Overrides ReadOnly Property AuditTableKeyOverride() As String
            Get
                ' GridID and TableName are joined with no separator, so GridID 12 on NrsVitals
                ' gives the key 12NrsVitals; the literal form below labels both parts.
                Return Me.FieldStr("GridID") & Me.FieldStr("TableName")
            End Get
        End Property

        Public Overrides ReadOnly Property AuditTableKeyLiteralsOverride() As String
            Get
                Return "GridID: " & Me.FieldStr("GridID") & " Table: " & Me.FieldStr("TableName")
            End Get
        End Property

        Public Property SupportsSummaryView() As Boolean = True

        Public ReadOnly Property Caption() As String
            Get
                Return FieldStr("Caption")
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return FieldStr("Caption")
        End Function

        Public Sub New(ByVal dr As DataRow, ByVal da As System.Data.Common.DbDataAdapter, ByVal isDraft As Boolean)
            ' Used by mstGridDefinition.MakeEntry for rows that are already loaded; the row is
            ' tied to the shared connection, the current application and the current user's
            ' MedicalStaffID.
            MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID, da, dr)
            Me.IsDraft = isDraft
        End Sub

        Private Sub New(ByVal DataSeed As ModelDataSeed, ByVal isDraft As Boolean)
            MyBase.New(DataSeed)
            ' Set through the property so PreventAuditing follows the draft flag.
            Me.IsDraft = isDraft
        End Sub

        Private Sub GetColumnOrders()
            If ICLADO.EnsureCnOpen() Then
                ' Matches DBTableName, so RespiratoryTherapy reads the NrsVitals orders. Personal
                ' orders are kept only when the current user is their Modifier, while every
                ' non-personal order is kept for all users.
                Dim sqlQ As String = "SELECT * FROM GridColumnOrders" & IfStr(IsDraft, "DRAFT") & " WHERE GridTable = " & SQLStr(DBTableName) & " AND ( (OrderType = " & SQLInt(ColumnOrderType.Personal) & " AND Modifier = " & SQLStr(Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID) & ")" & "       OR OrderType <> " & SQLInt(ColumnOrderType.Personal) & "     )"
                _columnOrders = New mstColumnOrder(sqlQ, IsDraft)
            Else
                ' Raised when the connection cannot be opened, leaving _columnOrders unset so the
                ' next read tries again.
                Throw New modError.ExceptionDBUnavailable(ICLADO.GetConnection)
            End If
        End Sub

        Public Sub LoadSplitAndColumnDefinitionsFromDatabase()

            If ICLADO.EnsureCnOpen() Then
                ' Splits are replaced in SortOrder, and each split then loads its own columns.
                ' Columns with SplitID -1 belong to no split and become
                ' ColumnDefinitionsCurrentlyInactive.
                _Splits = New mstGridSplitDefinition("SELECT * FROM GridSplitDefinitions" & IfStr(IsDraft, "DRAFT") & " WHERE GridID = " & FieldInt("GridID") & " ORDER BY SortOrder", IsDraft)
                For Each gSplit As mdlGridSplitDefinition In Splits
                    gSplit.LoadGridColumnDefinitionsFromDatabase()
                Next
                Dim sqlQ As String = "SELECT * FROM GridColumnDefinitions" & IfStr(IsDraft, "DRAFT") & " WHERE GridID = " & FieldInt("GridID") & " AND SplitID = -1 ORDER BY SortOrder"
                ColumnDefinitionsCurrentlyInactive = New mstGridColumnDefinition(sqlQ, IsDraft)
            Else
                Throw New modError.ExceptionDBUnavailable(ICLADO.GetConnection)
            End If

        End Sub

        Public Function CreateSplit(ByVal caption As String, ByVal [fixed] As Boolean) As mdlGridSplitDefinition
            ' Creation is delegated to the split collection, which receives this grid as owner;
            ' the overload with no arguments makes a split with an empty caption that is not
            ' fixed.
            Return Splits.CreateSplit(Me, caption, [fixed])
        End Function

        Public Function CreateSplit() As mdlGridSplitDefinition
            Return Splits.CreateSplit(Me, "", False)
        End Function

        Friend Function FindColumn(ByVal dbTableName As String, ByVal dbColumnName As String) As mdlGridColumnDefinition
            For Each split As mdlGridSplitDefinition In Splits
                If split.Columns IsNot Nothing Then
                    For Each cdef As mdlGridColumnDefinition In split.Columns
                        ' Compares both names without regard to case, against the column's own
                        ' DBTableName. Split columns are searched first in split order, then the
                        ' unsplit inactive columns; the first match wins and Nothing is returned
                        ' when none match.
                        If cdef.DBTableName.ToLower = dbTableName.ToLower AndAlso cdef.DBColumnname.ToLower = dbColumnName.ToLower Then
                            Return cdef
                        End If
                    Next
                End If
            Next
            If ColumnDefinitionsCurrentlyInactive IsNot Nothing Then
                For Each cdef As mdlGridColumnDefinition In ColumnDefinitionsCurrentlyInactive
                    If cdef.DBTableName.ToLower = dbTableName.ToLower AndAlso cdef.DBColumnname.ToLower = dbColumnName.ToLower Then
                        Return cdef
                    End If
                Next
            End If
            Return Nothing
        End Function

        Public Overrides Function Commit() As Boolean

            Dim t As IDbTransaction = Nothing
            Dim ownTransaction As Boolean = False

            Dim cn As IDbConnection = Me.Connection
            ' Joins a transaction already open on the connection; only when none exists does it
            ' begin its own, and only then does it commit or roll back itself, leaving the outcome
            ' to the outer caller otherwise.
            t = GenericADO.CnGetTransaction(cn)
            If t Is Nothing Then
                ownTransaction = True
                cn = Me.Connection
                t = GenericADO.CnBeginTransaction(cn)
            End If

            Try

            'determine tabid from associate tab defintions
            If Me.IsNewAndUncommited Then
                ' A new grid takes its TabID from the first tab definition whose primary or
                ' secondary table is this grid's TableName, replacing the 0 set by CreateGrid.
                Me("TabID") = DbInt(ICLADO.ExecScalar("SELECT TOP 1 TabID FROM TabDefinitions" & IfStr(IsDraft, "DRAFT") & _
                        " WHERE PrimaryTable = " & SQLStr(Me("TableName")) & _
                        " OR SecondaryTable = " & SQLStr(Me("TableName")), ICLADO.CnGetTransaction, False))
            End If

            ' The grid row is saved before its splits, and each split then receives the GridID and
            ' TableName this row holds after its own commit.
            If Not MyBase.Commit() Then
                If ownTransaction Then t.Rollback()
                Return False
            Else
                For Each gSplit As mdlGridSplitDefinition In Splits
                    ' Splits flagged DeleteFlagForMoveToProduction are neither stamped nor saved.
                    If gSplit.DeleteFlagForMoveToProduction = False Then
                        gSplit.FieldInt("GridID") = FieldInt("GridID")
                        gSplit.FieldStr("GridTable") = FieldStr("TableName")
                        If Not gSplit.Commit Then
                            If ownTransaction Then t.Rollback()
                            Return False
                        End If
                    End If
                Next

                For Each cd As mdlGridColumnDefinition In ColumnsToBeDeactivatedDuringMerge
                    'in DRAFT mode, we delete (not copy) the columns for quickview and O2View tables
                    'also for modules since we don't render those columns in draft mode we simply delete instead of disabling
                    If cd.FieldStr("GridTable") = "QuickView" OrElse cd.FieldStr("GridTable") = "O2View" OrElse _
                        cd.FieldStr("GridTable").StartsWith("EventsGrid") Then
                        If Not cd.Delete() Then
                            If ownTransaction Then t.Rollback()
                            Return False
                        End If
                    Else
                        ' Any other deactivated column is saved through Commit with the changes
                        ' already made to it.
                        If Not cd.Commit() Then
                            If ownTransaction Then t.Rollback()
                            Return False
                        End If
                    End If
                Next

                If ownTransaction Then t.Commit()
                Return True
            End If
            Catch
                ' Any exception rolls back a transaction this method owns and is then rethrown to
                ' the caller.
                If ownTransaction Then t.Rollback()
                Throw
            End Try
        End Function

        Public Overrides Function Delete() As Boolean
            ' Grid definitions can be created and changed but never deleted through this type.
            Throw New NotSupportedException("Deleting grids is not supported.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End Function

#End Region

#Region "Rendering"

        Public Sub EstimateWidths(ByVal fsStartDateTime As Date, ByVal currentZoom As Single, ByVal grid As FlowsheetGrid, ByRef min As Integer, ByRef max As Integer, ByRef requested As Integer)

            ' Adds to the ByRef totals rather than resetting them, so callers must pass zeros to
            ' get this grid alone. Each column is scaled by the zoom and rounded separately;
            ' Proportion 50 at zoom 1.5 adds 75 to requested.
            For Each cdef In ColumnDefinitionsActiveAsOf(fsStartDateTime)
                requested += CInt(cdef.FieldInt("Proportion") * currentZoom)
                min += CInt(cdef.FieldInt("MinWidth") * currentZoom)
                max += CInt(cdef.FieldInt("MaxWidth") * currentZoom)
            Next
            For Each cdef In ColumnDefinitionsInactiveAsOf(fsStartDateTime)
                requested += CInt(cdef.FieldInt("Proportion") * currentZoom)
                min += CInt(cdef.FieldInt("MinWidth") * currentZoom)
                max += CInt(cdef.FieldInt("MaxWidth") * currentZoom)
            Next

            Dim iNonColumnWidth As Integer = 0

            ' Fixed chrome: record selector, one divider between each pair of splits, the vertical
            ' scrollbar, one pixel per active column and 4 pixels of zoomed padding per split.
            ' With 3 splits, a divider width of 2 and zoom 1, that is 4 pixels of dividers and 12
            ' of padding.
            iNonColumnWidth += grid.RecordSelectorWidth
            iNonColumnWidth += (Splits.Count - 1) * CType(grid, C1.Win.C1TrueDBGrid.BaseGrid.Frame).SplitDividerSize.Width
            iNonColumnWidth += grid.VScrollBar.Width
            iNonColumnWidth += ColumnDefinitionsActiveAsOf(fsStartDateTime).Count
            iNonColumnWidth += CInt(4 * Splits.Count * currentZoom)

            Dim iColumnsInactive As Integer = ColumnDefinitionsInactiveAsOf(fsStartDateTime).Count
            ' When inactive columns are shown, their extra split adds one more divider, one more
            ' padding of 4 times zoom and one pixel per inactive column.
            If iColumnsInactive > 0 Then
                iNonColumnWidth += 1 * CType(grid, C1.Win.C1TrueDBGrid.BaseGrid.Frame).SplitDividerSize.Width
                iNonColumnWidth += 1 * CInt(4.0F * currentZoom)
                iNonColumnWidth += ColumnDefinitionsInactiveAsOf(fsStartDateTime).Count
            End If

            ' The same non-column width goes into all three totals, so min, max and requested stay
            ' comparable.
            requested += iNonColumnWidth
            min += iNonColumnWidth
            max += iNonColumnWidth

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Collection of grid definitions from the production or DRAFT table, whose rows become
    ''' mdlGridDefinition entries through MakeEntry.
    ''' </summary>
    Public Class mstGridDefinition
        Inherits mstBase

        Private Property IsDraft() As Boolean = False

        Public Sub New(ByVal isDraft As Boolean)
            MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID)
            Me.SelectQuery = "SELECT TOP 1 * FROM GridDefinitions" & IfStr(isDraft, "Draft") & " WHERE GridID = -999"
            Me.IsDraft = isDraft
            Fill()
        End Sub

        ''' <summary>
        ''' Minimum constructor for Flowsheet master types lists.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal da As System.Data.Common.DbDataAdapter, ByVal isDraft As Boolean)
            MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID, da)
            Me.SelectQuery = "SELECT TOP 1 * FROM GridDefinitions" & IfStr(isDraft, "Draft") & " WHERE GridID = -999"
            Me.IsDraft = isDraft
            Fill()
        End Sub

        Public Sub New(ByVal isDraft As Boolean, ByVal user As Garvefen.NNM.NNMUser)
            ' Same as the other constructors, except the given user's MedicalStaffID is used
            ' instead of the current user's.
            MyBase.New(ICLADO.GetConnection, modGlobals.CurrentApplication, user.MedicalStaffID)
            Me.SelectQuery = "SELECT TOP 1 * FROM GridDefinitions" & IfStr(isDraft, "Draft") & " WHERE GridID = -999"
            Me.IsDraft = isDraft
            Fill()
        End Sub

        Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
            ' Every entry shares this collection's DataAdapter and draft flag.
            Return New mdlGridDefinition(Dr, DataAdapter, IsDraft)
        End Function

        Friend Function CreateGrid(ByVal GridCaption As String, ByVal TableName As String, ByVal IDCol As String) As mdlGridDefinition

            ' The new grid is only added to the collection, not saved. TabID 0 is a placeholder
            ' that Commit replaces for new rows, OrderWithinTab starts at 1, and the grid is
            ' marked as the default grid.
            Dim NewGrid As mdlGridDefinition = CType(NewEntry(), mdlGridDefinition)
            NewGrid("TabID") = 0
            NewGrid("TableName") = TableName
            NewGrid("IDColumnName") = IDCol
            NewGrid.FieldStr("Caption") = GridCaption
            NewGrid.FieldInt("OrderWithinTab") = 1
            NewGrid.IsDefaultGrid = True
            Return NewGrid

        End Function

#Region "Properties"

        Public ReadOnly Property Entry(ByVal gridTableName As String) As mdlGridDefinition
            Get
                ' Compares TableName exactly, with case and without the RespiratoryTherapy
                ' mapping. Since several grids can view one table, it returns the first in
                ' collection order, or Nothing when none match.
                For Each g As mdlGridDefinition In Me
                    If g.FieldStr("TableName") = gridTableName Then Return g
                Next
                Return Nothing
            End Get
        End Property

#End Region

    End Class

End Namespace
