' Event handlers for the task form's buttons, the single-task result list, the score tree and the
' checklist tree. Save, now-stamp, staff lookup and validation handlers copy what the user enters
' into m_CurrentTask or into the TaskNodeData held in each tree node's Tag. Tree clicks change
' node check states only while EditMode is on, and detail edits refresh the node through
' UpdateNodeAndSort. Saving goes through ValidateTask, an optional reminder-fulfilment prompt,
' then WriteToDatabase, and the returned DbErrorEnum decides whether the form reloads its view or
' shows an error.
Imports Infragistics.Win.UltraWinTree
Imports Garvefen.NNM.Reminders
Namespace NNM.ChecklistTool
Partial Public Class FrmTask
    Inherits System.Windows.Forms.Form

    Dim Ds As System.Data.DataSet = New System.Data.DataSet()
    ''' <summary>
    ''' Position of the current task in DvTasks; -1 until a task is chosen, and reset after a save
    ''' by searching the refreshed view.
    ''' </summary>
    Dim RowIndex As Integer = -1
    ''' <summary>
    ''' When False, the check list, score tree and checklist tree ignore user changes to check
    ''' states.
    ''' </summary>
    Dim EditMode As Boolean = False

    Private m_ReadOnlyMode As Boolean = False

    Dim m_DoAudit As Boolean = False
    Dim m_EntryExpected As Boolean = False
    Dim m_RelatedReminderID As Integer = 0

    Dim m_CodeFilter As String = ""
    Dim m_NewIfNoneExist As Boolean = False

    Dim m_ShowCopyToFlowsheet As Boolean = False
    Dim m_DoCopyScore As Boolean = False

    Dim m_DefaultDate As Date = Date.MinValue
    Dim m_DefaultTime As String = ""

    ''' <summary>
    ''' Shown when WriteToDatabase returns RetriesExceeded; the form then stays open with the user's
    ''' edits.
    ''' </summary>
    Const RetriesExceededMessage As String = "Your changes were not made." & ControlChars.CrLf & ControlChars.CrLf & "Over 1000 attempts were made to update the database without success"

    Dim m_DefaultTaskCode As String = ""
    Dim m_IsCalledFromViewTasks As Boolean = False

    Private _firstLoadDone As Boolean = False
    Private _UserClickedXButton As Boolean = False

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try

            ' A failed validation leaves the form open and writes nothing.
            If Not ValidateTask() Then Exit Sub

            Dim newTaskIndex As Integer = -1
            Dim reminder As mdlReminder = Nothing
            ' `And` is not short-circuiting, so all three conditions are evaluated; the prompt is
            ' offered only for a new or unfinished task of a valid type with a completion date
            ' set.
            If m_TaskWasNewOrUnfinished And (Not m_CurrentTask.TaskType = TaskSettings.TypeEnum.Invalid) And m_CurrentTask.CompletionDate <> Date.MinValue Then
                ' see if there is a matching free-standing reminder
                reminder = ReminderFulfillment.ShowFulfillmentPrompt(DirectCast(Me.Infant, NNMInfant), "General task", UCase(Me.cmbTaskName.Text), m_CurrentTask.TaskCodeID, 0)
            End If

            ' newTaskIndex is passed in and comes back as the row position used below to read the
            ' saved task's ID.
            Select Case m_CurrentTask.WriteToDatabase(CurrentUserID, DaTasks, DvTasks, DaResults, DvResults, Me.DoAudit, reminder, newTaskIndex)
                Case DbErrorEnum.RetriesExceeded
                    DisplayErrorMessage(RetriesExceededMessage)
                Case DbErrorEnum.ConcurrencyProblem
                    DisplayErrorMessage(ConcurrencyIssueMessage)
                    ' On a concurrency conflict the form closes without reloading.
                    Me.Close()
                Case Else
                    ' Reads the saved task's ID before RefreshDataView, because the refresh can
                    ' change row positions.
                    Dim selectedTaskID As Integer = DvTasks.Item(newTaskIndex).Row(0)

                    Dim counter As Integer = 0
                    RefreshDataView()
                    ' Linear search for the saved ID in the refreshed view; if no row matches,
                    ' counter ends equal to the row count.
                    For Each rowView As DataRowView In DvTasks
                        If CInt(rowView(0)) = selectedTaskID Then
                            Exit For
                        Else
                            counter += 1
                        End If
                    Next
                    RowIndex = counter

                    ' Reload the trees, leave edit mode, then update navigation buttons and audit
                    ' labels, in that order.
                    Call LoadNodes(m_CurrentTask.TaskID)
                    Call SetEditMode(False, False)

                    UpdateNextPrevEnabled()
                    UpdateUpdatedByOnLabels()

                    ' remove deleted nodes from the node list
                    RemoveDeletedNodes(m_CurrentTask.Nodes)

                    ' refresh highlighted grid and task values
                    If tvChecklist.SelectedNodes.Count > 0 Then
                        ' Records the selected checklist node's result ID before
                        ' RefreshCurrentTask; the reselection afterwards uses whatever node
                        ' highlightedNode refers to once the refresh has run.
                        highlightedNodeID = DirectCast(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).TaskResultID
                        RefreshCurrentTask()
                        highlightedNode.Selected = True
                    Else
                        RefreshCurrentTask()
                    End If

            End Select

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Sub
    ''' <summary>
    ''' Walks the node tree depth-first from the last entry back, so removals do not shift the
    ''' indexes still to be visited. Only children are removed; entries of the list passed in at the
    ''' top level are left in it.
    ''' </summary>
    Private Sub RemoveDeletedNodes(ByVal Nodes As List(Of TaskNodeData))
        Dim childindex As Integer

        For nodeIndex As Integer = Nodes.Count - 1 To 0 Step -1
            Dim node As TaskNodeData = Nodes(nodeIndex)
            RemoveDeletedNodes(node.Children)
            ' Counting down lets RemoveChildNode shrink node.Children without skipping the next
            ' child.
            For childindex = node.Children.Count - 1 To 0 Step -1
                If node.Children(childindex).IsDeleted Then
                    node.RemoveChildNode(node.Children(childindex))
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Same validation, reminder prompt and write as cmdSave_Click, but the form closes in every
    ''' case that does not throw, including after a retries or concurrency error message.
    ''' </summary>
    Private Sub cmdSaveAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAndClose.Click
        Try

            If Not ValidateTask() Then Exit Sub

            Dim newTaskIndex As Integer = -1
            Dim reminder As mdlReminder = Nothing
            If m_TaskWasNewOrUnfinished And (Not m_CurrentTask.TaskType = TaskSettings.TypeEnum.Invalid) And m_CurrentTask.CompletionDate <> Date.MinValue Then
                ' see if there is a matching free-standing reminder
                reminder = ReminderFulfillment.ShowFulfillmentPrompt(DirectCast(Me.Infant, NNMInfant), "General task", UCase(Me.cmbTaskName.Text), m_CurrentTask.TaskCodeID, 0)
            End If

            Select Case m_CurrentTask.WriteToDatabase(CurrentUserID, DaTasks, DvTasks, DaResults, DvResults, Me.DoAudit, reminder, newTaskIndex)
                Case DbErrorEnum.RetriesExceeded
                    DisplayErrorMessage(RetriesExceededMessage)
                Case DbErrorEnum.ConcurrencyProblem
                    DisplayErrorMessage(ConcurrencyIssueMessage)
            End Select

            Me.Close()

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Sub

    ''' <summary>
    ''' Handle help message per type
    ''' </summary>
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ' Invalid or unknown task types open no help page.
        Select Case m_CurrentTask.TaskType
            Case TaskSettings.TypeEnum.SingleTask
                ShowNNMHelp(Me, "General_Tasks_Single_Task_Screen.htm")
            Case TaskSettings.TypeEnum.ScoreTree
                ShowNNMHelp(Me, "General_Tasks_Score_Tree_Screen.htm")
            Case TaskSettings.TypeEnum.ChecklistTree
                ShowNNMHelp(Me, "General_Tasks_Checklist_Screen.htm")
            Case Else
        End Select
    End Sub

    Private Sub cmdCopyToFlowsheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyToFlowsheet.Click
        Try
            ' The flag and score stay on the form after it closes. The score comes from the first
            ' top-level node, so a task with no nodes throws here and the error prompt is shown
            ' instead of closing.
            m_DoCopyScore = True
            m_CopyScore = m_CurrentTask.Nodes(0).CurrentScore

            Me.Close()
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub cmdNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNow.Click
        Try
            ' Date and time both come from ModTask.GetCurrentDateTime, so they agree with each
            ' other. For example, 14:05:33 becomes the current date plus the text "14:05", and the
            ' seconds are dropped.
            Dim CurrentDateTime As DateTime = ModTask.GetCurrentDateTime(Nothing)
            ' The time part is dropped, so the date field holds midnight of the current day.
            Me.dtDoneDate.Value = CurrentDateTime.Date
            m_CurrentTask.CompletionDate = CDate(dtDoneDate.Value)

            ' Moving from the add time to the getserver time
            Me.txtCompletionTime.Text = CurrentDateTime.ToString("HH:mm")
            m_CurrentTask.CompletionTime = Me.txtCompletionTime.Text
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub cmdFindStaffID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindStaffID.Click
        Try
            ' The lookup dialog is disposed when the Using block ends; a cancelled lookup changes
            ' nothing.
            Using frmIDFind As New frmNNMMedStaffFindID(CurrentUserID, "")
            If frmIDFind.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                txtCompletedUserID.Text = frmIDFind.FoundUserID
                m_CurrentTask.CompletedByUserID = frmIDFind.FoundUserID
                UpdatePerformedByName()
            End If
            End Using
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub chkResults_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkResults.ItemCheck
        Dim itemResultIndex As Integer
        Try

            ' Outside edit mode, a user click is undone by restoring the old value. While
            ' m_IsRefreshing is set, programmatic check changes are allowed through so the list
            ' can be loaded.
            If Not EditMode AndAlso Not m_IsRefreshing Then
                e.NewValue = e.CurrentValue
                Exit Sub
            End If
            If m_CurrentTask Is Nothing Then Exit Sub
            If Not (m_CurrentTask.TaskType = TaskSettings.TypeEnum.SingleTask) Then Exit Sub

            ' SetItemCheckState raises ItemCheck again for each other item with NewValue
            ' Unchecked. That inner call clears the item's Checked flag and does not re-enter this
            ' loop, so the result is exactly one checked item.
            If m_CurrentTask.SingleResultOnly AndAlso e.NewValue = CheckState.Checked Then
                For itemResultIndex = 0 To chkResults.Items.Count - 1
                    If Not (itemResultIndex = e.Index) Then chkResults.SetItemCheckState(itemResultIndex, CheckState.Unchecked)
                Next
            End If

            Dim item As TaskNodeData = DirectCast(chkResults.Items.Item(e.Index), TaskNodeData)

            ' The data object is updated from the new state, not the current one, because
            ' ItemCheck fires before the list applies the change.
            item.Checked = e.NewValue = CheckState.Checked

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub tvScore_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvScore.MouseClick
        Try
            ' Score nodes are toggled only in edit mode and only when the node's data is
            ' UserCheckable.
            If Not EditMode Then Exit Sub

            Dim node As UltraTreeNode = tvScore.GetNodeFromPoint(e.X, e.Y)

            If node Is Nothing Then Exit Sub
            Dim currentNodeData As TaskNodeData = DirectCast(node.Tag, TaskNodeData)

            If Not currentNodeData.UserCheckable Then Exit Sub
            ' Alternates the check state: 0 becomes 1 and 1 becomes 0.
            SetScoreNodeState(node, (currentNodeData.CheckState + 1) Mod 2)

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub cmdExpandScore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExpandScore.Click
        tvScore.ExpandAll()
    End Sub

    Private Sub cmdCollapseScore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCollapseScore.Click
        Try
            If tvScore.Nodes.Count > 0 Then
                ' make the top node selected
                tvScore.Nodes(0).Selected = True
                ' Each child of the root is collapsed until it reports not expanded. The root
                ' itself stays expanded, so its direct children remain visible.
                For Each node As UltraTreeNode In tvScore.Nodes(0).Nodes
                    While node.Expanded
                        node.CollapseAll()
                    End While
                Next
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub


#Region "checklist tree"
    ''' <summary>
    ''' Starts as a detached node, so it is never Nothing before a save assigns the highlighted
    ''' node.
    ''' </summary>
    Private highlightedNode As New UltraTreeNode

    Private sortTaskList As List(Of TaskNodeData) = New List(Of TaskNodeData)

    Private _ignoreEventFlowsheetClick As Boolean = False
    Private _hasEventFlowsheet As Boolean = False

    ''' <summary>
    ''' Set while the form loads values into controls, so handlers such as chkResults_ItemCheck
    ''' accept programmatic changes.
    ''' </summary>
    Private m_IsRefreshing As Boolean = False

    Private Sub tvChecklist_AfterSelect(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles tvChecklist.AfterSelect
        Try
            SetCheckNodeFields()
            UpdateCheckNodeFieldEnabled()
            UpdateCheckMoveButtonsState()

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub tvChecklist_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvChecklist.MouseClick
        Try
            Dim node As UltraTreeNode = tvChecklist.GetNodeFromPoint(e.X, e.Y)
            If node Is Nothing Then Exit Sub
            Dim currentNodeData As TaskNodeData = DirectCast(node.Tag, TaskNodeData)

            ' only let Mouse Click process by clicking the check box if no children (either not defined OR all multiaction
            ' or if the node is in edit mode but not yet saved.  (These nodes do not yet have a checkbox)
            If EditMode AndAlso (node.Nodes.Count = 0 OrElse HasAllMultiActionChildren(node) OrElse currentNodeData.IndOfChildren) Then
                Dim rec As Rectangle = node.UIElement.Rect

                ' The click must land inside the node image, measured from the node's left edge
                ' plus 22 pixels. For example, with rec.Left 100 and a 16-pixel image, X must be
                ' between 122 and 138. With a 20-pixel row and a 16-pixel image, Y must be more
                ' than 2 pixels inside the top and bottom edges.
                If e.X <= rec.Left + 22 Then Exit Sub
                If e.X >= rec.Left + node.ImageSizeResolved.Width + 22 Then Exit Sub
                If e.Y <= rec.Top + (rec.Height - node.ImageSizeResolved.Height) / 2 Then Exit Sub
                If e.Y >= rec.Bottom - (rec.Height - node.ImageSizeResolved.Height) / 2 Then Exit Sub

                ' If you get this far you are clicking on the Check area of the checklist Item
                If currentNodeData.Checkable Then
                    ' Cycles the image index through three states: 0 to 1, 1 to 2, and 2 back to
                    ' 0.
                    SetCheckNodeState(node, (GetImageIndex(node) + 1) Mod 3)
                    SetCheckNodeFieldDefaults(node)
                    SetCheckNodeFields()
                End If

            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub tvChecklist_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles tvChecklist.MouseDoubleClick
        If EditMode AndAlso e.Button = System.Windows.Forms.MouseButtons.Left Then
            Dim node As UltraTreeNode = tvChecklist.GetNodeFromPoint(e.Location)

            ' only let Mouse double click process to edit if the caption is editable.
            If node IsNot Nothing AndAlso DirectCast(node.Tag, TaskNodeData).Editable AndAlso Not node.IsEditing Then
                node.BeginEdit()
                Dim editArea As Infragistics.Win.EditorWithText = node.EditorResolved
                ' Selects the whole word under the mouse: step back to the word start, then
                ' measure forward to the next whitespace. For "abc def" with a click on 'e' (index
                ' 5), the start becomes 4 and the length 3, so "def" is selected.
                Dim charIndex As Integer = editArea.TextBox.GetCharIndexFromPosition(editArea.TextBox.PointToClient(Control.MousePosition))
                Dim txt As String = editArea.TextBox.Text
                While charIndex > 0 AndAlso Not Char.IsWhiteSpace(txt(charIndex))
                    charIndex -= 1
                End While
                ' When the back-scan stopped on whitespace, step past it. When it reached index 0
                ' on a non-space character, the word starts at 0.
                If charIndex < txt.Length AndAlso Char.IsWhiteSpace(txt(charIndex)) Then
                    charIndex += 1
                End If
                Dim wordLen As Integer = 0
                While charIndex + wordLen < txt.Length AndAlso Not Char.IsWhiteSpace(txt(charIndex + wordLen))
                    wordLen += 1
                End While
                node.EditorResolved.SelectionStart = charIndex
                node.EditorResolved.SelectionLength = wordLen
                Return
            End If
            ' otherwise treat it as a single-click
            tvChecklist_MouseClick(sender, e)
        End If
    End Sub

    Private Sub tvChecklist_ValidateLabelEdit(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTree.ValidateLabelEditEventArgs) Handles tvChecklist.ValidateLabelEdit
        ' Cancelling rejects the new caption once its character count exceeds
        ' TaskNodeSettings.MaxCaptionLength.
        If e.LabelEditText.Count > TaskNodeSettings.MaxCaptionLength Then
            modMsgBox.MsgBox("Caption cannot be longer than " & TaskNodeSettings.MaxCaptionLength.ToString & " characters.", MsgBoxStyle.OkOnly, "Error Message")
            e.Cancel = True
        End If
    End Sub

    Private Sub tvChecklist_AfterLabelEdit(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTree.NodeEventArgs) Handles tvChecklist.AfterLabelEdit
        Try
            Dim currentNodeData As TaskNodeData = DirectCast(e.TreeNode.Tag, TaskNodeData)

            ' The exception is caught below and reported through GenericErrorPrompt, so the
            ' caption is not saved.
            If Not currentNodeData.Editable Then Throw New Exception("This tag is not editable, but the label was edited somehow.")

            ' only if the caption of the node has changed then we will:
            '   save the value, and set the EditMode values to the correct value.
            If currentNodeData.Caption <> e.TreeNode.Text Then
                currentNodeData.Caption = e.TreeNode.Text
                SetCheckNodeFieldToCurrent(currentNodeData)
                SetCheckNodeFields()
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

#Region "This is used to determine image of the node or if it can be checked"
    Private Function HasAllMultiActionChildren(ByVal node As UltraTreeNode) As Boolean
        ' Outside edit mode this is always False. In edit mode it is True when every child is
        ' multi-action, and also for a node with no children, because the loop never runs.
        If EditMode Then
            For Each childnode As UltraTreeNode In node.Nodes
                If DirectCast(childnode.Tag, TaskNodeData).IsMultiAction = False Then
                    Return False
                End If
            Next
        Else ' not edit mode
            Return False
        End If
        Return True
    End Function


#End Region
#End Region

    Private Sub dtCheckDate_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtCheckDate.Validated
        Try
            If tvChecklist.SelectedNodes.Count > 0 Then
                ' Action nodes require a date. The early exit refocuses the field and skips
                ' UpdateNodeAndSort, so the node keeps its previous date.
                If DirectCast(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).IsActionNode AndAlso IsDBNull(Me.dtCheckDate.Value) Then


                    modMsgBox.MsgBox("Action nodes must have a date entered.", MsgBoxStyle.OkOnly, "Error Message")
                    Me.dtCheckDate.Focus()
                    Exit Sub
                Else
                    ' A read-only date field is not written back. DbDate converts the control
                    ' value before storing it.
                    If Me.dtCheckDate.ReadOnly = False AndAlso tvChecklist.SelectedNodes.Count > 0 Then DirectCast(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).DoneDate = DbDate(Me.dtCheckDate.Value)

                End If
            End If

            ' Runs even when no node is selected.
            UpdateNodeAndSort()

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub txtCheckTime_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCheckTime.Validated
        Try
            If tvChecklist.SelectedNodes.Count > 0 Then
                ' The time text is copied as typed, without checks, before the node is updated and
                ' resorted.
                DirectCast(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).DoneTime = Me.txtCheckTime.Text
            End If

            UpdateNodeAndSort()
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub txtCheckUserID_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCheckUserID.Validated
        Try
            If tvChecklist.SelectedNodes.Count > 0 Then
                ' Action nodes need a non-empty ID that GetStaffName resolves to a name. Other
                ' nodes accept any text, including empty text.
                If DirectCast(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).IsActionNode AndAlso String.IsNullOrEmpty(txtCheckUserID.Text) Then
                    DisplayErrorMessage("Action nodes must have a User ID entered.")
                    txtCheckUserID.Focus()
                    Exit Sub
                Else
                    If DirectCast(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).IsActionNode AndAlso GetStaffName(Me.txtCheckUserID.Text) = "" Then
                        DisplayErrorMessage("Action nodes must have a valid ID.")
                        Me.txtCheckUserID.Focus()
                        Exit Sub
                    End If
                    DirectCast(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).UserID = Me.txtCheckUserID.Text

                    ' Only action nodes have their displayed text rebuilt after an ID change.
                    If DirectCast(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).IsActionNode Then UpdateNodeText()
                End If
            End If

            ' The name label is refreshed on every path that does not exit early, including when
            ' no node is selected.
            UpdateCheckUserName()

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub txtCheckComments_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCheckComments.Validated
        Try
            If tvChecklist.SelectedNodes.Count > 0 Then
                DirectCast(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).Comment = txtCheckComments.Text
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub cmdExpandCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExpandCheck.Click
        Try
            tvChecklist.ExpandAll()

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub cmdCollapseCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCollapseCheck.Click
        Try
            If tvChecklist.Nodes.Count > 0 Then
                ' Same collapse as the score tree, except that the top node is not selected first.
                For Each node As UltraTreeNode In tvChecklist.Nodes(0).Nodes
                    While node.Expanded
                        node.CollapseAll()
                    End While

                Next

            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub cmdCheckFindStaffID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheckFindStaffID.Click
        Try
            Using frmIDFind As New frmNNMMedStaffFindID(CurrentUserID, "")
            If frmIDFind.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.txtCheckUserID.Text = frmIDFind.FoundUserID
                ' Assumes a checklist node is selected. With none selected, indexing throws and
                ' the error prompt is shown.
                DirectCast(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).UserID = frmIDFind.FoundUserID
                UpdateCheckUserName()
                ' For checklist trees that allow a timeframe, the validation handler is run
                ' directly so the action-node ID rules apply at once, and focus returns to the ID
                ' box.
                If Me.m_CurrentTask.TaskType = TaskSettings.TypeEnum.ChecklistTree AndAlso m_CurrentTask.AllowTimeframe Then
                    txtCheckUserID_Validated(Me, New System.EventArgs)
                    txtCheckUserID.Focus()
                End If
            End If
            End Using

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Public Sub Init()
        Me.Width = 950
    End Sub

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal currentInfant As IInfant)
        InitializeComponent()
        ' The infant passed in is stored so the form's handlers can read it later.
        _Infant = currentInfant
    End Sub

End Class
End Namespace
