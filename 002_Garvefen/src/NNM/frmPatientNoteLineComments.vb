' Implements a dialog for editing the comments on a single patient note line. Rows are dragged
' from the selectable-comment, comment-group, infant-problem and note-comment grids. The
' constructor loads the note line row, and Load fills all four grids. Drops onto the note-comment
' grid renumber the existing comments through DropReorderComments before AddDroppedComment inserts
' the new one. Inline edits are copied from the grid's table into the mstPatientNoteLineComments
' entries when the row changes, focus leaves or the form closes. A line whose NoteLineCodeID is
' "PLAN" switches the ordering column and widens the query to the note's plan-flagged comments.
Imports C1.Win.C1TrueDBGrid
Imports System.ComponentModel

Imports Garvefen.ICLADO

Namespace NNM
Public Class frmPatientNoteLineComments

    ''' <summary>
    ''' The note line row read in the constructor; its NoteLineCodeID decides plan mode and the
    ''' comment type used for selectable comments and groups.
    ''' </summary>
    Private _drNoteLine As DataRow
    ''' <summary>
    ''' Model set for the comments shown in grdPatientNoteComments, rebuilt on each
    ''' RefreshNoteComments; entries are found by PatientNoteLineCommentID to apply renumbering and
    ''' edits.
    ''' </summary>
    Private _mstComments As mstPatientNoteLineComments
    ''' <summary>
    ''' Model set for the selectable comments of this line type, rebuilt on each
    ''' RefreshPossibleComments; new selectable comments are created through it.
    ''' </summary>
    Private _mstPossibleComments As mstNoteComments
    Private CurrentPatientNoteLineID As Integer
    Private CurrentPatientNoteID As Integer
    ''' <summary>
    ''' Passed on to the infant diagnoses dialog opened from cmdInfantProblems.
    ''' </summary>
    Private WorkingDateTime As DateTime
    ''' <summary>
    ''' Comment groups bound to grdNoteGroups; cmdMaintainComment indexes it by the grid's current
    ''' row, so it must be refilled whenever the grid is rebound.
    ''' </summary>
    Private _dtCommentGroups As DataTable = Nothing
    Private CurrentNoteLineType As String

    ''' <summary>
    ''' True when the line's code is "PLAN"; such lines order comments by PlanSectionCommentNumber
    ''' and also show plan-flagged comments from other lines of the same note.
    ''' </summary>
    Private ReadOnly Property IsPlan() As Boolean
        Get
            Return CurrentNoteLineType = "PLAN"
        End Get
    End Property

    Public Sub New(ByVal Infant As NNMInfant, ByVal PatientNoteLineID As Integer, ByVal WorkingDateTime As DateTime)
        ' The base form receives the infant and the "PatientNotes" privilege area; Infant is used
        ' throughout for patient, admission and org filters.
        MyBase.New(Infant, "PatientNotes")

        InitializeComponent()
        CurrentPatientNoteLineID = PatientNoteLineID

        Dim dt As DataTable = Nothing
        ' The row is matched on ID, OrgID and the infant's active AdmitID, and the first result is
        ' taken, so the line must belong to the current admission.
        CreateAndFillDt("SELECT * FROM PatientNoteLines WHERE PatientNoteLineID = " & PatientNoteLineID _
                                   & " AND OrgID = " & SQLStr(Infant.OrgID) & " AND AdmitID = " & Infant.ActiveAdmission.AdmitID, dt, Nothing)
        _drNoteLine = dt.Rows(0)

        CurrentPatientNoteID = DbInt(_drNoteLine.Item("PatientNoteID"))
        Me.WorkingDateTime = WorkingDateTime
        ' Captured here because the Load handlers and every refresh depend on it to choose plan or
        ' normal behaviour.
        CurrentNoteLineType = DbStr(_drNoteLine.Item("NoteLineCodeID"))
    End Sub

    Private Sub frmPatientNoteLineComments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All four grids are filled before the privilege check, so users below full access still
        ' see the note comments, while the source grids are hidden.
        RefreshPossibleComments()
        RefreshNoteComments()
        RefreshCommentGroups()
        RefreshInfantProblems()
        'Make some controls invisible for read only users
        If NNMPrivileges.GetNNMPrivilegeLevel("PatientNotes") < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            Me.cmdInfantProblems.Enabled = False
            Me.cmdDeleteSelComm.Enabled = False
            Me.cmdDeletePatientComment.Enabled = False
            grdInfantProblems.Visible = False
            grdPossibleComments.Visible = False
        End If
        ' A view audit record is written only for lines that are not PLAN lines.
        If Not IsPlan Then clsNNMAudit.AuditNNMCreateViewRecord("Patient Note Line Comments")
    End Sub

    Public Sub RefreshPossibleComments()

        'If the config options allow comments to be persistent by note line type/note section and/or user,  see if the user has any selectable comments for the current note type/section.  If not, then add a blank comment because we always want the user to be able to see a blank line in a potential list of comments  
        'If no config options are set to allow persistent comments, then this complicated logic is avoided.

        Dim blnGlobal As Boolean = DbBool(NNMConfig.NNMConfigItem("AllowGlobalNoteLineComments"))
        Dim blnPersonal As Boolean = DbBool(NNMConfig.NNMConfigItem("AllowPersonalNoteLineComments"))

        ' When neither config flag is set, the flags go to the model unchanged and the blank-entry
        ' logic below is skipped.
        _mstPossibleComments = New mstNoteComments(CurrentNoteLineType, blnGlobal, blnPersonal)
        _mstPossibleComments.Fill()

        If blnGlobal OrElse blnPersonal Then
            ' A single space marks the blank comment; one is added unless the view is non-empty
            ' and its first entry already holds that space. Example: the first entry is "Stable",
            ' so a blank is added.
            If _mstPossibleComments.Count = 0 OrElse DbStr(_mstPossibleComments.DataView.Item(0).Item("Comment")) <> " " Then
                Dim noteComment As mdlNoteComments = CType(_mstPossibleComments.NewEntry, mdlNoteComments)
                ' The global setting takes priority: with both flags on, the blank entry is shared
                ' with all users rather than owned by the current user.
                If blnGlobal Then
                    noteComment.Item("UserID") = ""
                    noteComment.Item("AllUsers") = True
                Else
                    noteComment.Item("UserID") = NNMGlobals.CurrentUser.MedicalStaffID
                    noteComment.Item("AllUsers") = False
                End If
                noteComment.Item("CommentType") = CurrentNoteLineType
                noteComment.Item("Comment") = " "
                noteComment.Item("CommentTypeDefault") = False
                noteComment.Item("TypicallyPlanComment") = False

                ' Committed immediately, so the blank entry is saved as a real selectable comment
                ' and is found by the check above on the next refresh.
                noteComment.Commit()
            End If
        End If

        grdPossibleComments.SetDataBinding(_mstPossibleComments.DataView.Table, "", True)
    End Sub

    Public Sub RefreshNoteComments()
        Dim CurrentNoteLineType As String = DbStr(_drNoteLine.Item("NoteLineCodeID"))
        Dim comSQL As String
        If IsPlan Then
            ' For plan lines, rows come from this line or from any plan-flagged comment of the
            ' same patient and note, so plan items written on other lines appear together in
            ' PlanSectionCommentNumber order.
            comSQL = "Select PatientNoteLineComments.* from PatientNoteLineComments" &
                " left outer join PatientNoteLines on " &
                " PatientNoteLineComments.PatientNoteLineID = PatientNoteLines.PatientNoteLineID " &
                " where PatientNoteLineComments.PatientNoteLineID = " & CurrentPatientNoteLineID &
                " or (PlanFlag <> 0 and PatientID = " & Infant.PatientID & " and PatientNoteLineComments.PatientNoteID = " & CurrentPatientNoteID & ") " &
                " order by PlanSectionCommentNumber "
        Else
            ' For other lines, only this line's comments in the active admission and org are
            ' shown, in CommentNumber order.
            comSQL = "Select * from PatientNoteLineComments where PatientNoteLineID = " & CurrentPatientNoteLineID &
                " and AdmitID = " & Infant.ActiveAdmission.AdmitID & " and OrgID = " & SQLStr(Infant.OrgID) & " order by CommentNumber "
        End If

        Dim dt As DataTable = Nothing
        CreateAndFillDt(comSQL, dt, Nothing)
        ' The grid is bound to its own table, not to the model; edits reach the database only
        ' through UpdatePatientComment, which matches rows by PatientNoteLineCommentID.
        grdPatientNoteComments.SetDataBinding(dt, "", True)

        If IsPlan Then
            'Get list of ID's from plan query for data binding
            Dim keys As New List(Of Integer)()
            ' The model is loaded from the exact IDs the plan query returned, so it covers the
            ' same rows as the grid.
            For Each dr As DataRow In dt.Rows
                keys.Add(DbInt(dr("PatientNoteLineCommentID")))
            Next
            _mstComments = New mstPatientNoteLineComments(Infant, CurrentPatientNoteID, keys.ToArray)
        Else
            _mstComments = New mstPatientNoteLineComments(Infant, CurrentPatientNoteID, CurrentPatientNoteLineID)
        End If
        _mstComments.Fill()

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Patient_Note_Outline_Comments_Screen.htm")
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub


    Public Sub RefreshCommentGroups()

        Dim blnGlobal As Boolean = DbBool(NNMConfig.NNMConfigItem("AllowGlobalNoteLineComments"))
        Dim blnPersonal As Boolean = DbBool(NNMConfig.NNMConfigItem("AllowPersonalNoteLineComments"))

        Dim CurrentNoteLineType As String = DbStr(_drNoteLine.Item("NoteLineCodeID"))

        ' The group filter follows the same config flags as the selectable comments.
        Dim commentGroupSql As String = "SELECT * FROM NoteCommentGroups"

        If blnGlobal OrElse blnPersonal Then

            commentGroupSql &= " WHERE OutlineTopicID = " & SQLStr(CurrentNoteLineType)

            If blnGlobal AndAlso blnPersonal Then
                ' With both flags, the current user's groups and the shared groups are both
                ' listed.
                commentGroupSql &= " AND (UserID = " & SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & " OR AllUsers <> 0)"
            Else
                If blnGlobal Then
                    commentGroupSql &= " AND AllUsers <> 0"
                End If
                If blnPersonal Then
                    commentGroupSql &= " AND UserID = " & SQLStr(NNMGlobals.CurrentUser.MedicalStaffID)
                End If
            End If
        Else
            ' With neither flag on, only groups whose OutlineTopicID is empty are returned,
            ' regardless of the note line type.
            commentGroupSql &= " WHERE OutlineTopicID = ''"
        End If

        commentGroupSql &= " ORDER BY Description"
        CreateAndFillDt(commentGroupSql, _dtCommentGroups, Nothing)

        grdNoteGroups.SetDataBinding(_dtCommentGroups, "", True)

        ' An empty result disables the group grid, so no drag can start from it.
        If _dtCommentGroups.Rows.Count = 0 Then
            grdNoteGroups.Enabled = False
        Else
            grdNoteGroups.Enabled = True
        End If

    End Sub

    Public Sub RefreshInfantProblems()
        Dim dt As DataTable = Nothing
        ' Problems for the current admission, ordered by BillingPriority; their Description is
        ' what a drop turns into a comment.
        CreateAndFillDt("SELECT * FROM ListInfantProblems WHERE PatientID = " & Infant.PatientID _
                                   & " AND AdmitID = " & Infant.ActiveAdmission.AdmitID _
                                   & " ORDER BY BillingPriority", dt, Nothing)
        grdInfantProblems.SetDataBinding(dt, "", True)
    End Sub

#Region " Grid Drag and DropDown Code "

    ''' <summary>
    ''' Point where the mouse went down on a cell; while it is empty, no drag from this form is in
    ''' progress and the drop handlers ignore drops.
    ''' </summary>
    Dim _ptStartDrag As Point
    ''' <summary>
    ''' Row index under the mouse-down point in the source grid's default view, or -1 when none.
    ''' </summary>
    Dim _dragRow As Integer
    ''' <summary>
    ''' Target position in grdPatientNoteComments, from 0 up to the row count; set in DragOver and
    ''' read by DropReorderComments.
    ''' </summary>
    Dim droppedOnRow As Integer = 0
    ''' <summary>
    ''' Name of the grid a drag started from; drop handlers use it to decide what the dragged
    ''' DataRow contains.
    ''' </summary>
    Dim _dragFrom As String

    ''' <summary>
    ''' Returns all drag state to idle; called after every drop and on mouse up or mouse enter over
    ''' any grid.
    ''' </summary>
    Private Sub ResetDragDrop()
        _ptStartDrag = Nothing
        _dragRow = -1
        droppedOnRow = 0
        _dragFrom = ""
    End Sub

    Private Sub grd_MouseDown(ByVal sender As Object, ByVal e As Windows.Forms.MouseEventArgs) Handles grdInfantProblems.MouseDown, grdPossibleComments.MouseDown, grdNoteGroups.MouseDown, grdPatientNoteComments.MouseDown
        Dim m_grd As ISOGrid = DirectCast(sender, ISOGrid)

        _ptStartDrag = Nothing
        _dragRow = -1
        Dim row, col As Integer
        ' A drag can only start from a cell; clicks elsewhere leave the start point empty.
        If m_grd.CellContaining(e.X, e.Y, row, col) Then
            _ptStartDrag = New Point(e.X, e.Y)
            _dragRow = row
        End If
    End Sub
    Private Sub ResetEvents(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPatientNoteComments.MouseUp, grdPatientNoteComments.MouseEnter, grdPossibleComments.MouseUp, grdPossibleComments.MouseEnter, grdInfantProblems.MouseUp, grdInfantProblems.MouseEnter, grdNoteGroups.MouseUp, grdNoteGroups.MouseEnter
        ResetDragDrop()
    End Sub
    Private Sub grd_MouseMove(ByVal sender As Object, ByVal e As Windows.Forms.MouseEventArgs) Handles grdPatientNoteComments.MouseMove, grdPossibleComments.MouseMove, grdNoteGroups.MouseMove, grdInfantProblems.MouseMove
        Dim m_grd As ISOGrid = DirectCast(sender, ISOGrid)

        If Not _ptStartDrag.IsEmpty Then
            ' Inflate grows the empty rectangle by 2 pixels each way, so the mouse must move out
            ' of a 4-by-4 box first. Example: a press at (100,50) starts dragging at (102,50) but
            ' not at (101,51).
            Dim DragRect As New Rectangle(_ptStartDrag, System.Drawing.Size.Empty)
            DragRect.Inflate(2, 2)
            If Not DragRect.Contains(e.X, e.Y) Then
                m_grd.Row = _dragRow
                ' The dragged row is taken from the default view at the pressed index, so it
                ' follows the grid's displayed order.
                Dim dr As DataRow = CType(m_grd.DataSource, DataTable).DefaultView.Item(_dragRow).Row
                _dragFrom = m_grd.Name
                ' DoDragDrop blocks until the drop finishes, and the target's DragDrop handler
                ' resets the drag state before this returns.
                m_grd.DoDragDrop(dr, DragDropEffects.Copy)  'start the drop
            End If
        End If
    End Sub

    Private Sub grdPatientNoteComments_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdPatientNoteComments.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub
    Private Sub grdPatientNoteComments_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdPatientNoteComments.DragOver
        ' Only drags started by MouseDown in this form set a target row.
        If Not _ptStartDrag = Nothing Then
            Dim ptGrd As Point = grdPatientNoteComments.PointToClient(New Point(e.X, e.Y))
            ' DragEventArgs carries screen coordinates, so the point is converted to grid
            ' coordinates before finding the row.
            droppedOnRow = grdPatientNoteComments.RowContaining(ptGrd.Y)
            If droppedOnRow = -1 Then
                ' Outside any row, a point within 30 pixels of the top means insert first;
                ' anything lower means append after the last row.
                If ptGrd.Y < 30 Then
                    droppedOnRow = 0
                Else
                    droppedOnRow = CType(grdPatientNoteComments.DataSource, DataTable).Rows.Count
                End If
            End If
        End If
    End Sub

    Private Sub grdPatientNoteComments_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdPatientNoteComments.DragDrop
        If Not _ptStartDrag = Nothing Then
            ' Each source grid carries different columns, so the dropped row is read according to
            ' the grid named in _dragFrom.
            Dim dropped As DataRow = DirectCast(e.Data.GetData(GetType(DataRow)), DataRow)
            Select Case _dragFrom
                Case "grdPossibleComments"
                    'called if dragging from possible comments grd
                    AddDroppedComment(dropped.Item("Comment"), dropped.Item("TypicallyPlanComment"), dropped.Item("TypicalLabAssociated"), dropped.Item("TypicalLabTime"), dropped.Item("DischargeComment"))
                Case "grdInfantProblems"
                    ' Problems carry only a description; the DBNull values select the defaults in
                    ' AddDroppedComment.
                    AddDroppedComment(dropped.Item("Description"), DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
                Case "grdPatientNoteComments"
                    ' Dropping an existing comment below the last row would give a target equal to
                    ' the row count; it is pulled back to the last index. Example: with 3 rows,
                    ' target 3 becomes 2.
                    If CType(grdPatientNoteComments.DataSource, DataTable).Rows.Count = droppedOnRow Then
                        droppedOnRow -= 1
                    End If
                    Dim trans As IDbTransaction = CnBeginTransaction()
                    ' A reorder only renumbers existing entries, and the grid is then reloaded to
                    ' show the new order.
                    DropReorderComments(trans, dropped)
                    trans.Commit()
                    RefreshNoteComments()
                Case "grdNoteGroups"
                    Dim NoteGroupID As Integer = DbInt(dropped.Item("NoteCommentGroupID"))
                    Dim dt As DataTable = Nothing
                    ' Group members are joined to their NoteComments rows so each brings its own
                    ' plan, lab and discharge defaults, added in CommentSortOrder.
                    CreateAndFillDt("SELECT NoteCommentGroupDetails.*, NoteComments.* " &
                        "from NoteCommentGroupDetails " &
                        "left join NoteComments on  NoteCommentGroupDetails.CommentID = NoteComments.Mykey " &
                        "Where NoteCommentGroupID = " & NoteGroupID & " order by CommentSortOrder", dt, Nothing)
                    For Each dr As DataRow In dt.Rows
                        AddDroppedComment(dr.Item("Comment"), dr.Item("TypicallyPlanComment"), dr.Item("TypicalLabAssociated"), dr.Item("TypicalLabTime"), dr.Item("DischargeComment"))
                        ' Each added comment moves the target down one, so the group keeps its
                        ' order. Example: a drop at 1 puts the members at 1, 2, 3.
                        droppedOnRow += 1
                    Next
            End Select
        End If
        ResetDragDrop()
    End Sub

    ''' <summary>
    ''' Returns the comment number for the dragged item and renumbers the other rows around it.
    ''' Without a source row, Pos equals the row count, which stands for a new comment not yet in
    ''' the table.
    ''' </summary>
    Private Function DropReorderComments(ByVal trans As IDbTransaction, Optional ByVal drSrcRow As DataRow = Nothing) As Integer
        'dropping a record on to the grid, reorder the rows if required and assign the row position of where the src was dropped
        Dim CommentNumField As String = "CommentNumber"
        ' Plan lines keep their order in a separate column, so the same renumbering is applied to
        ' PlanSectionCommentNumber instead.
        If IsPlan Then CommentNumField = "PlanSectionCommentNumber"


        Dim IsBefore As Boolean = False
        Dim sortPos As Integer

        Dim dt As DataTable = CType(grdPatientNoteComments.DataSource, DataTable)

        Dim i As Integer
        Dim Pos As Integer = dt.Rows.Count
        If Not drSrcRow Is Nothing Then Pos = dt.Rows.IndexOf(drSrcRow)

        ' Dropping below the last row, or onto itself, renumbers nothing. A new comment then gets
        ' one past the highest number (at least Count + 1) and is appended.
        If Pos = droppedOnRow Then
            sortPos = dt.Rows.Count
            For Each dr As DataRow In dt.Rows
                sortPos = Math.Max(sortPos, DbInt(dr(CommentNumField)))
            Next
            Return sortPos + 1
        ElseIf dt.Rows.Count = 0 Then
            ' The first comment on an empty line is numbered 1.
            Return 1 'there is nothing to drop on yet
        Else
            ' Numbers start at 1 while row indexes start at 0. IsBefore records that the source
            ' sits above the target, so the rows between shift up by one instead of down.
            sortPos = droppedOnRow + 1 'comment num is startng at one rather than zero
            If Pos < droppedOnRow Then IsBefore = True
            For i = 0 To dt.DefaultView.Count - 1
                Dim intComment As Integer = DbInt(dt.DefaultView.Item(i).Item("PatientNoteLineCommentID"))
                Dim mdl As mdlPatientNoteLineComments = CType(_mstComments.FindEntry("PatientNoteLineCommentID = " & intComment, ""), mdlPatientNoteLineComments)

                ' Example, new comment into 3 rows at target 1: sortPos is 2, and rows 0, 1, 2
                ' become 1, 3, 4. Example, moving row 0 of 4 to target 2: row 0 becomes 3, rows 1
                ' and 2 become 1 and 2, and row 3 stays 4.
                If i = Pos Then
                    mdl.Item(CommentNumField) = sortPos
                ElseIf IsBefore Then
                    If i < Pos OrElse i > droppedOnRow Then
                        mdl.Item(CommentNumField) = i + 1
                    Else
                        mdl.Item(CommentNumField) = i
                    End If
                Else
                    If i < droppedOnRow OrElse i > Pos Then
                        mdl.Item(CommentNumField) = i + 1
                    Else
                        mdl.Item(CommentNumField) = i + 2
                    End If
                End If
                ' Each entry is committed as soon as its number changes, so every visible row is
                ' renumbered to a consecutive value even when it did not move.
                mdl.Commit()

            Next
        End If
        Return sortPos
    End Function

    Private Sub AddDroppedComment(ByVal Comment As Object, ByVal PlanFlag As Object, ByVal LabType As Object, ByVal LabTime As Object, ByVal DischargeComment As Object)
        Dim trans As IDbTransaction = CnBeginTransaction()
        ' Existing rows are renumbered first to free the slot, and the returned number is given to
        ' the new entry.
        Dim sortPos As Integer = DropReorderComments(trans)

        'new comment will go at the position where it was dropped
        Dim md As mdlPatientNoteLineComments = CType(_mstComments.NewEntry(), mdlPatientNoteLineComments)
        md.Item("OrgID") = Infant.OrgID
        md.Item("PatientNoteID") = CurrentPatientNoteID
        md.Item("PatientNoteLineID") = CurrentPatientNoteLineID
        md.Item("AdmitID") = Infant.ActiveAdmission.AdmitID
        ' Only the ordering column for the current mode gets the position; the other is set to 0.
        If IsPlan Then
            md.Item("CommentNumber") = 0
            md.Item("PlanSectionCommentNumber") = sortPos
        Else
            md.Item("CommentNumber") = sortPos
            md.Item("PlanSectionCommentNumber") = 0
        End If
        If IsDBNull(Comment) Then
            ' A missing text becomes a single space, the same value used for the blank selectable
            ' comment.
            md.Item("PatientNoteComment") = " "
        Else
            md.Item("PatientNoteComment") = Comment
        End If
        If IsDBNull(PlanFlag) Then
            md.Item("PlanFlag") = False
        Else
            md.Item("PlanFlag") = PlanFlag
        End If
        md.Item("AutoBuiltFromClinicalData") = False

        ' Lab time is copied only when a lab type is present; otherwise both lab fields are left
        ' unset on the new entry.
        If Not IsDBNull(LabType) Then
            md.Item("LabTypePlanned") = LabType
            md.Item("LabTime") = LabTime
        End If
        If IsDBNull(DischargeComment) Then
            md.Item("DischargeComment") = False
        Else
            md.Item("DischargeComment") = DischargeComment
        End If
        md.Commit()

        trans.Commit()
        ' Reloading rebinds the grid and rebuilds the model, so the new comment shows in its
        ' numbered place.
        RefreshNoteComments()
    End Sub

    Private Sub cmdDeletePatientComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeletePatientComment.Click
        Dim dt As DataTable = CType(grdPatientNoteComments.DataSource, DataTable)
        ' The grid's current row indexes the bound table directly; an out-of-range row means
        ' nothing is selected.
        If grdPatientNoteComments.Row >= 0 AndAlso grdPatientNoteComments.Row < dt.Rows.Count Then
            Dim dr As DataRow = dt.Rows(grdPatientNoteComments.Row)
            DeleteComment(DbInt(dr.Item("PatientNoteLineCommentID")))
        Else
            MsgBox("No comment has been selected.", MsgBoxStyle.OkOnly, "Warning Message")
        End If

    End Sub

    Private Sub cmdDeletePatientComment_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmdDeletePatientComment.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub cmdDeletePatientComment_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmdDeletePatientComment.DragDrop
        ' Only rows dragged from the note comments grid carry a PatientNoteLineCommentID, so drops
        ' from other grids are refused.
        If _dragFrom = "grdPatientNoteComments" Then
            Dim dr As DataRow = CType(e.Data.GetData(GetType(DataRow)), DataRow)
            DeleteComment(DbInt(dr.Item("PatientNoteLineCommentID")))
        Else
            MsgBox("You can only drop comments from the ""Topic Comments"" grid onto this button.", MsgBoxStyle.OkOnly, "Error")
        End If

    End Sub

    Private Sub DeleteComment(ByVal PatientNoteLineCommentID As Integer)
        ' The row is deleted directly, and the remaining comments keep their numbers until the
        ' next reorder renumbers them.
        ICLADO.ExecNonQuery("DELETE FROM PatientNoteLineComments WHERE PatientNoteLineCommentID = " & PatientNoteLineCommentID, "")
        RefreshNoteComments()
    End Sub

#End Region

    Private Sub cmdCommentSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCommentSize.Click
        ' The button caption is the toggle state. Halving uses CInt, which rounds halves to even,
        ' so a height of 25 becomes 12, and doubling then gives 24.
        If cmdCommentSize.Text = "Decrease Row Height" Then
            grdPatientNoteComments.RowHeight = CInt(grdPatientNoteComments.RowHeight / 2)
            grdPatientNoteComments.Splits(0).DisplayColumns(0).Style.WrapText = False
            cmdCommentSize.Text = "Increase Row Height"
        Else
            grdPatientNoteComments.RowHeight = grdPatientNoteComments.RowHeight * 2
            grdPatientNoteComments.Splits(0).DisplayColumns(0).Style.WrapText = True
            cmdCommentSize.Text = "Decrease Row Height"
        End If
    End Sub

    Private Sub cmdSelectSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectSize.Click
        ' Same caption-driven toggle as cmdCommentSize, applied to the selectable comments grid.
        If cmdSelectSize.Text = "Decrease Row Height" Then
            grdPossibleComments.RowHeight = CInt(grdPossibleComments.RowHeight / 2)
            grdPossibleComments.Splits(0).DisplayColumns(0).Style.WrapText = False
            cmdSelectSize.Text = "Increase Row Height"
        Else
            grdPossibleComments.RowHeight = grdPossibleComments.RowHeight * 2
            grdPossibleComments.Splits(0).DisplayColumns(0).Style.WrapText = True
            cmdSelectSize.Text = "Decrease Row Height"
        End If
    End Sub


#Region " Selectable NoteComments Comments "

    Private Sub cmdCopyComments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyComments.Click
        ' Adding selectable comments creates user-specific entries, so it needs the
        ' personal-comments setting.
        If Not DbBool(NNMConfig.NNMConfigItem("AllowPersonalNoteLineComments")) Then
            MsgBox("The ability to have user-specific note outline topic comments has not been enabled.  As a result, you are not allowed to add to the list of selectable comments.", MsgBoxStyle.OkOnly, "Warning Message")
            Return
        End If
        Dim f2 As New frmCopyComments("NoteLineComments", CurrentNoteLineType, False)
        f2.ShowDialog()
        f2.Dispose()
        ' Reloaded after the dialog closes so any copied comments appear, and the blank entry is
        ' ensured again.
        RefreshPossibleComments()
    End Sub

    Private Sub cmdDeleteSelComm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteSelComm.Click
        Dim dt As DataTable = CType(grdPossibleComments.DataSource, DataTable)
        ' With no valid row selected, the click does nothing.
        If grdPossibleComments.Row >= 0 AndAlso grdPossibleComments.Row < dt.Rows.Count Then
            Dim dr As DataRow = dt.Rows(grdPossibleComments.Row)
            DeleteSelectableComment(dr)
        End If
    End Sub

    Private Sub cmdDeleteSelComm_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmdDeleteSelComm.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub cmdDeleteSelComm_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmdDeleteSelComm.DragDrop
        ' Only rows from the selectable grid carry MyKey and AllUsers, which
        ' DeleteSelectableComment reads.
        If _dragFrom = "grdPossibleComments" Then
            Dim dr As DataRow = CType(e.Data.GetData(GetType(DataRow)), DataRow)
            DeleteSelectableComment(dr)
        Else
            MsgBox("You can only drop comments from the ""Selectable Comments"" grid onto this button.", MsgBoxStyle.OkOnly, "Error")
        End If
    End Sub

    Private Sub DeleteSelectableComment(ByVal dr As DataRow)
        ' Comments shared with all users cannot be removed here, only the user's own.
        If DbBool(dr.Item("AllUsers")) Then
            MsgBox("This comment is available for all users so you cannot be delete it here.  It must be deleted by a system administrator using the Setup function.", MsgBoxStyle.OkOnly, "Error Message")
            Return
        End If
        Dim retstr As MsgBoxResult
        ' A single-space comment is the blank entry, so the user gets a different warning before
        ' deleting it.
        If DbStr(dr.Item("Comment")) <> " " Then
            retstr = MsgBox("Are you sure you want to delete the selectable comment: " & vbCrLf & vbCrLf & DbStr(dr.Item("Comment")) & "?", MsgBoxStyle.YesNo, "Delete Confirmation")
        Else
            retstr = MsgBox("You must have at least one blank comment in your selection list.   Are you sure you want to delete this one?", MsgBoxStyle.YesNo, "Delete Confirmation")
        End If

        If retstr = MsgBoxResult.No Then Return

        Dim trans As IDbTransaction = ICLADO.CnBeginTransaction()
        ' The comment and its group memberships are removed in one transaction, so no group keeps
        ' a link to a missing comment.
        ICLADO.ExecNonQuery("DELETE FROM NoteComments WHERE MyKey = " & DbInt(dr.Item("MyKey")), trans, "")
        ICLADO.ExecNonQuery("DELETE FROM NoteCOmmentGroupDetails WHERE CommentID = " & DbInt(dr.Item("MyKey")), trans, "")
        trans.Commit()
        ' If the config flags are on and the first remaining entry is not blank, the refresh adds
        ' a new blank entry.
        RefreshPossibleComments()

    End Sub


    Private Sub grdPossibleComments_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdPossibleComments.DragDrop
        ' Only comments dragged from the note comments grid can be saved back as selectable
        ' comments for the current user.
        If _dragFrom = "grdPatientNoteComments" Then
            If Not DbBool(NNMConfig.NNMConfigItem("AllowPersonalNoteLineComments")) Then
                MsgBox("The ability to have user-specific note outline topic comments has not been enabled.  As a result, you are not allowed to add to the list of selectable comments.", MsgBoxStyle.OkOnly, "Warning Message")
                Return
            End If
            If MsgBox("Do you want to add the current comment line to the list of selectable comments? ", MsgBoxStyle.YesNo, "Confirmation") = MsgBoxResult.No Then Return

            Dim dr As DataRow = CType(e.Data.GetData(GetType(DataRow)), DataRow)
            Dim noteComment As mdlNoteComments = CType(_mstPossibleComments.NewEntry, mdlNoteComments)
            noteComment.Item("CommentType") = _drNoteLine.Item("NoteLineCodeID")
            noteComment.Item("Comment") = dr.Item("PatientNoteComment")
            noteComment.Item("CommentTypeDefault") = False
            noteComment.Item("TypicallyPlanComment") = dr.Item("PlanFlag")
            ' A blank or whitespace lab type stores empty strings for both lab fields, so no lab
            ' time is kept without a lab type.
            If IsDBNull(dr.Item("LabTypePlanned")) OrElse Trim(DbStr(dr.Item("LabTypePlanned"))) = "" Then
                noteComment.Item("TypicalLabAssociated") = ""
                noteComment.Item("TypicalLabTime") = ""
            Else
                noteComment.Item("TypicalLabAssociated") = dr.Item("LabTypePlanned")
                noteComment.Item("TypicalLabTime") = dr.Item("LabTime")
            End If
            noteComment.Item("SortSeq") = 99999
            noteComment.Item("UserID") = NNMGlobals.CurrentUser.MedicalStaffID
            ' Abs turns a stored -1 into 1 before the value is saved.
            noteComment.Item("DischargeComment") = Math.Abs(DbInt(dr.Item("DischargeComment")))
            ' Saved as a personal comment owned by the current user, so DeleteSelectableComment
            ' allows it to be deleted later.
            noteComment.Item("AllUsers") = 0
            noteComment.Commit()

            RefreshPossibleComments()
        End If
    End Sub

    Private Sub grdPossibleComments_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdPossibleComments.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

#End Region

    Private Sub cmdInfantProblems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInfantProblems.Click
        Dim f As New frmNNMInfantDiagnoses(Infant, WorkingDateTime)
        f.ShowDialog()
        f.Dispose()
        ' Reloaded so diagnoses changed in the dialog appear in the problems grid.
        RefreshInfantProblems()
    End Sub

#Region " Selectable Comment Groups "

    Private Sub cmdMaintainComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMaintainComment.Click
        ' The permission check for the "NoteCommentGroupsMe" area runs before the config check.
        If NNMPrivileges.GetNNMPrivilegeLevel("NoteCommentGroupsMe") < UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            NNMPrivileges.DisplayPermissionDenied("NoteCommentGroupsMe")
            Return
        End If

        Dim groupID As Integer = 0

        If Not DbBool(NNMConfig.NNMConfigItem("AllowPersonalNoteLineComments")) Then
            MsgBox("The ability to have user-specific note outline topic comments has not been enabled.  As a result, you are not allowed to maintain user-specific comment groups from this screen.", MsgBoxStyle.OkOnly, "Warning Message")
            Return
        End If

        ' A selected personal group is opened for editing by its ID; with no valid selection,
        ' groupID stays 0 and the user is told the group will be theirs only.
        If _dtCommentGroups.Rows.Count > 0 AndAlso grdNoteGroups.Row >= 0 AndAlso grdNoteGroups.Row < _dtCommentGroups.Rows.Count Then
            If DbBool(_dtCommentGroups.Rows(grdNoteGroups.Row).Item("AllUsers")) Then
                MsgBox("Only user-specific comments groups can be maintained from this screen.  Use the Setup menu from the Main screen to maintain global comment groups.", MsgBoxStyle.OkOnly, "Warning Message")
                Return
            End If
            groupID = DbInt(_dtCommentGroups.Rows(grdNoteGroups.Row).Item("NoteCommentGroupID"))
        Else
            MsgBox("Comment groups maintained using this button will be for you only. Use the Setup menu from the Main screen to maintain global comment groups.", MsgBoxStyle.OkOnly, "Warning Message")
        End If

        Dim f2 As New frmGroupNoteComments(False, CurrentNoteLineType, groupID)
        f2.ShowDialog()
        f2.Dispose()
        ' Refilling also refreshes _dtCommentGroups, which the row checks above index into.
        RefreshCommentGroups()
    End Sub

#End Region

    ''' <summary>
    ''' Copies the plan flag, text and discharge flag of one grid row into its model entry. It
    ''' returns True on every path, including rows out of range.
    ''' </summary>
    Private Function UpdatePatientComment(row As Integer) As Boolean
        ' UpdateData pushes any edit still in the grid cell into the bound table, so the values
        ' copied below include the text being typed.
        grdPatientNoteComments.UpdateData()
        Dim dt As DataTable = CType(grdPatientNoteComments.DataSource, DataTable)
        If row < 0 OrElse row >= dt.Rows.Count Then Return True
        Dim drG As DataRow = dt.Rows(row)
        'THere is a comment row where changes may be made
        Dim PatientNoteLineCommentID As Integer = DbInt(drG.Item("PatientNoteLineCommentID"))
        Dim md As mdlPatientNoteLineComments = CType(_mstComments.FindEntry("PatientNoteLineCommentID = " & PatientNoteLineCommentID, ""), mdlPatientNoteLineComments)
        md.Item("PlanFlag") = drG.Item("PlanFlag")
        md.Item("PatientNoteComment") = drG.Item("PatientNoteComment")
        md.Item("DischargeComment") = drG.Item("DischargeComment")
        md.Commit()
        Return True
    End Function

    Private Sub grdPatientNoteComments_BeforeRowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles grdPatientNoteComments.BeforeRowColChange
        ' Moving within the same row saves nothing; the row being left is saved before the cursor
        ' moves.
        If grdPatientNoteComments.DestinationRow = grdPatientNoteComments.Row Then Return 'no difference
        If Not UpdatePatientComment(grdPatientNoteComments.Row) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub grdPatientNoteComments_AfterColUpdate(sender As Object, e As ColEventArgs) Handles grdPatientNoteComments.AfterColUpdate
        ' Column 0 holds the comment text, so only that column is cleaned.
        If e.ColIndex = 0 Then
            Dim dt As DataTable = CType(grdPatientNoteComments.DataSource, DataTable)
            Dim drG As DataRow = dt.Rows(grdPatientNoteComments.Row)
            'Remove illegal characters
            Dim Comment As String = DbStr(drG.Item("PatientNoteComment"))
            For intChar As Integer = 1 To Len(Comment)
                ' Each character outside printable ASCII 32 to 126 becomes a space, keeping the
                ' length unchanged. Example: a line break (13 then 10) becomes two spaces.
                If Asc(Mid(Comment, intChar, 1)) < 32 Or Asc(Mid(Comment, intChar, 1)) > 126 Then
                    Mid(Comment, intChar, 1) = " "
                End If
            Next
            drG.Item("PatientNoteComment") = Comment
        End If
    End Sub

    Private Sub frmPatientNoteLineComments_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The current row is saved on close, since edits are only written when the row changes or
        ' focus leaves.
        If Not UpdatePatientComment(grdPatientNoteComments.Row) Then e.Cancel = True
    End Sub

    Private Sub grdPatientNoteComments_Leave(sender As Object, e As EventArgs) Handles grdPatientNoteComments.Leave
        'Ensure row has been updated from grid, if not return focus to the grid
        If Not UpdatePatientComment(grdPatientNoteComments.Row) Then
            grdPatientNoteComments.Select()
        End If
    End Sub
End Class
End Namespace
