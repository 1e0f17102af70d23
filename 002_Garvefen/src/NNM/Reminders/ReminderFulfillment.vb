' Finds an infant's open reminders for a task code, asks the user which one to mark complete,
' writes completion fields onto the chosen reminder and records its ID back on the calling record,
' and can clear those fields to reopen it. A typical path runs from ShowFulfillmentPrompt, which
' reads field names off a patient data record, to FindOpenReminders for the query,
' DoReminderPrompt for the message box or chooser form, and then FulfillReminder to commit.
' Queries and updates use whatever transaction CnGetTransaction returns, but prompting refuses to
' run while one is open. Failures come back as False with the reminder's Err set, or as exceptions
' when no error detail exists.
Namespace NNM.Reminders
Public Module ReminderFulfillment

    Public Function ShowFulfillmentPrompt(PtData As mdlPTDataBase, TaskCode As String, TaskDescFN As String, taskCodeQualifierFN As String, ReminderIDGeneratedFN As String) As mdlReminder
        Dim ReminderIDGenerated As Integer = 0
        Dim taskCodeQualifier As String = ""
        ' An empty field name leaves the ID at 0, so the query's ReminderID exclusion removes
        ' nothing real.
        If ReminderIDGeneratedFN <> "" Then
            ReminderIDGenerated = PtData.FieldInt(ReminderIDGeneratedFN)
        End If
        ' A qualifier field that is named but holds no value means no prompt and a Nothing result.
        If Not String.IsNullOrEmpty(taskCodeQualifierFN) Then
            taskCodeQualifier = PtData.FieldStr(taskCodeQualifierFN)
            If taskCodeQualifier = "" Then
                Return Nothing
            End If
        End If
        ' Without a description field, the raw task code is the text shown in the prompt.
        Dim TaskDescription = TaskCode
        If TaskDescFN <> "" Then
            TaskDescription = PtData.FieldStr(TaskDescFN)
            If TaskDescription = "" Then Throw New Exception("Task Description in the model can not be empty. Task Description Field Name was " & TaskDescFN)
        End If
        Return ShowFulfillmentPrompt(DirectCast(PtData.Infant, NNMInfant), TaskCode, TaskDescription, taskCodeQualifier, ReminderIDGenerated)
    End Function

    Public Function ShowFulfillmentPrompt(Infant As NNMInfant, TaskCode As String, TaskDesc As String, TaskCodeQualifierValue As String, GeneratedReminderID As Integer) As mdlReminder
        ' The reminder this record itself generated is excluded so it is never offered for its own
        ' fulfillment.
        Dim ReminderSet = FindOpenReminders(Infant, TaskCode, GeneratedReminderID, TaskCodeQualifierValue)

        If ReminderSet IsNot Nothing AndAlso ReminderSet.Count > 0 Then
            Dim WhichReminder = DoReminderPrompt(ReminderSet, TaskDesc)
            ' DoReminderPrompt yields 0 for No or a cancelled form, so only a positive ID leads to
            ' the lookup by OrgID and ReminderID.
            If WhichReminder > 0 Then

                Return ReminderSet.FindByKeys(ReminderSet.Infant.OrgID, WhichReminder)
            End If
        End If
        Return Nothing
    End Function

    Public Function FindAdmitReminders(Infant As NNMInfant, AdmitID As Long) As mstReminders
        ' No status filter is applied here, so completed and not-needed reminders for the
        ' admission are included too.
        Dim ReminderSql = "SELECT * FROM Reminders WHERE OrgID = " & SQLStr(Infant.OrgID) &
            " AND PatientID = " & SQLInt(Infant.PatientID) & " AND AdmitID = " & SQLInt(AdmitID)

        Dim da As System.Data.Common.DbDataAdapter = Nothing
        Dim dt As DataTable = Nothing
        Dim Tx = ICLADO.CnGetTransaction()

        ' Builds da and fills dt through Tx, and both are handed to mstReminders so the set keeps
        ' its adapter alongside its rows.
        ICLADO.CreateDaAndFillDs(da, ReminderSql, GenericADO.DaCommands.dacAll, True, dt, Tx, False)

        FindAdmitReminders = New mstReminders(NNMGlobals.CurrentUser.MedicalStaffID, Infant, da, dt)
    End Function

    Public Function FindOpenReminders(Infant As NNMInfant, TaskCode As String, generatedReminderID As Long, TaskCodeQualifierID As String) As mstReminders
        ' Open means NotNeeded = 0 and no CompletionDate, which is exactly what ReOpenReminder
        ' restores by clearing the completion fields.
        Dim ReminderSql = "SELECT * FROM Reminders WHERE OrgID = " & SQLStr(Infant.OrgID) &
            " AND PatientID = " & SQLInt(Infant.PatientID) & " AND TaskCodeID = " & SQLStr(TaskCode) &
            " AND ReminderID <> " & SQLInt(generatedReminderID) &
            " AND NotNeeded = 0 AND CompletionDate IS NULL"
        ' With an empty or Nothing qualifier the filter is skipped, so reminders with any
        ' qualifier match.
        If TaskCodeQualifierID IsNot Nothing AndAlso TaskCodeQualifierID.Length > 0 Then
            ReminderSql &= " AND TaskCodeQualifierID = " & SQLStr(TaskCodeQualifierID)
        End If

        Dim da As System.Data.Common.DbDataAdapter = Nothing
        Dim dt As DataTable = Nothing
        Dim Tx = ICLADO.CnGetTransaction()

        ICLADO.CreateDaAndFillDs(da, ReminderSql, GenericADO.DaCommands.dacAll, True, dt, Tx, False)

        FindOpenReminders = New mstReminders(NNMGlobals.CurrentUser.MedicalStaffID, Infant, da, dt)
    End Function

    Public Function DoReminderPrompt(ReminderSet As mstReminders, TaskDescription As String) As Integer

        Dim WhichReminder = 0
        ' Modal prompts must not run while a transaction is open, so this check comes before any
        ' UI.
        If CnGetTransaction() IsNot Nothing Then Throw New System.Exception("Prompts and message boxes can not be displayed while in a transaction.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")

        If ReminderSet.Count = 1 Then

            ' TargetDate and ReminderTime are joined into one string and reparsed, so a
            ' ReminderTime of "14:30:00" shows as 14:30 after the MM/dd/yy date.
            Select Case MsgBox("There was one open " & UCase(TaskDescription) & " reminder found.    It has a target date/time of " & CDate(CDate(ReminderSet.First()("TargetDate")) & " " & DbStr(ReminderSet.First()("ReminderTime"))).ToString("MM/dd/yy HH:mm") & ".  Can this reminder be marked as complete?",
                     MsgBoxStyle.YesNo, "Reminder Check")
                Case MsgBoxResult.Yes
                    WhichReminder = ReminderSet.First.FieldInt("ReminderID")
                Case MsgBoxResult.No
                    '' Which == 0
            End Select

        Else
            ' Any count other than one, including an empty set from a direct caller, goes to the
            ' chooser form; only OK returns its ReminderID, otherwise 0 falls through.
            Using frmTmp = New FrmNNMChooseReminder()
            frmTmp.TaskDescription = TaskDescription
            frmTmp.DvReminders = ReminderSet.DataView

            If frmTmp.ShowDialog = DialogResult.OK Then
                Return frmTmp.ReminderID
            End If
            End Using

        End If

        Return WhichReminder
    End Function

    Public Function FulfillReminder(ReminderToFulfill As mdlReminder, PtData As mdlPTDataBase,
                                    CompletedByFN As String, CompletionDateFN As String, CompletionTimeFN As String, ReminderIDFulfilledFN As String) As Boolean

        Dim CompletedBy = PtData.FieldStr(CompletedByFN)
        Dim CompletionDate = PtData.FieldDate(CompletionDateFN)
        Dim CompletionTime As DateTime
        ' With no separate time field, the time part is taken from the completion date value
        ' itself.
        If Not String.IsNullOrEmpty(CompletionTimeFN) Then
            CompletionTime = NDDateTime.TimeOnly(PtData.FieldDate(CompletionTimeFN))
        Else
            CompletionTime = NDDateTime.TimeOnly(CompletionDate)
        End If

        ' A failed commit with Err set is reported as False, but one with no Err is treated as
        ' impossible and throws.
        If Not FulfillReminder(ReminderToFulfill, CompletedBy, CompletionDate, CompletionTime, PtData.TableName) Then
            If ReminderToFulfill.Err Is Nothing Then
                Throw New System.Exception("Failed to complete reminder.  No error details.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
            Else
                Return False
            End If
        End If

        ' The fulfilled ID is written to the patient record only after the reminder commit has
        ' succeeded.
        PtData.FieldInt(ReminderIDFulfilledFN) = ReminderToFulfill.FieldInt("ReminderID")

        Return True
    End Function

    Public Function FulfillReminder(ReminderToFulfill As mdlReminder, TaskCodeQualifierID As String, CompletedBy As String, CompletionDate As Date, CompletionTime As Date, RelTableName As String, RelKeyName As String, RelKeyValue As Object) As Boolean


        If Not FulfillReminder(ReminderToFulfill, CompletedBy, CompletionDate, CompletionTime, RelTableName) Then
            If ReminderToFulfill.Err Is Nothing Then
                Throw New System.Exception("Failed to complete reminder.  No error details.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
            Else
                Return False
            End If
        End If

        Dim sql As String

        sql = "Update " & RelTableName
        ' The column name is the literal "ReminderIDFullfilled" with the qualifier appended, so
        ' qualifier "2" targets ReminderIDFullfilled2 and an empty qualifier targets
        ' ReminderIDFullfilled.
        sql &= " set ReminderIDFullfilled" & TaskCodeQualifierID & " = " & ReminderToFulfill.FieldInt("ReminderID")
        sql &= " where OrgID = " & SQLStr(NNMGlobals.CurrentUser.OrgID)
        sql &= " and PatientId = " & ReminderToFulfill.Infant.PatientID

        ' String keys are quoted through SQLStr and every other key type goes through SQLInt.
        If TypeOf RelKeyValue Is String Then
            sql &= " and " & RelKeyName & " = " & SQLStr(RelKeyValue)
        Else
            sql &= " and " & RelKeyName & " = " & SQLInt(RelKeyValue)
        End If

        ' Runs in the same transaction, if any, as the reminder commit above.
        ExecNonQuery(sql, CnGetTransaction())


        Return True
    End Function

    Private Function FulfillReminder(Reminder As mdlReminder, CompletedByID As String, CompletionDate As Date, CompletionTime As Date, RelTableName As String) As Boolean
        Reminder.FieldStr("CompletedByID") = CompletedByID
        Reminder.FieldDate("CompletionDate") = NDDateTime.DateOnly(CompletionDate)
        ' Stored as text with seconds forced to zero, so 14:30:45 becomes "14:30:00".
        Reminder.FieldStr("CompletionTime") = NDDateTime.TimeOnly(CompletionTime).ToString("HH:mm") & ":00"
        Reminder.FieldStr("RelTableName") = RelTableName

        ' Commit is attempted only after validation passes, and either failing step returns False
        ' to the public overloads, which then inspect Err.
        If Reminder.ValidateEntryForCommit() Then
            If Reminder.Commit() Then
                FulfillReminder = True
            Else
                FulfillReminder = False
            End If
        Else
            FulfillReminder = False
        End If

    End Function

    Public Function ReOpenReminder(PtData As mdlPTDataBase, ReminderIDFN As String, ByRef Err As ErrBase) As Boolean
        Return ReOpenReminder(PtData.UserID, PtData.Infant, PtData.FieldInt(ReminderIDFN), Err)
    End Function

    Public Function ReOpenReminder(UserID As String, Infant As NNMInfant, ReminderID As Integer, ByRef Err As ErrBase) As Boolean
        Err = Nothing

        ' A non-positive ID means nothing was fulfilled, so it counts as success with Err left as
        ' Nothing.
        If ReminderID <= 0 Then Return True

        Dim Reminder = mdlReminder.GetReminder(Infant, ReminderID)
        If Reminder IsNot Nothing Then

            ' Clearing the same four fields FulfillReminder set lets the reminder pass the
            ' CompletionDate IS NULL test in FindOpenReminders again.
            Reminder("CompletedByID") = Nothing
            Reminder("CompletionDate") = Nothing
            Reminder("CompletionTime") = Nothing
            Reminder("RelTableName") = Nothing
            If Reminder.ValidateEntryForCommit() Then
                If Reminder.Commit Then
                    ReOpenReminder = True
                Else
                    Err = Reminder.Err
                    ReOpenReminder = False
                End If
            Else
                Err = Reminder.Err
                ReOpenReminder = False
            End If
        Else
            ' A missing reminder throws instead of returning False with Err.
            Throw New RecordNotFoundException(ICLADO.GetConnection(), "Reminders", "ReminderID = " & ReminderID)
        End If
    End Function

End Module
End Namespace
