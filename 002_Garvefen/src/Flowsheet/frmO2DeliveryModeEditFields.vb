' Lets a user choose which database columns from a shared available-fields list belong to an O2
' delivery mode's O2 list and its RT list, and in what order. The lists are edited with
' drag-and-drop or buttons, and the result is saved to the mode's relationship collections in one
' transaction. All four grids share one set of drag fields. MouseDown arms a drag, MouseMove
' starts it, DragOver picks the target row, DragDrop inserts or reorders, and ResetDragDrop
' disarms it. In each assigned DataTable, SortOrder runs 1..n, so grid row index i holds SortOrder
' i+1.
Imports System.Text


Namespace Flowsheet
''' <summary>
''' This screen is used to maintain the selection and order of the fields which
''' comprise the O2 Delivery Modes.
''' </summary>
''' <remarks></remarks>
Public Class frmO2DeliveryModeEditFields

    ''' <summary>
    ''' Takes the delivery mode to edit. The same name passed to the base constructor is checked
    ''' again by EnsureIStillHaveLock when saving.
    ''' </summary>
    Public Sub New(ByVal O2DeliveryMode As mdlO2DeliveryMode)
        MyBase.New("frmO2DeliveryModes")
        InitializeComponent()

        ' CtlManager must be created before O2DeliveryMode is assigned below, because that
        ' property's setter writes straight into CtlManager.Entity and would fail on a null
        ' manager.
        Me.CtlManager = New NNM.NNMCtlManager(Me)
        With CtlManager
            .AddCtlStrategy(New NNM.CtlStrategyLabel("O2DeliveryModeID", lblO2DeliveryModeID))
            .AddCtlStrategy(New NNM.CtlStrategyLabel("Description", lblDescription))
        End With
        Me.O2DeliveryMode = O2DeliveryMode
    End Sub
    ''' <summary>
    ''' LoadAvailableFields must run before either LoadAssignedFields call, because assigned rows
    ''' take their captions from _dtAvailableFields and are dropped when their column is not found
    ''' there.
    ''' </summary>
    Private Sub frmO2DeliveryModeEditFields_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadAvailableFields()
        LoadAssignedFields(Me.grdO2Assigned, _dtO2AssignedFields, Me.O2DeliveryMode.O2Fields)

        ' The available grids act only as drag sources. The RT assigned grid is both a source and
        ' a target, so its rows can be reordered by dragging.
        Me.grdO2Available.AllowDrag = True
        Me.grdO2Assigned.AllowDrop = True
        Me.grdRTAvailable.AllowDrag = True
        Me.grdRTAssigned.AllowDrag = True
        Me.grdRTAssigned.AllowDrop = True
        LoadAssignedFields(Me.grdRTAssigned, _dtRTAssignedFields, Me.O2DeliveryMode.RTFields)

    End Sub

#Region "Properties" '============================================================================================================ 

    Private Property CtlManager As NNM.NNMCtlManager
    ''' <summary>
    ''' The edited mode is held on the control manager rather than in a field, so reading this
    ''' before the constructor has set CtlManager would fail.
    ''' </summary>
    Private Property O2DeliveryMode() As mdlO2DeliveryMode
        Get
            Return CtlManager.Entity
        End Get
        Set(ByVal value As mdlO2DeliveryMode)
            CtlManager.Entity = value
        End Set
    End Property

#End Region  ' ============= Properties ====================================================================================================

#Region "Members"

    ''' <summary>
    ''' Holds the column definitions shown in both available grids. Both grids bind to this table's
    ''' DefaultView, so their Row and Bookmark values index into that one view.
    ''' </summary>
    Private _dtAvailableFields As DataTable
    ''' <summary>
    ''' In-memory lists built by LoadAssignedFields with columns DbColumnName, Caption and
    ''' SortOrder. They are only written back to the mode's relationships on save.
    ''' </summary>
    Private _dtO2AssignedFields As DataTable
    Private _dtRTAssignedFields As DataTable


    ''' <summary>
    ''' Point.Empty here means no drag is armed. DragOver and DragDrop do nothing while it is empty,
    ''' so drags that did not start with a MouseDown on one of this form's grid cells are ignored.
    ''' </summary>
    Private _ptStartDrag As Point
    ''' <summary>
    ''' View row index captured on MouseDown. It is -1 when no cell was hit, and Add_Button_Click
    ''' also reads -1 as "no drag target".
    ''' </summary>
    Private _dragRow As Integer
    ''' <summary>
    ''' Zero-based grid row under the pointer during DragOver. DragDrop turns it into a 1-based
    ''' SortOrder by adding one.
    ''' </summary>
    Private droppedOnRow As Integer = -1
    ''' <summary>
    ''' Name of the grid the drag started from. Each DragDrop handler compares it case-insensitively
    ''' to decide between adding a new field and reordering, so a drag from the other list's source
    ''' grid does neither.
    ''' </summary>
    Private _dragFrom As String

#End Region  ' ============= Members =======================================================================================================

#Region "Methods"

    ''' <summary>
    ''' Clears all shared drag state. It is called on every grid's MouseEnter and MouseUp, after
    ''' each drop, and after a rejected drop, so stale values cannot carry into the next gesture.
    ''' </summary>
    Private Sub ResetDragDrop()
        _ptStartDrag = Point.Empty
        _dragRow = -1
        droppedOnRow = -1
        _dragFrom = ""
    End Sub
#Region "O2 Grid Drag and Drop Handling"
#Region "Source Grid - Available Fields"
    ''' <summary>
    ''' Arms a drag only when the press lands on a cell. Clearing first means a press on empty grid
    ''' space leaves the drag disarmed.
    ''' </summary>
    Private Sub grdO2Available_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles grdO2Available.MouseDown
        _ptStartDrag = Point.Empty
        _dragRow = -1

        Dim row As Integer
        Dim column As Integer

        ' CellContaining returns the hit cell through its ByRef row and column arguments; only the
        ' row is kept.
        If grdO2Available.CellContaining(e.X, e.Y, row, column) Then
            _ptStartDrag = New Point(e.X, e.Y)
            _dragRow = row
        End If

    End Sub
    Private Sub grdO2Available_MouseEnter(sender As System.Object, e As System.EventArgs) Handles grdO2Available.MouseEnter
        ResetDragDrop()
    End Sub
    ''' <summary>
    ''' Starts the drag once the pointer has moved a little from the press point. Small jitter
    ''' during a click therefore doesn't begin a drag.
    ''' </summary>
    Private Sub grdO2Available_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles grdO2Available.MouseMove

        If Not _ptStartDrag.IsEmpty Then

            ' An empty rectangle inflated by 2 covers x-2 to x+1 and y-2 to y+1. For a press at
            ' (100,50), moving to x=101 stays inside, while x=102 or x=97 leaves it and starts the
            ' drag.
            Dim minDistance As New Rectangle(_ptStartDrag, Size.Empty)
            minDistance.Inflate(2, 2)

            If Not minDistance.Contains(e.X, e.Y) Then
                ' Selecting the dragged row matters because the O2 assigned DragDrop reads
                ' grdO2Available.Row and Bookmark, not the drag payload, to find the field being
                ' added.
                grdO2Available.Row = _dragRow
                Dim dr As DataRow = _dtAvailableFields.DefaultView(_dragRow).Row
                _dragFrom = "grdO2Available"
                ' DoDragDrop blocks until the drop ends, so the target's DragDrop handler,
                ' including its ResetDragDrop, runs before this call returns.
                grdO2Available.DoDragDrop(dr, DragDropEffects.Copy)
            End If
        End If

    End Sub
    Private Sub grdO2Available_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles grdO2Available.MouseUp

        ResetDragDrop()

    End Sub
#End Region '************************************************************ End Source - Available Fields
#Region "Target Grid - O2 Assigned Frields"

    ''' <summary>
    ''' Same arming rule as the available grid. Here the armed row is later dragged to reorder the
    ''' O2 list.
    ''' </summary>
    Private Sub grdO2Assigned_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles grdO2Assigned.MouseDown
        _ptStartDrag = Point.Empty
        _dragRow = -1

        Dim row As Integer
        Dim column As Integer

        If grdO2Assigned.CellContaining(e.X, e.Y, row, column) Then
            _ptStartDrag = New Point(e.X, e.Y)
            _dragRow = row
        End If

    End Sub
    Private Sub grdO2Assigned_MouseEnter(sender As System.Object, e As System.EventArgs) Handles grdO2Assigned.MouseEnter
        ResetDragDrop()
    End Sub
    ''' <summary>
    ''' For a reorder, the payload is the DataRowView from the grid's bound view. Editing its
    ''' SortOrder in DragDrop therefore edits the underlying assigned row directly.
    ''' </summary>
    Private Sub grdO2Assigned_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles grdO2Assigned.MouseMove

        If Not _ptStartDrag.IsEmpty Then

            Dim minDistance As New Rectangle(_ptStartDrag, Size.Empty)
            minDistance.Inflate(2, 2)

            If Not minDistance.Contains(e.X, e.Y) Then
                grdO2Assigned.Row = _dragRow
                Dim dr As DataRowView = CType(grdO2Assigned.DataSource, DataView).Item(_dragRow)
                _dragFrom = "grdO2Assigned"
                grdO2Assigned.DoDragDrop(dr, DragDropEffects.Copy)
            End If

        End If

    End Sub
    Private Sub grdO2Assigned_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles grdO2Assigned.MouseUp
        ResetDragDrop()
    End Sub
    ''' <summary>
    ''' Any dragged data is accepted with the Copy effect. The handlers that follow decide from
    ''' _dragFrom and _ptStartDrag what, if anything, happens.
    ''' </summary>
    Private Sub grdO2Assigned_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles grdO2Assigned.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub
    ''' <summary>
    ''' Tracks the drop target while dragging. e.X and e.Y are screen coordinates, so only the
    ''' converted Y is used to find the row.
    ''' </summary>
    Private Sub grdO2Assigned_DragOver(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles grdO2Assigned.DragOver

        Dim ypos As Integer
        If _ptStartDrag <> Point.Empty Then

            ypos = Me.grdO2Assigned.PointToClient(New System.Drawing.Point(e.X, e.Y)).Y

            ' When no row is found under the pointer, a point within 30 pixels of the grid top
            ' means "insert first". Anywhere lower means "after the last". With SortOrders 1,2,3,
            ' that case sets droppedOnRow to 3, so MoveTo becomes 4 and the field is appended.
            droppedOnRow = grdO2Assigned.RowContaining(ypos)
            If droppedOnRow = -1 Then
                If ypos < 30 Then
                    droppedOnRow = 0 'Top
                Else
                    droppedOnRow = GenericADO.DbInt(_dtO2AssignedFields.Compute("MAX(SortOrder)", ""))
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Handles drops onto the O2 assigned grid. A drag from the available grid inserts a new field
    ''' at MoveTo. A drag within this grid moves the dragged row to MoveTo and shifts the rows
    ''' between the two positions by one.
    ''' </summary>
    Private Sub grdO2Assigned_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles grdO2Assigned.DragDrop

        Dim MoveTo As Integer

        If _ptStartDrag <> Point.Empty Then

            ' Because the grid is sorted by contiguous SortOrder, row index droppedOnRow holds
            ' SortOrder droppedOnRow+1. Dropping on the second row (index 1) gives MoveTo 2.
            MoveTo = droppedOnRow + 1

            If _dragFrom.ToLower = "grdo2available" Then
                Dim DbName As String = _dtAvailableFields.DefaultView(grdO2Available.Row).Row("DbColumnName")
                ' A column may appear only once in a list and never in both lists. Either
                ' violation cancels the drop and leaves the tables unchanged.
                Dim Rows1 As DataRow() = _dtO2AssignedFields.Select("DbColumnName = " & GenericADO.SQLStr(DbName))
                If Rows1.Count > 0 Then
                    modMsgBox.MsgBox("This field cannot be added more than once.", MsgBoxStyle.OkOnly, "Duplicate Entry")
                    ResetDragDrop()
                    Exit Sub
                End If
                Dim Rows2 As DataRow() = _dtRTAssignedFields.Select("DbColumnName = " & GenericADO.SQLStr(DbName))
                If Rows2.Count > 0 Then
                    modMsgBox.MsgBox("Cannot add a field to both O2 and RT.", MsgBoxStyle.OkOnly, "Duplicate Entry")
                    ResetDragDrop()
                    Exit Sub
                End If

                'Increase the sort order of the O2 fields that are row to be repositioned
                For Each dr As DataRow In _dtO2AssignedFields.Rows
                    ' With SortOrders 1,2,3 and MoveTo 2, rows 2 and 3 become 3 and 4, leaving
                    ' slot 2 free for the new row and keeping 1..n contiguous.
                    If GenericADO.DbInt(dr("SortOrder")) >= MoveTo Then
                        dr("SortOrder") = GenericADO.DbInt(dr("SortOrder")) + 1
                    End If
                Next

                'Create a row for he field added and add it to the O2 Assigned fields datatable
                Dim newRow As DataRow = _dtO2AssignedFields.NewRow()
                ' Bookmark selects the dragged row because MouseMove set grdO2Available.Row to it
                ' before the drag began.
                Dim DbColumnName As String = _dtAvailableFields.DefaultView(grdO2Available.Bookmark).Row("DbColumnName")
                newRow("DbColumnName") = DbColumnName
                newRow("SortOrder") = MoveTo
                newRow("Caption") = CStr(_dtAvailableFields.DefaultView(grdO2Available.Bookmark).Row("Caption"))
                _dtO2AssignedFields.Rows.Add(newRow)

            End If

            ' Reorders within the O2 list. MovedFrom is the dragged row's current SortOrder and
            ' MoveTo is the SortOrder it should take.
            If _dragFrom.ToLower = "grdo2assigned" Then
                Dim source As DataRowView = CType(e.Data.GetData(GetType(DataRowView)), DataRowView)
                Dim MovedFrom As Integer = GenericADO.DbInt(source("SortOrder"))

                Dim dt As DataTable = _dtO2AssignedFields
                ' If no drop row was recorded, the row goes to the end, taking the highest current
                ' SortOrder.
                If droppedOnRow = -1 Then MoveTo = GenericADO.DbInt(dt.Compute("MAX(SortOrder)", ""))

                ' Moving down: with SortOrders 1..4, MovedFrom 1 and MoveTo 3, rows 2 and 3 drop
                ' to 1 and 2, and the dragged row takes 3, keeping 1..n with no gaps or repeats.
                If MovedFrom < MoveTo Then
                    'movedown
                    'Adjust the sort orders
                    For Each dr As DataRow In dt.Rows
                        If GenericADO.DbInt(dr("SortOrder")) <= MoveTo AndAlso _
                            GenericADO.DbInt(dr("SortOrder")) > MovedFrom Then
                            dr("SortOrder") = GenericADO.DbInt(dr("SortOrder")) - 1
                        End If
                    Next

                    'Move the Moved Up Row into the Dropped On Postition
                    source("SortOrder") = MoveTo
                    dt.AcceptChanges()
                Else
                    'moveup
                    'Adjust the sort orders
                    For Each dr As DataRow In dt.Rows
                        ' Moving up: with MovedFrom 4 and MoveTo 2, rows 2 and 3 rise to 3 and 4,
                        ' and the dragged row takes 2. When MovedFrom equals MoveTo no row is in
                        ' range, and only the dragged row's own value is rewritten.
                        If GenericADO.DbInt(dr("SortOrder")) >= MoveTo AndAlso _
                            GenericADO.DbInt(dr("SortOrder")) < MovedFrom Then
                            dr("SortOrder") = GenericADO.DbInt(dr("SortOrder")) + 1
                        End If
                    Next

                    source("SortOrder") = MoveTo
                    source.EndEdit()
                    'Move the moved up row into the dropped on position
                End If
            End If

            ResetDragDrop()
            ' Row index MoveTo-1 holds SortOrder MoveTo, so the moved or inserted field stays
            ' selected after the view re-sorts.
            Me.grdO2Assigned.Row = MoveTo - 1

        End If

    End Sub
#End Region '************************************************************ End Target - O2  Assigned Fields
#End Region 'O2 Grid Drag and Drop Handling

#Region "RT Grid Drag and Drop Handling"
#Region "Source Grid - Available Features"

    ''' <summary>
    ''' RT copy of the available-grid drag start. It shares the same state fields as the O2 grids,
    ''' which MouseEnter resets between grids.
    ''' </summary>
    Private Sub grdRTAvailable_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRTAvailable.MouseDown
        _ptStartDrag = Point.Empty
        _dragRow = -1

        Dim row As Integer
        Dim column As Integer

        If Me.grdRTAvailable.CellContaining(e.X, e.Y, row, column) Then
            _ptStartDrag = New Point(e.X, e.Y)
            _dragRow = row
        End If

    End Sub
    Private Sub grdRTAvailable_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRTAvailable.MouseEnter
        ResetDragDrop()
    End Sub
    Private Sub grdRTAvailable_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRTAvailable.MouseMove

        If Not _ptStartDrag.IsEmpty Then

            Dim minDistance As New Rectangle(_ptStartDrag, Size.Empty)
            minDistance.Inflate(2, 2)

            If Not minDistance.Contains(e.X, e.Y) Then
                ' Selecting the dragged row lets grdRTAssigned_DragDrop read the field from
                ' grdRTAvailable.Row and Bookmark.
                Me.grdRTAvailable.Row = _dragRow
                Dim dr As DataRow = _dtAvailableFields.DefaultView(_dragRow).Row
                _dragFrom = "grdRTAvailable"
                Me.grdRTAvailable.DoDragDrop(dr, DragDropEffects.Copy)
            End If

        End If

    End Sub
    Private Sub grdRTAvailable_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRTAvailable.MouseUp
        ResetDragDrop()
    End Sub
#End Region '************************************************************ End Source - Available Features
#Region "Target Grid - Analyte"

    ''' <summary>
    ''' Arms a drag from the RT assigned list so its rows can be reordered onto the same grid.
    ''' </summary>
    Private Sub grdRTAssigned_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRTAssigned.MouseDown
        _ptStartDrag = Point.Empty
        _dragRow = -1

        Dim row As Integer
        Dim column As Integer

        If grdRTAssigned.CellContaining(e.X, e.Y, row, column) Then
            _ptStartDrag = New Point(e.X, e.Y)
            _dragRow = row
        End If

    End Sub
    Private Sub grdRTAssigned_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdRTAssigned.MouseEnter
        ResetDragDrop()
    End Sub
    Private Sub grdRTAssigned_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRTAssigned.MouseMove

        If Not _ptStartDrag.IsEmpty Then

            Dim minDistance As New Rectangle(_ptStartDrag, Size.Empty)
            minDistance.Inflate(2, 2)

            If Not minDistance.Contains(e.X, e.Y) Then
                grdRTAssigned.Row = _dragRow
                ' The DataRowView payload is read back in grdRTAssigned_DragDrop to find the
                ' dragged row and its current SortOrder.
                Dim dr As DataRowView = CType(grdRTAssigned.DataSource, DataView).Item(_dragRow)
                _dragFrom = "grdRTAssigned"
                grdRTAssigned.DoDragDrop(dr, DragDropEffects.Copy)
            End If

        End If

    End Sub
    Private Sub grdRTAssigned_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdRTAssigned.MouseUp
        ResetDragDrop()
    End Sub
    Private Sub grdRTAssigned_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdRTAssigned.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub
    ''' <summary>
    ''' Same target-row rule as the O2 grid: a found row is used as is, the top 30 pixels mean
    ''' first, and anything lower means after the highest SortOrder.
    ''' </summary>
    Private Sub grdRTAssigned_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdRTAssigned.DragOver

        Dim ypos As Integer

        If _ptStartDrag <> Point.Empty Then

            ypos = Me.grdRTAssigned.PointToClient(New System.Drawing.Point(e.X, e.Y)).Y

            droppedOnRow = grdRTAssigned.RowContaining(ypos)
            If droppedOnRow = -1 Then
                If ypos < 30 Then
                    droppedOnRow = 0 'Top
                Else
                    droppedOnRow = GenericADO.DbInt(_dtRTAssignedFields.Compute("MAX(SortOrder)", "")) 'Bottom
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' RT counterpart of the O2 drop handler, with the same insert and shift arithmetic. Both paths
    ''' are followed by a rebind of the RT assigned grid.
    ''' </summary>
    Private Sub grdRTAssigned_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdRTAssigned.DragDrop

        Dim MoveTo As Integer
        Dim dv As DataView

        If _ptStartDrag <> Point.Empty Then

            ' Converts the zero-based drop row to the 1-based SortOrder the field should take.
            MoveTo = droppedOnRow + 1

            If _dragFrom.ToLower = "grdrtavailable" Then
                ' Duplicate checks cover this list and the O2 list, so a column is never assigned
                ' twice or to both.
                Dim DbName As String = _dtAvailableFields.DefaultView(grdRTAvailable.Row).Row("DbColumnName")
                Dim Rows1 As DataRow() = _dtRTAssignedFields.Select("DbColumnName = " & GenericADO.SQLStr(DbName))
                If Rows1.Count > 0 Then
                    modMsgBox.MsgBox("This field cannot be added more than once.", MsgBoxStyle.OkOnly, "Duplicate Entry")
                    ResetDragDrop()
                    Exit Sub
                End If
                Dim Rows2 As DataRow() = _dtO2AssignedFields.Select("DbColumnName = " & GenericADO.SQLStr(DbName))
                If Rows2.Count > 0 Then
                    modMsgBox.MsgBox("Cannot add a field to both O2 and RT.", MsgBoxStyle.OkOnly, "Duplicate Entry")
                    ResetDragDrop()
                    Exit Sub
                End If
                'Increase the sort order of the RT fields that are row to be repositioned
                For Each dr As DataRow In _dtRTAssignedFields.Rows
                    If GenericADO.DbInt(dr("SortOrder")) >= MoveTo Then
                        dr("SortOrder") = GenericADO.DbInt(dr("SortOrder")) + 1
                    End If
                Next

                'Create a row for he field added and add it to the RT Assigned fields datatable
                Dim newRow As DataRow = _dtRTAssignedFields.NewRow()
                Dim DbColumnName As String = _dtAvailableFields.DefaultView(grdRTAvailable.Bookmark).Row("DbColumnName")
                newRow("DbColumnName") = DbColumnName
                newRow("SortOrder") = MoveTo
                newRow("Caption") = CStr(_dtAvailableFields.DefaultView(grdRTAvailable.Bookmark).Row("Caption"))
                _dtRTAssignedFields.Rows.Add(newRow)
                ' AcceptChanges marks the added row and the shifted SortOrders as unchanged. These
                ' tables are only read back at save time, not written to the database directly.
                _dtRTAssignedFields.AcceptChanges()
            End If

            If _dragFrom.ToLower = "grdrtassigned" Then
                ' The dragged row comes from the drag payload, not from the grid selection.
                Dim source As DataRowView = CType(e.Data.GetData(GetType(DataRowView)), DataRowView)
                Dim MovedFrom As Integer = GenericADO.DbInt(source("SortOrder"))

                Dim dt As DataTable = _dtRTAssignedFields
                If droppedOnRow = -1 Then MoveTo = GenericADO.DbInt(dt.Compute("MAX(SortOrder)", ""))

                ' Same down-shift as the O2 reorder: for MovedFrom 2 and MoveTo 4, SortOrders 3
                ' and 4 become 2 and 3, and the dragged row takes 4.
                If MovedFrom < MoveTo Then
                    'movedown
                    'Adjust the sort orders
                    For Each dr As DataRow In dt.Rows
                        If GenericADO.DbInt(dr("SortOrder")) <= MoveTo AndAlso _
                            GenericADO.DbInt(dr("SortOrder")) > MovedFrom Then
                            dr("SortOrder") = GenericADO.DbInt(dr("SortOrder")) - 1
                        End If
                    Next

                    'Move the Moved Up Row into the Dropped On Postition
                    source("SortOrder") = MoveTo
                    dt.AcceptChanges()
                Else
                    'moveup
                    'Adjust the sort orders
                    For Each dr As DataRow In dt.Rows
                        ' Same up-shift as the O2 reorder: for MovedFrom 3 and MoveTo 1,
                        ' SortOrders 1 and 2 become 2 and 3, and the dragged row takes 1.
                        If GenericADO.DbInt(dr("SortOrder")) >= MoveTo AndAlso _
                            GenericADO.DbInt(dr("SortOrder")) < MovedFrom Then
                            dr("SortOrder") = GenericADO.DbInt(dr("SortOrder")) + 1
                        End If
                    Next

                    source("SortOrder") = MoveTo
                    dt.AcceptChanges()
                    'Move the moved up row into the dropped on position
                End If
            End If

            ' Unbinding and rebinding the same view makes the grid rebuild its rows from the
            ' re-sorted SortOrder values before the new row is selected.
            dv = CType(grdRTAssigned.DataSource, DataView)
            grdRTAssigned.SetDataBinding(Nothing, "", True)
            grdRTAssigned.SetDataBinding(dv, "", True)
            grdRTAssigned.Refresh()
            ResetDragDrop()
            ' Selects the row that now holds SortOrder MoveTo.
            Me.grdRTAssigned.Row = MoveTo - 1

        End If

    End Sub
#End Region '************************************************************ End Target - Assigned Analytes
#End Region 'RT Grid Drag and Drop Handling

    ''' <summary>
    ''' Editing is allowed only when the user has full access and the mode is a draft. Otherwise
    ''' every editing button is disabled and only Close stays usable.
    ''' </summary>
    Private Sub frmO2DeliveryModeEdit_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        If (Me.SecurityLevel = NNM.UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel) And Me.O2DeliveryMode.IsDraft Then
            cmdSaveAndClose.Enabled = True
            cmdAddO2Field.Enabled = True
            cmdAddRTField.Enabled = True
            cmdRemoveO2Field.Enabled = True
            cmdRemoveRtField.Enabled = True
            cmdRTMoveDown.Enabled = True
            cmdRTMoveUp.Enabled = True
            cmdO2MoveDown.Enabled = True
            cmdO2MoveUp.Enabled = True
            cmdClose.Enabled = True

            ' Double-clicking an available row then works like the Add button. Add_Button_Click
            ' picks the O2 or RT list from the sender, which here is the grid itself.
            AddHandler grdO2Available.MouseDoubleClick, AddressOf Add_Button_Click
            AddHandler grdRTAvailable.MouseDoubleClick, AddressOf Add_Button_Click
        Else
            'disable  all controls
            cmdSaveAndClose.Enabled = False
            cmdAddO2Field.Enabled = False
            cmdAddRTField.Enabled = False
            cmdRemoveO2Field.Enabled = False
            cmdRemoveRtField.Enabled = False
            cmdRTMoveDown.Enabled = False
            cmdRTMoveUp.Enabled = False
            cmdO2MoveDown.Enabled = False
            cmdO2MoveUp.Enabled = False

            cmdClose.Enabled = True
        End If

    End Sub

#Region "Assigning and Adding Fields"

#Region "Available Fields"
    ''' <summary>
    ''' Reloads the available column definitions for both source grids. It runs at load time and
    ''' after a definition is added, edited or deleted.
    ''' </summary>
    Private Sub LoadAvailableFields()

        'when the  available fields grid is refreshed it is unbound so it has to be rebound
        grdO2Available.SetDataBinding(Nothing, "", True)
        grdRTAvailable.SetDataBinding(Nothing, "", True)

        ' First create the list of fields to exclude from the two drop-down lists
        Dim strExcludeStr As String = ""
        Dim DbColName As String
        ' First add the columns that are always written to all like CREATEDCOLUMS otherwize they 
        ' Appear in the available fields and if added they are duplicates and written twice
        For Each DbColName In O2Relationships.StaticO2Columns
            strExcludeStr = modStringFunctions.CCM(strExcludeStr, GenericADO.SQLStr(DbColName), ",")
        Next

        For Each DbColName In New String() {"DataTime", "Revision", "UpdatedBy"}
            strExcludeStr = modStringFunctions.CCM(strExcludeStr, GenericADO.SQLStr(DbColName), ",")
        Next

        Dim SQL As New StringBuilder
        SQL.AppendLine(" SELECT DbColumnName, ")
        SQL.AppendLine("        Caption, ")
        SQL.AppendLine("        GridColumnID ")
        SQL.AppendLine(" FROM   GridColumnDefinitionsDRAFT ")
        SQL.AppendLine(" WHERE  GridTable = 'Infanto2TherapyRunDetails' ")
        ' strExcludeStr must be non-empty here, or the NOT IN list would be empty SQL. The three
        ' fixed names above always add entries.
        SQL.AppendLine(" AND DbColumnName NOT IN (" & strExcludeStr & ")")
        SQL.AppendLine(" ORDER  BY Caption ASC  ")

        ' Captions are sorted ascending, so both available grids list fields alphabetically by
        ' caption.
        ICLADO.CreateAndFillDt(SQL.ToString(), _dtAvailableFields, Nothing)
        grdO2Available.SetDataBinding(_dtAvailableFields.DefaultView, "", True)
        grdRTAvailable.SetDataBinding(_dtAvailableFields.DefaultView, "", True)

        grdO2Available.AllowDrag = True

    End Sub
#End Region
#Region "Assigned Fields"

    ''' <summary>
    ''' Builds the in-memory shape used for both assigned lists. SortOrder is an integer column so
    ''' MAX(SortOrder) and sorting work numerically.
    ''' </summary>
    Private Function CreateAssignedFieldsDataTable() As DataTable

        Dim dt As DataTable = New DataTable
        With dt
            .Columns.Add("DbColumnName", GetType(String))
            .Columns.Add("Caption", GetType(String))
            .Columns.Add("SortOrder", GetType(Integer))
        End With
        Return dt

    End Function
    ''' <summary>
    ''' Rebuilds one assigned list from the mode's relationship entries. dt is ByRef so the form's
    ''' own field is replaced with the new table.
    ''' </summary>
    Private Sub LoadAssignedFields(ByVal grd As ISOGrid, ByRef dt As DataTable, ByVal mst As mstBase)
        'when the  assigned fields grid is refreshed it is unbound so it has to be bound
        grd.SetDataBinding(Nothing, "", True)

        'Create the assigned field datatable using a standard column structure plus 
        'the active run detail columns from the db
        dt = CreateAssignedFieldsDataTable()

        ' Only entries marked CurrentlyActive are shown, and their stored SortOrder is copied as
        ' is.
        For Each md As mdlBase In mst
            If md.FieldBool("CurrentlyActive") Then
                Dim row As DataRow = dt.NewRow()
                row("DbColumnName") = md.FieldStr("ColumnName")
                row("SortOrder") = md.FieldInt("SortOrder")
                ' An active entry whose column is not in the available list, for example an
                ' excluded always-written column, is skipped entirely.
                Dim rows() As DataRow = _dtAvailableFields.Select("DbColumnName = " & GenericADO.SQLStr(row("DbColumnName")))
                If rows.Count() > 0 Then
                    row("Caption") = rows(0)("Caption")
                    dt.Rows.Add(row)
                End If
            End If
        Next

        ' Sorting the view by SortOrder is what makes grid row index match list position. The
        ' drag, move and remove code all rely on that.
        dt.DefaultView.Sort = "SortOrder"
        'Bind the data table to the assigned fields grid
        grd.SetDataBinding(dt.DefaultView, "", True)

    End Sub
#End Region
    ''' <summary>
    ''' Adds the selected available field to the end of the O2 or RT list. It is reached from either
    ''' Add button or, when editing is allowed, a double-click on an available grid.
    ''' </summary>
    Private Sub Add_Button_Click(sender As Object, e As System.EventArgs) Handles cmdAddO2Field.Click, cmdAddRTField.Click

        Dim grdAvailable As ISOGrid = Nothing
        Dim dtAssigned As DataTable = Nothing
        Dim dtOtherAssigned As DataTable = Nothing

        ' Only the O2 button or O2 grid choose the O2 list; any other sender, including
        ' cmdAddRTField and grdRTAvailable, targets RT.
        If sender Is cmdAddO2Field Or sender Is grdO2Available Then
            grdAvailable = grdO2Available
            dtAssigned = _dtO2AssignedFields
            dtOtherAssigned = _dtRTAssignedFields
        Else
            grdAvailable = grdRTAvailable
            dtAssigned = _dtRTAssignedFields
            dtOtherAssigned = _dtO2AssignedFields
        End If

        Dim DbColName As String
        ' A negative Bookmark means nothing is selected in the available grid.
        If grdAvailable.Bookmark >= 0 Then
            DbColName = _dtAvailableFields.DefaultView(grdAvailable.Bookmark).Row("DbColumnName")
        Else
            modMsgBox.MsgBox("Select a field from the 'Available Fields' list to add.", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
            Exit Sub
        End If

        Dim Rows1 As DataRow() = dtAssigned.Select("DbColumnName = " & GenericADO.SQLStr(DbColName))
        If Rows1.Count > 0 Then
            modMsgBox.MsgBox("This field cannot be added more than once.", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
            Exit Sub
        End If

        ' Rejects a column already in the other list and tells the user which list to remove it
        ' from first.
        Dim Rows2 As DataRow() = dtOtherAssigned.Select("DbColumnName = " & GenericADO.SQLStr(DbColName))
        If Rows2.Count > 0 Then
            Dim strCntnr As String = modStringFunctions.IfStr(dtAssigned Is _dtO2AssignedFields, "O2", "RT")
            Dim strOtherCntnr As String = modStringFunctions.IfStr(dtAssigned Is _dtO2AssignedFields, "RT", "O2")
            modMsgBox.MsgBox("Cannot add a field to both O2 and RT. " & vbCrLf & _
                "Remove the field from the " & strOtherCntnr & " 'Included Fields' list before attempt to add to " & strCntnr & ".", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
            Exit Sub
        End If

        ' Without a drag target the field is appended. droppedOnRow becomes the highest SortOrder
        ' and the new field gets the next value after it.
        If droppedOnRow = -1 OrElse _dragRow = -1 Then
            droppedOnRow = GenericADO.DbInt(dtAssigned.Compute("MAX(SortOrder)", ""))
        End If

        'adjust the sort orders
        For Each dr As DataRow In dtAssigned.Rows
            ' With SortOrders 1,2,3, droppedOnRow is 3, so no row is shifted and the new field
            ' takes 4. An empty table would have no MAX to add to.
            If GenericADO.DbInt(dr("SortOrder")) >= droppedOnRow + 1 Then
                dr("SortOrder") = GenericADO.DbInt(dr("SortOrder")) + 1
            End If
        Next

        'Add the new row
        Dim newRow As DataRow = dtAssigned.NewRow()
        newRow("DbColumnName") = DbColName
        ' The new row's SortOrder matches the slot opened above, so the list stays 1..n.
        newRow("SortOrder") = droppedOnRow + 1
        newRow("Caption") = CStr(_dtAvailableFields.DefaultView(grdAvailable.Bookmark).Row("Caption"))
        dtAssigned.Rows.Add(newRow)

        ResetDragDrop()
    End Sub
    Private Sub Remove_Button_Click(sender As Object, e As System.EventArgs) Handles cmdRemoveO2Field.Click, cmdRemoveRtField.Click
        '=============================================================================================================
        ' Remove a field from the assigned fields.  
        ' Then set the sortorder of the assigned fields to reflect the sorted grid
        '=============================================================================================================
        Dim grdAssigned As ISOGrid = Nothing
        Dim dtAssigned As DataTable = Nothing

        If sender Is cmdRemoveO2Field Then
            grdAssigned = grdO2Assigned
            dtAssigned = _dtO2AssignedFields
        Else
            grdAssigned = grdRTAssigned
            dtAssigned = _dtRTAssignedFields
        End If

        ' Stops when nothing is selected or the list is empty, so Row is a valid view index before
        ' deleting.
        If grdAssigned.Row < 0 OrElse dtAssigned.DefaultView.Count = 0 Then
            modMsgBox.MsgBox("Select a field from the 'Included Fields' list to remove.", MsgBoxStyle.OkOnly, "Select a field")
            Exit Sub
        End If

        ' Now remove the item from the datatable
        dtAssigned.DefaultView(grdAssigned.Row).Row.Delete()
        ' The deleted row leaves the default view, which shows current rows only. The view now
        ' holds the survivors still sorted by SortOrder.
        Dim dv As DataView = dtAssigned.DefaultView

        'Set the Sort Order for the entire assigned fields grid
        For i As Integer = 0 To dv.Count - 1
            ' Renumbering in view order closes the gap: removing 2 from 1,2,3,4 leaves 1,3,4,
            ' which becomes 1,2,3.
            dv(i).Row("SortOrder") = i + 1
        Next

        dtAssigned.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Moves the selected assigned field one place up or down by swapping SortOrder with its
    ''' neighbour. All four move buttons share this handler.
    ''' </summary>
    Private Sub MoveUp_Click(sender As System.Object, e As System.EventArgs) Handles cmdO2MoveUp.Click, cmdO2MoveDown.Click, cmdRTMoveDown.Click, cmdRTMoveUp.Click

        Dim grdAssigned As ISOGrid = Nothing
        Dim dtAssigned As DataTable = Nothing

        If sender Is cmdO2MoveUp Or sender Is cmdO2MoveDown Then
            grdAssigned = grdO2Assigned
            dtAssigned = _dtO2AssignedFields
        Else
            grdAssigned = grdRTAssigned
            dtAssigned = _dtRTAssignedFields
        End If

        If grdAssigned.Bookmark < 0 Then
            modMsgBox.MsgBox("Select a field from the 'Included Fields' list to move.", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
            Exit Sub
        End If

        Dim UpPressed As Boolean
        If sender Is cmdO2MoveUp Or sender Is cmdRTMoveUp Then
            UpPressed = True
        Else
            UpPressed = False
        End If

        ' Moving up from the first row or down from the last does nothing.
        If (UpPressed And grdAssigned.Row = 0) OrElse (Not UpPressed And grdAssigned.Row = dtAssigned.DefaultView.Count - 1) Then Exit Sub

        Dim SourceDR As DataRow = CType(grdAssigned.DataSource, DataView).Item(grdAssigned.Row).Row
        Dim MoveToRow As Integer
        If UpPressed Then
            MoveToRow = grdAssigned.Row - 1
        Else
            MoveToRow = grdAssigned.Row + 1
        End If
        Dim DestinationDR As DataRow = CType(grdAssigned.DataSource, DataView).Item(MoveToRow).Row
        ' Swapping the two SortOrder values keeps the list contiguous. Rows 2 and 3 simply trade
        ' places once the view re-sorts.
        Dim nSortOrder As Integer = GenericADO.DbInt(DestinationDR("SortOrder"))
        DestinationDR("SortOrder") = SourceDR("SortOrder")
        SourceDR("SortOrder") = nSortOrder
        dtAssigned.AcceptChanges()
        ' Keeps the moved field selected at its new position.
        grdAssigned.Row = MoveToRow

    End Sub
#End Region

#Region "Save and Close"

    ''' <summary>
    ''' Writes the edited lists back to the delivery mode. Any failure before the transaction leaves
    ''' the form open; a failure inside it rolls back and closes the form.
    ''' </summary>
    Private Sub cmdSaveAndClose_Click(sender As Object, e As EventArgs) Handles cmdSaveAndClose.Click

        ' If the feature lock has been lost, nothing is written and the dialog closes with Cancel.
        If Not FeatureLocks.EnsureIStillHaveLock("frmO2DeliveryModes") Then
            modMsgBox.MsgBox("You have lost your lock on the O2 Delivery Modes Setup feature (most likely because a system administrator overrode your lock)." & vbNewLine & vbNewLine & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        ' First, existing relationship entries are updated or deleted to match the tables. Then
        ' entries are created for table rows that have none.
        MaintainExistingRelationships(_dtO2AssignedFields, Me.O2DeliveryMode.O2Fields)
        MaintainExistingRelationships(_dtRTAssignedFields, Me.O2DeliveryMode.RTFields)

        AddNewRelationships(_dtO2AssignedFields, Me.O2DeliveryMode.O2Fields)
        AddNewRelationships(_dtRTAssignedFields, Me.O2DeliveryMode.RTFields)

        ' Validation runs before the transaction opens. The first error is shown and the save
        ' stops with the form still open.
        For Each Relationship As mdlO2Relationship In Me.O2DeliveryMode.O2Fields
            If Not Relationship.ValidateEntryForCommit AndAlso Relationship.HasError Then
                modMsgBox.MsgBox(Relationship.Err.Description, MsgBoxStyle.Exclamation, Relationship.Err.Title)
                Exit Sub
            End If
        Next

        For Each Relationship As mdlRTRelationship In Me.O2DeliveryMode.RTFields
            If Not Relationship.ValidateEntryForCommit AndAlso Relationship.HasError Then
                modMsgBox.MsgBox(Relationship.Err.Description, MsgBoxStyle.Exclamation, Relationship.Err.Title)
                Exit Sub
            End If
        Next

        Dim bSuccessfulCommit As Boolean = False

        ' Exit Sub inside this Try still runs Finally. With bSuccessfulCommit still False, any
        ' early exit rolls back the open transaction and closes the form.
        Try
            ICLADO.CnBeginTransaction()

            ' First commit the delivery mode and any changes to the relationship against it
            If Not Me.O2DeliveryMode.Commit Then
                modMsgBox.MsgBox(Me.O2DeliveryMode.Err.Description & vbNewLine & vbNewLine & "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, Me.O2DeliveryMode.Err.Title)
                Exit Sub
            End If

            ' Only changed relationships are committed. The first failed commit ends the save.
            For Each Relationship As mdlO2Relationship In Me.O2DeliveryMode.O2Fields
                If Relationship.HasChanges AndAlso Not Relationship.Commit Then
                    modMsgBox.MsgBox(Relationship.Err.Description & vbNewLine & vbNewLine & "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, Relationship.Err.Title)
                    Exit Sub
                End If
            Next

            Dim daO2relationships As System.Data.Common.DbDataAdapter = Nothing
            Dim dtO2Relationships As DataTable = Nothing
            ' Rereads this mode's O2 rows within the same transaction, ordered by SortOrder then
            ' ColumnName, so the renumbering below follows the committed order.
            ICLADO.CreateDaAndFillDs(daO2relationships, "SELECT * FROM O2RelationshipsDRAFT WHERE DeliveryMode=" & _
                GenericADO.SQLStr(Me.O2DeliveryMode.FieldStr("O2DeliveryModeID")) & " ORDER BY SortOrder, ColumnName", GenericADO.DaCommands.dacAll, True, dtO2Relationships, ICLADO.CnGetTransaction, False)

            ' Rewrites SortOrder as 1..n for every row of the mode, active or not. Stored values
            ' 1,3,3,5 become 1,2,3,4, with ColumnName breaking the tie between the two 3s.
            Dim ln As Integer = 1
            For Each row As DataRow In dtO2Relationships.Rows
                row("SortOrder") = ln
                ln += 1
            Next

            daO2relationships.Update(dtO2Relationships)

            For Each relationship As mdlRTRelationship In Me.O2DeliveryMode.RTFields
                If relationship.HasChanges AndAlso Not relationship.Commit Then
                    modMsgBox.MsgBox(relationship.Err.Description & vbNewLine & vbNewLine & "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, relationship.Err.Title)
                    Exit Sub
                End If
            Next

            Dim daRTRelationships As System.Data.Common.DbDataAdapter = Nothing
            Dim dtRTRelationships As DataTable = Nothing
            ' Same reread and renumbering for the RT rows, done after the RT relationships commit.
            ICLADO.CreateDaAndFillDs(daRTRelationships, "SELECT * FROM RTRelationshipsDRAFT WHERE DeliveryMode=" & _
                GenericADO.SQLStr(Me.O2DeliveryMode.FieldStr("O2DeliveryModeID")) & " ORDER BY SortOrder, ColumnName", GenericADO.DaCommands.dacAll, True, dtRTRelationships, ICLADO.CnGetTransaction, False)

            ln = 1
            For Each row As DataRow In dtRTRelationships.Rows
                row("SortOrder") = ln
                ln += 1
            Next

            daRTRelationships.Update(dtRTRelationships)

            ' Reached only if every commit above succeeded and both adapter updates ran without
            ' throwing.
            bSuccessfulCommit = True

        Finally
            ' The transaction is committed only on full success and rolled back otherwise. The
            ' form closes in both cases.
            Dim cmt As IDbTransaction = ICLADO.CnGetTransaction
            If cmt IsNot Nothing Then
                If bSuccessfulCommit Then
                    cmt.Commit()
                Else
                    cmt.Rollback()
                End If
            End If
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Updates existing relationship entries from an assigned-fields table. An entry whose column
    ''' is still in the table is marked active and takes the table's SortOrder. One whose column is
    ''' gone is deleted.
    ''' </summary>
    Private Sub MaintainExistingRelationships(ByVal dt As DataTable, _
                                               ByVal mstFields As mstBase)
        'when a grid is being populated; the field is chekced for records in the detail table which it represents
        'if none are found then they are added and the sort order  value is set.
        '
        'When a record is saved; this should reverse  the process
        '
        'Adding a new field to a delivery mode is not straight forward as it is managed changed on the fly
        'trying to figure out if a newly added field has to be marked as deleted or updated depending
        'on whether it was added or moved or added, moved and removed is too complex

        ' Loop through the relationships to either update their sort order or to find the ones to be deleted

        Dim ToBeDeleted As New Generic.List(Of mdlBase)
        For Each md As mdlBase In mstFields
            ' Entries are matched to table rows by column name alone, within the collection for
            ' this one mode.
            Dim rows As DataRow() = dt.Select("DbColumnName = " & GenericADO.SQLStr(md.FieldStr("ColumnName")))
            If rows.Count() = 0 Then
                'If the record no longer exists in the grid mark it to be deleted.
                ToBeDeleted.Add(md)
            Else
                'It exists set the sort order
                md.FieldBool("CurrentlyActive") = True
                ' Setting CurrentlyActive also revives an inactive entry whose column was added
                ' back, instead of a second entry being created for it.
                md("SortOrder") = rows(0)("SortOrder")
            End If
        Next

        ' Now loop through and delete all of the relationships to be deleted.
        For Each md As mdlBase In ToBeDeleted
            ' Deletions wait until the scan over mstFields has finished, so the loop above only
            ' reads the collection.
            md.Delete()
        Next

    End Sub


    ''' <summary>
    ''' Creates a relationship entry for each table row that has no entry for this mode and column.
    ''' The new entry copies the row's SortOrder and is marked active.
    ''' </summary>
    Private Sub AddNewRelationships(ByVal dt As DataTable, _
                                     ByVal mstFields As mstBase)
        '
        ' if a new item was added to the display,
        ' then insert it here
        '
        For Each dr As DataRow In dt.Rows
            ' is it a new entry?  If so, then add it.
            Dim md As mdlBase = mstFields.FindByKeys(Me.O2DeliveryMode.FieldStr("O2DeliveryModeID"), _
                                                      dr("DbColumnName"))
            ' A match found by FindByKeys was already updated by MaintainExistingRelationships, so
            ' only missing pairs create new entries.
            If md Is Nothing Then
                md = mstFields.NewEntry
                md("DeliveryMode") = Me.O2DeliveryMode.FieldStr("O2DeliveryModeID")
                md("ColumnName") = dr("DbColumnName")
                md("SortOrder") = dr("SortOrder")
                md("CurrentlyActive") = True
            End If

        Next

    End Sub

#End Region

#Region "Cancel and Help"

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        NNM.NNMMisc.ShowNNMHelp(Me, "O2_Delivery_Modes_Setup_Fields_Screen.htm")
    End Sub

#End Region

#Region "Add, Edit and Delete Columns"

    ''' <summary>
    ''' Opens the column-definition editor for a new definition, or for the one selected in the O2
    ''' or RT available grid. On OK, both available grids are reloaded.
    ''' </summary>
    Private Sub cmdField_Click(sender As Object, e As EventArgs) _
    Handles cmdO2AddField.Click, cmdO2EditField.Click, cmdRTAddField.Click, cmdRTEditField.Click

        Dim gcd As mdlGridColumnDefinition

        If sender Is cmdO2AddField Or sender Is cmdRTAddField Then
            gcd = mdlGridColumnDefinition.CreateGridColumnDefinition(True)

        Else
            Dim grdAvailable As ISOGrid

            If sender Is cmdO2EditField Then
                grdAvailable = grdO2Available
            Else
                grdAvailable = grdRTAvailable
            End If

            If grdAvailable.Bookmark >= 0 Then
                ' The selected row's GridColumnID loads the definition that is edited.
                gcd = mdlGridColumnDefinition.GetGridColumnDefinition(CInt(_dtAvailableFields.DefaultView(grdAvailable.Bookmark).Row("GridColumnID")), True)
            Else
                modMsgBox.MsgBox("Select a field from the 'Available Fields' list to add.", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
                Exit Sub
            End If
        End If

        ' Using disposes the editor once its result has been read.
        Using frm As New frmEditO2Field(gcd)
            frm.ShowDialog()
            If frm.DialogResult = DialogResult.OK Then
                LoadAvailableFields()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Deletes a column definition selected in either available grid, but only when the column is
    ''' unused everywhere checked and the user confirms.
    ''' </summary>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) _
    Handles cmdDelete.Click, cmdDeleteRT.Click
        Dim delGcd As mdlGridColumnDefinition

        Dim delGrdAvailable As ISOGrid

        If sender Is cmdDelete Then
            delGrdAvailable = grdO2Available
        Else
            delGrdAvailable = grdRTAvailable
        End If

        ' Deletion is refused in each of these cases: the column exists in GridColumnDefinitions,
        ' it is active in a saved O2 or RT relationship, or it sits in this form's unsaved
        ' assigned lists.
        If delGrdAvailable.Bookmark >= 0 Then
            delGcd = mdlGridColumnDefinition.GetGridColumnDefinition(CInt(_dtAvailableFields.DefaultView(delGrdAvailable.Bookmark).Row("GridColumnID")), True)
        Else
            modMsgBox.MsgBox("Select a field from the 'Available Fields' list to delete.", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
            Exit Sub
        End If

        ' check to see if this value has already been saved to the DB.  If it has then two cases must be considered
        ' RT only field: If it has already been saved in the DB as an RT or O2 field.
        ' O2 only field: If has already been saved in the DB as an O2 field.
        ' If there are any DB values already exist in the GridColumndefinitions let alone the O2 and RT selections
        ' then the field has been in production and can never be deleted. If the field has been activated and then 
        ' later deactivated in either the RT or O2 then  it cannot be deleted either.  This is per the Flowsheet spec.
        'December 11, 2015 Changed the logic because  the field could be assogned and unassigned and it would deleted
        ' which was totlally wrong.

        If GenericADO.DbInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM GridColumnDefinitions WHERE DBTableName = " & GenericADO.SQLStr(delGcd.DBTableName) & _
            " AND DBColumnName = " & GenericADO.SQLStr(delGcd.DBColumnname), Nothing, False)) <> 0 Then
            modMsgBox.MsgBox("This field has been used in production.  You cannot delete fields that have been used in production.", MsgBoxStyle.OkOnly, "Delete Not Allowed")
            Exit Sub
        End If

        If GenericADO.DbInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM O2RelationshipsDRAFT WHERE CurrentlyActive = 1 AND ColumnName = " & _
          GenericADO.SQLStr(delGcd.DBColumnname), Nothing, False)) <> 0 Then
            modMsgBox.MsgBox("This field is being used on delivery modes.  You cannot delete fields that are in use.", MsgBoxStyle.OkOnly, "Delete Not Allowed")
            Exit Sub
        End If

        If GenericADO.DbInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM RTRelationshipsDRAFT WHERE CurrentlyActive = 1 AND ColumnName = " & _
            GenericADO.SQLStr(delGcd.DBColumnname), Nothing, False)) <> 0 Then
            modMsgBox.MsgBox("This field is being used on delivery modes.  You cannot delete fields that are in use.", MsgBoxStyle.OkOnly, "Delete Not Allowed")
            Exit Sub
        End If

        ' The in-memory lists are checked too, since fields assigned on this screen are not in the
        ' relationship tables until saved.
        Dim daO2Rows As DataRow() = _dtO2AssignedFields.Select("DbColumnName = " & GenericADO.SQLStr(delGcd.DBColumnname))
        If daO2Rows.Count > 0 Then
            modMsgBox.MsgBox("This field is being used on delivery modes.  You cannot delete fields that are in use.", MsgBoxStyle.OkOnly, "Delete Not Allowed")
            Exit Sub
        End If

        Dim daRTrows As DataRow() = _dtRTAssignedFields.Select("DbColumnName = " & GenericADO.SQLStr(delGcd.DBColumnname))
        If daRTrows.Count > 0 Then
            modMsgBox.MsgBox("This field is being used on delivery modes.  You cannot delete fields that are in use.", MsgBoxStyle.OkOnly, "Delete Not Allowed")
            Exit Sub
        End If

        ' now ask for confirmation
        If modMsgBox.MsgBox("Are you sure you want to delete this field?", _
                MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then

            ' Remove the column descriptions from the DRAFT table
            ICLADO.ExecNonQuery("DELETE FROM NNMColumnDescriptionsDRAFT " & _
                "WHERE NNMTableName=" & GenericADO.SQLStr(delGcd.DBTableName) & _
                " AND NNMColumnName = " & GenericADO.SQLStr(delGcd.DBColumnname), "")

            ' Remove the column description from the Value Ranges
            ' There should only be a value range entry if its an option select value field in any case
            ICLADO.ExecNonQuery("DELETE FROM ValueRangesDRAFT " & _
                "WHERE RangeTableName=" & GenericADO.SQLStr(delGcd.DBTableName) & _
                " AND RangeColumnName = " & GenericADO.SQLStr(delGcd.DBColumnname), "")

            ' ok, remove it from the grid column definitions
            delGcd.Delete()

            ' Reloading drops the deleted definition from both available grids.
            LoadAvailableFields()
        End If
    End Sub
#End Region   ' Add, edit, delete available columns

#End Region  ' Methods =====================================================================================================================

End Class
End Namespace
