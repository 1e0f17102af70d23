' Lets a user pick and order the fields of the quick admit draft configuration, then save the
' draft, compare it with production, or promote it to production. Two DataTables back the grids.
' Available fields come from FieldDefinitions minus disallowed ones, sorted by Description.
' Assigned fields come from the draft's selected fields and are ordered by an integer SortOrder
' column, which the add, remove, move and drag-drop handlers rewrite so the view order is the
' order that gets saved. Drag state is shared between the mouse and drag handlers through form
' fields that MouseDown sets and ResetDragDrop clears. Saving joins the assigned FieldNames in
' view order into the draft's SelectedFields, validates the draft and then saves it.
Option Strict On
Option Explicit On

Imports C1.Win.C1TrueDBGrid


Namespace NNM.QuickAdmit
Public Class frmNMMQuickAdmitSetup


    ''' <summary>True if any rows were deleted</summary>
    Private _didDelete As Boolean = False

    ''' <summary>Datatable which holds available fields data</summary>
    Private _dtAvailableFields As DataTable
    ''' <summary>Datatable which holds assigned fields data</summary>
    Private _dtAssignedFields As DataTable

    Private _ToolTip As New ToolTip()
    Private _ptStartDrag As Point
    Private _dragRow As Integer

    ''' <summary>
    ''' Zero-based grid row where a drop will land, set by grdAssigned_DragOver; it can equal the
    ''' row count, meaning a drop past the last row.
    ''' </summary>
    Private droppedOnRow As Integer = 0
    ''' <summary>
    ''' Records which grid started the drag ("grdAvailable" or "grdAssigned"); grdAssigned_DragDrop
    ''' compares it case-insensitively to choose between inserting a new field and reordering an
    ''' existing one.
    ''' </summary>
    Private _dragFrom As String

    ''' <summary>
    ''' Feature locking is switched on here; SaveDraft later checks that this form, by its Name,
    ''' still holds the lock before writing anything.
    ''' </summary>
    Public Sub New()
        MyBase.New("frmQuickAdmitSetup")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        SupportsFeatureLock = True
    End Sub

    ''' <summary>
    ''' The Clear and InvalidateListsCache calls run before the two fill methods, which read
    ''' FieldDefinitions and the draft config. Only grdAssigned accepts drops, so fields can be
    ''' dragged into it or within it, but not back to the available list.
    ''' </summary>
    Private Sub frmNMMQuickAdmitSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FieldDefinitions.InvalidateListsCache()
        QuickAdmitConfig.Clear()
        QuickAdmitConfigDraft.Clear()

        Fill_AvailableFields()
        Fill_AssignedFields()

        grdAssigned.AllowDrag = True
        grdAvailable.AllowDrag = True
        grdAssigned.AllowDrop = True
    End Sub

    ''' <summary>
    ''' Rebuilt from scratch on each call; the grid binds to the DefaultView, so grid row indexes
    ''' follow Description order, not table order.
    ''' </summary>
    Private Sub Fill_AvailableFields()
        _dtAvailableFields = New DataTable

        _dtAvailableFields.Columns.Add("Description")
        _dtAvailableFields.Columns.Add("FieldName")

        For Each field As FieldDef In FieldDefinitions.Items
            If field.IsDisallowed = False Then
                _dtAvailableFields.Rows.Add(field.Description, field.FieldName)
            End If
        Next

        _dtAvailableFields.DefaultView.Sort = "Description"

        grdAvailable.SetDataBinding(_dtAvailableFields.DefaultView, "", True)
    End Sub

    ''' <summary>
    ''' Rows get SortOrder 1, 2, 3... in the order the draft lists them; names with no matching
    ''' FieldDef are skipped without leaving a gap in the numbering.
    ''' </summary>
    Private Sub Fill_AssignedFields()
        _dtAssignedFields = New DataTable()
        _dtAssignedFields.Columns.Add("Description")
        _dtAssignedFields.Columns.Add("FieldName")
        _dtAssignedFields.Columns.Add("SortOrder", GetType(Integer))

        For Each _field As String In QuickAdmitConfigDraft.SelectedFieldsAsArray
            Dim field As FieldDef = FieldDefinitions.ItemByFieldName(_field)
            If field IsNot Nothing Then
                _dtAssignedFields.Rows.Add(field.Description, field.FieldName, _dtAssignedFields.Rows.Count + 1)
            End If
        Next

        _dtAssignedFields.DefaultView.Sort = "SortOrder"

        grdAssigned.SetDataBinding(_dtAssignedFields.DefaultView, "", True)
        ' Accepting changes after loading leaves the loaded rows Unchanged, so only later adds and
        ' edits leave rows in an Added or Modified state for the change checks in the compare and
        ' promote handlers.
        _dtAssignedFields.AcceptChanges()
    End Sub

    ''' <summary>Event procedure which adds selected field from 'Available Fields' to 'Included Fields'</summary>
    Private Sub AddField(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddField.Click, grdAvailable.MouseDoubleClick
        Dim sFieldName As String
        Dim sDescription As String
        'Use a DataView row to retrieve the current row because different rows
        'in an unbound grid all share a single DataRowView
        If grdAvailable.Row >= 0 Then
            ' grdAvailable.Row is an index into the sorted view, so the row is read through
            ' DefaultView and not through _dtAvailableFields.Rows.
            sFieldName = CStr(_dtAvailableFields.DefaultView(grdAvailable.Row).Row.Item("FieldName"))
            sDescription = CStr(_dtAvailableFields.DefaultView(grdAvailable.Row).Row.Item("Description"))
        Else
            MsgBox("Select a field from the 'Available Fields' list to add.", , "Neonatal Notes Manager")
            Exit Sub
        End If

        'Is this field already in the 'Included Fields' list?
        If _dtAssignedFields.Select("FieldName = " & SQLStr(sFieldName)).Count > 0 Then
            MsgBox("This field cannot be added more than once.", , "Neonatal Notes Manager")
        Else
            ' The new row takes SortOrder count+1, placing it after the existing rows when their
            ' orders run 1 to n. With 3 assigned rows it gets 4, and selecting row index 3 moves
            ' the cursor to it.
            _dtAssignedFields.Rows.Add(sDescription, sFieldName, _dtAssignedFields.Rows.Count + 1)
            grdAssigned.Row = _dtAssignedFields.Rows.Count - 1
        End If
    End Sub

    ''' <summary>Event procedure which deletes selected field from 'Included Fields'</summary>
    Private Sub cmdRemoveField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveField.Click
        If grdAssigned.Row < 0 Then
            MsgBox("Select a field from the 'Included Fields' list to remove.", , "Neonatal Notes Manager")
            Exit Sub
        End If

        'Use a DataView row to retrieve the current row because different rows
        'in an unbound grid all share a single DataRowView
        Dim dr As DataRow = _dtAssignedFields.DefaultView.Item(grdAssigned.Row).Row

        ' Required fields are blocked here, so the saved list keeps every field whose FieldDef is
        ' marked required.
        Dim field As FieldDef = FieldDefinitions.ItemByFieldName(DbStr(dr("FieldName")))
        If field.IsRequired Then
            MsgBox(DbStr(dr("Description")) & " is a required field and can not be removed.", MsgBoxStyle.OkOnly, "Error Message")
        Else

            ' Delete detaches a row that was Added since the last AcceptChanges, but only marks a
            ' loaded row as Deleted. The Remove call takes that row out of the table as well.
            ' Because deleted rows then leave no trace in Rows, _didDelete is what tells the
            ' compare and promote handlers that a deletion happened.
            dr.Delete()
            If dr.RowState <> DataRowState.Detached Then
                _dtAssignedFields.Rows.Remove(dr)
            End If

            'Sort order handler
            Dim dv As DataView = _dtAssignedFields.DefaultView
            ' Renumbers the remaining rows in view order to close the gap. For example, orders
            ' 1,2,3,4 with 2 removed become 1,2,3.
            For i As Integer = 0 To dv.Count - 1
                Dim drsort As DataRow = dv.Item(i).Row
                drsort("SortOrder") = i + 1
            Next

            _didDelete = True
        End If
    End Sub

    ''' <summary>Event procedure which moves fields 'up' or 'down' in 'Include Fields'</summary>
    Private Sub MoveField(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMoveUp.Click, cmdMoveDown.Click

        If grdAssigned.Row < 0 Then
            MsgBox("Select a field from the 'Included Fields' list to move.", , "Neonatal Notes Manager")
            Exit Sub
        End If

        Dim bIsUp As Boolean
        If sender Is cmdMoveUp Then
            bIsUp = True
        Else
            bIsUp = False
        End If

        'Ignore the click if the row is already at the top or bottom
        If (bIsUp And grdAssigned.Row = 0) = False AndAlso (bIsUp = False And grdAssigned.Row = _dtAssignedFields.DefaultView.Count - 1) = False Then
            Dim drMove As DataRow = CType(grdAssigned.DataSource, DataView).Item(grdAssigned.Row).Row

            'Determine index of row we want to swap
            Dim iSwap As Integer
            If bIsUp Then
                iSwap = grdAssigned.Row - 1
            Else
                iSwap = grdAssigned.Row + 1
            End If

            Dim drSwap As DataRow = CType(grdAssigned.DataSource, DataView).Item(iSwap).Row

            'Change SortOrder column values to reflect 'move'
            Dim iSortOrder As Integer = DbInt(drSwap("SortOrder"))
            drSwap("SortOrder") = drMove("SortOrder")
            drMove("SortOrder") = iSortOrder

            'Set current row to be previously 'swapped' row
            grdAssigned.Row = iSwap
        End If
    End Sub

    ''' <summary>Event procedure which saves changes and replaces current setup.</summary>
    Private Sub cmdSaveAndClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveAndClose.Click
        If SaveDraft() = True Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns False on a lost lock, a failed validation or a concurrency conflict. In the
    ''' lost-lock and conflict cases the form is also closed. Exit Function leaves the default False
    ''' as the result.
    ''' </summary>
    Private Function SaveDraft() As Boolean
        If Not FeatureLocks.EnsureIStillHaveLock(Me.Name) Then
            MsgBox("You have lost your lock on the Quick Admit Setup feature (most likely because a system administrator overrode your lock)." & vbNewLine & vbNewLine & _
                    "Your changes cannot be saved.  In order to save please log out and try again.", , "Error")
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Function
        End If


        'Create semi-colon delimited string of FieldNames from 'IncludeField'
        'in the column specified by 'sortorder' to set it

        Dim selectedFields As String = Nothing
        ' ToTable copies the view's rows in view order, so the joined list follows SortOrder and
        ' not the table's insertion order.
        For Each r As DataRow In _dtAssignedFields.DefaultView.ToTable().Rows
            selectedFields = CCM(selectedFields, DbStr(r.Item("FieldName")), ";")
        Next
        QuickAdmitConfigDraft.SelectedFields = selectedFields

        'Validate the data before saving
        Dim sError As String = ""
        If QuickAdmitConfigDraft.Validate(sError) = False Then
            sError = sError & vbNewLine & vbNewLine & "Please correct this issue and try your save again."
            MsgBox(sError, , "Error Message")
            Return False
        End If

        'Then save
        Try
            ' Update stamps are written and Save is called only when the draft reports changes, so
            ' an unchanged draft is not rewritten.
            If QuickAdmitConfigDraft.HasChanges = True Then
                'Add updatedby and updateon details
                QuickAdmitConfigDraft.UpdatedBy = NNMGlobals.CurrentUser.MedicalStaffID
                QuickAdmitConfigDraft.UpdatedOn = ICLADO.SQLServerDateTime()
                QuickAdmitConfigDraft.Save()
            End If
        Catch ex As DBConcurrencyException
            MsgBox("While you were editing information, another user changed the same data. Your data cannot be saved, " & _
                   "since this would cause the other user's changes to be lost." & vbNewLine & vbNewLine & _
                   "Clicking OK will close this screen. You may need to re-enter your changes.", MsgBoxStyle.OkOnly, "Error Message")
            ' The conflicting draft state is cleared so that the next opening of the form starts
            ' from a fresh load.
            QuickAdmitConfigDraft.Clear()
            Me.Close()
            Return False
        End Try

        ' After a successful save, the rows are accepted and the delete flag is reset, so the
        ' compare and promote handlers see no pending edits.
        _dtAssignedFields.AcceptChanges()
        _didDelete = False

        Return True
    End Function

    ''' <summary>Event Procedure which closes the Quick Admit Setup Screen</summary>
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>Help Button Click Event</summary>
    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Quick_Admit_Setup_Screen.htm")
    End Sub

    ''' <summary>
    ''' Point.Empty in _ptStartDrag means no drag is pending; the drag handlers test for it before
    ''' acting.
    ''' </summary>
    Private Sub ResetDragDrop()
        _ptStartDrag = Point.Empty
        _dragRow = -1
        droppedOnRow = 0
        _dragFrom = ""
    End Sub

    Private Sub grdAvailable_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdAvailable.MouseDown
        Dim colIndex, rowIndex As Integer

        ' A press outside any cell clears the drag state, so moving the mouse afterwards starts no
        ' drag.
        _ptStartDrag = Point.Empty
        _dragRow = -1

        If grdAvailable.CellContaining(e.X, e.Y, rowIndex, colIndex) Then
            _ptStartDrag = New Point(e.X, e.Y)
            _dragRow = rowIndex
        End If
    End Sub

    ''' <summary>
    ''' MouseUp ends a press that never became a drag. MouseEnter clears any state left over from an
    ''' earlier press.
    ''' </summary>
    Private Sub ResetEvents(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAvailable.MouseUp, grdAssigned.MouseUp, grdAvailable.MouseEnter, grdAssigned.MouseEnter
        ResetDragDrop()
    End Sub

    Private Sub grdAvailable_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdAvailable.MouseMove
        If _ptStartDrag.IsEmpty = False Then
            ' Inflating the zero-size rectangle by 2 gives a 4x4 box around the press point. A
            ' press at (100,50) covers x 98 to 101, so the drag begins once the pointer reaches x
            ' 102 or leaves the box in any direction.
            Dim rcDragFrom As Rectangle = New Rectangle(_ptStartDrag, Size.Empty)
            rcDragFrom.Inflate(2, 2)
            If rcDragFrom.Contains(e.X, e.Y) = False Then
                ' The grid's current row is set to the pressed row because grdAssigned_DragDrop
                ' reads the dragged field from grdAvailable.Row, not from the drag data.
                grdAvailable.Row = _dragRow
                Dim drv As DataRow = _dtAvailableFields.DefaultView.Item(_dragRow).Row
                _dragFrom = "grdAvailable"
                grdAvailable.DoDragDrop(drv, DragDropEffects.Copy)
            End If
        End If
    End Sub

    Private Sub grdAssigned_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdAssigned.MouseDown
        Dim colIndex, rowIndex As Integer

        _ptStartDrag = Point.Empty
        _dragRow = -1

        If grdAssigned.CellContaining(e.X, e.Y, rowIndex, colIndex) Then
            _ptStartDrag = New Point(e.X, e.Y)
            _dragRow = rowIndex
        End If
    End Sub

    Private Sub grdAssigned_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdAssigned.MouseMove
        If _ptStartDrag.IsEmpty = False Then
            Dim rcDragFrom As Rectangle = New Rectangle(_ptStartDrag, Size.Empty)
            rcDragFrom.Inflate(2, 2)
            If rcDragFrom.Contains(e.X, e.Y) = False Then
                grdAssigned.Row = _dragRow
                ' A DataRowView is passed here because grdAssigned_DragDrop fetches the payload as
                ' GetType(DataRowView) and edits its SortOrder.
                Dim drv As DataRowView = CType(grdAssigned.DataSource, DataView).Item(_dragRow)
                _dragFrom = "grdAssigned"
                grdAssigned.DoDragDrop(drv, DragDropEffects.Copy)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any drag over this grid is shown as a copy; whether the drop acts depends on the drag state
    ''' checked in DragDrop.
    ''' </summary>
    Private Sub grdAssigned_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdAssigned.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub grdAssigned_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdAssigned.DragOver
        Dim rowIndex As Integer
        'Ignore if no drag was started from one of the grids
        If _ptStartDrag <> Point.Empty Then
            Dim pointTo As Point = grdAssigned.PointToClient(New Point(e.X, e.Y))
            ' RowContaining returns -1 off the rows. A point near the top then maps to row 0, and
            ' anything lower maps to the row count, which is one past the last index.
            rowIndex = grdAssigned.RowContaining(pointTo.Y)
            If rowIndex = -1 Then
                If pointTo.Y < 30 Then
                    droppedOnRow = 0
                Else
                    droppedOnRow = _dtAssignedFields.Rows.Count
                End If
            Else
                droppedOnRow = rowIndex
            End If
        End If
    End Sub

    Private Sub grdAssigned_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdAssigned.DragDrop
        Dim droppedOnSortOrder As Integer
        Dim fieldName As String, dr As DataRow

        'Ignore if no drag was started from one of the grids
        If _ptStartDrag <> Point.Empty Then

            ' Example: a drop on grid row 1 becomes SortOrder 2.
            droppedOnSortOrder = droppedOnRow + 1 'our sort order is not starting with 0 but 1. Whiel the browse gridin the grid starts with 0

            If _dragFrom.ToLower = "grdavailable" Then
                fieldName = CStr(_dtAvailableFields.DefaultView.Item(grdAvailable.Row).Row.Item("FieldName"))

                'Is this field already in the 'Included Fields' list?
                If _dtAssignedFields.Select("FieldName = " & SQLStr(fieldName)).Count > 0 Then
                    MsgBox("This field cannot be added more than once.", , "Neonatal Notes Manager")
                    ResetDragDrop()
                    Exit Sub
                End If

                'Rearrange existing records
                For Each drExisting As DataRow In _dtAssignedFields.Rows
                    If DbInt(drExisting.Item("SortOrder")) >= droppedOnSortOrder Then
                        drExisting.Item("SortOrder") = DbInt(drExisting.Item("SortOrder")) + 1
                    End If
                Next

                'Insert new record in order
                dr = _dtAssignedFields.NewRow()
                dr.Item("FieldName") = fieldName
                dr.Item("SortOrder") = droppedOnSortOrder

                'set the description for the new added field
                dr.Item("Description") = CStr(_dtAvailableFields.DefaultView.Item(grdAvailable.Row).Row.Item("Description"))
                _dtAssignedFields.Rows.Add(dr)

            End If

            If _dragFrom.ToLower = "grdassigned" Then
                Dim currentDrv As System.Data.DataRowView = CType(e.Data.GetData(GetType(DataRowView)), DataRowView)

                ' A drop past the last row moves the dragged row to the last position.
                If droppedOnSortOrder > _dtAssignedFields.Rows.Count Then
                    droppedOnSortOrder = _dtAssignedFields.Rows.Count
                End If

                Dim oldSortOrder As Integer = DbInt(currentDrv("SortOrder"))

                ' Moving down shifts the rows between the old and new positions up by one. Moving
                ' order 1 to order 3 turns 2 and 3 into 1 and 2. Moving up does the reverse: order
                ' 3 to order 1 turns 1 and 2 into 2 and 3. In both cases the dragged row then
                ' takes the target order.
                If oldSortOrder < droppedOnSortOrder Then
                    For Each drExisting As DataRow In _dtAssignedFields.Rows
                        If DbInt(drExisting.Item("SortOrder")) <= droppedOnSortOrder AndAlso DbInt(drExisting.Item("SortOrder")) > oldSortOrder Then
                            drExisting.Item("SortOrder") = DbInt(drExisting.Item("SortOrder")) - 1
                        End If
                    Next
                    currentDrv("SortOrder") = droppedOnSortOrder

                Else
                    For Each drExisting As DataRow In _dtAssignedFields.Rows
                        If DbInt(drExisting.Item("SortOrder")) >= droppedOnSortOrder AndAlso DbInt(drExisting.Item("SortOrder")) < oldSortOrder Then
                            drExisting.Item("SortOrder") = DbInt(drExisting.Item("SortOrder")) + 1
                        End If
                    Next
                    currentDrv("SortOrder") = droppedOnSortOrder

                End If

                ' EndEdit commits the SortOrder change made through the DataRowView so the view
                ' re-sorts.
                currentDrv.EndEdit()

            End If

            ResetDragDrop()
            ' Because the view is sorted by SortOrder, index SortOrder-1 selects the dropped row
            ' when the orders run 1 to n.
            grdAssigned.Row = droppedOnSortOrder - 1
        End If
    End Sub

    Private Sub cmdCompareToProduction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCompareToProduction.Click
        ' A deletion counts as a change even though removed rows are no longer in Rows.
        Dim changesFound As Boolean = _didDelete
        For Each r As DataRow In _dtAssignedFields.Rows
            If RowHasChanges(r, Nothing) = True Then
                changesFound = True
                Exit For
            End If
        Next

        ' OrElse opens the comparison directly when nothing changed. Otherwise the user is asked,
        ' and SaveDraft runs only after a Yes; the dialog opens only if that save succeeds.
        If changesFound = False OrElse (MsgBox("You must save draft before continuing. Do you want to save draft and continue?", MsgBoxStyle.YesNo, "Warning Message") = MsgBoxResult.Yes AndAlso SaveDraft() = True) Then
            Using frmSetupCompare As New frmSetupCompare(True)
                frmSetupCompare.ShowDialog()
            End Using
        End If
    End Sub

    Private Sub cmdPromoteToProduction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPromoteToProduction.Click
        Dim changesFound As Boolean = _didDelete
        For Each r As DataRow In _dtAssignedFields.Rows
            If RowHasChanges(r, Nothing) = True Then
                changesFound = True
                Exit For
            End If
        Next

        ' The same save-first gate as the compare handler applies, and the comparison dialog's
        ' result decides whether promotion goes ahead.
        If changesFound = False OrElse (MsgBox("You must save draft before continuing. Do you want to save draft and continue?", MsgBoxStyle.YesNo, "Warning Message") = MsgBoxResult.Yes AndAlso SaveDraft() = True) Then
            Dim compareResult As DialogResult
            Using frmSetupCompare As New frmSetupCompare(False)
                compareResult = frmSetupCompare.ShowDialog()
            End Using
            If compareResult = System.Windows.Forms.DialogResult.OK Then

                'Save our changes to the production config
                QuickAdmitConfig.SelectedFields = QuickAdmitConfigDraft.SelectedFields

                'Validate the data before saving
                Dim sError As String = ""
                If QuickAdmitConfig.Validate(sError) = False Then
                    MsgBox(sError, , "Error Message")
                    Exit Sub
                End If

                'Then save
                Try
                    If QuickAdmitConfig.HasChanges = True Then
                        QuickAdmitConfig.UpdatedBy = NNMGlobals.CurrentUser.MedicalStaffID
                        QuickAdmitConfig.UpdatedOn = ICLADO.SQLServerDateTime()
                        QuickAdmitConfig.Save()
                    End If
                Catch ex As DBConcurrencyException
                    MsgBox("While you were editing information, another user changed the same data. Your data cannot be saved, " & _
                           "since this would cause the other user's changes to be lost." & vbNewLine & vbNewLine & _
                           "Clicking OK will close this screen. You may need to re-enter your changes.", MsgBoxStyle.OkOnly, "Error Message")
                    QuickAdmitConfigDraft.Clear()
                    QuickAdmitConfig.Clear()
                    Me.Close()
                End Try
                Me.Close()
            End If
        End If


    End Sub
End Class
End Namespace
