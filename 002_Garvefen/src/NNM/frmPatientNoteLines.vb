' Lets a user build the outline topics (note lines) for one patient note by dragging between three
' grids: the note's current lines, the infant's problems, and the topic codes the user's staff
' type may use. Dragging a code onto the note lines inserts a new line at the drop position,
' dragging a problem onto a line links that problem, dragging a line within its grid reorders it,
' and dragging a line onto the delete button removes it with its comments. The mouse and drag
' handlers share the start point, source row, target row and source grid name in form fields, and
' ResetDragDrop clears them between drags. All writes go through the _mstNoteLines models or
' direct SQL, and RefreshNoteLines then re-reads the displayed table.
Imports System.Data.Common
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.NNM

Namespace NNM
Public Class frmPatientNoteLines
    Inherits frmNNMPtBase
    ''' <summary>
    ''' Header of the note being edited; its PatientNoteID, NoteDate and NoteTypeID drive the
    ''' queries, the title and the procedure-comment check.
    ''' </summary>
    Private _mdlNote As mdlPatientNotes
    ''' <summary>
    ''' Model collection for the note's lines; every edit looks a line up here by PatientNoteLineID
    ''' and commits through it, while _dtListNoteLines is only the display copy.
    ''' </summary>
    Private _mstNoteLines As mstPatientNoteLines
    ''' <summary>
    ''' Topic codes currently bound to grdNoteLineCodes; the double-click help reads it by grid row,
    ''' so it must stay in the same order as the grid.
    ''' </summary>
    Dim _dtCodes As DataTable = Nothing
    Dim _dtListNoteLines As DataTable = Nothing
    ''' <summary>
    ''' Adapter created in Load and reused by RefreshNoteLines to re-run the same note-line query.
    ''' </summary>
    Dim _daListNoteLines As DbDataAdapter = Nothing
    ''' <summary>
    ''' Passed on unchanged to the diagnoses and comments dialogs.
    ''' </summary>
    Dim _workingDateTime As Date

    ''' <summary>
    ''' Only stores its arguments; the grids are filled in Load once the controls exist.
    ''' </summary>
    Public Sub New(ByVal Infant As NNMInfant, ByVal Note As mdlPatientNotes, ByVal WorkingDateTime As Date)
        MyBase.New(Infant, "PatientNotes")
        InitializeComponent()
        _mdlNote = Note
        _workingDateTime = WorkingDateTime
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click, mnuClose.Click
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click, mnuHelp.Click
        ShowNNMHelp(Me, "Maintain_Outline_Topics_Screen.htm")
    End Sub

    ''' <summary>
    ''' Fills the note lines first because the adapter it creates is needed by every later refresh,
    ''' then fills the problems, the categories and the codes, and finally applies the privilege
    ''' limits.
    ''' </summary>
    Private Sub frmPatientNoteLines_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim PatientNoteID As Integer = _mdlNote.FieldInt("PatientNoteID")
        lblTitle.Text = "Maintain Outline Topics for " & Infant.FullName & " on " & Format(_mdlNote.FieldDate("NoteDate"), "M/d/yyyy")

        'Bind the patient note lines
        _mstNoteLines = New mstPatientNoteLines(Infant, PatientNoteID)
        ' Loads the editable models before any handler calls FindEntry or NewEntry on them.
        _mstNoteLines.Fill()

        Dim ds = New DataSet
        ' The list is ordered by ProblemNumber, so view position x and problem number x + 1 line
        ' up after a renumber, which DropReorderNoteLines depends on.
        CreateDaAndFillDs(_daListNoteLines, "SELECT * FROM ListPatientNoteLines " &
                               "WHERE PatientID = " & Infant.PatientID &
                               " AND PatientNoteID = " & PatientNoteID &
                               " AND OrgID = " & SQLStr(Infant.OrgID) &
                               " ORDER BY ProblemNumber ", GenericADO.DaCommands.dacNone, False, ds, "ListPatientNoteLines", Nothing)
        _dtListNoteLines = ds.Tables(0)
        ' The grid's data source is the DataTable itself; grd_MouseMove casts DataSource back to
        ' DataTable to find the dragged row.
        grdPatientNoteLines.SetDataBinding(_dtListNoteLines, "", True)

        Call FillInfantProblems()

        'Fill Clinical Categories
        Dim dtCategories As DataTable = Nothing
        CreateAndFillDt("SELECT * from ClinicalCategories ORDER BY CategoryDesc", dtCategories, Nothing)
        Dim dvCategories As New DataView(dtCategories)
        ' The value member holds a column name of NoteLineCodes, which FillNoteLineCodes places
        ' directly into its WHERE clause.
        cmbClinicalCategory.ItemsValueMember = "SearchFieldName"
        cmbClinicalCategory.ItemsDisplayMember = "CategoryDesc"
        cmbClinicalCategory.ItemsDataSource = dvCategories

        'Fill note line codes grid
        Call FillNoteLineCodes()

        'Set it up as read-only if they have add entry level privilege but their job category doesn't 
        'have auto-populate privilege
        If NNMPrivileges.GetNNMPrivilegeLevel("PatientNotes") < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            ' Hiding the two source grids leaves nothing to drag into the note, and the delete and
            ' topic actions are disabled, so users below full access can only view and reorder
            ' lines.
            grdInfantProblems.Visible = False
            grdNoteLineCodes.Visible = False
            cmdNoteLineDelete.Enabled = False
            mnuClearDiagnosisText.Enabled = False
            mnuOutlineTopic.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Refill the grid of valid note line codes 
    ''' </summary>
    ''' <remarks></remarks>
    Sub FillNoteLineCodes()
        ' A null category means no category filter; the Delete-key handler returns the combo to
        ' this state.
        If cmbClinicalCategory.ValueIsDbNull Then
            ' The left join keeps every code, but the StaffTypeID IS NOT NULL test then drops any
            ' code lacking an authorized OutlineTopicJobCategories row for this org and the user's
            ' staff type. ClinicOrGeneralRetrieved is the bitwise OR of the two retrieval flags.
            CreateAndFillDt("Select NoteLineCodes.*, StaffTypeID, TopicAuthorized , GeneralTaskDataRetrieved | ClinicalDataRetrieved as ClinicOrGeneralRetrieved " &
                            " From NoteLineCodes Left Outer Join " &
                            " (Select * from OutlineTopicJobCategories where " &
                            " OrgID = " & SQLStr(Infant.OrgID) & " and TopicAuthorized <> 0 " &
                            " and StaffTypeID = " & SQLStr(CurrentUser.StaffTypeID) & ") as MyValidTopics " &
                            " on NoteLineCodes.NoteLineCodeID = MyValidTopics.NoteLineCodeID " &
                            " where StaffTypeID is not null " &
                            " order by sortseq, NoteLineDescription", _dtCodes, Nothing)
        Else
            ' Same query, plus a test that the category's flag column equals 1. For example, a
            ' category whose SearchFieldName is a column X adds "and X = 1".
            CreateAndFillDt("Select NoteLineCodes.*, StaffTypeID, TopicAuthorized , GeneralTaskDataRetrieved | ClinicalDataRetrieved as ClinicOrGeneralRetrieved " &
                            " From NoteLineCodes Left Outer Join " &
                            " (Select * from OutlineTopicJobCategories where " &
                            " OrgID = " & SQLStr(Infant.OrgID) & " and TopicAuthorized <> 0 " &
                            " and StaffTypeID = " & SQLStr(CurrentUser.StaffTypeID) & ") as MyValidTopics " &
                            " on NoteLineCodes.NoteLineCodeID = MyValidTopics.NoteLineCodeID " &
                            " where StaffTypeID is not null and " & cmbClinicalCategory.Value & " = 1 order by sortseq, NoteLineDescription", _dtCodes, Nothing)
        End If

        ' Rebinding replaces the old list, so changing the category or closing the topic list
        ' editor shows the new set at once.
        grdNoteLineCodes.SetDataBinding(_dtCodes, "", True)

    End Sub

    ''' <summary>
    ''' Refill the list of infant problems
    ''' </summary>
    ''' <remarks></remarks>
    Sub FillInfantProblems()
        Dim dt As DataTable = Nothing
        ' Lists only problems tied to an admission (AdmitID <> 0) and skips the two excluded
        ' diagnosis status codes, in billing priority order.
        CreateAndFillDt("SELECT * FROM ListInfantProblems " &
                        "WHERE PatientID = " & Infant.PatientID &
                        " AND OrgID = " & SQLStr(Infant.OrgID) &
                        " AND AdmitID <> 0 AND DiagnosisStatusCodeID NOT IN ('EntryErr', 'Incorect')" &
                        " ORDER BY BillingPriority", dt, Nothing)
        grdInfantProblems.SetDataBinding(dt, "", True)
    End Sub

    Private Sub cmbClinicalCategory_ValueChanged(sender As Object, e As EventArgs) Handles cmbClinicalCategory.ValueChanged
        ' Refilters the code grid whenever the category changes, including when it is cleared.
        Call FillNoteLineCodes()
    End Sub

    ''' <summary>
    ''' Allow user to delete category from picklist by clicking delete button on keyboard 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbClinicalCategory_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbClinicalCategory.KeyDown
        ' Setting the value to Nothing makes ValueIsDbNull true, so the code list is shown without
        ' a category filter.
        If e.KeyCode = Keys.Delete Then
            cmbClinicalCategory.Value = Nothing
        End If
    End Sub

    ' ---------------------------------------------------------------------------------------------------
    ' Dragging Routines
    ' -----------------------------------------------------------------------------------------------

    'Start of a drag
    Dim _ptStartDrag As Point
    ''' <summary>
    ''' View index of the row pressed in MouseDown, or -1 when the press was not on a cell.
    ''' </summary>
    Dim _dragRow As Integer

    'End of a drag
    Private droppedOnRow As Integer = 0 'holds the row that the mouse is over
    ''' <summary>
    ''' Name of the grid the drag started from; the drop handlers switch on this string, so it must
    ''' match the control names exactly.
    ''' </summary>
    Dim _dragFrom As String

    ''' <summary>
    ''' Returns all drag state to idle so a later drop cannot act on a stale source or target.
    ''' </summary>
    Private Sub ResetDragDrop()
        _ptStartDrag = Point.Empty
        _dragRow = -1
        droppedOnRow = 0
        _dragFrom = ""
    End Sub

    ''' <summary>
    ''' Shared by all three grids; a drag can only start from a press on a cell, since otherwise the
    ''' start point stays empty and MouseMove does nothing.
    ''' </summary>
    Private Sub grd_MouseDown(sender As Object, e As MouseEventArgs) Handles grdPatientNoteLines.MouseDown, grdInfantProblems.MouseDown, grdNoteLineCodes.MouseDown
        Dim grd As ISOGrid = CType(sender, ISOGrid)
        _ptStartDrag = Point.Empty
        _dragRow = -1
        Dim row As Integer
        Dim col As Integer
        If grd.CellContaining(e.X, e.Y, row, col) Then
            _ptStartDrag = New Point(e.X, e.Y)
            _dragRow = row
        End If
    End Sub

    Private Sub ResetEvents(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPatientNoteLines.MouseUp, grdInfantProblems.MouseUp, grdNoteLineCodes.MouseUp, grdPatientNoteLines.MouseEnter, grdInfantProblems.MouseEnter, grdNoteLineCodes.MouseEnter
        ResetDragDrop()
    End Sub

    ''' <summary>
    ''' Starts the drag only after the pointer leaves a small box around the press point, so an
    ''' ordinary click never starts a drag.
    ''' </summary>
    Private Sub grd_MouseMove(sender As Object, e As MouseEventArgs) Handles grdPatientNoteLines.MouseMove, grdInfantProblems.MouseMove, grdNoteLineCodes.MouseMove
        Dim grd As ISOGrid = CType(sender, ISOGrid)
        If _ptStartDrag.IsEmpty Then Return
        Dim rv As New Rectangle(_ptStartDrag, Size.Empty)
        ' The zero-size rectangle grows to 4 by 4 pixels; for a press at (100, 50) it covers x 98
        ' to 101 and y 48 to 51, so moving to (102, 50) starts the drag.
        rv.Inflate(2, 2)
        If Not rv.Contains(e.X, e.Y) Then
            grd.Row = _dragRow
            ' The payload is the table row behind the view row, which lets DropReorderNoteLines
            ' find its position with Rows.IndexOf.
            Dim dr As DataRow = CType(grd.DataSource, DataTable).DefaultView(_dragRow).Row
            _dragFrom = grd.Name
            ' Sets _dragFrom before DoDragDrop because the drop handlers run inside this call and
            ' need it.
            grd.DoDragDrop(dr, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub grdPatientNoteLines_DragEnter(sender As Object, e As DragEventArgs) Handles grdPatientNoteLines.DragEnter
        ' Accepts any drag; DragDrop decides what to do from _dragFrom.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub cmdNoteLineDelete_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmdNoteLineDelete.DragEnter
        ' Only existing note lines may be dropped on the delete button; codes and problems show
        ' the no-drop cursor.
        If _dragFrom = "grdPatientNoteLines" Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub grdPatientNoteLines_DragOver(sender As Object, e As DragEventArgs) Handles grdPatientNoteLines.DragOver
        ' Tracks the target row while dragging; drags that did not start in one of these grids
        ' leave _ptStartDrag empty and are ignored.
        If Not _ptStartDrag = Point.Empty Then
            Dim ptScreen As New Point(e.X, e.Y)
            Dim ptClient As Point = grdPatientNoteLines.PointToClient(ptScreen)
            droppedOnRow = grdPatientNoteLines.RowContaining(ptClient.Y)
            ' RowContaining gives -1 outside the data rows. Above y = 30, near the top, the target
            ' is row 0; lower down, it is Rows.Count, meaning after the last line.
            If droppedOnRow = -1 Then
                If ptClient.Y < 30 Then
                    droppedOnRow = 0
                Else
                    droppedOnRow = _dtListNoteLines.Rows.Count
                End If
            End If
        End If
    End Sub

    Private Sub grdPatientNoteLines_DragDrop(sender As Object, e As DragEventArgs) Handles grdPatientNoteLines.DragDrop
        ' Acts only on drags started in this form, then clears the drag state whatever the source
        ' was.
        If Not _ptStartDrag = Point.Empty Then 'we are dragging within the Grid
            Select Case _dragFrom
                Case "grdNoteLineCodes"
                    Dim drSource As DataRow = CType(e.Data.GetData(GetType(DataRow)), DataRow)
                    'ask whether they really meant to add a procedure comment not on a procedure note.  If they say no just return
                    If DbStr(drSource.Item(0)) = "PROCDESC" AndAlso DbStr(_mdlNote.Item("NoteTypeID")) <> "C" Then
                        ' Asks for confirmation when the dragged code's first column is PROCDESC
                        ' and the note type is not C; answering No leaves the note unchanged.
                        If MsgBox("Procedure comments are normally used only on a procedure note.  Do you want to proceed anyway?", MsgBoxStyle.YesNo, "Status Check") = vbNo Then Return
                    End If

                    'Create a new record and fill it
                    Dim trans = CnBeginTransaction()
                    ' Renumbers the existing lines to open a gap and returns the new line's
                    ' number. For example, with three lines dropped on row 1, the lines become 1,
                    ' 3 and 4, and the new line takes 2.
                    Dim newProblemNum As Integer = DropReorderNoteLines(trans)
                    Dim mdl = CType(_mstNoteLines.NewEntry(), mdlPatientNoteLines)
                    mdl.Item("PatientID") = Infant.PatientID
                    mdl.Item("OrgID") = Infant.OrgID
                    mdl.Item("PatientNoteID") = _mdlNote.Item("PatientNoteID")
                    mdl.Item("NoteLineCodeID") = drSource.Item("NoteLineCodeID")
                    mdl.Item("PrintOnNote") = "Yes"
                    mdl.Item("PrintDescriptionFrom") = "Note Line Text"
                    ' The new line takes its print-number setting from the dragged code's
                    ' PrintNumberonNote column.
                    mdl.Item("PrintNumber") = drSource.Item("PrintNumberonNote")
                    mdl.Item("ProblemNumber") = newProblemNum
                    ' Ties the line to the infant's active admission, so an ActiveAdmission must
                    ' exist.
                    mdl.Item("AdmitID") = Infant.ActiveAdmission.AdmitID
                    mdl.Commit()

                    ' The transaction is committed only after the renumbering and the new line
                    ' have both been written.
                    trans.Commit()
                    RefreshNoteLines()   'Refill the note lines

                    'Make sure the newly-added row is still selected
                    grdPatientNoteLines.Row = droppedOnRow
                Case "grdInfantProblems"
                    ' Dropping a problem below the last line does nothing, because there is no
                    ' line to link it to.
                    If droppedOnRow >= _dtListNoteLines.DefaultView.Count Then Exit Select
                    Dim PatientNoteLineID As Integer = DbInt(_dtListNoteLines.DefaultView(droppedOnRow).Item("PatientNoteLineID"))
                    Dim drSource As DataRow = CType(e.Data.GetData(GetType(DataRow)), DataRow)
                    ' Linking the problem switches the line's printed text from the note-line text
                    ' to the problem or diagnosis.
                    Dim mdl = CType(_mstNoteLines.FindEntry("PatientNoteLineID = " & PatientNoteLineID, ""), mdlPatientNoteLines)

                    mdl.Item("InfantProblemID") = DbInt(drSource.Item("InfantProblemID"))
                    mdl.Item("PrintDescriptionFrom") = "Problem/Diagnosis"
                    mdl.Commit()

                    RefreshNoteLines()  'Refill the note current lines

                Case "grdPatientNoteLines"
                    'If they dragged to the end, just make them lower than the last row
                    If droppedOnRow >= _dtListNoteLines.DefaultView.Count Then droppedOnRow = _dtListNoteLines.DefaultView.Count - 1

                    Dim drSource As DataRow = CType(e.Data.GetData(GetType(DataRow)), DataRow)

                    Dim trans = CnBeginTransaction()
                    ' Only the renumbering matters here; the moved line's new number is written
                    ' inside DropReorderNoteLines, and droppedOnRow was first clamped to the last
                    ' line for drops past the end.
                    Dim newProblemNum As Integer = DropReorderNoteLines(trans, drSource)
                    trans.Commit()

                    RefreshNoteLines()   'Refill the note lines
                    'Make sure the newly-added row is still selected
                    grdPatientNoteLines.Row = droppedOnRow
            End Select
            ' Reached for every source grid, so the next drag starts with clean state.
            ResetDragDrop()
        End If
    End Sub

    'this routine renumbers the lines around the row that was dropped on
    'and returns the problem number for the dropped line.
    'If the row was dropped back on the row it came from, nothing is renumbered.
    Private Function DropReorderNoteLines(trans As IDbTransaction, Optional drSrcRow As DataRow = Nothing) As Integer
        Dim SRC As Integer
        Dim FieldName As String = "ProblemNumber"
        Dim GoingUp As Boolean = False
        Dim x As Integer
        Dim problemnumber As Integer


        ' With no source row, SRC defaults to Rows.Count, so a new line behaves like a row moving
        ' up from just past the end.
        SRC = _dtListNoteLines.Rows.Count
        If Not drSrcRow Is Nothing Then SRC = _dtListNoteLines.Rows.IndexOf(drSrcRow) 'Get the row where this note line line came from

        ' A new line dropped below the last row (droppedOnRow = Rows.Count) is appended after the
        ' highest ProblemNumber with no renumbering. A row dropped back on itself changes nothing.
        If SRC = droppedOnRow Then
            ' Uses the larger of the row count and the highest problem number, so the new line
            ' sorts last even when the numbers have gaps. For example, 3 lines numbered up to 7
            ' give 8.
            DropReorderNoteLines = Math.Max(_dtListNoteLines.Rows.Count, DbInt(_dtListNoteLines.Compute("Max(ProblemNumber)", ""))) + 1
        ElseIf _dtListNoteLines.Rows.Count = 0 Then
            DropReorderNoteLines = 1
        Else
            ' Problem numbers are 1-based view positions, so the drop index d becomes number d +
            ' 1.
            problemnumber = droppedOnRow + 1
            ' True when the source is above the target, meaning the line moves down the list.
            If SRC < droppedOnRow Then GoingUp = True

            ' Rewrites every line's number, assigning the whole range 1 to N again rather than
            ' patching only the rows between source and target.
            For x = 0 To _dtListNoteLines.DefaultView.Count - 1

                'Get the PatientNoteLineID from the grid and Find it in the table because mstNoteLines
                'should be the authority regarding the properties of the note line
                Dim PatientNoteLineID As Integer = DbInt(_dtListNoteLines.DefaultView(x).Item("PatientNoteLineID"))
                Dim mdl = CType(_mstNoteLines.FindEntry("PatientNoteLineID = " & PatientNoteLineID, ""), mdlPatientNoteLines)

                'If this is the diagnosis that moved, then put it in it's new location
                If x = SRC Then
                    mdl.Item(FieldName) = problemnumber
                Else

                    'First renumber the diagnoses that were previously below the moved diagnosis
                    If GoingUp Then
                        'if the diagnosis is above the source and already below the target leave it alone
                        If x < SRC OrElse x > droppedOnRow Then
                            ' Moving down, for example four lines with row 0 dropped on row 2: row
                            ' 0 becomes 3, rows 1 and 2 shift up to 1 and 2, and row 3 stays 4.
                            mdl.Item(FieldName) = x + 1
                        Else
                            'Renumber the diagnoses that have moved up
                            mdl.Item(FieldName) = x
                        End If
                    Else 'If moving down,
                        'if the diagnosis is already above my target leave it alone
                        If x < droppedOnRow OrElse x > SRC Then
                            ' Moving up or inserting, for example row 3 dropped on row 1: row 0
                            ' stays 1, row 3 becomes 2, and rows 1 and 2 shift down to 3 and 4.
                            mdl.Item(FieldName) = x + 1
                        Else
                            'Renumber the diagnoses that have moved down
                            mdl.Item(FieldName) = x + 2
                        End If
                    End If
                End If
                ' Each line is committed on its own as the loop goes, not as one batch at the end.
                mdl.Commit()

            Next

            DropReorderNoteLines = problemnumber
        End If

    End Function


    ' Dragging Routines
    ' ------------------------------------------------------------------------------------------------------------------
    Private Sub cmdNoteLineDelete_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmdNoteLineDelete.DragDrop
        ' Only note-line rows can be deleted; any other source just clears the drag state.
        If _dragFrom <> "grdPatientNoteLines" Then
            ResetDragDrop()
            Exit Sub
        End If

        Dim dr As DataRow = e.Data.GetData(GetType(DataRow))
        Dim PatientNoteLineID As Integer = DbInt(dr.Item("PatientNoteLineID"))
        If MsgBox("Are you sure you want to delete the " & DbStr(dr.Item("NoteLineDescription")) & " note line and associated comments?", MsgBoxStyle.YesNo, "Delete Confirmation") = vbNo Then
            ResetDragDrop()
            Exit Sub
        End If

        Dim trans = CnBeginTransaction()
        ' Deletes the line's comments before the line, inside one transaction, so neither is
        ' removed without the other.
        ExecNonQuery("DELETE FROM PatientNoteLineComments WHERE PatientNoteLineID = " & PatientNoteLineID, trans, "")
        ExecNonQuery("DELETE FROM PatientNoteLines WHERE PatientNoteLineID = " & PatientNoteLineID, trans, "")
        trans.Commit()

        RefreshNoteLines()
        ResetDragDrop()
    End Sub

    Private Sub cmdInfantProblems_Click(sender As Object, e As EventArgs) Handles cmdInfantProblems.Click, mnuDiagnoses.Click
        'Callout to Maintain Patient Diagnoses screen
        Dim frm As New frmNNMInfantDiagnoses(Infant, _workingDateTime)
        frm.ShowDialog()
        frm.Dispose()
        ' Refreshes the problems grid, since the diagnoses dialog can change the problem list.
        Call FillInfantProblems()
    End Sub
    Sub RefreshNoteLines()
        'Refresh the note line dataset
        _dtListNoteLines = New DataTable
        ' A fresh table keeps the refill from merging with the old rows, and it depends on the
        ' adapter created in Load.
        _daListNoteLines.Fill(_dtListNoteLines)

        grdPatientNoteLines.SetDataBinding(_dtListNoteLines, "", True)

    End Sub

    Private Sub mnuClearDiagnosisText_Click(sender As Object, e As EventArgs) Handles mnuClearDiagnosisText.Click
        Dim drv As DataRowView
        Dim mdl As mdlPatientNoteLines
        Dim PatientNoteLineID As Integer

        ' Skips the grid's position just past the last line, where there is no note line to clear.
        If grdPatientNoteLines.Row <> _dtListNoteLines.DefaultView.Count Then
            drv = _dtListNoteLines.DefaultView.Item(grdPatientNoteLines.Row)
            PatientNoteLineID = DbInt(drv.Item("PatientNoteLineID"))

            ' Removes the problem link and sets the printed text back to the note-line text,
            ' undoing a problem drop.
            mdl = _mstNoteLines.FindEntry("PatientNoteLineID = " & PatientNoteLineID, "")
            mdl.Item("InfantProblemID") = DBNull.Value
            mdl.Item("PrintDescriptionFrom") = "Note Line Text"
            mdl.Commit()

            RefreshNoteLines()
        End If
    End Sub


    Private Sub grdPatientNoteLines_BeforeColUpdate(sender As Object, e As BeforeColUpdateEventArgs) Handles grdPatientNoteLines.BeforeColUpdate
        Dim FieldName As String = e.Column.DataColumn.DataField
        Select Case FieldName
            ' Only these three columns are saved from the grid, each committed through its model
            ' as soon as the cell is edited; other column edits are not saved here.
            Case "PrintOnNote", "PrintNumber", "PrintDescriptionFrom"
                Dim drv As DataRowView = _dtListNoteLines.DefaultView.Item(grdPatientNoteLines.Row)
                Dim PatientNoteLineID As Integer = DbInt(drv.Item("PatientNoteLineID"))
                Dim mdl = CType(_mstNoteLines.FindEntry("PatientNoteLineID = " & PatientNoteLineID, ""), mdlPatientNoteLines)

                mdl.Item(FieldName) = e.Column.DataColumn.Value
                mdl.Commit()
        End Select
    End Sub

    Private Sub grdNoteLineCodes_DoubleClick(sender As Object, e As EventArgs) Handles grdNoteLineCodes.DoubleClick
        Dim HelpScreen As New frmNoteHelp
        ' Reads _dtCodes by grid row, assuming the grid shows the rows in table order; a blank
        ' help description yields a fixed message that no clinical data is retrieved.
        Dim HelpDescription As String = DbStr(_dtCodes.Rows(grdNoteLineCodes.Row).Item("HelpDescription"))
        Dim NoteLineDescription As String = DbStr(_dtCodes.Rows(grdNoteLineCodes.Row).Item("NoteLineDescription"))
        If Trim(HelpDescription) = "" Then
            HelpScreen.HelpText = NoteLineDescription & " No clinical data is retrieved for this note line."
        Else
            HelpScreen.HelpText = NoteLineDescription & " - " & HelpDescription
        End If
        HelpScreen.ShowDialog()
        HelpScreen.Dispose()
    End Sub


    Private Sub grdInfantProblems_FormatText(sender As Object, e As FormatTextEventArgs) Handles grdInfantProblems.FormatText
        'copied code from the Maintain Patient Diagnoses screen - this code seems to work to change the format of the text
        'that appears in the grid
        If Not e Is Nothing AndAlso e.Value <> "" Then
            ' Any non-empty value in this grid is read as a date and shown as M/d/yyyy.
            e.Value = CDate(e.Value).ToString("M/d/yyyy")
        End If
    End Sub

    Private Sub mnuOutlineDetail_Click(sender As Object, e As EventArgs) Handles mnuOutlineDetail.Click
        ' Does nothing unless a real line is selected, which also skips the grid's position after
        ' the last line.
        If grdPatientNoteLines.Row < 0 OrElse _
           grdPatientNoteLines.Row >= _dtListNoteLines.Rows.Count Then Exit Sub
        Dim row As DataRow = _dtListNoteLines.Rows(grdPatientNoteLines.Row)
        Dim frm As New frmPatientNoteLineComments(Infant, DbInt(row("PatientNoteLineID")), _workingDateTime)
        frm.ShowDialog()
        frm.Dispose()
        ' The problem list is refilled after the comments dialog closes.
        FillInfantProblems()
    End Sub

    Private Sub mnuOutlineTopic_Click(sender As Object, e As EventArgs) Handles mnuOutlineTopic.Click
        Dim frm As New frmNoteLineCodesList
        frm.ShowDialog()
        frm.Dispose()
        ' Refills the topic codes so changes made in the code list editor show at once.
        FillNoteLineCodes()
    End Sub

End Class
End Namespace
