' Validates a task's checklist and edits its action nodes in an Infragistics tree. It also
' re-sorts sibling action nodes by done date and time, and opens the event flowsheet window. Each
' tree node's Tag holds its TaskNodeData, and each TaskNodeData's TreeNode points back at it. The
' tree's child collections and the TaskNodeData Children lists are kept in the same order, so
' every insert, move or rebuild changes both. Most handlers act on tvChecklist.SelectedNodes(0)
' without checking for it, so they expect a node to be selected. Editing an action's caption goes
' through UpdateNodeText, which decides whether UpdateTreeSort rebuilds the siblings using
' NodeSort.
Imports Garvefen.NNM.EventFlowsheet
Imports Garvefen.NNM.Assessment.Interfaces.DataObjects
Imports Garvefen.NNM.ChecklistTool.Test

Namespace NNM.ChecklistTool
Partial Public Class FrmTask
    Inherits System.Windows.Forms.Form

    'Added for sortNew

    'Sort updates

    Private Function ValidateCompletedByUserID() As Boolean
        ' Fails with a message when a completion date is set but no performer is given, or when
        ' the performer ID does not resolve to a staff name. If an exception is caught, the prompt
        ' is shown and the Function ends without a Return, so VB yields the default Boolean False.
        Try
            If m_CurrentTask.CompletionDate <> Nothing AndAlso m_CurrentTask.CompletedByUserID = "" Then
                DisplayErrorMessage("Performed by must be entered.")
                Return False
            Else
                If m_CurrentTask.CompletedByUserID <> "" Then
                    ' An empty name from GetStaffName is how an unknown staff ID is detected here
                    ' and in ValidateChecklistNode.
                    If ModTask.GetStaffName(m_CurrentTask.CompletedByUserID) = "" Then
                        DisplayErrorMessage("Performed by ID is invalid.")
                        Return False
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Function

    'Leave user ID validation here
    Private Function ValidateChecklistNode(ByVal node As TaskNodeData) As Boolean
        ' Passed to the shared date validators so that their messages name the checklist item.
        Const what As String = "Checklist item"
        ' Every failure below follows the same steps: it selects the tree node holding this data,
        ' focuses the editor control to fix, and returns False, so validation stops at the first
        ' error found.
        If Not ValidateBothDateAndTimeOnOrOff(node.DoneDate, node.DoneTime, what) Then
            FindTreeNodeWithTag(tvChecklist.Nodes, node).Selected = True
            dtCheckDate.Focus()
            Return False
        End If
        ' The user ID and the date/time must be set together; each direction is tested separately
        ' so the message names the missing part.
        If node.DoneDate <> Nothing AndAlso node.UserID = "" Then
            DisplayErrorMessage("If the checklist date/time is entered, then the user ID must be as well.")
            FindTreeNodeWithTag(tvChecklist.Nodes, node).Selected = True
            txtCheckUserID.Focus()
            Return False
        End If

        If node.UserID <> "" Then
            If node.DoneDate = Nothing OrElse node.DoneTime = "" Then
                DisplayErrorMessage("If the checklist user ID is entered, then the date/time must be as well.")
                FindTreeNodeWithTag(tvChecklist.Nodes, node).Selected = True
                dtCheckDate.Focus()
                Return False
            End If

        End If
        ' A comment alone is not allowed; it needs a date and time as well.
        If node.Comment <> "" Then
            If node.DoneDate = Nothing OrElse node.DoneTime = "" Then
                DisplayErrorMessage("If a comment is entered, then the date/time must be as well.")
                FindTreeNodeWithTag(tvChecklist.Nodes, node).Selected = True
                dtCheckDate.Focus()
                Return False
            End If
        End If
        ' With no date, only the check state is tested, because an item marked Checked or NA must
        ' carry a date.
        If node.DoneDate = Nothing Then
            'If there is a date/time required, test only when the date/time is specified; otherwise if the node is checked, it should have a date/time
            If node.CheckState = TaskNodeData.CheckStateEnum.Checked Or node.CheckState = TaskNodeData.CheckStateEnum.NA Then
                Dim checkIcon As String = IfStr(node.CheckState = TaskNodeData.CheckStateEnum.Checked, "'checked'", "'not applicable'")
                DisplayErrorMessage("If a node is a " & checkIcon & " state, then it must have a date.")
                FindTreeNodeWithTag(tvChecklist.Nodes, node).Selected = True
                dtCheckDate.Focus()
                Return False
            End If
        Else
            ' Date and time are merged into one value, so that the range checks below compare to
            ' the minute.
            Dim [when] As DateTime = NDDateTime.CombineDateAndTime(node.DoneDate, node.DoneTime)
            If Not ValidateDateNotInFuture([when], what) Then
                FindTreeNodeWithTag(tvChecklist.Nodes, node).Selected = True
                dtCheckDate.Focus()
                Return False
            End If
            If Not ValidateDateNotBeforeBirthDate([when], what) Then
                FindTreeNodeWithTag(tvChecklist.Nodes, node).Selected = True
                dtCheckDate.Focus()
                Return False
            End If
            If Not ValidateDateNotBeforeAdmitDate([when], what) Then
                FindTreeNodeWithTag(tvChecklist.Nodes, node).Selected = True
                dtCheckDate.Focus()
                Return False
            End If
            ' The start date/time bound applies only when the task's AllowTimeframe is True,
            ' although the combined start value is computed either way.
            If NDDateTime.CombineDateAndTime(m_CurrentTask.StartDate, m_CurrentTask.StartTime) > [when] AndAlso m_CurrentTask.AllowTimeframe Then
                DisplayErrorMessage("Checklist item date/time is prior to the start date/time.")
                FindTreeNodeWithTag(tvChecklist.Nodes, node).Selected = True
                dtCheckDate.Focus()
                Return False
            End If
            If node.UserID = "" Then
                DisplayErrorMessage("Checklist item User ID must be entered.")
                FindTreeNodeWithTag(tvChecklist.Nodes, node).Selected = True
                txtCheckUserID.Focus()
                Return False
            End If
        End If

        ' Any user ID that is present, dated or not, must resolve to a staff member.
        If node.UserID <> "" Then
            If ModTask.GetStaffName(node.UserID) = "" Then
                DisplayErrorMessage("Checklist item User ID is invalid.")
                FindTreeNodeWithTag(tvChecklist.Nodes, node).Selected = True
                txtCheckUserID.Focus()
                Return False
            End If
        End If

        ' Recursion is depth-first, so the first invalid descendant in tree order is the one
        ' reported and selected.
        For Each child As TaskNodeData In node.Children
            If Not ValidateChecklistNode(child) Then
                Return False
            End If
        Next

        Return True
    End Function


    Private Sub cmdCreateAction_Click(sender As Object, e As EventArgs) Handles cmdCreateAction.Click
        Try

            ' A Static local keeps its value between clicks on the same form instance. The first
            ' click sets it to -99999 and decrements it to -100000, the next gives -100001, and so
            ' on, so each new row gets a distinct negative TaskResultID.
            Static ResultID As Integer = 0
            ' The row takes the TaskResults schema and is then handed to the TaskNodeData
            ' constructor below.
            Dim resultRow As DataRow = Ds.Tables("TaskResults").NewRow

            If ResultID = 0 Then ResultID = -99999

            ResultID -= 1

            Dim t = m_CurrentTask

            resultRow("OrgID") = OrgID
            resultRow("TaskResultID") = ResultID
            resultRow("TaskID") = t.TaskID
            ' A new action row starts in the "Ch" check state with time 23:59; SetFieldsForAction
            ' later overwrites the node's date and time with the current server time.
            resultRow("CheckState") = "Ch"
            resultRow("TreeDepth") = 0
            resultRow("SortOrder") = 0
            resultRow("Checkable") = True
            resultRow("TaskResultDescription") = ""
            resultRow("HasChildren") = DbBool(False)
            resultRow("IsActionNode") = DbBool(True)
            ' AllowNA is copied from the node that will become the new action's parent, using the
            ' same placement rule as the If block below.
            resultRow("AllowNA") = DetermineNA(CType(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).IsMultiAction)
            resultRow("ChecklistDate") = SQLServerDateTime()
            resultRow("CheckListTime") = "23:59"
            resultRow.EndEdit()

            t = Nothing

            'Put the new task result row into task result data

            Dim actNode As New TaskNodeData(m_CurrentTask, resultRow)

            ' The tree node and the data object are linked both ways (TreeNode and Tag) before
            ' either one is added anywhere.
            Dim uNode As New Infragistics.Win.UltraWinTree.UltraTreeNode
            actNode.TreeNode = uNode
            uNode.Tag = actNode
            SetCheckBoxForActionNode(uNode)
            ' If a multi-action node is selected, the new action becomes its child. Otherwise the
            ' selection is taken to be an action, and the new node becomes its sibling under the
            ' same parent. In both branches the tree and the parent's Children list get the same
            ' addition, wrapped in BeginUpdate/EndUpdate.
            If CType(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).IsMultiAction Then
                tvChecklist.BeginUpdate()
                tvChecklist.SelectedNodes(0).Nodes.Add(uNode)
                CType(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).AddChildNode(CType(uNode.Tag, TaskNodeData))

                tvChecklist.SelectedNodes(0).ExpandAll()
                tvChecklist.EndUpdate()
            Else
                tvChecklist.BeginUpdate()
                tvChecklist.SelectedNodes(0).Parent.Nodes.Add(uNode)
                CType(tvChecklist.SelectedNodes(0).Parent.Tag, TaskNodeData).AddChildNode(CType(uNode.Tag, TaskNodeData))

                tvChecklist.SelectedNodes(0).Parent.ExpandAll()
                tvChecklist.EndUpdate()
            End If
            ' Fills the editor with defaults and stamps them onto the new node before it is
            ' selected.
            SetFieldsForAction(uNode)
            uNode.Selected = True
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Must receive the same IsMultiAction value that cmdCreateAction_Click uses for placement, so
    ''' the NA setting comes from the actual parent.
    ''' </summary>
    Private Function DetermineNA(ByVal IsMultiAction As Boolean) As Boolean
        If IsMultiAction Then
            Return CType(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).AllowNA
        Else
            Return CType(tvChecklist.SelectedNodes(0).Parent.Tag, TaskNodeData).AllowNA
        End If
    End Function

    ''' <summary>
    ''' The node image is set directly from its TaskNodeData CheckState, so the displayed icon
    ''' follows the data's state.
    ''' </summary>
    Private Sub SetCheckBoxForActionNode(ByRef node As Infragistics.Win.UltraWinTree.UltraTreeNode)
        'setcheckbox for the new node
        node.Override.NodeAppearance.Image = CType(node.Tag, TaskNodeData).CheckState
    End Sub

    ''' <summary>
    ''' Collects the nodes to be sorted into sortTaskList. For a multi-action selection these are
    ''' its children; for an action selection, its parent's children, which include the selection
    ''' itself. The two tests are independent and only append; the list is cleared by the caller.
    ''' </summary>
    Private Sub CreateTaskDataList()
        Dim tnd As TaskNodeData
        tnd = tvChecklist.SelectedNodes(0).Tag
        If tnd.IsMultiAction Then
            For Each u As Infragistics.Win.UltraWinTree.UltraTreeNode In tvChecklist.SelectedNodes(0).Nodes
                sortTaskList.Add(CType(u.Tag, TaskNodeData))
            Next
        End If
        If tnd.IsActionNode Then
            For Each u As Infragistics.Win.UltraWinTree.UltraTreeNode In tvChecklist.SelectedNodes(0).Parent.Nodes
                sortTaskList.Add(CType(u.Tag, TaskNodeData))
            Next
        End If
        tnd = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds the selected action's sibling list in done-time order. It gathers the data objects,
    ''' sorts them with NodeSort, clears the parent's tree nodes, creates fresh UltraTreeNodes in
    ''' sorted order, and reselects the edited item by TaskResultID because the old node objects are
    ''' gone.
    ''' </summary>
    Private Sub UpdateTreeSort()
        Dim oSort As NodeSort = New NodeSort
        Dim uNode, thisNode As Infragistics.Win.UltraWinTree.UltraTreeNode
        Dim tnd As TaskNodeData

        sortTaskList.Clear()
        CreateTaskDataList()

        If sortTaskList.Count > 0 Then
            sortTaskList.Sort(oSort)
            'Get node parent before clearing the node collection
            thisNode = tvChecklist.SelectedNodes(0).Parent
            highlightedNodeID = CType(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).TaskResultID
            tvChecklist.SelectedNodes(0).Parent.Nodes.Clear()

            For Each tnd In sortTaskList
                uNode = New Infragistics.Win.UltraWinTree.UltraTreeNode
                uNode.Tag = tnd
                uNode.Text = tnd.Caption
                SetCheckBoxForActionNode(uNode)
                tvChecklist.BeginUpdate()
                thisNode.Nodes.Add(uNode)
                tnd.TreeNode = uNode
                ' Deleted items stay in the list and are only hidden, matching the soft delete in
                ' cmdDeleteAction_Click.
                If CType(uNode.Tag, TaskNodeData).IsDeleted = True Then
                    uNode.Visible = False
                End If
                tvChecklist.EndUpdate()
            Next

            For Each tNode As Infragistics.Win.UltraWinTree.UltraTreeNode In thisNode.Nodes
                If CType(tNode.Tag, TaskNodeData).TaskResultID = highlightedNodeID Then
                    tNode.Selected = True
                End If
            Next

            ' The parent's data-side child order is replaced to match the rebuilt tree.
            CType(thisNode.Tag, TaskNodeData).Children = sortTaskList
        End If
    End Sub

    ''' <summary>
    ''' Resets the editor to the server's current date and time, the current user and an empty
    ''' comment. It then writes those values into the given node, including a caption of the form
    ''' "&lt;staff name&gt; &lt;date&gt; 14:05".
    ''' </summary>
    Private Sub SetFieldsForAction(ByVal node As Infragistics.Win.UltraWinTree.UltraTreeNode)
        'Initialize the fields
        Dim CheckDefaultDateTime As DateTime = SQLServerDateTime

        dtCheckDate.Value = CheckDefaultDateTime
        ' The time is kept as 24-hour "HH:mm" text, the same format NodeSort parses.
        txtCheckTime.Text = CheckDefaultDateTime.ToString("HH:mm")
        txtCheckUserID.Text = CurrentUserID
        txtCheckComments.Text = ""
        txtCheckComments.Focus()

        ' The guard tests for a selection, but the values are written to the node passed in, not
        ' to the selection.
        If tvChecklist.SelectedNodes.Count > 0 Then
            'Save the Date, Time and UserId into CheckListData object
            CType(node.Tag, TaskNodeData).DoneDate = DbDate(dtCheckDate.Value)
            CType(node.Tag, TaskNodeData).DoneTime = txtCheckTime.Text
            CType(node.Tag, TaskNodeData).UserID = txtCheckUserID.Text
            CType(node.Tag, TaskNodeData).Caption = ModTask.GetStaffName(txtCheckUserID.Text) & " " & DbStr(NDDateTime.DateOnly(DbDate(dtCheckDate.Value))) & " " & txtCheckTime.Text
            node.Text = CType(node.Tag, TaskNodeData).Caption

            UpdateCheckUserName()
        End If
    End Sub

    ''' <summary>
    ''' Builds the caption from the current editor values. It returns False when the selected node
    ''' already shows that text and nothing changes; otherwise it updates both the tree text and the
    ''' Caption and returns True.
    ''' </summary>
    Private Function UpdateNodeText() As Boolean
        'Save the node text into CheckListData object
        If tvChecklist.SelectedNodes(0).Text = ModTask.GetStaffName(txtCheckUserID.Text) & " " & DbStr(NDDateTime.DateOnly(DbDate(dtCheckDate.Value))) & " " & txtCheckTime.Text Then
            Return False
        Else
            tvChecklist.SelectedNodes(0).Text = ModTask.GetStaffName(txtCheckUserID.Text) & " " & DbStr(NDDateTime.DateOnly(DbDate(dtCheckDate.Value))) & " " & txtCheckTime.Text
            CType(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).Caption = tvChecklist.SelectedNodes(0).Text
            Return True

        End If
    End Function

    ''' <summary>
    ''' Only action nodes are re-sorted, and only when their caption changed. The caption contains
    ''' the user, date and time, so an unchanged caption means the sort key is unchanged too.
    ''' </summary>
    Private Sub UpdateNodeAndSort()
        Dim bUpdate As Boolean
        If tvChecklist.SelectedNodes.Count > 0 AndAlso CType(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).IsActionNode Then
            bUpdate = UpdateNodeText()
            If bUpdate Then
                UpdateTreeSort()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletion is soft: the item is flagged IsDeleted and its tree node hidden, so it stays in
    ''' both the tree and Children. Selection then moves to the nearest earlier non-deleted sibling,
    ''' or to the parent if there is none.
    ''' </summary>
    Private Sub cmdDeleteAction_Click(sender As Object, e As EventArgs) Handles cmdDeleteAction.Click

        If Not MsgBox("Are you sure you would like to delete this node?", MsgBoxStyle.YesNo, "Delete Node") = MsgBoxResult.Yes Then
            Return
        End If

        CType(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).IsDeleted = True

        'Update treeview
        tvChecklist.SelectedNodes(0).Visible = False

        'If only one checklist node exisits, select the parent node.
        If tvChecklist.SelectedNodes(0).Index = 0 Then
            tvChecklist.SelectedNodes(0).Parent.Selected = True
            Exit Sub
        End If

        'Select the preceding checklist node.
        Dim counter As Integer = 0
        Dim setSelectedNode As Boolean = False
        ' The scan starts at the node's own index, which is already flagged deleted, so the first
        ' real candidate is the previous sibling. For example, deleting index 3 when index 2 is
        ' already deleted checks 3, then 2, and selects index 1.
        counter = tvChecklist.SelectedNodes(0).Index

        'find the first non-deleted node that is prior to the node being deleted.
        Do While counter >= 0
            If CType(tvChecklist.SelectedNodes(0).Parent.Nodes(counter).Tag, TaskNodeData).IsDeleted = False Then
                tvChecklist.SelectedNodes(0).Parent.Nodes(counter).Selected = True
                setSelectedNode = True
                Exit Do
            End If
            counter = counter - 1
        Loop

        'If the node being deleted is the first non-deleted node, set the parent node as selected.
        If setSelectedNode = False Then
            tvChecklist.SelectedNodes(0).Parent.Selected = True
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected node one place up by removing it and reinserting it at index - 1, in both
    ''' the tree and the parent's Children. This relies on the two lists having the same order,
    ''' hidden deleted nodes included. For example, index 2 becomes index 1.
    ''' </summary>
    Private Sub cmdCheckMoveUp_Click(sender As Object, e As EventArgs) Handles cmdCheckMoveUp.Click
        Try
            Dim puNode As Infragistics.Win.UltraWinTree.UltraTreeNode = tvChecklist.SelectedNodes(0).Parent
            Dim uNode As Infragistics.Win.UltraWinTree.UltraTreeNode = tvChecklist.SelectedNodes(0)
            Dim nIndex As Integer = puNode.Nodes.IndexOf(uNode)

            puNode.Nodes.RemoveAt(nIndex)

            Dim parentTask As TaskNodeData = CType(puNode.Tag, TaskNodeData)
            Dim thisTask As TaskNodeData = CType(uNode.Tag, TaskNodeData)
            parentTask.Children.Remove(thisTask)
            parentTask.Children.Insert(nIndex - 1, thisTask)
            puNode.Nodes.Insert(nIndex - 1, uNode)
            uNode.Selected = True

            'Now reset task node field
            SetCheckNodeFieldToCurrent(parentTask)
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Index + 1 is applied after removal, so the node lands one slot lower. For example, at index
    ''' 2 of 5, removal leaves 4 items and inserting at 3 puts it at index 3.
    ''' </summary>
    Private Sub cmdCheckMoveDown_Click(sender As Object, e As EventArgs) Handles cmdCheckMoveDown.Click
        Try

            Dim puNode As Infragistics.Win.UltraWinTree.UltraTreeNode = tvChecklist.SelectedNodes(0).Parent
            Dim uNode As Infragistics.Win.UltraWinTree.UltraTreeNode = tvChecklist.SelectedNodes(0)
            Dim nIndex As Integer = puNode.Nodes.IndexOf(uNode)

            puNode.Nodes.RemoveAt(nIndex)

            Dim parentTask As TaskNodeData = CType(puNode.Tag, TaskNodeData)
            Dim thisTask As TaskNodeData = CType(uNode.Tag, TaskNodeData)
            parentTask.Children.Remove(thisTask)
            parentTask.Children.Insert(nIndex + 1, thisTask)
            puNode.Nodes.Insert(nIndex + 1, uNode)
            uNode.Selected = True

            'Now reset task node field
            SetCheckNodeFieldToCurrent(parentTask)
        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

    ''' <summary>
    ''' An open flowsheet is brought to the front. _ignoreEventFlowsheetClick then blocks a second
    ''' open while one is being created or is showing, and each early exit below clears the flag so
    ''' the button works again.
    ''' </summary>
    Private Sub cmdEventFlowsheet_Click(sender As Object, e As EventArgs) Handles cmdEventFlowsheet.Click
        If _frmEventFlowsheet IsNot Nothing Then
            _frmEventFlowsheet.BringToFront()
        End If

        If _ignoreEventFlowsheetClick Then
            Exit Sub
        End If

        If (EventFlowsheetFunctions.CheckForFlowsheetAndPrompt()) Then

            _ignoreEventFlowsheetClick = True
            ' Save event task first, if not saved
            If m_CurrentTask.TaskID = -1 Then
                If MsgBox("You must save before you can use the Event Flowsheet." & vbNewLine & vbNewLine & "Do you want to save?", MsgBoxStyle.YesNo, "Save To Continue") = MsgBoxResult.Yes Then
                    cmdSave_Click(Nothing, EventArgs.Empty)
                    If RowIndex = -1 Then
                        _ignoreEventFlowsheetClick = False
                        Exit Sub
                    Else
                        cmdEdit_Click(Nothing, EventArgs.Empty)
                        If EditMode = False Then
                            _ignoreEventFlowsheetClick = False
                            Exit Sub
                        End If
                    End If
                Else
                    _ignoreEventFlowsheetClick = False
                    Exit Sub
                End If
            End If

            ' Open/create event flowsheet
            Dim flowsheet As EventFlowsheet.mdlEventFlowsheet = EventFlowsheet.mdlEventFlowsheet.GetEventFlowsheet(CType(Infant, NNMInfant), "task", m_CurrentTask.TaskID.ToString())
            If flowsheet IsNot Nothing Then
                _frmEventFlowsheet = New frmEventFlowsheet(flowsheet)
            Else
                ' If failed, go to old way of tracker creation
                flowsheet = frmEventFlowsheetPicker.NewEventFlowsheet(CType(Infant, NNMInfant), "task", m_CurrentTask.TaskID.ToString())
                If flowsheet IsNot Nothing Then
                    _frmEventFlowsheet = New frmEventFlowsheet(flowsheet)
                End If
            End If

            ' The handlers are attached before Show, so Shown and FormClosed reach this form, and
            ' Show(Me) makes this form the owner. A window that was not created is disposed and
            ' the flag cleared; a successful open turns the button pink and sets
            ' _hasEventFlowsheet.
            If _frmEventFlowsheet IsNot Nothing Then
                AddHandler _frmEventFlowsheet.Shown, AddressOf frmEventFlowsheet_Shown

                AddHandler _frmEventFlowsheet.FormClosed, AddressOf frmEventFlowsheet_FormClosed
                _frmEventFlowsheet.Show(Me)

                If _frmEventFlowsheet.Created Then
                    cmdEventFlowsheet.UseVisualStyleBackColor = False
                    cmdEventFlowsheet.BackColor = Color.LightPink
                    _hasEventFlowsheet = True
                Else
                    _frmEventFlowsheet.Dispose()
                    _frmEventFlowsheet = Nothing
                    _ignoreEventFlowsheetClick = False
                End If
            Else
                _ignoreEventFlowsheetClick = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the reentry flag, releases the flowsheet form, and calls SetEditMode to restore the
    ''' buttons disabled in frmEventFlowsheet_Shown.
    ''' </summary>
    Private Sub frmEventFlowsheet_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        _ignoreEventFlowsheetClick = False
        _frmEventFlowsheet.Dispose()
        _frmEventFlowsheet = Nothing
        SetEditMode(EditMode, False)
    End Sub

    ''' <summary>
    ''' While the flowsheet is open, these buttons stay disabled and further flowsheet clicks are
    ''' ignored, until FormClosed runs.
    ''' </summary>
    Private Sub frmEventFlowsheet_Shown(ByVal sender As Object, ByVal e As EventArgs)
        _ignoreEventFlowsheetClick = True
        cmdSaveAndClose.Enabled = False
        cmdDelete.Enabled = False
        cmdClose.Enabled = False
        cmdPrevious.Enabled = False
        cmdNext.Enabled = False
        cmdNew.Enabled = False
        cmdCancel.Enabled = False
    End Sub
End Class

''' <summary>
''' Orders TaskNodeData by DoneDate plus the hours and minutes parsed from DoneTime, earliest first,
''' for UpdateTreeSort; ComVisible(False) keeps the type hidden from COM.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class NodeSort
    Implements IComparer(Of TaskNodeData)

    Public Function Compare(x As TaskNodeData, y As TaskNodeData) As Integer Implements IComparer(Of TaskNodeData).Compare

        Dim xTime, yTime As DateTime

        ' An empty DoneTime leaves the DateTime at its default midnight, so only the date counts.
        ' Any non-empty text must match "HH:mm" exactly, such as "07:30", or ParseExact throws a
        ' FormatException.
        If Not String.IsNullOrEmpty(x.DoneTime) Then
            xTime = DateTime.ParseExact(x.DoneTime, "HH:mm", Nothing)
        End If

        If Not String.IsNullOrEmpty(y.DoneTime) Then
            yTime = DateTime.ParseExact(y.DoneTime, "HH:mm", Nothing)
        End If

        ' For example, x done at 09:15 and y done at 23:59 on the same date gives -1, so x sorts
        ' first; identical date and time returns 0.
        If x.DoneDate.AddHours(xTime.Hour).AddMinutes(xTime.Minute) < y.DoneDate.AddHours(yTime.Hour).AddMinutes(yTime.Minute) Then
            Return -1
        End If
        If x.DoneDate.AddHours(xTime.Hour).AddMinutes(xTime.Minute) > y.DoneDate.AddHours(yTime.Hour).AddMinutes(yTime.Minute) Then
            Return 1
        End If
        Return 0
    End Function

End Class
End Namespace
