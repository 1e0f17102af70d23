' The form keeps a checklist tree's check states consistent and validates a task before it is
' saved. SetCheckNodeState writes a node's state into its TaskNodeData tag and its image index. It
' then walks up to dependent parents, whose state it recomputes from their children's images, and
' across radio siblings. SetCheckNodeFieldDefaults stamps or clears the done date, time and user
' on nodes whose state changed. The image index is the state that GetImageIndex reads back, so
' image and CheckState are set together. ValidateTask runs the date checks and then a per-type
' check, and it stops at the first failure after that helper has shown its own message.
Namespace NNM.ChecklistTool
Partial Public Class FrmTask
    Inherits System.Windows.Forms.Form


    '====================================================================================================
    '=== Functions for Updating the Checklist Tree
    '====================================================================================================

    Private Sub SetCheckNodeState(ByVal node As Infragistics.Win.UltraWinTree.UltraTreeNode, ByVal state As Integer)
        ' Update the current checklist tree node with the desired state. The parameter
        ' state takes the following values: 0=Unchecked, 1=Checked, 2=NotApplicable

        Try
            ' The tag is a TaskNodeData, and assignments to it below change the node's stored
            ' data.
            Dim tag As TaskNodeData = node.Tag
            Dim ParentIsRadio As Boolean = False

            ' Root nodes have no parent, so ParentIsRadio stays False for them; for a child it
            ' tells whether the siblings act as a radio group.
            If node.Parent IsNot Nothing Then
                ParentIsRadio = CType(node.Parent.Tag, TaskNodeData).ChildrenRadio
            End If

            ' Make sure the state can be what we want it to be.
            If state = TaskNodeData.CheckStateEnum.NA Then
                ' A requested N/A is downgraded to Unchecked when the node disallows N/A or sits
                ' in a radio group; for example, state 2 on a radio child becomes 0 before
                ' anything is stored.
                If tag.AllowNA = False OrElse ParentIsRadio Then
                    state = TaskNodeData.CheckStateEnum.Unchecked
                End If
            End If

            ' Non-checkable nodes always store Unchecked but show image 3, so the sibling scans
            ' below treat them as neither unchecked nor checked.
            If Not tag.Checkable Then
                state = TaskNodeData.CheckStateEnum.Unchecked
                node.Override.NodeAppearance.Image = 3
            Else
                ' Set the node to the desired state.
                node.Override.NodeAppearance.Image = state
            End If

            ' Multi-action nodes show image 4 whatever their state, while the stored CheckState
            ' still follows the adjusted state.
            If tag.IsMultiAction Then
                node.Override.NodeAppearance.Image = 4
            End If

            ' The old state is kept before it is overwritten so the Unchecked branch can tell
            ' whether the node was really turned off.
            Dim priorState As TaskNodeData.CheckStateEnum = tag.CheckState
            tag.CheckState = CType(state, TaskNodeData.CheckStateEnum)

            ' The switch uses the adjusted state, so an N/A request that was downgraded runs the
            ' Unchecked branch.
            Select Case state
                Case TaskNodeData.CheckStateEnum.Unchecked	' Turning node off.

                    ' First set the parent to be unchecked if node IsNot an action node.
                    If node.Parent IsNot Nothing AndAlso CType(node.Tag, TaskNodeData).IsActionNode = False AndAlso _
                        CType(node.Parent.Tag, TaskNodeData).Checkable AndAlso CType(node.Parent.Tag, TaskNodeData).IndOfChildren = False Then

                        ' This recursion unchecks a checkable, dependent parent, which can in turn
                        ' uncheck its own parent up the chain. Because the parent's image is now
                        ' 0, the defaults call clears its done date, time and user. Parents marked
                        ' IndOfChildren are left alone.
                        SetCheckNodeState(node.Parent, TaskNodeData.CheckStateEnum.Unchecked)
                        SetCheckNodeFieldDefaults(node.Parent)
                    End If

                    ' For timeframe tasks, turning off a non-action node that was Checked or N/A
                    ' clears the completion date and time both on screen and in m_CurrentTask.
                    If m_CurrentTask.AllowTimeframe AndAlso priorState <> TaskNodeData.CheckStateEnum.Unchecked AndAlso Not tag.IsActionNode Then
                        dtDoneDate.Value = DBNull.Value

                        m_CurrentTask.CompletionDate = Nothing
                        txtCompletionTime.Text = ""
                        m_CurrentTask.CompletionTime = ""

                    End If

                    ' Nodes flagged CollapseIfNA are expanded again when they leave N/A; the N/A
                    ' branch below collapses them.
                    If tag.CollapseIfNA = True Then

                        Do While Not node.Expanded
                            node.ExpandAll()

                        Loop

                    End If

                Case TaskNodeData.CheckStateEnum.Checked	' Turning node on.

                    If node.Parent IsNot Nothing Then
                        ' First set the parent to be checked if node IsNot an action node and is checkable and we are checking
                        ' this checkable node.

                        If Not CType(node.Tag, TaskNodeData).IsActionNode AndAlso (CType(node.Parent.Tag, TaskNodeData).Checkable OrElse ParentIsRadio) Then
                            ' In a radio group, each other sibling that is not already Unchecked
                            ' is unchecked and has its done fields cleared. Only this child stays
                            ' checked. A sibling's recursive Unchecked call may uncheck the
                            ' parent, which the scan below then recomputes.
                            If ParentIsRadio Then
                                ' Uncheck all other nodes.
                                Dim RootNodeSiblings As Infragistics.Win.UltraWinTree.NodeEnumerator
                                RootNodeSiblings = node.Parent.Nodes.GetEnumerator
                                While RootNodeSiblings.MoveNext
                                    If RootNodeSiblings.Current IsNot node Then
                                        If CType(RootNodeSiblings.Current.Tag, TaskNodeData).CheckState <> TaskNodeData.CheckStateEnum.Unchecked Then
                                            SetCheckNodeState(RootNodeSiblings.Current, TaskNodeData.CheckStateEnum.Unchecked)
                                            SetCheckNodeFieldDefaults(RootNodeSiblings.Current)

                                        End If
                                    End If

                                End While
                            End If

                            ' The parent becomes Checked only if no sibling shows image 0. Images
                            ' 2, 3 and 4 don't block it. For example, images 1, 2, 3 give 1, and
                            ' images 1, 0 give 0.
                            Dim state2 As Integer = 1 ' Assume all siblings are checked, so mark as Checked.
                            Dim RootNodeSibling As Infragistics.Win.UltraWinTree.UltraTreeNode
                            Dim RootNodeSiblings2 As Infragistics.Win.UltraWinTree.NodeEnumerator
                            RootNodeSiblings2 = node.Parent.Nodes.GetEnumerator
                            While RootNodeSiblings2.MoveNext
                                RootNodeSibling = RootNodeSiblings2.Current
                                ' This node's image was set above, so it already counts as checked
                                ' in the scan.
                                If GetImageIndex(RootNodeSibling) = 0 Then
                                    ' Oops, it IsNot checked. Assume that parent has been unchecked.
                                    state2 = 0
                                    Exit While
                                End If
                            End While

                            ' A radio parent that is not checkable still has its other children
                            ' cleared above, but its own state is not changed here.
                            If CType(node.Parent.Tag, TaskNodeData).Checkable AndAlso CType(node.Parent.Tag, TaskNodeData).IndOfChildren = False Then
                                ' The tree's checkbox state before the change is compared with
                                ' state2. Defaults are stamped again only when the state differs,
                                ' so an already-checked parent keeps its original done date, time
                                ' and user.
                                Dim priorState2 As System.Windows.Forms.CheckState = node.Parent.CheckedState
                                SetCheckNodeState(node.Parent, state2)

                                If priorState2 <> CType(state2, CheckState) Then
                                    SetCheckNodeFieldDefaults(node.Parent)

                                End If
                            End If
                        End If
                    Else


                        ' Checking a root node fills the task's completion date and time only when
                        ' the date is empty. It uses m_DefaultDate and m_DefaultTime when they are
                        ' set, otherwise the current date and time, like
                        ' SetCheckNodeFieldToCurrent but writing to the form's completion fields.
                        If IsDBNull(dtDoneDate.Value) Then

                            ' A single timestamp is read so the date and time parts come from the
                            ' same instant.
                            Dim Cur As Date = GetCurrentDateTime(Nothing)

                            If m_DefaultDate = Nothing Then
                                dtDoneDate.Value = GetDateComponent(Cur)
                            Else
                                dtDoneDate.Value = m_DefaultDate
                            End If

                            m_CurrentTask.CompletionDate = dtDoneDate.Value

                            If String.IsNullOrEmpty(m_DefaultTime) Then
                                txtCompletionTime.Text = GetTimeComponent(Cur)
                            Else
                                txtCompletionTime.Text = m_DefaultTime
                            End If

                            m_CurrentTask.CompletionTime = txtCompletionTime.Text
                        End If
                    End If

                    ' Checking a CollapseIfNA node re-expands it, as Unchecked does.
                    If tag.CollapseIfNA = True Then

                        Do While Not node.Expanded
                            node.ExpandAll()

                        Loop

                    End If

                ' This branch is reached only when the node allows N/A and its parent is not a
                ' radio group, because otherwise the state was downgraded above.
                Case TaskNodeData.CheckStateEnum.NA	' Turning node to N/A.

                    ' First see if all other checkable siblings are N/A, Checked or not checked.
                    If node.Parent IsNot Nothing AndAlso CType(node.Tag, TaskNodeData).IsActionNode = False AndAlso _
                        CType(node.Parent.Tag, TaskNodeData).Checkable AndAlso CType(node.Parent.Tag, TaskNodeData).IndOfChildren = False Then

                        ' The parent starts as N/A (2). Any sibling at image 0 makes it 0 and ends
                        ' the scan; otherwise any sibling at image 1 makes it 1. For example,
                        ' images 2, 2 give 2; images 2, 1 give 1; images 1, 0 give 0. Images 3 and
                        ' 4 leave the value unchanged.
                        Dim state2 As Integer = 2 ' Assume all siblings are N/A, so mark as N/A.
                        Dim RootNodeSibling As Infragistics.Win.UltraWinTree.UltraTreeNode
                        Dim RootNodeSiblings2 As Infragistics.Win.UltraWinTree.NodeEnumerator
                        RootNodeSiblings2 = node.Parent.Nodes.GetEnumerator
                        While RootNodeSiblings2.MoveNext
                            RootNodeSibling = RootNodeSiblings2.Current
                            If GetImageIndex(RootNodeSibling) = 0 Then
                                ' Oops, it IsNot checked. Assume that parent has been unchecked.
                                state2 = 0
                                Exit While
                            ElseIf GetImageIndex(RootNodeSibling) = 1 Then
                                ' This node is checked. Assume that parent has been N/A.
                                state2 = 1
                            End If
                        End While

                        Dim priorState2 As System.Windows.Forms.CheckState = node.Parent.CheckedState
                        ' The recursive call may downgrade a 2 to Unchecked if the parent
                        ' disallows N/A or is itself a radio child.
                        SetCheckNodeState(node.Parent, state2)

                        ' Not binds before And here, so the parent's done fields are cleared only
                        ' when it moves into Unchecked from another state; a parent moved to
                        ' Checked or N/A keeps its existing fields.
                        If Not priorState2 = CType(state2, CheckState) And state2 = 0 Then
                            SetCheckNodeFieldDefaults(node.Parent)

                        End If
                    End If

                    ' Turning a CollapseIfNA node to N/A hides its children.
                    If tag.CollapseIfNA = True Then

                        Do While node.Expanded
                            node.CollapseAll()

                        Loop

                    End If
            End Select

        Catch ex As Exception

            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Only the first selected node is shown. Enablement is refreshed first, and
    ''' UpdateCheckUserName runs after the user ID box has been filled.
    ''' </summary>
    Private Sub SetCheckNodeFields()
        ' Using the currently selected node set the field values from the underlying check node data.


        Try
            UpdateCheckNodeFieldEnabled()
            ' With no selection, every detail box is blanked.
            If tvChecklist.SelectedNodes.Count = 0 Then
                ' Reset the data again since we could have just deleted the node.
                dtCheckDate.Value = DBNull.Value
                txtCheckTime.Text = ""
                txtCheckComments.Text = ""
                txtCheckUserID.Text = ""
            Else
                Dim tag As TaskNodeData = tvChecklist.SelectedNodes(0).Tag
                dtCheckDate.Value = ConvertDateToDbFormat(tag.DoneDate)
                txtCheckTime.Text = tag.DoneTime
                txtCheckUserID.Text = tag.UserID
                txtCheckComments.Text = tag.Comment
                UpdateCheckUserName()
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub UpdateCheckNodeFieldEnabled()
        ' Update the Enabled state of the check node data fields.

        Try

            ' The fields are read-only outside edit mode or when nothing is selected.
            Dim Disabled As Boolean = Not EditMode OrElse tvChecklist.SelectedNodes.Count = 0

            If Disabled = False AndAlso tvChecklist.SelectedNodes.Count > 0 Then
                Dim tag As TaskNodeData = tvChecklist.SelectedNodes(0).Tag
                ' The null-conditional gives Nothing for a root node, which skips the radio rule.
                Dim ParentNode As TaskNodeData = tvChecklist.SelectedNodes(0).Parent?.Tag
                ' If this is the child of a radio button then disable the fields if this node is not checked.
                If ParentNode IsNot Nothing Then
                    ' In a radio group, only the checked child's fields can be edited; an
                    ' unchecked checkable sibling becomes read-only, and non-checkable children
                    ' are not affected. And evaluates all three operands.
                    If ParentNode.ChildrenRadio And tag.Checkable And tag.Checked = False Then Disabled = True
                End If

                ' Multi-action nodes are never editable here.
                If tag.IsMultiAction Then
                    Disabled = True
                End If
            End If

            dtCheckDate.ReadOnly = Disabled
            txtCheckTime.ReadOnly = Disabled
            txtCheckUserID.ReadOnly = Disabled
            txtCheckComments.ReadOnly = Disabled
            cmdCheckFindStaffID.Enabled = Not Disabled

            ' Outside edit mode both action buttons are hidden; in edit mode with no selection
            ' their visibility is left as it was.
            If EditMode = False Then

                cmdCreateAction.Visible = False
                cmdDeleteAction.Visible = False

            ElseIf tvChecklist.SelectedNodes.Count > 0 Then
                ' In edit mode, Create is offered on multi-action nodes and their action nodes, and
                ' Delete only on action nodes. This runs both on selecting a node and on entering
                ' edit mode with a node already selected.
                Dim SelTag As TaskNodeData = tvChecklist.SelectedNodes(0).Tag
                cmdCreateAction.Visible = SelTag.IsMultiAction OrElse SelTag.IsActionNode
                cmdDeleteAction.Visible = SelTag.IsActionNode
            End If
        Catch ex As Exception

            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Each default overrides the clock independently, so a default date with no default time gives
    ''' that date with the current time.
    ''' </summary>
    Private Sub SetCheckNodeFieldToCurrent(ByVal Tag As TaskNodeData)
        ' Set the Tag.UserID, DoneTime and DoneDate field values based on
        ' the default or current date and time and the current user.


        Dim Cur As Date = GetCurrentDateTime(Nothing)

        If m_DefaultDate = Nothing Then
            Tag.DoneDate = GetDateComponent(Cur)
        Else
            Tag.DoneDate = m_DefaultDate
        End If

        If String.IsNullOrEmpty(m_DefaultTime) Then
            Tag.DoneTime = GetTimeComponent(Cur)
        Else
            Tag.DoneTime = m_DefaultTime
        End If

        ' The stamped user is always the current user, even when a default date or time is used.
        Tag.UserID = CurrentUserID

    End Sub

    ''' <summary>
    ''' Action nodes are skipped, so their done fields are never stamped or cleared here. The
    ''' decision uses the image index: 1 or 2 stamps the fields, while 0, 3 or 4 clears them.
    ''' </summary>
    Private Sub SetCheckNodeFieldDefaults(ByVal node As Infragistics.Win.UltraWinTree.UltraTreeNode)
        ' If the user checks, not 2nd-checks or N/As and checks this checkbox and its default
        ' event fires then set its checkboxes to have a default event field to the user's
        ' ID and the current event date and time.
        Try

            ' A missing node is ignored, which lets callers pass a parent without checking it
            ' first.
            If node Is Nothing Then Exit Sub

            Dim tag As TaskNodeData = node.Tag
            Dim imageIndex As Integer = GetImageIndex(node)
            If tag.IsActionNode = False Then
                If imageIndex = 1 OrElse imageIndex = 2 Then
                    SetCheckNodeFieldToCurrent(node.Tag)
                Else
                    tag.DoneDate = Nothing
                    tag.DoneTime = ""
                    tag.UserID = ""
                End If
            End If

            tag = Nothing
        Catch ex As Exception

            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Moving is allowed only among siblings whose parent has AllowChildrenToMove set.
    ''' </summary>
    Private Sub UpdateCheckMoveButtonsState()
        ' Update the Enabled state of the up/down buttons

        Try

            If Not EditMode OrElse tvChecklist.SelectedNodes.Count = 0 Then
                cmdCheckMoveDown.Enabled = False
                cmdCheckMoveUp.Enabled = False
            Else
                Dim RootNode As Infragistics.Win.UltraWinTree.UltraTreeNode = tvChecklist.SelectedNodes(0)

                ' See if the child nodes can be moved.
                Dim AllowChildrenToMove As Boolean = False
                ' Root nodes have no parent, so they can never move. AndAlso keeps the Nothing
                ' parent below from being dereferenced when moving is not allowed.
                If RootNode.Parent IsNot Nothing AndAlso _
                    CType(RootNode.Parent.Tag, TaskNodeData).AllowChildrenToMove Then
                    AllowChildrenToMove = True
                End If

                Dim ParentNode As Infragistics.Win.UltraWinTree.UltraTreeNode = RootNode.Parent
                ' Up is disabled for the first child and Down for the last, so a single child
                ' cannot move either way.
                cmdCheckMoveUp.Enabled = AllowChildrenToMove AndAlso ParentNode.Nodes(0) IsNot RootNode
                cmdCheckMoveDown.Enabled = AllowChildrenToMove AndAlso ParentNode.Nodes(ParentNode.Nodes.Count - 1) IsNot RootNode
                ParentNode = Nothing
            End If
        Catch ex As Exception

            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' The image is the state code stored by SetCheckNodeState: 0 unchecked, 1 checked, 2 N/A, 3
    ''' non-checkable, 4 multi-action. If the cast fails, the function returns 0, which callers read
    ''' as unchecked.
    ''' </summary>
    Private Function GetImageIndex(ByVal n As Infragistics.Win.UltraWinTree.UltraTreeNode) As Integer

        Try
            GetImageIndex = CType(n.Override.NodeAppearance.Image, Integer)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Function


    ''' <summary>
    ''' The call is handed to ModTask.AuditDeleteNNM for the Tasks table with the current PatientID.
    ''' It passes OrgID, PatientID, TaskID as one list and VerifiedBy, VerifiedOn as another, and
    ''' Trans is passed through by reference.
    ''' </summary>
    Private Function AuditDeleteTaskNNM(
        ByVal TaskRow As DataRowView,
        ByVal ExtraStr As String,
        Optional ByRef Trans As IDbTransaction = Nothing) As Boolean

        AuditDeleteTaskNNM = ModTask.AuditDeleteNNM(
        TaskRow, "Tasks", PatientID, New String() {"OrgID", "PatientID", "TaskID"},
        New String() {"VerifiedBy", "VerifiedOn"}, ExtraStr, Trans)

    End Function

    '==============================================================================
    '=== Checklist Data Entry
    '==============================================================================

    Private Function ValidateTask() As Boolean
        ' Validate the task data entry.

        Try
            ' VALIDATE START DATE & TIME
            ' ==========================================
            If m_CurrentTask.TaskType = TaskSettings.TypeEnum.Invalid Then

                modMsgBox.MsgBox("You must choose a task.", MsgBoxStyle.OkOnly, "Error Message")
                Return False
            End If

            ' The date checks run before the type-specific checks, so a date error is reported
            ' first.
            If m_CurrentTask.AllowTimeframe Then
                If Not ValidateTimeframeTask() Then Return False
            Else
                If Not ValidateNonTimeframeTask() Then Return False
            End If

            ' Task types other than these three pass once the date checks succeed.
            Select Case m_CurrentTask.TaskType

                Case TaskSettings.TypeEnum.SingleTask

                    If Not ValidateSingleTask() Then Return False

                Case TaskSettings.TypeEnum.ChecklistTree

                    If Not ValidateChecklistTree() Then Return False

                Case TaskSettings.TypeEnum.ScoreTree

                    If Not ValidateScoreTree() Then Return False

            End Select

            Return True

        Catch ex As Exception
            ' After an exception the function falls through and returns False, the Boolean
            ' default.
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function

    Public Function ValidateSingleTask() As Boolean

        Try

            ' A result is required only once a completion date is set, and any checked entry in
            ' m_CurrentTask.Nodes satisfies it.
            If m_CurrentTask.RequiresResult AndAlso m_CurrentTask.CompletionDate <> Nothing Then

                Dim FoundResult As Boolean = False

                For Each node As TaskNodeData In m_CurrentTask.Nodes

                    If node.Checked Then

                        FoundResult = True

                        Exit For

                    End If

                Next

                If Not FoundResult Then

                    DisplayErrorMessage("At least one result must be selected.")

                    Return False

                End If

            End If

            If Not ValidateCompletedByUserID() Then Return False


            Return True

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function

    ''' <summary>
    ''' The checks run in order: start entered, completion date and time both set or both blank,
    ''' birth, future, order, duplicate, and finally admit. The admit check comes last because it
    ''' can let the user proceed instead of failing.
    ''' </summary>
    Public Function ValidateTimeframeTask() As Boolean

        Try

            Dim Start As Date = NDDateTime.CombineDateAndTime(m_CurrentTask.StartDate, m_CurrentTask.StartTime)

            Dim Completion As Date = NDDateTime.CombineDateAndTime(m_CurrentTask.CompletionDate, m_CurrentTask.CompletionTime)


            If Not ValidateDateAndTimeEntered(m_CurrentTask.StartDate, m_CurrentTask.StartTime, "Start") Then Return False

            If Not ValidateBothDateAndTimeOnOrOff(m_CurrentTask.CompletionDate, m_CurrentTask.CompletionTime, "completion") Then Return False

            If Not ValidateDateNotBeforeBirthDate(Start, "Start") OrElse Not ValidateDateNotBeforeBirthDate(Completion, "Completion") Then Return False

            If Not ValidateDateNotInFuture(Start, "Start") OrElse Not ValidateDateNotInFuture(Completion, "Completion") Then Return False

            ' The order check applies only when a completion date is set; for example, a start at
            ' 10:00 with completion at 09:30 on the same day fails.
            If m_CurrentTask.CompletionDate <> Nothing AndAlso Start > Completion Then

                DisplayErrorMessage("Completion date/time is prior to the start date/time.")

                Return False

            End If

            ' This looks for another task, with a different TaskID, for the same organization,
            ' patient, admission and task code at exactly this start date and time. Single quotes
            ' in string values are doubled, and any returned row means a duplicate.
            Dim SqlStr As String = "SELECT TOP 1 1 FROM Tasks WHERE OrgID = '" & Replace(OrgID, "'", "''") & "' AND PatientID = " & PatientID
            SqlStr &= " AND AdmitID = " & AdmitID & " AND StartDate = " & GenericADO.SQLDate(m_CurrentTask.StartDate, True)

            SqlStr &= " AND StartTime = '" & Replace(m_CurrentTask.StartTime, "'", "''") & "'"

            SqlStr &= " AND TaskCodeID = '" & Replace(m_CurrentTask.TaskCodeID, "'", "''") & "'"

            SqlStr &= " AND TaskID != " & m_CurrentTask.TaskID

            Dim count As Integer = GenericADO.DbInt(ICLADO.ExecScalar(SqlStr, Nothing, False))

            If count > 0 Then

                DisplayErrorMessage("A task of this type already exists for this start date and time.")

                Return False

            End If

            ' The admit check can ask the user to continue, so it runs after all hard failures
            ' have been ruled out.
            If Not ValidateDateNotBeforeAdmitDate(Start, "Start") OrElse Not ValidateDateNotBeforeAdmitDate(Completion, "Completion") Then Return False

            Return True

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Function

    ''' <summary>
    ''' Without a timeframe, only the completion date and time are required, and the duplicate check
    ''' matches them against the DataDate and DataTime columns.
    ''' </summary>
    Private Function ValidateNonTimeframeTask() As Boolean

        Try

            If Not ValidateDateAndTimeEntered(m_CurrentTask.CompletionDate, m_CurrentTask.CompletionTime, "Completion") Then Return False

            Dim Completion As Date = NDDateTime.CombineDateAndTime(m_CurrentTask.CompletionDate, m_CurrentTask.CompletionTime)


            If Not ValidateDateNotBeforeBirthDate(Completion, "Completion") Then Return False

            If Not ValidateDateNotInFuture(Completion, "Completion") Then Return False

            Dim SqlStr As String = "SELECT TOP 1 1 FROM Tasks WHERE OrgID = '" & Replace(OrgID, "'", "''") & "' AND PatientID = " & PatientID
            SqlStr &= " AND AdmitID = " & AdmitID & " AND DataDate = " & GenericADO.SQLDate(m_CurrentTask.CompletionDate, True)

            SqlStr &= " AND DataTime = '" & Replace(m_CurrentTask.CompletionTime, "'", "''") & "'"

            SqlStr &= " AND TaskCodeID = '" & Replace(m_CurrentTask.TaskCodeID, "'", "''") & "'"

            SqlStr &= " AND TaskID != " & m_CurrentTask.TaskID

            Dim count As Integer = GenericADO.DbInt(ICLADO.ExecScalar(SqlStr, Nothing, False))

            If count > 0 Then

                DisplayErrorMessage("A task of this type already exists for this date and time.")

                Return False

            End If

            If Not ValidateDateNotBeforeAdmitDate(Completion, "Completion") Then Return False

            Return True

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Function

    ''' <summary>
    ''' Nodes are checked in order, and the first failing node ends the validation.
    ''' </summary>
    Private Function ValidateChecklistTree() As Boolean

        Try

            For Each Node As TaskNodeData In m_CurrentTask.Nodes

                If Not ValidateChecklistNode(Node) Then Return False

            Next

            Return True

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function

    ''' <summary>
    ''' Score trees need only the completed-by user check.
    ''' </summary>
    Private Function ValidateScoreTree() As Boolean

        Try


            If Not ValidateCompletedByUserID() Then Return False

            Return True

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Function

    Private Function ValidateDateNotInFuture(ByVal dt As DateTime, ByVal lbl As String) As Boolean

        Try

            ' Static locals keep the fetched current time between calls, and it is fetched again
            ' only after more than 5 seconds on the local clock. This lets the start and
            ' completion checks share one fetch.
            Static dtNow As Date = Nothing
            Static dtNowRefresh As Date = Nothing
            If dtNow = Nothing OrElse DateDiff(DateInterval.Second, dtNowRefresh, Now) > 5 Then
                dtNowRefresh = Now
                dtNow = GetCurrentDateTime(Nothing)
            End If

            If dt > dtNow Then
                DisplayErrorMessage(lbl & " date/time cannot be in the future.")
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Function

    Private Function ValidateDateNotBeforeBirthDate(ByVal dt As DateTime, ByVal lbl As String) As Boolean

        Try

            ' An unset Date equals Nothing, so a missing value or birth date skips the check.
            If dt <> Nothing AndAlso BirthDateTime <> Nothing AndAlso dt < BirthDateTime Then
                DisplayErrorMessage(lbl & " date/time cannot be prior to the birth date/time, which is: " & BirthDateTime.ToString("MM/dd/yyyy HH:mm") & ".")
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Function


    Private Function ValidateDateNotBeforeAdmitDate(ByVal dt As DateTime, ByVal lbl As String) As Boolean

        Try

            ' Unlike the other checks, a date before admission is only a warning: answering Yes
            ' lets validation continue.
            If dt <> Nothing AndAlso AdmitDateTime <> Nothing AndAlso dt < AdmitDateTime Then

                Return modMsgBox.MsgBox(
                lbl & " date/time is prior to the admit date/time, which is: " &
                AdmitDateTime.ToString("MM/dd/yyyy HH:mm") & ". Do you want to proceed anyway?",
                MsgBoxStyle.YesNo, "Error Message") = vbYes

            Else
                Return True

            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Function

    Private Function ValidateDateAndTimeEntered(ByVal dt As DateTime, ByVal tm As String, ByVal lbl As String) As Boolean

        Try

            ' The label is lower-cased, so "Start" reads as "start" in the message.
            lbl = lbl.ToLower
            If dt = Nothing Then
                modMsgBox.MsgBox("The " & lbl & " date must be entered.", MsgBoxStyle.OkOnly, "Error Message")
                Return False
            ElseIf String.IsNullOrEmpty(tm) Then
                modMsgBox.MsgBox("The " & lbl & " time must be entered.", MsgBoxStyle.OkOnly, "Error Message")
                Return False
            End If

            Return True

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Function

    Private Function ValidateBothDateAndTimeOnOrOff(ByVal dt As DateTime, ByVal tm As String, ByVal lbl As String) As Boolean

        Try

            lbl = lbl.ToLower
            ' Both fields blank passes; only one of the two being set fails.
            If dt <> Nothing AndAlso tm = "" Then
                DisplayErrorMessage("If " & lbl & " date is entered, then " & lbl & " time must be entered.")
                Return False
            ElseIf dt = Nothing AndAlso tm <> "" Then
                DisplayErrorMessage("If " & lbl & " time is entered, then " & lbl & " date must be entered.")
                Return False
            End If

            Return True

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Function

End Class
End Namespace
