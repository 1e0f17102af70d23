' Links a patient data entry to Reminders rows by handling the entry's validation, commit and
' delete events. The generation subscriber keeps one reminder per entry. Its ValidatingForCommit
' decides, sometimes by asking the user, whether the reminder may be written, and stores that
' decision in a flag that BeforeCommit reads. BeforeCommit then creates or updates the reminder
' from the entry's target date, or deletes it when the date is cleared. The fulfillment subscriber
' lets the user pick a reminder during validation, fulfills it before commit, and reopens it when
' the trigger field is emptied or the entry is deleted. Most handlers skip their work while the
' entry is in interface mode.
Option Explicit On
Option Strict Off

Imports System.Text

Namespace NNM.Reminders
    ''' <summary>
    ''' Subscribes to events that indicate a reminder should be created of a specific type
    ''' </summary>
    Public Class ReminderGenerationEventSubscriber
        ''' <summary>
        ''' The entry whose events this instance handles; its target date field and reminder ID
        ''' field are read and written by name.
        ''' </summary>
        Private _PTData As mdlPTDataBase
        ''' <summary>
        ''' Set by ValidatingForCommit and read by BeforeCommit, so validation must run before
        ''' commit for the reminder to be written; being a field, it keeps its last value between
        ''' commits.
        ''' </summary>
        Private _createOrUpdateReminder As Boolean
        ''' <summary>
        ''' Written as both TaskCodeID and ReminderText of the generated reminder, and used as the
        ''' key into TaskCodesForSystem for per-task defaults.
        ''' </summary>
        Private _taskCode As String
        ''' <summary>
        ''' Display text inserted into the user prompts and error messages.
        ''' </summary>
        Private _taskDescription As String
        ''' <summary>
        ''' Field names on the entry: the date that becomes the reminder's TargetDate, and the field
        ''' holding the generated ReminderID that links the entry to its reminder.
        ''' </summary>
        Private _targetDateFieldName As String
        Private _reminderIDGeneratedFieldName As String


        ''' <summary>
        ''' Stores the field names and subscribes four handlers to the entry's events; nothing here
        ''' removes them again.
        ''' </summary>
        Public Sub New(PTData As mdlPTDataBase, TaskCode As String, TaskDescription As String, TargetDateFieldName As String, ReminderIDGeneratedFieldName As String)
            Me._PTData = PTData
            Me._taskCode = TaskCode
            Me._taskDescription = TaskDescription
            Me._targetDateFieldName = TargetDateFieldName
            Me._reminderIDGeneratedFieldName = ReminderIDGeneratedFieldName

            AddHandler Me._PTData.ValidatingForCommit, AddressOf ValidatingForCommit
            AddHandler Me._PTData.ValidatingForDelete, AddressOf ValidatingForDelete
            AddHandler Me._PTData.BeforeCommit, AddressOf BeforeCommit
            AddHandler Me._PTData.BeforeDelete, AddressOf BeforeDelete
        End Sub

        ''' <summary>
        ''' A missing reminder, an uncompleted one, or a completed one whose target date is
        ''' unchanged all let BeforeCommit write. A completed reminder whose date changed prompts
        ''' the user, and one whose date is being cleared is refused. Example: a completed reminder
        ''' targeted on the 1st while the entry now says the 8th prompts; answering No leaves the
        ''' flag False, so the entry still saves but the reminder is not touched.
        ''' </summary>
        Public Sub ValidatingForCommit(ByVal sender As Object, ByVal e As mdlBase.ModelEventArgs)
            If Not Me._PTData.IsInterfaceMode Then
                ' GetReminder returns Nothing when no Reminders row matches the infant, org and
                ' stored ID.
                Dim existReminder As mdlReminder = mdlReminder.GetReminder(Me._PTData.Infant, Me._PTData.FieldInt(Me._reminderIDGeneratedFieldName))

                If Not existReminder Is Nothing Then
                    Dim completionDate As DateTime
                    ' Assigning Nothing gives the DateTime its default value, which the
                    ' comparisons below treat as having no completion date.
                    completionDate = Nothing

                    If Not existReminder.FieldIsNull("CompletionDate") Then
                        completionDate = existReminder.FieldDate("CompletionDate")
                    End If

                    ' And evaluates both operands; when a completed reminder already has the same
                    ' target date, no prompt is shown and control falls through to allowing the
                    ' update.
                    If Not completionDate = Nothing And Me._PTData.FieldDate(Me._targetDateFieldName) <> Nothing Then
                        If existReminder.FieldDate("TargetDate") <> Me._PTData.FieldDate(Me._targetDateFieldName) Then
                            Dim msg As String
                            ' Placeholders: {0} old target date, {1} completion date, {2} new
                            ' target date, {3} full name of the user who completed it.
                            msg = "This " & Me._taskDescription & " previously generated a reminder with a target date of {0}. That reminder was marked as complete by {3} and has a completion date of {1}." & vbCrLf & vbCrLf & _
                                "Do you want to change the target date of that reminder to {2}?"
                            msg = String.Format(msg, existReminder.FieldDate("TargetDate").ToString("MM/dd/yy"), completionDate.ToString("MM/dd/yy"), Me._PTData.FieldDate(Me._targetDateFieldName).ToString("MM/dd/yy"), NNMMisc.GetUserFullName(existReminder.FieldStr("CompletedByID")))

                            If modMsgBox.MsgBox(msg, MsgBoxStyle.YesNo, "Change Confirmation") = MsgBoxResult.Yes Then
                                Me._createOrUpdateReminder = True
                            Else
                                Me._createOrUpdateReminder = False
                            End If
                            ' Returning here keeps the user's answer instead of the default True
                            ' set after the If.
                            Return
                        End If
                    ElseIf Not completionDate = Nothing And Me._PTData.FieldDate(Me._targetDateFieldName) = Nothing Then
                        Dim msg As String
                        msg = "This " & Me._taskDescription & " previously generated a reminder with a target date of {0}. That reminder was marked as complete by {2} and has a completion date of {1}." & vbCrLf & vbCrLf & _
                            "You can not clear the target date when a reminder has been completed."
                        msg = String.Format(msg, existReminder.FieldDate("TargetDate").ToString("MM/dd/yy"), completionDate.ToString("MM/dd/yy"), NNMMisc.GetUserFullName(existReminder.FieldStr("CompletedByID")))
                        ' The error names the target date field so it can be attached to that
                        ' input.
                        e.Err = New ErrBase("Error Message", msg, Me._targetDateFieldName, False)
                        Me._createOrUpdateReminder = False
                        e.Cancel = True
                        Return
                    End If
                    'In all other cases, assume it is ok to update the reminder
                    Me._createOrUpdateReminder = True
                Else
                    'No existing reminder exists
                    Me._createOrUpdateReminder = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' Only a completed reminder asks for confirmation; an open one is removed by BeforeDelete
        ''' without asking. Answering No cancels the delete with a user-cancelled error.
        ''' </summary>
        Public Sub ValidatingForDelete(ByVal sender As Object, ByVal e As mdlBase.ModelEventArgs)
            If Not Me._PTData.IsInterfaceMode Then
                Dim existReminder As mdlReminder = mdlReminder.GetReminder(Me._PTData.Infant, Me._PTData.FieldInt(Me._reminderIDGeneratedFieldName))

                If Not existReminder Is Nothing AndAlso Not existReminder.FieldIsNull("CompletionDate") Then
                    Dim msg As String
                    msg = "This " & Me._taskDescription & " previously generated a reminder with a target date of {0}. That reminder was marked as complete by {2} and has a completion date of {1}." & vbCrLf & vbCrLf & _
                        "If you delete this " & Me._taskDescription & ", the reminder will also be deleted." & vbCrLf & vbCrLf & _
                        "Do you want to proceed?"
                    msg = String.Format(msg, existReminder.FieldDate("TargetDate").ToString("MM/dd/yy"), existReminder.FieldDate("CompletionDate").ToString("MM/dd/yy"), NNMMisc.GetUserFullName(existReminder.FieldStr("CompletedByID")))

                    If modMsgBox.MsgBox(msg, MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.No Then
                        e.Err = New ErrBase("User Cancelled", "User cancelled deleting the entry.")
                        e.Cancel = True
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' A target date later than NDDateTime.MinDate creates or updates the reminder when the
        ''' flag allows it. An empty or minimal date instead deletes the linked reminder, and a
        ''' failed delete cancels the commit.
        ''' </summary>
        Public Sub BeforeCommit(ByVal sender As Object, ByVal e As mdlBase.ModelEventArgs)
            If Not Me._PTData.IsInterfaceMode Then
                If Me._PTData.FieldDate(Me._targetDateFieldName) > NDDateTime.MinDate Then

                    If Me._createOrUpdateReminder Then
                        'Get the generic reminder data
                        Dim dtTaskCodesForSystem As DataTable = Nothing
                        ' Reads the task's RemindHoursBefore and DischargePlanningTask; at least
                        ' one row must exist for the task code, since Rows(0) throws on an empty
                        ' table.
                        GenericADO.CreateAndFillDt(Me._PTData.Connection, "select * from TaskCodesForSystem where TaskCodeID = " & GenericADO.SQLStr(Me._taskCode), dtTaskCodesForSystem, GenericADO.CnGetTransaction(Me._PTData.Connection))
                        Dim drInfantSmokeHome As DataRow = dtTaskCodesForSystem.Rows(0)
                        Dim remindHoursBefore As Integer = CType(GenericADO.DbInt(drInfantSmokeHome.Item("RemindHoursBefore")), Integer)
                        Dim dischargePlanningTaskBool As Boolean = GenericADO.DbBool(drInfantSmokeHome.Item("DischargePlanningTask"))


                        ' Get the data to either update or create the reminder
                        Dim sql As New StringBuilder()
                        sql.AppendLine(" SELECT * ")
                        sql.AppendLine(" FROM Reminders")
                        sql.AppendLine(" WHERE  PatientID = " & GenericADO.SQLInt(Me._PTData.Infant.PatientID))
                        sql.AppendLine("        AND OrgID = " & GenericADO.SQLStr(Me._PTData.Infant.OrgID))
                        sql.AppendLine("        AND ReminderID = " & GenericADO.SQLInt(Me._PTData.FieldInt(Me._reminderIDGeneratedFieldName)))

                        Dim dtReminder As DataTable = Nothing
                        Dim da As Data.Common.DbDataAdapter = Nothing
                        ' Loads the linked row with an adapter that is passed into the model along
                        ' with the row; when the entry's ID matches nothing, the table comes back
                        ' empty.
                        ICLADO.CreateDaAndFillDs(da, sql.ToString, GenericADO.DaCommands.dacAll, True, dtReminder, ICLADO.CnGetTransaction, False)

                        Dim myReminder As mdlReminder = Nothing
                        ' No matching row means a new reminder on a fresh row; otherwise the
                        ' existing row is edited, so re-saving the entry updates the same
                        ' reminder.
                        If dtReminder.Rows.Count = 0 Then
                            myReminder = New mdlReminder(NNMGlobals.CurrentUser.MedicalStaffID, Me._PTData.Infant, da, dtReminder.NewRow)
                        Else
                            myReminder = New mdlReminder(NNMGlobals.CurrentUser.MedicalStaffID, Me._PTData.Infant, da, dtReminder.Rows(0))
                        End If

                        myReminder.FieldStr("TaskCodeID") = Me._taskCode
                        myReminder.FieldStr("ReminderText") = Me._taskCode
                        myReminder.FieldDate("TargetDate") = Me._PTData.FieldDate(Me._targetDateFieldName)
                        ' Generated reminders are set to midnight of the target date.
                        myReminder.FieldStr("ReminderTime") = "00:00:00"
                        myReminder.FieldInt("RemindHoursBefore") = remindHoursBefore
                        myReminder.FieldBool("DischargePlanningTask") = dischargePlanningTaskBool

                        If myReminder.ValidateEntryForCommit Then
                            If myReminder.Commit Then
                                ' Writing the reminder's ID back links the entry to it; later
                                ' saves, deletes and validation prompts find the reminder through
                                ' this field.
                                Me._PTData.FieldInt(Me._reminderIDGeneratedFieldName) = myReminder.FieldInt("ReminderID")
                            Else
                                ' A failure cancels the entry's commit and copies the reminder's
                                ' error, with a prefix, onto the entry.
                                e.Cancel = True
                                myReminder.Err.Description = "Reminder generated an error while saving to the database: " & myReminder.Err.Description
                                Me._PTData.SetError(myReminder.Err)
                            End If
                        Else
                            e.Cancel = True
                            myReminder.Err.Description = "Reminder generated an error while validating for commit: " & myReminder.Err.Description
                            Me._PTData.SetError(myReminder.Err)
                        End If
                    End If
                Else
                    'need to delete reminder
                    If Not DeleteReminder() Then
                        e.Cancel = True
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Deleting the entry first deletes its generated reminder; any failure cancels the delete.
        ''' </summary>
        Public Sub BeforeDelete(ByVal sender As Object, ByVal e As mdlBase.ModelEventArgs)
            If Not Me._PTData.IsInterfaceMode Then
                If Not DeleteReminder() Then
                    e.Cancel = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns True when the delete succeeded or there was nothing to delete, clearing the link
        ''' field when a row was deleted or none matched the stored ID. Returns False after copying
        ''' the reminder's error onto the entry. An ID of 0 or less counts as no reminder and leaves
        ''' the field as it is.
        ''' </summary>
        Private Function DeleteReminder() As Boolean
            Dim result As Boolean

            If Me._PTData.FieldInt(Me._reminderIDGeneratedFieldName) > 0 Then
                Dim myReminder As mdlReminder = mdlReminder.GetReminder(Me._PTData.Infant, Me._PTData.FieldInt(Me._reminderIDGeneratedFieldName))
                If Not myReminder Is Nothing Then
                    If myReminder.ValidateEntryForDelete Then
                        If myReminder.Delete Then
                            Me._PTData.Field(Me._reminderIDGeneratedFieldName) = DBNull.Value
                            result = True
                        Else
                            'set the error only
                            myReminder.Err.Description = "Reminder deletion returned an error: " & myReminder.Err.Description
                            Me._PTData.SetError(myReminder.Err)
                            result = False
                        End If
                    Else
                        'set the error only
                        myReminder.Err.Description = "Reminder deletion validation returned an error: " & myReminder.Err.Description
                        Me._PTData.SetError(myReminder.Err)
                        result = False
                    End If
                Else
                    'nothing to delete
                    Me._PTData.Field(Me._reminderIDGeneratedFieldName) = DBNull.Value
                    result = True
                End If
            Else
                'nothing to delete
                result = True
            End If
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Links an entry to a reminder it fulfills. With no trigger field name, the prompt appears
    ''' only while the entry is new and uncommitted. With one, the prompt appears whenever the
    ''' trigger field holds a value, and emptying that field later reopens the reminder. The fields
    ''' are Protected so that subclasses overriding ValidatingForCommit can use them.
    ''' </summary>
    Public Class ReminderFulfillmentEventSubscriber
        Protected _PTData As mdlPTDataBase
        Protected _reminderToFulfill As mdlReminder
        Protected _taskCode As String
        Protected _taskDescriptionFieldName As String
        Protected _taskCodeQualifierIDFieldName As String
        Protected _idFulfilledFieldName As String
        Protected _completedByFieldName As String
        Protected _completionDateFieldName As String
        Protected _completionTimeFieldName As String
        Protected _idGenFieldName As String
        Protected _triggerFieldName As String
        ''' <summary>
        ''' All string arguments are field names on the entry except TaskCode. ReminderIDGeneratedFN
        ''' is only passed on to the prompt, and TriggerFieldName may be Nothing to turn off
        ''' trigger-based prompting and reopening.
        ''' </summary>
        Public Sub New(ByVal PTData As mdlPTDataBase, ByVal TaskCode As String, ByVal TaskDescFN As String, ByVal taskCodeQualifierFN As String, ByVal ReminderIDFulfilledFN As String, ByVal ReminderIDGeneratedFN As String, ByVal CompletedByFN As String, ByVal CompletionDateFN As String, ByVal CompletionTimeFN As String, ByVal TriggerFieldName As String)
            MyClass.New(PTData)
            _taskCode = TaskCode
            _taskDescriptionFieldName = TaskDescFN
            _taskCodeQualifierIDFieldName = taskCodeQualifierFN
            _idFulfilledFieldName = ReminderIDFulfilledFN
            _completedByFieldName = CompletedByFN
            _completionDateFieldName = CompletionDateFN
            _completionTimeFieldName = CompletionTimeFN
            _triggerFieldName = TriggerFieldName
            _idGenFieldName = ReminderIDGeneratedFN
        End Sub
        ''' <summary>
        ''' Subscribes three events; unlike the generation subscriber, there is no handler for
        ''' delete validation.
        ''' </summary>
        Private Sub New(ByVal PTData As mdlPTDataBase)
            _PTData = PTData
            'Subscribe model events
            AddHandler _PTData.ValidatingForCommit, AddressOf ValidatingForCommit
            AddHandler _PTData.BeforeCommit, AddressOf BeforeCommit
            AddHandler _PTData.BeforeDelete, AddressOf BeforeDelete
        End Sub

#Region "Fulfillment"
        ''' <summary>
        ''' Clears the pending reminder on every validation, so a choice made before a failed commit
        ''' is not reused. Example: with a trigger field configured, an already-saved entry whose
        ''' trigger is now filled and whose fulfilled ID is 0 shows the prompt.
        ''' </summary>
        Protected Overridable Sub ValidatingForCommit(ByVal sender As Object, ByVal e As mdlBase.ModelEventArgs)
            _reminderToFulfill = Nothing
            ' 18561 - Always prompt for reminders if it is a new uncommited record or if the trigger was set
            ' to allow manual triggering
            If (_PTData.IsNewAndUncommited AndAlso _triggerFieldName Is Nothing) OrElse (Not _triggerFieldName Is Nothing AndAlso Not _PTData.FieldIsNullOrEmpty(_triggerFieldName)) Then
                ' 18523 - If fulfills reminder edit, show reminder selector even if in a model tracker
                ' because we don't want to visibly preselect a reminder
                If _PTData.FieldInt(_idFulfilledFieldName) = 0 AndAlso Not _PTData.IsInterfaceMode Then
                    ' The result waits for BeforeCommit; when it is Nothing, BeforeCommit fulfills
                    ' nothing.
                    _reminderToFulfill = ReminderFulfillment.ShowFulfillmentPrompt(_PTData, _taskCode, _taskDescriptionFieldName, _taskCodeQualifierIDFieldName, _idGenFieldName)
                End If
            End If
        End Sub
        ''' <summary>
        ''' First fulfills the reminder chosen during validation, then clears the choice whether or
        ''' not that worked. Then, if a trigger field is configured, is now empty and a fulfilled ID
        ''' is stored, it reopens that reminder and clears the ID. A reopen failure cancels the
        ''' commit and keeps the ID.
        ''' </summary>
        Public Sub BeforeCommit(ByVal sender As Object, ByVal e As mdlBase.ModelEventArgs)
            If Not _reminderToFulfill Is Nothing Then
                If Not ReminderFulfillment.FulfillReminder(_reminderToFulfill, _PTData, _completedByFieldName, _completionDateFieldName, _completionTimeFieldName, _idFulfilledFieldName) Then
                    e.Cancel = True
                    _reminderToFulfill.Err.Description = "An error occurred while fulfilling the reminder: " & _reminderToFulfill.Err.Description
                    _PTData.SetError(_reminderToFulfill.Err)
                End If
                _reminderToFulfill = Nothing
            End If
            If Not _triggerFieldName Is Nothing AndAlso _PTData.FieldIsNullOrEmpty(_triggerFieldName) AndAlso _PTData.FieldInt(_idFulfilledFieldName) > 0 AndAlso Not _PTData.IsInterfaceMode Then
                ' 18516 - If the trigger field name is set, and the value has been removed from the trigger field,
                ' then reopen the reminder.
                Dim _err As ErrBase = Nothing
                If Not ReminderFulfillment.ReOpenReminder(_PTData, _idFulfilledFieldName, _err) Then
                    e.Cancel = True
                    _err.Description = "An error occurred while reopening the reminder: " & _err.Description
                    _PTData.SetError(_err)
                Else
                    _PTData.Field(_idFulfilledFieldName) = Nothing
                End If
            End If
        End Sub
#End Region

        ''' <summary>
        ''' Reopens the fulfilled reminder before the entry is removed; a failure cancels the delete
        ''' with a prefixed error.
        ''' </summary>
        Public Sub BeforeDelete(ByVal sender As Object, ByVal e As mdlBase.ModelEventArgs)
            If Not Me._PTData.IsInterfaceMode Then
                Dim _err As ErrBase = Nothing
                If Not ReminderFulfillment.ReOpenReminder(_PTData, _idFulfilledFieldName, _err) Then
                    e.Cancel = True
                    _err.Description = "An error occurred while reopening the reminder: " & _err.Description
                    _PTData.SetError(_err)
                End If
            End If
        End Sub
    End Class
End Namespace
