' A dialog for maintaining note comment groups: the user picks an outline topic, picks or creates
' a group for that topic, and builds the group's ordered comment list by dragging rows between two
' grids. Changing the outline reloads the group list and the pool of possible comments. Changing
' the group reloads the group's comment rows and the _mstComments entries, which the drop handlers
' edit. The mouse handlers record where a drag began and which grid it came from, and the drop
' handlers read that shared state. A drop adds a comment, reorders the group, or deletes a comment
' when it lands on the delete button.
Namespace NNM
Public Class frmGroupNoteComments
	Inherits frmNNMCfgBase

	''' <summary>
	''' Outline topic to preselect on load; empty leaves cmbOutline unset.
	''' </summary>
	Private _currentNoteLineType As String
	Private _doingForAll As Boolean
	''' <summary>
	''' Group to select the next time the group list loads; it is cleared after one use.
	''' </summary>
	Private _currentNoteCommentGroupID As Integer
	''' <summary>
	''' Detail entries of the group currently shown, rebuilt by each LoadGroupComments call so that
	''' reorders and inserts edit the same group the grid shows.
	''' </summary>
	Private _mstComments As mstNoteCommentGroupDetails

	''' <summary>
	''' An empty point means no drag is pending; the drop handlers do nothing while it is empty.
	''' </summary>
	Private _ptStartDrag As Point
	Private _dragRow As Integer
	''' <summary>
	''' Target row index in grdPatientNoteComments, set during DragOver; it equals the row count
	''' when the drop is below the last row.
	''' </summary>
	Private droppedOnRow As Integer = 0
	Private _dragFrom As String

	''' <summary>
	''' DoingForAll chooses both the permission ID and the scope of every query: shared rows
	''' (AllUsers &lt;&gt; 0) or rows owned by the current user.
	''' </summary>
	Sub New(ByVal DoingForAll As Boolean, ByVal noteLineType As String, ByVal commentGroupID As Integer)
		MyBase.New("")

		' This call is required by the  Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

		_doingForAll = DoingForAll
		_currentNoteLineType = noteLineType
		_currentNoteCommentGroupID = commentGroupID
		If DoingForAll Then
			PermissionID = "NoteCommentGroupsAll"
		Else
			PermissionID = "NoteCommentGroupsMe"
		End If
	End Sub

	Private Sub frmGroupNoteComments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' Below level 2 the user can only browse: editing buttons are disabled and the pool of
		' possible comments is hidden, so nothing can be dragged in.
		If SecurityLevel < 2 Then
			cmdMaintain.Enabled = False
			cmdDelete.Enabled = False
			cmdAdd.Enabled = False
			grdPossibleComments.Visible = False
		End If

		Me.Text &= " for " & CurrentUser.FullName

		Dim ds As DataTable = Nothing
		CreateAndFillDt("SELECT * FROM NoteLineCodes ORDER BY SortSeq, NoteLineDescription", ds)
		Dim dv As New DataView(ds)

		cmbOutline.ItemsValueMember = "NoteLineCodeID"
		cmbOutline.ItemsDisplayMember = "NoteLineDescription"
		cmbOutline.ItemsDataSource = dv

		cmbSelect.ItemsValueMember = "NoteCommentGroupID"
		cmbSelect.ItemsDisplayMember = "Description"

		If Not String.IsNullOrEmpty(_currentNoteLineType) Then
			' Setting the outline value reaches LoadCommentGroups through cmbOutline_ValueChanged.
			cmbOutline.Value = _currentNoteLineType
		End If

        LoadGroupComments()

	End Sub

	Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	Private Sub cmbOutline_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOutline.ValueChanged
		LoadCommentGroups()
	End Sub

	Private Sub LoadCommentGroups()
		Dim strSql As String = "SELECT * FROM NoteCommentGroups WHERE OutlineTopicID = " & GenericADO.SQLStr(cmbOutline.Value)
		If _doingForAll Then
			strSql &= " AND AllUsers <> 0"
		Else
			strSql &= " AND UserID = " & GenericADO.SQLStr(CurrentUser.MedicalStaffID)
		End If
		strSql &= " ORDER BY Description"

		Dim ds As DataTable = Nothing
		CreateAndFillDt(strSql, ds)
		Dim dv As New DataView(ds)

		cmbSelect.ItemsDataSource = dv
		' The remembered group is applied only once and then reset to 0, so later outline changes
		' do not force it again.
		If dv.Count > 0 AndAlso _currentNoteCommentGroupID > 0 Then
			cmbSelect.Value = _currentNoteCommentGroupID
			_currentNoteCommentGroupID = 0
		Else
			cmbSelect.Value = ""
		End If

		' The pool of possible comments follows the outline, so it is reloaded together with the
		' group list.
		LoadComments()
	End Sub

	Private Sub LoadComments()
		' The comment's CommentType is matched against the outline topic, so the pool only offers
		' comments for that topic.
		Dim strSql As String = "SELECT * FROM NoteComments WHERE CommentType = " & GenericADO.SQLStr(cmbOutline.Value)
		If _doingForAll Then
			strSql &= " AND AllUsers <> 0"
		Else
			strSql &= " AND UserID = " & GenericADO.SQLStr(CurrentUser.MedicalStaffID)
		End If
		strSql &= " ORDER BY SortSeq, Comment"

		Dim ds As DataTable = Nothing
		CreateAndFillDt(strSql, ds)

		grdPossibleComments.SetDataBinding(ds, "", True)
	End Sub

	Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
		If cmbOutline.ValueIsDbNull OrElse Trim(cmbOutline.Value) = "" Then
			Call MsgBox("An outline topic must be selected.", vbOKOnly, "Error Message")
			cmbOutline.Select()
			Exit Sub
		End If

		Dim OutLineTopic As String = cmbOutline.Value
		If Not cmbSelect.ValueIsDbNull AndAlso Trim(cmbSelect.Value) <> "" Then
			' Remembers the current group so that it is reselected if the new-group dialog is
			' cancelled.
			_currentNoteCommentGroupID = cmbSelect.Value
		End If
		' A group ID of 0 opens the maintenance dialog for a new group; on OK, its returned ID
		' becomes the group to select.
		Dim newGroup As New frmGroupNoteMaintain(_doingForAll, 0, OutLineTopic)
		If newGroup.ShowDialog = Windows.Forms.DialogResult.OK Then
			_currentNoteCommentGroupID = newGroup.NoteCommentGroupID
		End If
		newGroup.Dispose()

		LoadCommentGroups()
	End Sub

	Private Sub cmbSelect_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelect.ValueChanged
		LoadGroupComments()
	End Sub

	Private Sub LoadGroupComments()

		Dim grpID As Integer
		If Me.cmbSelect.ValueIsDbNull Then
			' With no group selected, -999 is used both in the query and as the group for
			' _mstComments.
			grpID = -999
		Else
			grpID = GenericADO.DbInt(cmbSelect.Value)
		End If

		Dim ds As DataTable = Nothing
		' The left join adds each comment's text to its detail row. Ordering by CommentSortOrder
		' makes grid row i correspond to sort position i+1, which DropReorderComments relies on.
		CreateAndFillDt("select * from NoteCommentGroupDetails left join NoteComments on NoteCommentGroupDetails.CommentID = NoteComments.MyKey " & _
						" where NoteCommentGroupID = " & grpID & " order by CommentSortOrder", ds)

		grdPatientNoteComments.SetDataBinding(ds, "", True)

		_mstComments = New mstNoteCommentGroupDetails(grpID)
		_mstComments.Fill()

	End Sub

	Private Sub cmdMaintain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMaintain.Click
		If cmbSelect.ValueIsDbNull OrElse Trim(DbStr(cmbSelect.Value)) = "" Then
			Call MsgBox("A note comment group must be selected.", vbOKOnly, "Error Message")
			cmbSelect.Select()
			Exit Sub
		End If
		If cmbOutline.ValueIsDbNull OrElse Trim(DbStr(cmbOutline.Value)) = "" Then
			Call MsgBox("An outline topic must be selected.", vbOKOnly, "Error Message")
			cmbOutline.Select()
			Exit Sub
		End If

		Dim OutLineTopic As String = cmbOutline.Value
		' After the dialog closes, LoadCommentGroups reselects this group, or the ID the dialog
		' returned on OK.
		_currentNoteCommentGroupID = cmbSelect.Value
		Dim newGroup As New frmGroupNoteMaintain(_doingForAll, _currentNoteCommentGroupID, OutLineTopic)
		If newGroup.ShowDialog = Windows.Forms.DialogResult.OK Then
			_currentNoteCommentGroupID = newGroup.NoteCommentGroupID
		End If
		newGroup.Dispose()

		LoadCommentGroups()
	End Sub

	Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
		Call ShowNNMHelp(Me, "Maintain_Note_Comment_Groups_Screen.htm")
	End Sub
#Region " Drag And Drop Code "
	Private Sub ResetDragDrop()
		_ptStartDrag = Point.Empty
		_dragRow = -1
		droppedOnRow = 0
		_dragFrom = ""
	End Sub
	''' <summary>
	''' A press is only recorded as a drag start if it lands on a cell; otherwise the start point
	''' stays empty.
	''' </summary>
	Private Sub grd_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
	Handles grdPatientNoteComments.MouseDown, grdPossibleComments.MouseDown

		Dim grd As ISOGrid = CType(sender, ISOGrid)
		_ptStartDrag = Point.Empty
		_dragRow = -1

		Dim r, c As Integer
		If grd.CellContaining(e.X, e.Y, r, c) Then
			_ptStartDrag = New Point(e.X, e.Y)
			_dragRow = r
		End If
	End Sub

	Private Sub ResetEvents(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPatientNoteComments.MouseEnter, _
	grdPossibleComments.MouseEnter, grdPatientNoteComments.MouseUp, grdPossibleComments.MouseUp

		ResetDragDrop()
	End Sub

	Private Sub grd_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
	Handles grdPatientNoteComments.MouseMove, grdPossibleComments.MouseMove
		Dim gridThatTriggered As ISOGrid = CType(sender, ISOGrid)
		If Not _ptStartDrag.IsEmpty Then
			' A zero-size rectangle inflated by 2 gives a 4x4 pixel box around the press point;
			' moving outside it starts the drag.
			Dim r As New Rectangle(_ptStartDrag, Size.Empty)
			r.Inflate(2, 2)
			If Not r.Contains(e.X, e.Y) Then
				gridThatTriggered.Row = _dragRow
				' The row is taken from the DefaultView, so _dragRow indexes the grid's displayed
				' order, and the DataRow itself is the drag payload.
				Dim dr As DataRow = DirectCast(gridThatTriggered.DataSource, DataTable).DefaultView.Item(_dragRow).Row
				' The source grid's name is what the drop handlers use to choose between adding,
				' reordering and deleting.
				_dragFrom = gridThatTriggered.Name
				gridThatTriggered.DoDragDrop(dr, DragDropEffects.Copy)
			End If
		End If
	End Sub

#Region " Drop In Note Comments "
	Private Sub grdPatientNoteComments_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdPatientNoteComments.DragEnter
		e.Effect = DragDropEffects.Copy
	End Sub

	Private Sub grdPatientNoteComments_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdPatientNoteComments.DragOver
		If _ptStartDrag <> Point.Empty Then
			Dim clientPT As Point = Me.grdPatientNoteComments.PointToClient(New Point(e.X, e.Y))
			' A point over no row maps to 0 if it lies within 30 client pixels of the grid's top,
			' and otherwise to the row count, meaning after the last row.
			droppedOnRow = grdPatientNoteComments.RowContaining(clientPT.Y)
			If droppedOnRow = -1 Then
				If clientPT.Y < 30 Then
					droppedOnRow = 0
				Else
					droppedOnRow = DirectCast(grdPatientNoteComments.DataSource, DataTable).Rows.Count
				End If
			End If
		End If

	End Sub

	Private Sub grdPatientNoteComments_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdPatientNoteComments.DragDrop

		If _ptStartDrag <> Point.Empty Then
			Dim sourceRow As DataRow = CType(e.Data.GetData(GetType(DataRow)), DataRow)

			Select Case _dragFrom
				Case "grdPossibleComments"
					' A drag from the pool adds a comment, which needs a selected group to attach
					' to.
					If Me.cmbSelect.ValueIsDbNull OrElse Trim(DbStr(cmbSelect.Value)) = "" Then
						MsgBox("You must select or create a group before you drag up comments.", , "Error")
						Exit Sub
					End If
					AddDroppedComment(sourceRow("MyKey"))

				Case "grdPatientNoteComments"
					' Reordering is only allowed at security level 2 or above; otherwise the drop
					' is ignored.
					If SecurityLevel < 2 Then
						Exit Select
					End If
					' A drop below the last row is turned into a drop on the last row. For
					' example, with 4 rows, 4 becomes 3.
					If DirectCast(grdPatientNoteComments.DataSource, DataTable).Rows.Count = droppedOnRow Then
						droppedOnRow -= 1
					End If

					' All renumbered entries are committed together after DropReorderComments
					' returns.
					Dim trans As IDbTransaction = CnBeginTransaction()
					Dim newRow As Integer = DropReorderComments(trans, sourceRow)
					trans.Commit()
					LoadGroupComments()
					' The returned sort order is 1-based, so subtracting 1 gives the grid row. If
					' that falls past the end, as when a row is dropped on itself and max+1 comes
					' back, the drop row is used instead.
					newRow -= 1
					If newRow >= DirectCast(grdPatientNoteComments.DataSource, DataTable).Rows.Count Then
						newRow = droppedOnRow
					End If
					grdPatientNoteComments.Row = newRow
			End Select
		End If
		ResetDragDrop()
	End Sub

	''' <summary>
	''' Renumbers CommentSortOrder for every row as 1-based positions and returns the sort order the
	''' moved or new comment should take. With no source row, SrcRow is Rows.Count, so the call
	''' opens a gap for an insert. For example, with 3 rows and a drop on row 1, the rows become 1,
	''' 3 and 4, and 2 is returned. A drop below the last row makes SrcRow equal droppedOnRow, so
	''' nothing is renumbered and one past the highest sort order (at least Count + 1) is returned.
	''' </summary>
	Private Function DropReorderComments(ByVal trans As IDbTransaction, Optional ByVal drSrcRow As DataRow = Nothing) As Integer
		Dim retRow As Integer

		Dim sortField As String = "CommentSortOrder"
		Dim movingUpFromLater As Boolean = False

		Dim adp As DataTable = DirectCast(grdPatientNoteComments.DataSource, DataTable)
		Dim SrcRow As Integer = adp.Rows.Count
		If drSrcRow IsNot Nothing Then
			' Finds the dragged row's position in the displayed order; if it is not found, SrcRow
			' stays at Rows.Count, as for an insert.
			For i As Integer = 0 To adp.DefaultView.Count - 1
				If adp.DefaultView.Item(i).Row Is drSrcRow Then
					SrcRow = i
				End If
			Next
		End If
		If SrcRow = droppedOnRow Then
			retRow = adp.Rows.Count
			For Each dr As DataRow In adp.Rows
				retRow = Math.Max(retRow, DbInt(dr(sortField)))
			Next
			retRow += 1
		Else
			If adp.Rows.Count = 0 Then
				retRow = 1
			Else
				Dim dropOnSort As Integer = droppedOnRow + 1

				' Example: with 4 rows, dragging row 0 onto row 2 gives dropOnSort 3. Rows 1 and 2
				' take i (1 and 2), row 3 keeps 4, and the moved row gets 3.
				If SrcRow < droppedOnRow Then
					movingUpFromLater = True
				End If

				Dim dv As DataView = adp.DefaultView

				For i As Integer = 0 To dv.Count - 1
					Dim noteCmntGrpDtlID As Integer = DbInt(adp.DefaultView.Item(i)("NoteCommentGroupDetailID"))
					Dim mdl As mdlNoteCommentGroupDetails = _mstComments.FindEntry("NoteCommentGroupDetailID = " & noteCmntGrpDtlID, "")

					If i = SrcRow Then
						mdl(sortField) = dropOnSort
					Else
						If movingUpFromLater Then
							If i < SrcRow OrElse i > droppedOnRow Then
								mdl(sortField) = i + 1
							Else
								mdl(sortField) = i
							End If
						Else
							'moving comment from higher number to lower
							If i < droppedOnRow OrElse i > SrcRow Then
								mdl(sortField) = i + 1
							Else
								mdl(sortField) = i + 2
							End If
						End If
					End If

					mdl.Commit()
				Next
				retRow = dropOnSort
			End If
		End If
		Return retRow
	End Function

	Private Sub AddDroppedComment(ByVal CommentID As Object)
		' A group may hold at most 89 entries before this add, so it never grows past 90.
		If _mstComments.Count > 89 Then
			MsgBox("Number of comments for a group must be less than 90.", vbOKOnly, "Error Message")
			Exit Sub
		End If

		Dim Trans As IDbTransaction = CnBeginTransaction()
		' With no source row, existing entries are renumbered to leave a gap at the drop position,
		' and the gap's sort order is used for the new entry.
		Dim newSortVal As Integer = DropReorderComments(Trans)

		Dim mdlCmnt As mdlNoteCommentGroupDetails = _mstComments.NewEntry

		mdlCmnt("NoteCommentGroupID") = DbInt(cmbSelect.Value)
		mdlCmnt("CommentID") = CommentID
		mdlCmnt("CommentSortOrder") = newSortVal

		mdlCmnt.Commit()

		Trans.Commit()

		LoadGroupComments()
		' The new comment sits at the row it was dropped on.
		grdPatientNoteComments.Row = droppedOnRow

	End Sub

	Private Sub cmdDelete_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmdDelete.DragEnter
		' Only rows dragged out of the group grid can be dropped on the delete button.
		If _dragFrom = "grdPatientNoteComments" Then
			e.Effect = DragDropEffects.Copy
		Else
			e.Effect = DragDropEffects.None
		End If

	End Sub

	Private Sub cmdDelete_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmdDelete.DragDrop
		If _dragFrom <> "grdPatientNoteComments" Then
			ResetDragDrop()
            Return
        End If

		Dim dr As DataRow = CType(e.Data.GetData(GetType(DataRow)), DataRow)
		' Nothing is deleted unless the user confirms; either way the drag state is cleared before
		' returning.
		If MsgBox("Are you sure you want to delete the " & GenericADO.DbStr(dr("Comment")) & " from the comment group?", vbYesNo, "Delete Confirmation") = vbNo Then
			ResetDragDrop()
            Return
        End If

		Dim ID As Integer = GenericADO.DbInt(dr("NoteCommentGroupDetailID"))
		' Deletes the detail row by its own ID, so the comment itself stays in the pool.
		ICLADO.ExecNonQuery("DELETE FROM NoteCommentGroupDetails WHERE NoteCommentGroupDetailID = " & ID, "")

		LoadGroupComments()
		ResetDragDrop()
    End Sub


#End Region
#End Region

End Class
End Namespace
