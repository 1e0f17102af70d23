' Drives the current-task part of the task form. It loads one admission's tasks and their results
' into the dataset, turns the selected row into a TaskData, and shows it as a checkbox list, a
' score tree or a checklist tree according to its type. NewTask and MoveToTask set m_CurrentTask
' and then call RefreshCurrentTask, which hides and clears every panel before showing the one that
' fits. SetEditMode then switches buttons and read-only fields from the edit, read-only and
' open-flowsheet flags. DvTasks must first be built by RefreshDataView, because navigation and
' button states read its count.
Imports C1.Win.C1Input
Imports Infragistics.Win.UltraWinTree
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Color
Imports System.Text

Namespace NNM.ChecklistTool
Partial Public Class FrmTask
    Inherits System.Windows.Forms.Form

#Region "Member Variables"
    ''' <summary>
    ''' Adapter built with all commands by RefreshDataView for the Tasks table. DaResults is rebuilt
    ''' by LoadNodes each time a different task's results are loaded.
    ''' </summary>
    Private DaTasks As System.Data.Common.DbDataAdapter
    Private DaResults As System.Data.Common.DbDataAdapter
    ''' <summary>
    ''' Sorted by StartDate then StartTime; RowIndex is a position in this sorted order, not in the
    ''' underlying table.
    ''' </summary>
    Private DvTasks As DataView
    Private DvResults As DataView

    ''' <summary>
    ''' Set to True by NewTask.
    ''' </summary>
    Private m_TaskWasNewOrUnfinished As Boolean

    ''' <summary>
    ''' CreateTreeNode compares this with each node's TaskResultID and stores the matching tree node
    ''' in highlightedNode.
    ''' </summary>
    Private highlightedNodeID As Integer

#End Region


#Region "Current Task Screen"

    ''' <summary>
    ''' Rebuilds every control of the task area from m_CurrentTask. The m_IsRefreshing flag makes
    ''' nested calls return at once while the controls are being reset. The Catch clears the flag so
    ''' that one failure does not block every later refresh.
    ''' </summary>
    Private Sub RefreshCurrentTask()
        Try
            If m_IsRefreshing Then Exit Sub
            ' showing the task - first make sure nothing is showing
            CmdDeleteAction.Visible = False
            CmdCreateAction.Visible = False
            m_IsRefreshing = True
            PnlChecklistTree.Visible = False
            PnlScoreTree.Visible = False
            PnlPerformedBy.Visible = False
            PnlStart.Visible = False
            PnlSingleTask.Visible = False
            tvScore.Nodes.Clear()
            tvChecklist.Nodes.Clear()
            chkResults.Items.Clear()
            dtCheckDate.Value = DBNull.Value
            txtCheckTime.Text = ""
            txtCheckUserID.Text = ""
            txtCheckComments.Text = ""
            UpdateUpdatedByOnLabels()

            cmdEventFlowsheet.Enabled = False
            cmdEventFlowsheet.UseVisualStyleBackColor = True
            cmdEventFlowsheet.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
            cmdEventFlowsheet.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue

            ' With no current task only the header fields are blanked, help is disabled, and every
            ' task panel stays hidden.
            If m_CurrentTask Is Nothing Then
                cmbTaskName.SelectedItem = Nothing
                cmbTaskName.Text = ""
                dtStartDate.Value = DBNull.Value
                txtStartTime.Text = ""
                dtDoneDate.Value = DBNull.Value
                txtCompletionTime.Text = ""
                txtCompletedUserID.Text = ""
                txtTaskComments.Text = ""
                txtTaskCommentsScore.Text = ""
                UpdateCompletionPanelLoc()
                UpdatePerformedByName()
                m_IsRefreshing = False
                cmdHelp.Enabled = False
                Exit Sub
            End If

            cmdHelp.Enabled = True

            dtStartDate.Value = ConvertDateToDbFormat(m_CurrentTask.StartDate)
            txtStartTime.Text = m_CurrentTask.StartTime
            dtDoneDate.Value = ConvertDateToDbFormat(m_CurrentTask.CompletionDate)
            txtCompletionTime.Text = m_CurrentTask.CompletionTime
            txtCompletedUserID.Text = m_CurrentTask.CompletedByUserID

            txtTaskComments.Text = m_CurrentTask.Comment
            txtTaskCommentsScore.Text = m_CurrentTask.Comment

            cmbTaskName.Items.Clear()

            ' Add task to list if active (and, after discharge, allowed),
            ' or if currently selected
            For Each ts As TaskSettings In TaskList
                ' Active tasks are offered, limited after discharge to those allowed then; the
                ' task's own code is always included, so an inactive or post-discharge task still
                ' shows its own entry.
                If (ts.Active AndAlso (Not IsDischarged OrElse ts.AllowAfterDischarge)) _
                    OrElse ts.TaskCodeID = m_CurrentTask.TaskCodeID Then
                    cmbTaskName.Items.Add(ts)
                End If
            Next
            ' A negative TaskID marks a task not yet saved. Only such a task outside preview mode
            ' gets the editable combo; otherwise a read-only text box is laid over the combo's
            ' bounds.
            Dim isNew = (m_CurrentTask.TaskID < 0)
            If isNew AndAlso Not PreviewMode Then
                cmbTaskName.Visible = True
                txtTaskName.Visible = False
                cmbTaskName.Text = m_CurrentTask.Description
            Else
                txtTaskName.Visible = True
                txtTaskName.Bounds = cmbTaskName.Bounds
                cmbTaskName.Visible = False
                txtTaskName.Value = m_CurrentTask.Description
            End If
            PnlStart.Visible = m_CurrentTask.AllowTimeframe
            UpdateCompletionPanelLoc()
            If m_CurrentTask.EventFlowsheetEnable = True Then
                cmdEventFlowsheet.Enabled = True
            Else
                cmdEventFlowsheet.Enabled = False
            End If
            cmdEventFlowsheet.Visible = cmdEventFlowsheet.Enabled

            ' The lookup runs only for saved tasks with the flowsheet button enabled. SELECT TOP 1
            ' 1 yields a value only when a row is linked to this task's ID, and DbBool turns that
            ' into the flag.
            _hasEventFlowsheet = False
            If cmdEventFlowsheet.Enabled And Not isNew Then
                Dim sql As StringBuilder = New StringBuilder()
                sql.AppendLine(" SELECT TOP 1 1 ")
                sql.AppendLine(" FROM   EventFlowsheets ")
                sql.AppendLine(" WHERE  OrgId = " & SQLStr(OrgID))
                sql.AppendLine("        AND PatientID = " & SQLInt(PatientID))
                sql.AppendLine("        AND AdmitID = " & SQLInt(AdmitID))
                sql.AppendLine("        AND EventType = 'task' ")
                sql.AppendLine("        AND LinkedID = " & SQLStr(m_CurrentTask.TaskID))

                _hasEventFlowsheet = DbBool(ICLADO.ExecScalar(sql.ToString, Nothing, False))
            End If

            ' A linked flowsheet turns the button pink; otherwise the default Office2010Blue style
            ' is restored.
            If _hasEventFlowsheet Then
                cmdEventFlowsheet.UseVisualStyleBackColor = False
                cmdEventFlowsheet.BackColor = LightPink
            Else
                cmdEventFlowsheet.UseVisualStyleBackColor = True
                cmdEventFlowsheet.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
                cmdEventFlowsheet.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
            End If

            ' Only one panel is shown per task type; an unknown type shows none and disables help.
            Select Case m_CurrentTask.TaskType
                Case TaskSettings.TypeEnum.SingleTask
                    PnlSingleTask.Visible = True
                    PnlPerformedBy.Visible = True
                    For Each node As TaskNodeData In m_CurrentTask.Nodes
                        chkResults.Items.Add(node, node.Checked)
                    Next
                ' Top-level score nodes are bolded, and CreateTreeNode labels every node with its
                ' score.
                Case TaskSettings.TypeEnum.ScoreTree
                    PnlScoreTree.Visible = True
                    PnlPerformedBy.Visible = True
                    For Each node As TaskNodeData In m_CurrentTask.Nodes
                        Dim n As UltraTreeNode = CreateTreeNode(node, True)
                        n.Override.NodeAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                        tvScore.Nodes.Add(n)
                    Next
                    tvScore.ExpandAll()
                Case TaskSettings.TypeEnum.ChecklistTree
                    PnlChecklistTree.Visible = True
                    For Each node As TaskNodeData In m_CurrentTask.Nodes
                        tvChecklist.Nodes.Add(CreateTreeNode(node, False))
                    Next
                    tvChecklist.ExpandAll()
                    ' Runs after ExpandAll so the N/A collapses are not undone by the expand.
                    CollapseForNA(tvChecklist.Nodes)
                Case Else
                    cmdHelp.Enabled = False
            End Select

            UpdateCheckUserName()
            UpdatePerformedByName()

            m_IsRefreshing = False
        Catch ex As Exception
            m_IsRefreshing = False
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Collapses each node marked CollapseIfNA whose state is NA. The recursion stops at a
    ''' collapsed node, so its descendants are not visited.
    ''' </summary>
    Private Sub CollapseForNA(ByVal nodes As TreeNodesCollection)
        For Each n As UltraTreeNode In nodes
            Dim td As TaskNodeData = DirectCast(n.Tag, TaskNodeData)
            If td.CollapseIfNA AndAlso td.CheckState = TaskNodeData.CheckStateEnum.NA Then
                n.CollapseAll()
            Else
                CollapseForNA(n.Nodes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' RowIndex -1 keeps Next disabled while the new task is unsaved. The default task code is
    ''' applied after the code filter, so it wins when both are set. The task name can be changed
    ''' only when there is no code filter.
    ''' </summary>
    Private Sub NewTask()
        Try
            RowIndex = -1
            m_CurrentTask = New TaskData(Infant)
            m_CurrentTask.DefaultDate = DefaultDate
            m_CurrentTask.DefaultTime = DefaultTime
            If Not String.IsNullOrEmpty(m_CodeFilter) Then
                m_CurrentTask.SetFromTaskSettings(ModTask.FindTask(m_CodeFilter))
            End If
            If Not String.IsNullOrEmpty(m_DefaultTaskCode) Then
                m_CurrentTask.SetFromTaskSettings(ModTask.FindTask(m_DefaultTaskCode))
            End If
            m_TaskWasNewOrUnfinished = True
            RefreshCurrentTask()
            SetEditMode(True, String.IsNullOrEmpty(m_CodeFilter))
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the admission's tasks, limited to one task code when m_CodeFilter is set.
    ''' TaskResults is filled with taskid = -1, which gives the table and its adapter but no rows;
    ''' LoadNodes later fills it per task. Constraints are cleared after each fill.
    ''' </summary>
    Private Sub RefreshDataView()
        Dim sql As String = "SELECT * FROM Tasks WHERE OrgID = " & SQLStr(OrgID) & " AND PatientID = " & PatientID & " AND AdmitID = " & AdmitID
        If Not String.IsNullOrEmpty(m_CodeFilter) Then
            sql &= " AND TaskCodeID = " & SQLStr(m_CodeFilter)
        End If

        Ds.Tables("Tasks").Clear()
        Ds.Tables("TaskResults").Clear()
        ICLADO.CreateDaAndFillDs(DaTasks, sql, GenericADO.DaCommands.dacAll, True, Ds, "Tasks", Nothing)
        Ds.Tables("Tasks").Constraints.Clear()

        DvTasks = New System.Data.DataView(Ds.Tables("Tasks"))
        DvTasks.Sort = "StartDate, StartTime"

        ICLADO.CreateDaAndFillDs(DaResults, "SELECT * FROM TaskResults" & " WHERE  taskid = -1 ", GenericADO.DaCommands.dacAll, True, Ds, "TaskResults", Nothing)
        Ds.Tables("TaskResults").Constraints.Clear()

        DvResults = New DataView(Ds.Tables("TaskResults"))
    End Sub
    ''' <summary>
    ''' Switches between viewing and editing. An open event flowsheet disables navigation, new,
    ''' cancel, close and task change, but Save stays enabled. AllowTaskChange matters only when
    ''' mode is True.
    ''' </summary>
    Private Sub SetEditMode(ByVal mode As Boolean, Optional ByVal AllowTaskChange As Boolean = False)
        Try
            cmdNew.Enabled = (Not mode AndAlso Not ReadOnlyMode) And Not EventFlowsheetOpened

            cmdPrevious.Enabled = (Not mode AndAlso RowIndex > 0) And Not EventFlowsheetOpened
            ' Example: with 3 tasks and RowIndex 2, 2 < 2 is false, so Next is disabled; RowIndex
            ' -1 (a new task) also disables it.
            cmdNext.Enabled = (Not mode AndAlso RowIndex <> -1 AndAlso RowIndex < DvTasks.Count - 1) And Not EventFlowsheetOpened
            cmdNow.Enabled = mode AndAlso Not m_CurrentTask Is Nothing AndAlso m_CurrentTask.TaskCodeID <> ""

            cmdSave.Enabled = mode
            cmdSaveAndClose.Enabled = mode And Not EventFlowsheetOpened
            cmdCancel.Enabled = mode And Not EventFlowsheetOpened

            ' Completion date and time stay locked when the current task has no task code chosen
            ' yet.
            dtDoneDate.ReadOnly = Not mode OrElse (Not m_CurrentTask Is Nothing AndAlso m_CurrentTask.TaskCodeID = "")
            txtCompletionTime.ReadOnly = dtDoneDate.ReadOnly

            dtStartDate.ReadOnly = Not mode
            txtStartTime.ReadOnly = Not mode

            CmbTaskEnabled = (mode AndAlso AllowTaskChange) And Not EventFlowsheetOpened

            cmdFindStaffID.Enabled = mode

            txtTaskComments.ReadOnly = Not mode
            txtTaskCommentsScore.ReadOnly = Not mode
            txtCompletedUserID.ReadOnly = Not mode
            cmdCopyToFlowsheet.Enabled = (Not mode AndAlso DvTasks.Count > 0) And Not EventFlowsheetOpened

            If mode AndAlso Not PreviewMode Then
                cmdClose.Text = "Cancel and Close"
            Else
                cmdClose.Text = "Close"
            End If
            cmdClose.Enabled = Not EventFlowsheetOpened

            EditMode = mode
            UpdateEditDeletePrintEnabled()
            UpdateCheckNodeFieldEnabled()
            UpdateCheckMoveButtonsState()
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Edit and delete need at least one loaded task, view mode and a form that is not read-only;
    ''' delete also needs no open flowsheet.
    ''' </summary>
    Private Sub UpdateEditDeletePrintEnabled()
        Try
            cmdEdit.Enabled = DvTasks.Count > 0 AndAlso Not EditMode AndAlso Not ReadOnlyMode
            cmdDelete.Enabled = DvTasks.Count > 0 AndAlso Not EditMode AndAlso Not ReadOnlyMode And Not EventFlowsheetOpened

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub UpdateNextPrevEnabled()
        Try
            cmdPrevious.Enabled = RowIndex > 0 And Not EventFlowsheetOpened
            cmdNext.Enabled = RowIndex <> -1 AndAlso RowIndex < DvTasks.Count - 1 And Not EventFlowsheetOpened
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Clamps the index to the last row. Example: with 5 rows, i = 7 becomes 4. An empty view gives
    ''' -1, and any negative index leaves no current task. LoadNodes must run before the TaskData
    ''' constructor because the constructor is handed the refilled DvResults.
    ''' </summary>
    Private Sub MoveToTask(ByVal i As Integer)
        Try
            RowIndex = i
            If RowIndex >= DvTasks.Count Then
                RowIndex = DvTasks.Count - 1
            End If
            If RowIndex >= 0 AndAlso RowIndex < DvTasks.Count Then
                Dim tn As Integer = DbInt(DvTasks.Item(RowIndex).Row("TaskID"))
                LoadNodes(tn)

                m_CurrentTask = New TaskData(Infant, DvTasks.Item(RowIndex).Row, DvResults)
                m_CurrentTask.DefaultDate = DefaultDate
                m_CurrentTask.DefaultTime = DefaultTime

            Else
                m_CurrentTask = Nothing
            End If
            RefreshCurrentTask()
            UpdateNextPrevEnabled()

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub


    ''' <summary>
    ''' Centres the completion panel in the gap before cmdPrevious. Example: PnlStart.Right 300,
    ''' cmdPrevious.Left 700 and panel width 200 give 300 + (400 - 200) / 2 = 400.
    ''' </summary>
    Private Sub UpdateCompletionPanelLoc()
        Try
            ' Updates the location of the PnlCompletionDate
            If PnlStart.Visible Then
                PnlCompletionDate.Left = PnlStart.Right + ((cmdPrevious.Left - PnlStart.Right) - PnlCompletionDate.Width) / 2
            Else
                PnlCompletionDate.Left = PnlStart.Left + ((cmdPrevious.Left - PnlStart.Left) - PnlCompletionDate.Width) / 2
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub UpdateUpdatedByOnLabels()
        Try
            If m_CurrentTask Is Nothing Then
                lblUpdatedBy.Text = ""
                lblUpdatedOn.Text = ""
            Else
                lblUpdatedBy.Text = m_CurrentTask.UpdatedBy
                ' Date.MinValue is treated as "never updated" and shown as blank.
                If m_CurrentTask.UpdatedOn = Date.MinValue Then
                    lblUpdatedOn.Text = ""
                Else
                    lblUpdatedOn.Text = m_CurrentTask.UpdatedOn.ToString("M/d/yy HH:mm:ss")
                End If
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub UpdatePerformedByName()
        Try
            lblPerformedByName.Text = GetStaffName(txtCompletedUserID.Text)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub UpdateCheckUserName()
        Try
            lblCheckUserName.Text = GetStaffName(txtCheckUserID.Text)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub DisplayErrorMessage(ByVal msg As String)
        modMsgBox.MsgBox(msg, MsgBoxStyle.OkOnly, "Error Message")
    End Sub

#End Region

#Region "CheckTree"


    ''' <summary>
    ''' Builds the tree node and its subtree, skipping deleted children. The image index is the
    ''' node's CheckState, NA when it is not checkable, and MultiAction in every case where
    ''' IsMultiAction is set. Score labels are set after the children are added, since
    ''' UpdateScoreNodeLabel picks its format from the child count. The node is stored back in
    ''' n.TreeNode.
    ''' </summary>
    Private Function CreateTreeNode(ByVal n As TaskNodeData, ByVal IsScore As Boolean) As UltraTreeNode
        Try
            Dim tvn As UltraTreeNode = New UltraTreeNode
            tvn.Tag = n
            If Not n.Checkable Then
                tvn.Override.NodeAppearance.Image = CInt(TaskNodeData.CheckStateEnum.NA)
            Else
                tvn.Override.NodeAppearance.Image = n.CheckState
            End If
            If n.IsMultiAction Then tvn.Override.NodeAppearance.Image = CInt(TaskNodeData.CheckStateEnum.MultiAction)
            If n.TaskResultID = highlightedNodeID Then
                highlightedNode = tvn
            End If

            tvn.Text = n.Caption

            For Each child As TaskNodeData In n.Children
                If Not child.IsDeleted Then
                    tvn.Nodes.Add(CreateTreeNode(child, IsScore))
                End If
            Next

            If IsScore Then
                UpdateScoreNodeLabel(tvn)
            End If

            n.TreeNode = tvn

            Return tvn
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Depth-first search that visits a node before its children and matches tags by reference, not
    ''' by value. It returns Nothing when no node matches.
    ''' </summary>
    Private Function FindTreeNodeWithTag(ByVal nodes As TreeNodesCollection, ByVal tag As Object) As UltraTreeNode
        Try
            For Each n As UltraTreeNode In nodes
                If n.Tag Is tag Then
                    Return n
                End If
                Dim nn As UltraTreeNode = FindTreeNodeWithTag(n.Nodes, tag)
                If Not nn Is Nothing Then
                    Return nn
                End If
            Next
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Replaces the TaskResults rows with those of one task and rebuilds DvResults over them.
    ''' </summary>
    Private Sub LoadNodes(ByVal taskID As Integer)
        Ds.Tables("TaskResults").Clear()
        ICLADO.CreateDaAndFillDs(DaResults, "SELECT * FROM TaskResults" & " WHERE  taskid = " & SQLInt(taskID), GenericADO.DaCommands.dacAll, True, Ds, "TaskResults", Nothing)

        Ds.Tables("TaskResults").Constraints.Clear()

        DvResults = New DataView(Ds.Tables("TaskResults"))
    End Sub
    ''' <summary>
    ''' A leaf shows its own NodeScore if checkable, or just its caption if not. A node with
    ''' children shows its running CurrentScore.
    ''' </summary>
    Private Sub UpdateScoreNodeLabel(ByVal node As UltraTreeNode)
        Try
            Dim tn As TaskNodeData = DirectCast(node.Tag, TaskNodeData)
            If node.Nodes.Count = 0 Then
                If tn.Checkable Then
                    node.Text = tn.Caption & " (" & tn.NodeScore & ")"
                Else
                    node.Text = tn.Caption
                End If
            Else
                node.Text = tn.Caption & " (Score: " & tn.CurrentScore & ")"
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
    ''' <summary>
    ''' Sets a node's state and moves the score change up the tree. Unchecked gives a delta of
    ''' -NodeScore and sets CurrentScore to 0; any other state counts as +NodeScore. Checking a
    ''' child of a ChildrenRadio parent first unchecks its checked siblings, which subtracts their
    ''' scores from the ancestors. Each ancestor then adds the delta, rounded to 2 places, and is
    ''' relabelled. Example: checking a 2-point leaf under a parent at 3 makes the parent 5, and
    ''' unchecking it returns the parent to 3.
    ''' </summary>
    Private Sub SetScoreNodeState(ByVal node As UltraTreeNode, ByVal state As Integer)
        Try
            Dim tn As TaskNodeData = DirectCast(node.Tag, TaskNodeData)
            tn.CheckState = state
            Dim n As Double = tn.NodeScore
            If state = TaskNodeData.CheckStateEnum.Unchecked Then
                n = -n
                tn.CurrentScore = 0
            Else
                tn.CurrentScore = n
            End If

            node.Override.NodeAppearance.Image = CType(state, TaskNodeData.CheckStateEnum)

            Dim pn As UltraTreeNode = node.Parent
            ' A root node has no parent to update, so it needs no radio handling and no running
            ' total.
            If pn Is Nothing Then Exit Sub

            Dim ptn As TaskNodeData = DirectCast(pn.Tag, TaskNodeData)
            If state = TaskNodeData.CheckStateEnum.Checked AndAlso ptn.ChildrenRadio Then
                For Each cn As UltraTreeNode In pn.Nodes
                    If Not cn Is node Then
                        Dim sn As TaskNodeData = DirectCast(cn.Tag, TaskNodeData)
                        If sn.CheckState = TaskNodeData.CheckStateEnum.Checked Then
                            SetScoreNodeState(cn, TaskNodeData.CheckStateEnum.Unchecked)
                        End If
                    End If
                Next
            End If

            Do Until pn Is Nothing
                Dim cn As TaskNodeData = DirectCast(pn.Tag, TaskNodeData)
                cn.CurrentScore += n
                cn.CurrentScore = Math.Round(cn.CurrentScore, 2)
                UpdateScoreNodeLabel(pn)
                pn = pn.Parent
            Loop
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

#End Region

End Class
End Namespace
