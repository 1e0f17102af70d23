Imports Garvefen.Flowsheet

Namespace NNM
''' <summary>
''' Event flowsheet set-up (Settings menu): lists the draft event flowsheet types (EventFlowsheetCodesDRAFT); the
''' selected type's description, active flag and comment settings are edited and saved, its grid opens in
''' frmEventGridDesigner, and the draft can be compared with production and moved to production
''' (FlowsheetFunctions.CompareOrMergeEventFlowsheet). Opened under the "frmEventGridDesigner" (Event Flowsheet Setup) privilege; holds the "frmEventGridDesigner" feature lock (the one the grid designer checks).
''' </summary>
Public Class frmEventFlowsheetsSetup
    Inherits NNM.frmNNMCfgBase

    ''' <summary>
    ''' Draft types loaded by LoadTypes, in the same CodeDescription order as lstTypes, so a list
    ''' index is also an index into this collection. It is rebuilt on every reload.
    ''' </summary>
    Private _types As mstEventFlowsheetTypes
    Private WithEvents lstTypes As New ListBox
    Friend ReadOnly txtEventType As New TextBox
    Friend ReadOnly txtDescription As New TextBox
    Friend ReadOnly chkActive As New CheckBox With {.Text = "Active", .AutoSize = True}
    Friend ReadOnly chkAllowComments As New CheckBox With {.Text = "Allow Comments", .AutoSize = True}
    Friend ReadOnly txtStoreComments As New TextBox
    Private WithEvents cmdNew As New Button
    Private WithEvents cmdSave As New Button
    Private WithEvents cmdEditGrid As New Button
    Private WithEvents cmdCompare As New Button
    Private WithEvents cmdMoveToProduction As New Button
    Private WithEvents cmdClose As New Button
    ''' <summary>
    ''' The type shown in the edit fields, or Nothing when none is. Every button handler checks it
    ''' before doing anything.
    ''' </summary>
    Private _current As mdlEventFlowsheetType

    Public Sub New()
        MyBase.New("frmEventGridDesigner")
        Me.Name = "frmEventFlowsheetsSetup"
        Me.Text = "Event Flowsheet Setup (Draft)"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(600, 380)
        lstTypes.SetBounds(12, 12, 240, 316)
        Dim y As Integer = 12
        ' Each pair is a caption and its text box, placed in rows 30 pixels apart. With y starting
        ' at 12, the labels sit at 15, 45 and 75, and y ends at 102, where the two check boxes go
        ' (102 and 128).
        For Each pair As KeyValuePair(Of String, Control) In New KeyValuePair(Of String, Control)() {
                New KeyValuePair(Of String, Control)("Event Type", txtEventType), New KeyValuePair(Of String, Control)("Description", txtDescription),
                New KeyValuePair(Of String, Control)("Comments Location", txtStoreComments)}
            Me.Controls.Add(New Label With {.Text = pair.Key, .Location = New Point(264, y + 3), .AutoSize = True})
            pair.Value.SetBounds(384, y, 200, 22)
            y += 30
        Next
        chkActive.Location = New Point(384, y)
        chkAllowComments.Location = New Point(384, y + 26)
        cmdNew.Text = "New"
        cmdSave.Text = "Save"
        cmdEditGrid.Text = "Edit Grid"
        cmdCompare.Text = "Compare"
        cmdMoveToProduction.Text = "Move to Production"
        cmdClose.Text = "Close"
        Dim x As Integer = 12
        ' The buttons run left to right on the row at 340, starting at x 12. Each one moves x on
        ' by the larger of its preferred and current width plus a 12-pixel gap, so auto-sized
        ' captions never overlap.
        For Each b As Button In New Button() {cmdNew, cmdSave, cmdEditGrid, cmdCompare, cmdMoveToProduction, cmdClose}
            b.AutoSize = True
            b.Location = New Point(x, 340)
            x += Math.Max(b.PreferredSize.Width, b.Width) + 12
        Next
        ' Together with CancelButton, this lets Escape close the form.
        cmdClose.DialogResult = DialogResult.Cancel
        Me.CancelButton = cmdClose
        Me.Controls.AddRange(New Control() {lstTypes, txtEventType, txtDescription, txtStoreComments, chkActive, chkAllowComments,
                                            cmdNew, cmdSave, cmdEditGrid, cmdCompare, cmdMoveToProduction, cmdClose})
        ' CompareOrMove checks this lock name through FeatureLocks.EnsureIStillHaveLock before it
        ' moves anything to production.
        SupportsFeatureLock = True
        FeatureLockName = "frmEventGridDesigner"
        LoadTypes()
    End Sub

    Private Sub LoadTypes()
        ' The list is refilled from the draft table on each call. The closing ShowType(Nothing)
        ' blanks the fields, so after a save nothing is selected or shown.
        _types = New mstEventFlowsheetTypes("SELECT * FROM EventFlowsheetCodesDRAFT ORDER BY CodeDescription", True)
        lstTypes.Items.Clear()
        For Each t As mdlEventFlowsheetType In _types
            lstTypes.Items.Add(t.FieldStr("CodeDescription"))
        Next
        ShowType(Nothing)
    End Sub

    Private Sub ShowType(ByVal t As mdlEventFlowsheetType)
        _current = t
        txtEventType.Text = If(t Is Nothing, "", t.FieldStr("EventType"))
        ' EventType can be typed only for an unsaved entry or an empty form. Once committed it
        ' names the grid "EventsGrid.<type>" and is the key CompareOrMove uses to find the
        ' production row.
        txtEventType.ReadOnly = t IsNot Nothing AndAlso Not t.IsNewAndUncommited
        txtDescription.Text = If(t Is Nothing, "", t.FieldStr("CodeDescription"))
        txtStoreComments.Text = If(t Is Nothing, "", t.FieldStr("StoreComments"))
        chkActive.Checked = t IsNot Nothing AndAlso t.FieldBool("Active")
        chkAllowComments.Checked = t IsNot Nothing AndAlso t.FieldBool("AllowComments")
    End Sub

    Private Sub lstTypes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTypes.SelectedIndexChanged
        ' SelectedIndex is -1 after ClearSelected or Items.Clear. The guard ignores that, so the
        ' fields keep what they show.
        If lstTypes.SelectedIndex >= 0 Then ShowType(CType(_types(lstTypes.SelectedIndex), mdlEventFlowsheetType))
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        ' The selection is cleared before the new entry is shown, and the resulting -1 selection
        ' change is ignored above.
        lstTypes.ClearSelected()
        ShowType(CType(_types.NewEntry(), mdlEventFlowsheetType))
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If _current Is Nothing Then Exit Sub
        ' Read before any field is written or committed, so that the grid is created only for the
        ' save that adds the type.
        Dim isNew As Boolean = _current.IsNewAndUncommited
        ' EventType is written only for a new entry, which matches the read-only text box.
        If isNew Then _current.FieldStr("EventType") = txtEventType.Text.Trim
        _current.FieldStr("CodeDescription") = txtDescription.Text.Trim
        _current.FieldStr("StoreComments") = txtStoreComments.Text.Trim
        _current.FieldBool("Active") = chkActive.Checked
        _current.FieldBool("AllowComments") = chkAllowComments.Checked
        ' Commit runs only if validation passes. If either step fails, the entry's Err is shown
        ' when it is set; otherwise the save ends silently.
        If _current.ValidateEntryForCommit() AndAlso _current.Commit() Then
            ' A new type gets its draft grid EventsGrid.<type>, a copy of the EventsGrid pseudogrid (its time split and data split).
            If isNew Then EventFlowsheet.EventFlowsheetFunctions.CreateNewEventFlowsheetGrid(FlowsheetGridDefinitions.gridDRAFTDefinitions("EventsGrid"), "EventsGrid." & _current.FieldStr("EventType"), True)
            LoadTypes()
        ElseIf _current.Err IsNot Nothing Then
            MsgBox(_current.Err.Description, MsgBoxStyle.Exclamation, _current.Err.Title)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a list entry opens the designer the same way as the button.
    ''' </summary>
    Private Sub cmdEditGrid_Click(sender As Object, e As EventArgs) Handles cmdEditGrid.Click, lstTypes.DoubleClick
        If _current Is Nothing OrElse _current.IsNewAndUncommited Then
            MsgBox("Select a saved event type.", MsgBoxStyle.OkOnly, "Select an Event Type")
            Exit Sub
        End If
        If _current.AssociatedGridDef Is Nothing Then
            MsgBox("This event type has no grid.", MsgBoxStyle.OkOnly, "Edit Grid")
            Exit Sub
        End If
        Using f As New frmEventGridDesigner(_current)
            f.ShowDialog()
        End Using
        ' Cached definitions, both the shared ones and the type's own, are dropped after the
        ' designer closes, so later use sees the edited grid.
        FlowsheetGridDefinitions.ClearDefinitions()
        _current.ClearGridDefs()
    End Sub

    ''' <summary>Compares (commit False) or moves (commit True) the selected draft event type against production.</summary>
    Private Sub CompareOrMove(ByVal commit As Boolean)
        If _current Is Nothing OrElse _current.IsNewAndUncommited Then
            MsgBox("Select a saved event type.", MsgBoxStyle.OkOnly, "Select an Event Type")
            Exit Sub
        End If
        ' The lock is needed only for a move; a compare goes ahead without it.
        If commit AndAlso Not FeatureLocks.EnsureIStillHaveLock(FeatureLockName) Then
            MsgBox("You have lost your lock on the Event Flowsheet Setup feature (most likely because a system administrator overrode your lock)." & vbCrLf & vbCrLf & "Your changes cannot be saved.  In order to save please log out and try again.", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        Dim prodSql As String = "SELECT * FROM EventFlowsheetCodes WHERE EventType = " & GenericADO.SQLStr(_current.FieldStr("EventType"))
        Dim prodTypes As New mstEventFlowsheetTypes(prodSql, False)
        ' The automatic roll-in happens only for a move of a type that has no production row and
        ' does have a draft grid. The query then runs again so that prodTypes holds the committed
        ' row.
        If prodTypes.Count = 0 AndAlso commit AndAlso _current.AssociatedGridDef IsNot Nothing Then
            ' A type not yet in production gets its production row and its grid rolled into production.
            Dim newProd As mdlEventFlowsheetType = CType(prodTypes.NewEntry(), mdlEventFlowsheetType)
            _current.CopyTo(newProd)
            newProd.Commit()
            FlowsheetFunctions.FlowsheetFunctions.RollNewGridIntoProduction(_current.AssociatedGridDef, 0)
            FlowsheetGridDefinitions.ClearDefinitions()
            prodTypes = New mstEventFlowsheetTypes(prodSql, False)
        End If
        ' This is reached by a compare of a type not yet in production, by a move of such a type
        ' with no grid, and when the roll-in still left no production row.
        If prodTypes.Count = 0 Then
            MsgBox("This event type is not in production.", MsgBoxStyle.OkOnly, "Comparison")
            Exit Sub
        End If
        ' Only the first matching production row is used.
        Dim prodType As mdlEventFlowsheetType = CType(prodTypes(0), mdlEventFlowsheetType)
        Dim dtDifference As DataTable = FlowsheetFunctions.FlowsheetFunctions.CreateDifferencesTable()
        ' With False this only fills dtDifference. A True result means there is nothing to show or
        ' move.
        If FlowsheetFunctions.FlowsheetFunctions.CompareOrMergeEventFlowsheet(_current, prodType, dtDifference, False) Then
            MsgBox("Draft and Production are identical ", MsgBoxStyle.OkOnly, "Comparison")
        Else
            Using compareTab As New frmCompareTabs("", dtDifference, If(commit, frmCompareTabs.CompareOrPromote.Promote, frmCompareTabs.CompareOrPromote.Compare))
                ' AndAlso short-circuits, so the confirmation box appears only for a move whose
                ' comparison dialog closed with OK.
                If compareTab.ShowDialog() = DialogResult.OK AndAlso commit AndAlso
                   MsgBox("Moving to Production cannot be undone.  Are you sure you wish to continue?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then
                    ' The compare above changed the production models in memory (new splits, old ones flagged), so the merge reads production afresh.
                    prodType = CType((New mstEventFlowsheetTypes(prodSql, False))(0), mdlEventFlowsheetType)
                    ' True performs the merge. The differences table passed here is new and is not
                    ' read afterwards.
                    FlowsheetFunctions.FlowsheetFunctions.CompareOrMergeEventFlowsheet(_current, prodType, FlowsheetFunctions.FlowsheetFunctions.CreateDifferencesTable(), True)
                End If
            End Using
        End If
        ' This runs on every path that reaches the comparison, so the next grid use reloads
        ' definitions from the database.
        FlowsheetGridDefinitions.ClearDefinitions()
    End Sub

    Private Sub cmdCompare_Click(sender As Object, e As EventArgs) Handles cmdCompare.Click
        CompareOrMove(False)
    End Sub

    Private Sub cmdMoveToProduction_Click(sender As Object, e As EventArgs) Handles cmdMoveToProduction.Click
        CompareOrMove(True)
    End Sub
End Class
End Namespace
