Namespace NNM.Reminders

    ''' <summary>
    ''' Fulfillment subscriber that prompts only for new records or when LabName has changed. Other
    ''' saves of an existing record skip the prompt.
    ''' </summary>
    Public Class SpecialExamReminderFulfillmentEventSubscriber
        Inherits ReminderFulfillmentEventSubscriber
        Public Sub New(PTData As mdlPTDataBase, TaskCode As String, TaskDescFN As String, taskCodeQualifierFN As String,
                       ReminderIDFulfilledFN As String, ReminderIDGeneratedFN As String, CompletedByFN As String,
                       CompletionDateFN As String, CompletionTimeFN As String,
                       TriggerFieldName As String)
            MyBase.New(PTData, TaskCode, TaskDescFN, taskCodeQualifierFN,
                       ReminderIDFulfilledFN, ReminderIDGeneratedFN, CompletedByFN,
                       CompletionDateFN, CompletionTimeFN,
                       TriggerFieldName)
        End Sub

        'this one is different than the base class by an "if" test in the following -- 
        Protected Overrides Sub ValidatingForCommit(sender As Object, e As mdlBase.ModelEventArgs)
            ' Cleared on every validation so an earlier prompt's answer cannot carry into this
            ' commit.
            _reminderToFulfill = Nothing
            If (_PTData.IsNewAndUncommited OrElse _PTData.FieldStr("LabName") <> _PTData.OriginalFieldValueStr("LabName")) Then
                ' With no trigger field the prompt is always eligible. With one, it is eligible
                ' only once that field holds a value.
                If _triggerFieldName Is Nothing OrElse Not _PTData.FieldIsNullOrEmpty(_triggerFieldName) Then
                    ' A nonzero fulfilled ID means a reminder is already linked, so no prompt
                    ' appears. Interface mode never prompts.
                    If _PTData.FieldInt(_idFulfilledFieldName) = 0 AndAlso Not _PTData.IsInterfaceMode Then
                        _reminderToFulfill = ReminderFulfillment.ShowFulfillmentPrompt(_PTData, _taskCode, _taskDescriptionFieldName, _taskCodeQualifierIDFieldName, _idGenFieldName)
                    End If
                End If
            End If
        End Sub

    End Class
    Public Class ReminderEventSubscriber
        Public Shared Sub AddStandardExamReminderSubscriber(mdl As mdlPTDataBase, TaskCode As String)
            'creates both generation and fulfillment event subs using standard field names:
            Dim reminderGenerationEventSubscriber = New ReminderGenerationEventSubscriber(mdl, TaskCode, TaskCode, "NextExamDate", "ReminderIDGenerated")
            ' The field-name strings must match the record's field names exactly, including
            ' "ReminderIDFullfilled". There is no task description, qualifier or trigger field.
            Dim reminderFulfillemtnEventSubscriber = New ReminderFulfillmentEventSubscriber(mdl, TaskCode, Nothing, Nothing, "ReminderIDFullfilled", "ReminderIDGenerated", "UpdatedBy", "DataDate", "DataTime", Nothing)
        End Sub
        ''' <summary>
        ''' Passes Nothing as the trigger field, so the prompt never depends on a field having a
        ''' value.
        ''' </summary>
        Public Shared Sub AddReminderFulfillmentEventSubscriber(mdl As mdlPTDataBase, TaskCode As String,
                              TaskDescFieldName As String, taskCodeQualifierFN As String,
                              ReminderIDFulfilledFN As String, CompletedByFN As String,
                              CompletionDateFN As String, CompletionTimeFN As String)
            'if triggerFieldNameIsNothing, and nothing is entered on the form for this object, there's no reminder reminder, 
            ' even though the record is saved.  A null cannot be entered in to this field until the other nonnull fields are committed,
            'and the fulfillment prompt processing in the event sub is skipped until a nonnull field is committed.

            Dim reminderFulfillemtnEventSubscriber = New ReminderFulfillmentEventSubscriber(mdl, TaskCode, TaskDescFieldName, taskCodeQualifierFN, ReminderIDFulfilledFN, Nothing, CompletedByFN, CompletionDateFN, CompletionTimeFN, Nothing)
        End Sub

        Public Shared Sub AddReminderFulfillmentEventSubscriber(mdl As mdlPTDataBase, TaskCode As String,
                             TaskDescFieldName As String, taskCodeQualifierFN As String,
                             ReminderIDFulfilledFN As String, CompletedByFN As String,
                             CompletionDateFN As String, CompletionTimeFN As String,
                             TriggerFieldName As String)
            'if triggerFieldNameIsNothing, a reminder is always generated.
            'if triggerFieldNameIsNothing, and nothing is entered on the form for this object, there's no reminder reminder, 
            ' even though the record is saved.  A null cannot be entered in to this field until the other nonnull fields are committed,
            'and the fulfillment prompt processing in the event sub is skipped until a nonnull field is committed.

            Dim reminderFulfillemtnEventSubscriber = New ReminderFulfillmentEventSubscriber(mdl, TaskCode, TaskDescFieldName, taskCodeQualifierFN, ReminderIDFulfilledFN, Nothing, CompletedByFN, CompletionDateFN, CompletionTimeFN, TriggerFieldName)
        End Sub

        ''' <summary>
        ''' Rules run on PostCommit with only the infant and task code.
        ''' </summary>
        Public Shared Sub AddRulesProcessorSubscriber(mdl As mdlPTDataBase, TaskCode As String)

            ' The instance is not stored. The handlers its constructor adds to mdl's events keep
            ' it reachable.
            Dim triggerEventSubscriber = New TriggerEventSubscriber(mdl, TaskCode)
        End Sub
        ''' <summary>
        ''' Rules run on AfterCommit with a date, optional time and optional key value taken from
        ''' the record.
        ''' </summary>
        Public Shared Sub AddRulesProcessorSubscriber(mdl As mdlPTDataBase, TaskCode As String, DateFieldName As String, TimeFieldName As String, PrimaryKeyValueFieldName As String)

            Dim triggerEventSubscriber = New TriggerEventSubscriber(mdl, TaskCode, DateFieldName, TimeFieldName, PrimaryKeyValueFieldName)
        End Sub
    End Class
    Public Class TriggerEventSubscriber
        Private _PTData As mdlPTDataBase
        ''' <summary>
        ''' Set in BeforeCommit because the record no longer counts as new once committed. Read
        ''' afterwards so rules run only for newly created entries.
        ''' </summary>
        Private _wasNewEntry As Boolean
        Private _triggerRequiresPrimaryKeyData As Boolean
        Private _taskCode, _dateFieldName, _timeFieldName, _primaryKeyValueFieldName As String

        Public Sub New(PTData As mdlPTDataBase, TaskCode As String)
            _PTData = PTData
            _taskCode = TaskCode
            _triggerRequiresPrimaryKeyData = False
            AddHandler _PTData.BeforeCommit, AddressOf BeforeCommit
            AddHandler _PTData.PostCommit, AddressOf DoProcessEvents
        End Sub
        Public Sub New(PTData As mdlPTDataBase, TaskCode As String, DateFieldName As String, TimeFieldName As String, PrimaryKeyValueFieldName As String)
            _PTData = PTData
            _taskCode = TaskCode
            _dateFieldName = DateFieldName
            _timeFieldName = TimeFieldName
            _primaryKeyValueFieldName = PrimaryKeyValueFieldName
            _triggerRequiresPrimaryKeyData = True
            AddHandler _PTData.BeforeCommit, AddressOf BeforeCommit
            'need to call AfterCommit event to ensure the related data is saved to the DB before attempting to look it up again
            AddHandler _PTData.AfterCommit, AddressOf DoProcessEvents

        End Sub

        Public Sub BeforeCommit(sender As Object, e As mdlBase.ModelEventArgs)
            _wasNewEntry = _PTData.IsNewAndUncommited
        End Sub
        Public Sub DoProcessEvents(sender As Object, e As EventArgs)
            ' Edits to existing records and interface-mode saves never run rules processing.
            If Not _PTData.IsInterfaceMode AndAlso _wasNewEntry Then
                If _triggerRequiresPrimaryKeyData Then
                    Dim tempDate As Date
                    ' When a time field is named, its value is merged with the date field into one
                    ' Date. Otherwise the date field is used alone.
                    If Not String.IsNullOrEmpty(_timeFieldName) Then
                        tempDate = DbDateTimeCombine(_PTData(_dateFieldName), _PTData(_timeFieldName))
                    Else
                        tempDate = _PTData.FieldDate(_dateFieldName)
                    End If
                    Dim tempID As String = ""
                    ' With no key field named, the event gets an empty ID.
                    If Not String.IsNullOrEmpty(_primaryKeyValueFieldName) Then
                        tempID = _PTData.FieldStr(_primaryKeyValueFieldName)
                    End If
                    NNMMisc.Process_Event(DirectCast(_PTData.Infant, NNMInfant), _taskCode, tempDate, tempID)
                Else
                    NNMMisc.Process_Event(DirectCast(_PTData.Infant, NNMInfant), _taskCode)
                End If

            End If
        End Sub
    End Class

End Namespace
