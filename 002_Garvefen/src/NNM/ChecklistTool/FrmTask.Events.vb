' Loads a patient's General Tasks into the form and handles the form's control events. On load,
' the form checks the user's privilege, fills the Tasks and TaskResults tables into Ds through
' DaTasks and DaResults, and wraps them in DvTasks and DvResults. It then picks a starting row
' with MoveToTask, and RowIndex tracks that row for navigation and deletion. The Validated
' handlers copy each edited control back into m_CurrentTask. Delete runs as one database
' transaction that clears results, audits, unlinks flowsheets and removes the task row, rolling
' back and closing the form on any failure. WndProc flags a click on the X button so that
' FormClosing can cancel that close and pass it to ProcessXButton.
Imports System.Text
Imports C1.Win.C1Input
Imports Garvefen.NNM.Reminders

Namespace NNM.ChecklistTool
Partial Public Class FrmTask
    Inherits System.Windows.Forms.Form

    'points to the row in the Tasks dataview we are working with currently

    'Edit of a task by one user will stomp
    'some other simultaneous edit of the same tasks by another user
    Const ConcurrencyIssueMessage As String = "Your changes were not made." & ControlChars.NewLine &
        ControlChars.NewLine & "Someone else has made changes to the same information; " &
        "requiring your changes to be cancelled." &
        ControlChars.NewLine & ControlChars.NewLine &
        "When you press OK you will exit from the screen. " &
        " Come back to this screen to see the most current information."

    '-- flag to indicate that the task being edited was new or unfinished when editing started.

    Private Sub FrmChecklistTool_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim Sql As String

            ' With NoAccessLevel the form closes before any data is loaded. With ReadOnlyLevel it
            ' stays in ReadOnlyMode, which later disables cmdNew and skips creating a new task
            ' automatically.
            Dim Priv As UserRoles.NNMPrivilegeSecuirtyLevel = NNMPrivileges.GetNNMPrivilegeLevel("frmTask", Infant)


            If Priv = UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel Then
                NNMPrivileges.DisplayPermissionDenied("frmTask")
                Me.Close()
                Exit Sub
            ElseIf Priv = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
                Me.ReadOnlyMode = True
            End If

            'Logged in user string - nothing to do with privileges
            Me.Text = Me.Text & "  -  " & InfantName & "   -  LOGGED IN USERID: " & ModTask.CurrentUserID
            lblHeader.Text = "General Tasks - " & InfantName
            ' Tasks are limited to this org, patient and admission. The code filter applies only
            ' when the form was not opened from View Tasks, so that caller sees every task and can
            ' find m_TaskIDFromViewTasks below.
            Sql = "SELECT * FROM Tasks WHERE OrgID = " & GenericADO.SQLStr(OrgID) & " AND PatientID = " & PatientID & " AND AdmitID = " & AdmitID
            If Not String.IsNullOrEmpty(m_CodeFilter) And Not m_IsCalledFromViewTasks Then
                Sql = Sql & " AND TaskCodeID = " & GenericADO.SQLStr(m_CodeFilter)
            End If
            ICLADO.CreateDaAndFillDs(DaTasks, Sql, GenericADO.DaCommands.dacAll, True, Ds, "Tasks", Nothing)
            Ds.Tables("Tasks").Constraints.Clear()
            DvTasks = New DataView(Ds.Tables("Tasks"))
            ' Sorting by StartDate then StartTime makes index order chronological. The last index
            ' (Count - 1) is the most recent task, which the default MoveToTask calls rely on;
            ' with three tasks that is index 2.
            DvTasks.Sort = "StartDate, StartTime"

            ' Only rows whose taskid is -1 are requested. This call sets up the TaskResults table,
            ' its view and the DaResults adapter that the delete path later updates.
            ICLADO.CreateDaAndFillDs(DaResults, "SELECT * FROM TaskResults WHERE  taskid = -1 ", GenericADO.DaCommands.dacAll, True, Ds, "TaskResults", Nothing)
            Ds.Tables("TaskResults").Constraints.Clear()
            DvResults = New DataView(Ds.Tables("TaskResults"))

            'Position the checklist and score tree panels over the single task panel.
            Dim NewPnlChkTreePos As Point = New Point(100, 205)
            PnlChecklistTree.Location = NewPnlChkTreePos
            PnlChecklistTree.Size = PnlSingleTask.Size

            ' The width is set explicitly after the size is copied from PnlSingleTask, so the
            ' checklist panel takes the single-task height but its own width.
            PnlChecklistTree.Width = 815
            PnlScoreTree.Location = PnlSingleTask.Location
            PnlScoreTree.Size = PnlSingleTask.Size

            'Build the Tasks combo box
            For Each Task As TaskSettings In TaskList
                ' Inactive task types are never offered. After discharge, only types with
                ' AllowAfterDischarge appear.
                If Task.Active _
                AndAlso (Not Me.IsDischarged OrElse Task.AllowAfterDischarge) Then
                    cmbTaskName.Items.Add(Task)
                End If
            Next

            ' The starting row is chosen one of three ways: the task that fulfilled
            ' m_RelatedReminderID, the task whose TaskID matches m_TaskIDFromViewTasks, or
            ' otherwise the most recent task.
            If m_RelatedReminderID > 0 Then 'related record is associated
                Dim Found As Boolean = False
                For i As Integer = 0 To DvTasks.Count - 1 Step 1
                    If GenericADO.DbInt(DvTasks(i).Item("ReminderIDFullfilled")) = m_RelatedReminderID Then
                        MoveToTask(i) 'moves to the Fulfilled Task associated with the specified ReminderID
                        Found = True
                        Exit For
                    End If
                Next
                ' If no task fulfilled the reminder, the user is warned and the most recent task
                ' is shown instead.
                If Not Found Then
                    modMsgBox.MsgBox("Related entry for the selected reminder could not be found.", MsgBoxStyle.OkOnly, "Warning Message")
                    MoveToTask(DvTasks.Count - 1)
                End If

            ElseIf m_IsCalledFromViewTasks Then
                ' If no row has the requested TaskID, the loop ends without calling MoveToTask.
                For i As Integer = 0 To DvTasks.Count - 1
                    If GenericADO.DbInt(DvTasks(i)("TaskID")) = m_TaskIDFromViewTasks Then
                        MoveToTask(i)
                        Exit For
                    End If
                Next
            Else
                MoveToTask(DvTasks.Count - 1) 'default to most recent Task
            End If

            UpdateEditDeletePrintEnabled()
            cmdNew.Enabled = Not Me.ReadOnlyMode
            lblEntryExpected.Visible = Me.EntryExpected
            cmdCopyToFlowsheet.Visible = m_ShowCopyToFlowsheet

            ' disable the combobox after loading 

            CmbTaskEnabled = False
            ' Preview hides every navigation, edit and save button and the audit labels. It then
            ' builds a blank TaskData from PreviewTaskCode with RowIndex at -1 and opens it in
            ' edit mode, so the preview shows the entry layout of that task type.
            If PreviewMode Then
                cmdNext.Visible = False
                cmdPrevious.Visible = False
                cmdEdit.Visible = False
                cmdDelete.Visible = False
                cmdNew.Visible = False
                cmdSaveAndClose.Visible = False
                cmdCancel.Visible = False
                cmdSave.Visible = False
                lblUpdatedBy.Visible = False
                lblUpdatedByLbl.Visible = False
                lblUpdatedOn.Visible = False
                lblUpdatedOnLbl.Visible = False
                lblHeader.Text = "General Tasks - PREVIEW"
                Me.Text = "General Tasks - PREVIEW"
                RowIndex = -1 'only new tasks can be created
                m_CurrentTask = New TaskData(Nothing)
                m_CurrentTask.SetFromTaskSettings(Me.PreviewTaskCode)
                RefreshCurrentTask()
                SetEditMode(True, False)
            End If

            lblHeader.Left = (Me.Width - lblHeader.Width) / 2
            Dim Width As Integer = 0
            ' Visible buttons are centred as a group with 6-pixel gaps. For example, three visible
            ' 75-wide buttons total 75+6+75+6+75 = 237, so on an 801-wide form the first starts at
            ' (801-237)/2 = 282 and the next at 282+81 = 363.
            Dim ButtonsCutdown() As Button = {cmdCopyToFlowsheet, cmdNew, cmdEdit, cmdDelete, _
                          cmdSave, cmdSaveAndClose, cmdCancel, cmdClose, cmdHelp}
            For Each Ctrl As Button In ButtonsCutdown
                If Ctrl.Visible Then
                    If Width > 0 Then Width += 6
                    Width += Ctrl.Width
                End If
            Next
            Dim lnPos As Int32 = (Me.Width - Width) / 2

            For Each Ctrl As Button In ButtonsCutdown
                If Ctrl.Visible Then
                    Ctrl.Left = lnPos
                    Select Case Ctrl.Name
                        ' cmdHelp is last in the array and does not advance lnPos. It is placed at
                        ' the current lnPos plus its own width plus 90, which sets it apart to the
                        ' right of the group.
                        Case "cmdHelp"
                            Ctrl.Left += (Ctrl.Width + 90)
                        Case Else
                            lnPos += (Ctrl.Width + 6)
                    End Select
                End If
            Next
            'If the ReadOnlyMode is not true then add a new item.
            If (Not ReadOnlyMode) Then
                ' A new task is started automatically only for writable users, either when
                ' NewTaskAtStart is set or when NewIfNoneExist is set and the patient has no
                ' tasks.
                If Me.NewTaskAtStart OrElse _
                    (Me.NewIfNoneExist AndAlso DvTasks.Count = 0) Then

                    'If there are no tasks for the patient display a new one
                    NewTask()

                End If
            End If

            ' For a default task code, tasks of that code with EnableStartDateTime set are read
            ' into a separate ReminderTasks table. The scan that follows runs only when the first
            ' of those rows is a checklist.
            If Not String.IsNullOrEmpty(m_DefaultTaskCode) Then
                Sql = "SELECT * FROM Tasks WHERE OrgID = " & GenericADO.SQLStr(OrgID) & " AND PatientID = " & PatientID & " AND AdmitID = " & AdmitID & " AND TaskCodeID = " & GenericADO.SQLStr(m_DefaultTaskCode) & " AND EnableStartDateTime = " & GenericADO.SQLBool(True, True)
                ICLADO.CreateDaAndFillDs(DaTasks, Sql, GenericADO.DaCommands.dacAll, True, Ds, "ReminderTasks", Nothing)
                Dim RowCount As Integer = 0
                Dim NoOfChecklistTasks As Integer = 0
                If Ds.Tables("ReminderTasks").Rows.Count > 0 Then
                    If Ds.Tables("ReminderTasks").Rows(0)("TaskType").ToString.ToLower = "checklist" Then
                        For Each rowView As DataRowView In DvTasks
                            Dim row As DataRow = rowView.Row
                            ' Both codes are lower-cased, so the match ignores case. Because
                            ' DvTasks is in chronological order, RowIndex ends at the last
                            ' incomplete match, which is the most recent one. If nothing matches,
                            ' RowIndex keeps the value left by earlier steps.
                            If row("TaskCodeID").ToString.ToLower = m_DefaultTaskCode.ToLower And row("DataDate") Is DBNull.Value Then
                                RowIndex = RowCount

                                NoOfChecklistTasks += 1
                            End If
                            RowCount += 1
                        Next
                        If NoOfChecklistTasks > 1 Then
                            modMsgBox.MsgBox("There is more than one incomplete Checklist Task.  The most recent will be used.", MsgBoxStyle.OkOnly, "Warning Message")
                        End If
                        MoveToTask(RowIndex)

                        RefreshCurrentTask()
                        UpdateNextPrevEnabled()
                    End If
                End If
            End If

            ' Tree node labels are edited in a single-line text box, and double-clicking a node
            ' expands or collapses it.
            Dim editor As Infragistics.Win.EditorWithText = New Infragistics.Win.EditorWithText()
            tvChecklist.Override.Editor = editor
            CType(editor.TextBox, TextBox).Multiline = False
            tvChecklist.Override.NodeDoubleClickAction = Infragistics.Win.UltraWinTree.NodeDoubleClickAction.ToggleExpansion
        Catch ex As Exception
            ' An exception here is shown to the user and the rest of the load is skipped, so the
            ' form stays open with whatever was set up before the failure.
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    'Handle FormClosing event of the main form so that we can intercept and display messages
    'when the user clicks the Close X button on the form
    Private Sub FrmTask_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing from code also reports UserClosing, so the close is intercepted only when
        ' WndProc saw the X button. The flag is reset afterwards, so a later Close call, for
        ' example from ProcessXButton, is not blocked.
        If (e.CloseReason = CloseReason.UserClosing) And _UserClickedXButton Then
            ProcessXButton()
            e.Cancel = True
            _UserClickedXButton = False
        End If
    End Sub

    ''' <summary>
    ''' WM_SYSCOMMAND with SC_CLOSE arrives when the user closes through the caption X, the system
    ''' menu or Alt+F4. The flag is set before base processing raises FormClosing.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const SC_CLOSE As Integer = &HF060
        Const WM_SYSCOMMAND As Integer = &H112
        If m.Msg = WM_SYSCOMMAND And _
           m.WParam.ToInt32() = SC_CLOSE Then
            ' Trap the user clicking the X to close the form here.
            _UserClickedXButton = True
        End If
        MyBase.WndProc(m)
    End Sub

    Private Sub cmbTaskName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles cmbTaskName.KeyDown

        ' While the combo is locked, Up, Down and Delete are consumed so the keyboard cannot
        ' change or clear the selected task type. KeyPress below blocks typed characters.
        If Not m_CmbTaskEnabled Then
            If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Delete Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub cmbTaskName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles cmbTaskName.KeyPress

        If Not m_CmbTaskEnabled Then
            e.Handled = True
        End If
    End Sub

#Region "events"
    Private Sub cmbTaskName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cmbTaskName.SelectedIndexChanged

        Try
            ' The m_IsRefreshing guard skips selection changes while it is set. This handler sets
            ' it itself around the Edit Existing prompt so that the prompt does not re-enter this
            ' logic.
            If Not m_IsRefreshing And cmbTaskName.SelectedItem IsNot Nothing Then
                Dim SelectedTask As TaskSettings = CType(cmbTaskName.SelectedItem, TaskSettings)
                ' Only types with AllowTimeframe are checked for an incomplete task of the same
                ' code, meaning a row whose DataDate is null. The first match in chronological
                ' order is the one offered.
                If SelectedTask.AllowTimeframe Then
                    'look for an incomplete task of the same type
                    DvTasks.RowFilter = "DataDate IS NULL AND TaskCodeID = '" & SelectedTask.TaskCodeID & "'"
                    If DvTasks.Count > 0 Then
                        m_IsRefreshing = True
                        If modMsgBox.MsgBox("There is already an existing incomplete task of this type for this patient. Edit that one instead?", MsgBoxStyle.YesNo, "Edit Existing") = MsgBoxResult.Yes Then
                            m_IsRefreshing = False
                            ' Accepting switches the form to that existing task, locks the combo
                            ' and clears the row filter. The filter must be cleared on every path
                            ' because other code indexes DvTasks by RowIndex against the
                            ' unfiltered view.
                            LoadNodes(GenericADO.DbInt(DvTasks(0).Row("TaskID")))
                            m_CurrentTask = New TaskData(Infant, DvTasks(0).Row, DvResults)
                            DvTasks.RowFilter = ""
                            CmbTaskEnabled = False
                            RefreshCurrentTask()
                            Exit Sub
                        End If
                        m_IsRefreshing = False
                    End If
                    DvTasks.RowFilter = ""
                End If
                If m_CurrentTask IsNot Nothing Then
                    m_CurrentTask.SetFromTaskSettings(SelectedTask)
                End If
                ' Choosing a type applies its settings to the current task and unlocks the
                ' completion date, completion time and Now button.
                dtDoneDate.ReadOnly = False
                txtCompletionTime.ReadOnly = False
                cmdNow.Enabled = True
                RefreshCurrentTask()
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub dtStartDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles dtStartDate.Validated
        'Update start date in task data object to current value in control
        If m_CurrentTask IsNot Nothing Then
            m_CurrentTask.StartDate = GenericADO.DbDate(dtStartDate.Value)
        End If
    End Sub

    Private Sub Time_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles txtCheckTime.Validating, txtStartTime.Validating, txtCompletionTime.Validating

        Try
            Dim txtTime As ISOTextBox = CType(sender, ISOTextBox)
            ' One handler serves all three time boxes. The text is normalised with ColonifyTime
            ' before it is checked.
            Dim timeString As String = ModTask.ColonifyTime(txtTime.Text)

            'added validation for the check time field
            'it is mandatory for action nodes
            If tvChecklist.SelectedNodes.Count > 0 AndAlso String.IsNullOrEmpty(txtTime.Text) AndAlso CType(tvChecklist.SelectedNodes(0).Tag, TaskNodeData).IsActionNode AndAlso txtTime.Name.ToLower = "txtchecktime" Then
                modMsgBox.MsgBox("Action nodes must have a time entered.", MsgBoxStyle.OkOnly, "Error Message")
                e.Cancel = True
            End If

            ' An invalid entry is rolled back with Undo and focus stays in the box. A valid,
            ' non-empty time is rewritten in 24-hour HH:mm form; for example, 7:05 becomes 07:05.
            If Not ModTask.CheckTimeStrValid(timeString) Then
                modMsgBox.MsgBox("Entry must be a valid time in the format hh:mm. Midnight is 00:00 and 11:59pm is 23:59.", MsgBoxStyle.OkOnly, "Error Message")
                txtTime.Undo()  'change text back to what it was (hopefully valid)
                e.Cancel = True
            ElseIf Not String.IsNullOrEmpty(timeString) Then
                txtTime.Text = CDate(timeString).ToString("HH:mm")
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub txtStartTime_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
       Handles txtStartTime.Validated
        'Update start time in task data object to current value in control
        If m_CurrentTask IsNot Nothing Then
            m_CurrentTask.StartTime = txtStartTime.Text
        End If
    End Sub

    Private Sub dtDoneDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles dtDoneDate.Validated
        'Update completion date in task data object to current value in control
        If m_CurrentTask IsNot Nothing Then
            m_CurrentTask.CompletionDate = GenericADO.DbDate(dtDoneDate.Value)
        End If
    End Sub

    Private Sub txtCompletionTime_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtCompletionTime.Validated
        'Update completion time in task data object to current value in control
        If m_CurrentTask IsNot Nothing Then
            m_CurrentTask.CompletionTime = txtCompletionTime.Text
        End If
    End Sub

    Private Sub txtCompletedUserID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtCompletedUserID.Validated
        'Update completing user in task data object to current value in control
        If m_CurrentTask IsNot Nothing Then
            m_CurrentTask.CompletedByUserID = txtCompletedUserID.Text
        End If
        ' The performer name is refreshed even when no task is loaded, so the label always
        ' reflects the text in the box.
        UpdatePerformedByName()
    End Sub

    Private Sub txtTaskComments_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtTaskComments.Validated, txtTaskCommentsScore.Validated
        'Update task comment in task data object to current value in control

        Try
            If m_CurrentTask IsNot Nothing Then
                ' The handler is shared by the single-task and score comment boxes, so the text
                ' comes from whichever box raised the event.
                m_CurrentTask.Comment = CType(sender, ISOTextBox).Text
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub dtFields_UpDownButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1Input.UpDownButtonClickEventArgs) _
        Handles dtStartDate.UpDownButtonClick, dtDoneDate.UpDownButtonClick

        'This event is whenever the up or down button is clicked and we add or subtract a day, month or year based
        'on which field has the cursor when the button is clicked.
        'The cursor does not have to be actually IN the field, it can be just after it.
        'When you click the up button with the cursor just after the month it adds one to the month, when the cursor
        'is in the day field, it adds, one to the day, move the cursor to the right of the year and click the add button
        'and it adds one to the year.
        Try
            Dim dtFields As C1.Win.C1Input.C1DateEdit = CType(sender, C1.Win.C1Input.C1DateEdit)
            ' An empty date field gets today's date instead of being stepped.
            If IsDBNull(dtFields.Value) Then
                dtFields.Value = GetDateComponent(GetCurrentDateTime(Nothing))
            Else
                Try
                    ' If the current text cannot be read as a date, the C1 ValidationException is
                    ' caught and the control is rolled back to its previous value before stepping.
                    Dim d As Date = CDate(dtFields.Value)
                Catch ex As C1.Win.C1Input.ValidationException
                    dtFields.Undo()
                End Try

                Dim nSelectedField As Integer = 0

                ' The field is found by counting slashes before the caret. With the caret at
                ' position 4 in mm/dd/yyyy, only the slash at index 2 is counted, so the day is
                ' stepped. AddMonths clamps the day, so day 31 plus one month into a 30-day month
                ' gives day 30.
                For i As Integer = 0 To dtFields.SelectionStart - 1
                    If dtFields.Text.Substring(i, 1) = "/" Then
                        nSelectedField += 1
                    End If
                Next
                Select Case nSelectedField
                    Case 0 ' First field Month
                        dtFields.Value = CDate(dtFields.Value).AddMonths(e.Delta)
                    Case 1 ' Second field Day
                        dtFields.Value = CDate(dtFields.Value).AddDays(e.Delta)
                    Case 2 ' Third field Year
                        dtFields.Value = CDate(dtFields.Value).AddYears(e.Delta)
                End Select
                ' The caret is put back at the start of the stepped field, at position 0, 3 or 6.
                ' This assumes two-digit month and day fields.
                dtFields.Select(nSelectedField * 3, 0)
            End If
            dtFields = Nothing
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub UltraTree_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvScore.Resize, tvChecklist.Resize
        ' resize multiline node text
        Try
            Dim tree As Infragistics.Win.UltraWinTree.UltraTree = DirectCast(sender, Infragistics.Win.UltraWinTree.UltraTree)

            ' Overrides for tree levels 0 to 30 are created if missing and made multiline. Each
            ' level's label width shrinks by one indent; with a 500-wide tree and an indent of 20,
            ' level 2 gets 500-60-40 = 400. Deep levels never go below -1.
            For i As Integer = 0 To 30
                If tree.NodeLevelOverrides.Count <= i Then
                    tree.NodeLevelOverrides.Add()
                End If

                Dim ovr As Infragistics.Win.UltraWinTree.Override = tree.NodeLevelOverrides(i)
                ovr.Multiline = Infragistics.Win.DefaultableBoolean.True
                ovr.MaxLabelWidth = Math.Max(tree.Width - 60 - tree.Indent * i, -1)
            Next
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub dtDate_ValidationError(ByVal sender As Object, ByVal e As C1.Win.C1Input.ValidationErrorEventArgs) _
        Handles dtStartDate.ValidationError, dtDoneDate.ValidationError, dtCheckDate.ValidationError

        ' Only the message is shown here; the C1 date control raises this event when its own
        ' validation fails.
        modMsgBox.MsgBox("Invalid date entered.", MsgBoxStyle.OkOnly, "Error Message")
    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' Navigation moves one row through the chronologically sorted DvTasks. MoveToTask receives
        ' the new index as is.
        MoveToTask(RowIndex + 1)
    End Sub

    Private Sub cmdPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrevious.Click
        MoveToTask(RowIndex - 1)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim Trans As IDbTransaction = Nothing
        Try
            ' Deleting is refused after discharge unless the task type allows it, before anything
            ' is confirmed or changed.
            If IsDischarged AndAlso Not ModTask.FindTask(m_CurrentTask.TaskCodeID).AllowAfterDischarge Then
                modMsgBox.MsgBox("Creating, editing and deleting of this task is not allowed after discharge.", MsgBoxStyle.OkOnly, "General Tasks")
                Exit Sub
            End If
            If modMsgBox.MsgBox("Are you sure you want to delete this entry?", MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.No Then
                Exit Sub
            End If
            If _hasEventFlowsheet Then
                modMsgBox.MsgBox("Deleting this General Task will not delete the Event Flowsheet or any of the associated flowsheet entries.", MsgBoxStyle.OkOnly, "General Tasks")
            End If

            'delete the results of the task
            DvResults.RowFilter = "TaskID = " & GenericADO.DbStr(DvTasks(RowIndex)("TaskID"))
            ' Index 0 is deleted repeatedly because a deleted row drops out of a DataView's
            ' current rows, so Count shrinks until every result of this task is marked deleted.
            Do While DvResults.Count > 0
                DvResults(0).Delete()
            Loop
            ' Results, audit, flowsheet unlinking and the task row all share Trans. Each failure
            ' path rolls back, clears the adapters' transaction and closes the form.
            Trans = ICLADO.CnBeginTransaction()
            ModTask.SetDataAdapterTransaction(DaResults, Trans)
            ' Any non-zero return from TryUpdateDataAdapter is treated as a concurrent edit.
            If ModTask.TryUpdateDataAdapter(DvResults, DaResults) <> 0 Then
                If Trans IsNot Nothing Then
                    Trans.Rollback()
                    Trans = Nothing
                End If
                ModTask.SetDataAdapterTransaction(DaResults, Nothing)
                DisplayErrorMessage(ConcurrencyIssueMessage)
                Me.Close()
                Exit Sub
            End If

            'reopen the reminder fulfilled by this task
            If modGlobals.CurrentApplication = GarvefenAppsEnum.appNNM Then
                Dim ReopenError As ErrBase = Nothing
                ' The fulfilled reminder ID is read before the task row is deleted. Reopening only
                ' happens in the NNM application.
                Dim ReminderID As Integer = GenericADO.DbInt(DvTasks(RowIndex)("ReminderIDFullfilled"))
                If Not ReminderFulfillment.ReOpenReminder(ModTask.CurrentUserID, Infant, ReminderID, ReopenError) Then
                    If Trans IsNot Nothing Then
                        Trans.Rollback()
                        Trans = Nothing
                    End If
                    If ReopenError.ConcurrencyProblem Then
                        DisplayErrorMessage(ConcurrencyIssueMessage)
                    Else
                        DisplayErrorMessage("Error while reopening the fulfilled reminder: " & ReopenError.Description)
                    End If
                    Me.Close()
                    Exit Sub
                End If
            End If

            If DoAudit Then
                Select Case modGlobals.CurrentApplication
                    Case GarvefenAppsEnum.appNNM
                        Dim AuditString As String = ""
                        ' For checklist and score tasks, the audit text joins one delete entry per
                        ' node. Single tasks pass an empty string.
                        If m_CurrentTask.TaskType <> TaskSettings.TypeEnum.SingleTask Then
                            For Each Node As TaskNodeData In m_CurrentTask.Nodes
                                AuditString &= Node.GenerateNNMAuditDeleteString(m_CurrentTask.TaskType)
                            Next
                        End If
                        If Not AuditDeleteTaskNNM(DvTasks(RowIndex), AuditString, Trans) Then
                            If Trans IsNot Nothing Then
                                Trans.Rollback()
                                Trans = Nothing
                            End If
                            ModTask.SetDataAdapterTransaction(DaResults, Nothing)
                            Me.Close()
                            Exit Sub
                        End If
                End Select
            End If

            'unlink the event flowsheets linked to this task
            Dim Sb As New StringBuilder()
            ' Flowsheet events of type task that point at this TaskID have LinkedID set to NULL.
            ' The flowsheets and their entries stay in place, as the earlier message warned.
            Sb.AppendLine(" UPDATE EventFlowsheets ")
            Sb.AppendLine(" SET    LinkedID = NULL ")
            Sb.AppendLine(" WHERE  OrgId = " & GenericADO.SQLStr(OrgID))
            Sb.AppendLine("        AND PatientID = " & GenericADO.SQLInt(PatientID))
            Sb.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(AdmitID))
            Sb.AppendLine("        AND EventType = 'task' ")
            Sb.AppendLine("        AND LinkedID = " & GenericADO.SQLStr(GenericADO.DbStr(DvTasks(RowIndex)("TaskID"))))
            ICLADO.ExecNonQuery(Sb.ToString(), Trans, "")

            ' The deleted row leaves the view. If it was the last row, RowIndex steps back: with 5
            ' rows, deleting index 4 leaves Count 4 and RowIndex 3, while deleting index 2 keeps
            ' RowIndex 2, now the next later task. Deleting the only row leaves RowIndex at -1.
            DvTasks(RowIndex).Delete()
            If RowIndex = DvTasks.Count Then
                RowIndex -= 1
            End If
            ModTask.SetDataAdapterTransaction(DaTasks, Trans)
            If ModTask.TryUpdateDataAdapter(DvTasks, DaTasks) <> 0 Then
                If Trans IsNot Nothing Then
                    Trans.Rollback()
                    Trans = Nothing
                End If
                ModTask.SetDataAdapterTransaction(DaTasks, Nothing)
                DisplayErrorMessage(ConcurrencyIssueMessage)
                Me.Close()
                Exit Sub
            End If
            ' The transaction is removed from both adapters before the commit, so later updates do
            ' not run against the finished transaction.
            ModTask.SetDataAdapterTransaction(DaTasks, Nothing)
            ModTask.SetDataAdapterTransaction(DaResults, Nothing)
            Trans.Commit()
            MoveToTask(RowIndex)
            UpdateEditDeletePrintEnabled()
        Catch ex As Exception
            ' An unexpected exception rolls back whatever part of the delete already ran in the
            ' transaction.
            If Trans IsNot Nothing Then
                Trans.Rollback()
                Trans = Nothing
            End If
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        ' When opened from View Tasks, the default date, default time and code filter are cleared
        ' before NewTask runs, so the new task does not start with those preset values.
        If IsCalledFromViewTasks Then
            m_DefaultDate = Date.MinValue
            m_DefaultTime = ""
            m_CodeFilter = ""
        End If
        NewTask()
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            If IsDischarged AndAlso Not ModTask.FindTask(m_CurrentTask.TaskCodeID).AllowAfterDischarge Then
                modMsgBox.MsgBox("Creating, editing and deleting of this task is not allowed after discharge.", MsgBoxStyle.OkOnly, "General Tasks")
                Exit Sub
            End If
            ' Checklist-tree tasks with a timeframe set up their check-node fields before edit
            ' mode is entered.
            If m_CurrentTask.TaskType = TaskSettings.TypeEnum.ChecklistTree AndAlso m_CurrentTask.AllowTimeframe Then
                SetCheckNodeFields()
            End If
            SetEditMode(True, False)
            ' A task whose CompletionDate is still Date.MinValue counts as unfinished. The flag
            ' records that state as it was when editing began.
            m_TaskWasNewOrUnfinished = (m_CurrentTask.CompletionDate = Date.MinValue)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            ' For checklist-tree tasks with a timeframe, the data view is refreshed to drop the
            ' edits. Cancel then always shows the most recent task, not necessarily the one being
            ' edited.
            If m_CurrentTask.TaskType = TaskSettings.TypeEnum.ChecklistTree AndAlso m_CurrentTask.AllowTimeframe Then
                RefreshDataView()
            End If
            SetEditMode(False, False)
            MoveToTask(DvTasks.Count - 1)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Closing here does not go through ProcessXButton, because _UserClickedXButton is only set
        ' by the caption X.
        Me.Close()
    End Sub

#End Region


End Class
End Namespace
