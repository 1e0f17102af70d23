Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM
Imports Garvefen.NNM.ChecklistTool
Imports Garvefen.NNM.QuickAdmit

''' <summary>
''' The checklist tool, the reminder rules and Quick Admit, through the project's own classes on the database that
''' build.sh makes from the shipped schema on the SQL Server stand-in.
''' </summary>
Public Class ChecklistReminderQuickAdmitTests

    ''' <summary>
    ''' The login the helpers connect with and that `WriteToDatabase` records as the saving user.
    ''' The class-wide patient is 9101; tests that need an infant of their own declare a local
    ''' `PatientID` that hides this one.
    ''' </summary>
    Private Const UserID As String = "admin"
    Private Const PatientID As Integer = 9101

    ''' <summary>
    ''' Fails the calling test at once when the statement reports failure. The SQL itself is the
    ''' assertion message, so the output names the exact statement that did not run.
    ''' </summary>
    Private Shared Sub Exec(ByVal sql As String)
        Assert.True(ICLADO.ExecNonQuery(sql, True, ""), sql)
    End Sub

    ''' <summary>
    ''' Each test calls this first. The tests read `NNMGlobals.CurrentUser` (its `OrgID` and
    ''' `StaffTypeID`) right after it, so it must run before any seeding that needs the
    ''' organisation.
    ''' </summary>
    Private Shared Sub ConnectAndLogIn()
        LoginTests.ConnectAndLogIn(UserID)
    End Sub

    ''' <summary>Runs the action with a timer that closes each message box it shows, and returns their texts.</summary>
    Private Shared Function ClosingMessageBoxes(ByVal action As Action) As List(Of String)
        ' The texts come back in the order the boxes were shown. Each entry joins the box's button
        ' captions and its message, so callers search the entries with `Contains` rather than
        ' comparing them whole.
        Dim texts As New List(Of String)
        ' A WinForms timer ticks on the UI thread. While a modal message box runs its own message
        ' loop, these ticks still fire. That is how a box shown synchronously inside `action` gets
        ' closed instead of blocking the test forever.
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   ' `OpenForms` is copied with `ToList` first, because closing a
                                   ' form inside the loop would change the collection being
                                   ' enumerated.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       ' Only forms of this runtime type name are touched. The
                                       ' form under test, or any other window, stays open.
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           ' Mono's message box draws its message itself (the field msgbox_text) and has only its buttons as controls.
                                           Dim message = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                           ' The result is the button captions joined by spaces,
                                           ' then a space and the message field's value when that
                                           ' field exists. For example, a box with an OK button
                                           ' and the text "X is required." yields "OK X is
                                           ' required.".
                                           texts.Add(String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)) & If(message Is Nothing, "", " " & CStr(message.GetValue(f))))
                                           ' Closing the box returns control from the modal call,
                                           ' so `action` carries on to its next box or to its end.
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            ' The timer must start before `action` runs. A box opened at the very start of
            ' `action` would otherwise never be seen.
            t.Start()
            action()
        End Using
        ' By now the `Using` block has disposed the timer. No tick can arrive after the texts are
        ' returned.
        Return texts
    End Function

    <Fact>
    Public Sub ChecklistTaskTreeIsBuiltFromItsSettings()
        ConnectAndLogIn()
        ' Result codes go before their task code, so a rerun starts from the same rows whatever an
        ' earlier run left behind.
        Exec("DELETE FROM TaskResultCodes WHERE TaskCodeID = 'TSTLINE'")
        Exec("DELETE FROM TaskCodes WHERE TaskCodeID = 'TSTLINE'")
        Exec("INSERT INTO TaskCodes (TaskCodeID, TaskDescription, TaskType, EnableStartDateTime) VALUES ('TSTLINE', 'Line care', 'Checklist', 1)")
        ' The tree being seeded: Dressing (9001, sort 0) is a root, with Cleaned (sort 0) and
        ' Changed (sort 1) under it through `ParentResultCode` 9001. Flush (9004, sort 1) is a
        ' second root and the only multi-action item. The roots therefore order as Dressing,
        ' Flush.
        Exec("INSERT INTO TaskResultCodes (TaskResultCodeID, TaskCodeID, TaskResultDescription, SortOrder, ParentResultCode, Checkable, IsMultiAction) VALUES (9001, 'TSTLINE', 'Dressing', 0, NULL, 1, 0)")
        Exec("INSERT INTO TaskResultCodes (TaskResultCodeID, TaskCodeID, TaskResultDescription, SortOrder, ParentResultCode, Checkable, IsMultiAction) VALUES (9002, 'TSTLINE', 'Cleaned', 0, 9001, 1, 0)")
        Exec("INSERT INTO TaskResultCodes (TaskResultCodeID, TaskCodeID, TaskResultDescription, SortOrder, ParentResultCode, Checkable, IsMultiAction) VALUES (9003, 'TSTLINE', 'Changed', 1, 9001, 1, 0)")
        Exec("INSERT INTO TaskResultCodes (TaskResultCodeID, TaskCodeID, TaskResultDescription, SortOrder, ParentResultCode, Checkable, IsMultiAction) VALUES (9004, 'TSTLINE', 'Flush', 1, NULL, 1, 1)")

        ' Reloads the cached task codes so that the rows inserted just above are visible to
        ' `FindTask`.
        ModTask.LoadTaskCodesUseExistingResultDataView()
        Dim task As New TaskData(Nothing)
        ' The code is looked up in lower case. The assertions below only pass if this still finds
        ' TSTLINE.
        task.SetFromTaskSettings(ModTask.FindTask("tstline"))

        Assert.Equal(TaskSettings.TypeEnum.ChecklistTree, task.TaskType)
        ' Roots and children are both ordered by `SortOrder`. Children sit under their parent
        ' node, not beside it.
        Assert.Equal({"Dressing", "Flush"}, task.Nodes.Select(Function(n) n.Caption).ToArray())
        Assert.Equal({"Cleaned", "Changed"}, task.Nodes(0).Children.Select(Function(n) n.Caption).ToArray())
        Assert.True(task.Nodes(0).Children(0).Checkable)
        ' A multi-action node is never checkable, whatever its settings say.
        Assert.False(task.Nodes(1).Checkable)
    End Sub

    <Fact>
    Public Sub ACopiedTaskCodeKeepsItsEventFlowsheetSetting()
        ' Builds a settings object with the flowsheet flag set, then checks that the copy
        ' constructor carries that flag across.
        Dim source As New TaskSettings("TSTCOPY", "Line care", TaskSettings.TypeEnum.SingleTask)
        source.EventFlowsheetEnable = True
        Assert.True(New TaskSettings(source).EventFlowsheetEnable)
    End Sub

    <Fact>
    Public Sub ATasksDatesKeepDayAndMonthUnderADayFirstRegionalSetting()
        ' The thread culture is process-visible state. It is saved here and restored in `Finally`,
        ' so later tests run under their usual culture even if an assertion fails.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Dim task As New TaskData(Nothing)
            ' Each value carries a time of day. The assertions expect midnight, so the setters
            ' keep only the day. The start date's day is above 12 and could not be read as a
            ' month. The completion date's day and month would read as a different date if
            ' swapped.
            task.StartDate = New Date(2026, 3, 25, 14, 30, 0)
            task.CompletionDate = New Date(2026, 4, 5, 8, 0, 0)
            ' The node is built against this task with default settings and the flag False. Only
            ' its `DoneDate` round trip is checked.
            Dim node As New TaskNodeData(task, New TaskNodeSettings("Dressing"), False)
            node.DoneDate = New Date(2026, 4, 5, 9, 15, 0)

            Assert.Equal(New Date(2026, 3, 25), task.StartDate)
            Assert.Equal(New Date(2026, 4, 5), task.CompletionDate)
            Assert.Equal(New Date(2026, 4, 5), node.DoneDate)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ''' <summary>A Single Task with one of its two items ticked, saved with the audit on as Patient Central's General Tasks saves it.</summary>
    <Fact>
    Public Sub ASingleTaskIsSavedWithItsTickedItemWhenAudited()
        ConnectAndLogIn()
        Dim org As String = NNMGlobals.CurrentUser.OrgID
        ' A local constant hides the class-wide 9101, giving this test an infant of its own.
        Const PatientID As Integer = 9104
        ' Results are removed through their tasks by a subquery, since they are found by `TaskID`
        ' rather than `PatientID`. They go before the `Tasks` rows they belong to.
        Exec("DELETE FROM TaskResults WHERE TaskID IN (SELECT TaskID FROM Tasks WHERE PatientID = " & PatientID & ")")
        ' Order matters: tasks and admissions go before the infant row they refer to.
        For Each table As String In {"Tasks", "InfantAdmits", "Infants"}
            Exec("DELETE FROM " & table & " WHERE PatientID = " & PatientID)
        Next
        Exec("DELETE FROM TaskResultCodes WHERE TaskCodeID = 'TSTEAR'")
        Exec("DELETE FROM TaskCodes WHERE TaskCodeID = 'TSTEAR'")
        FormEditTests.Exec("INSERT INTO Infants (OrgID, PatientID, FirstName, LastName) VALUES (@p0, @p1, 'Baby', 'Tasks')", org, PatientID)
        FormEditTests.Exec("INSERT INTO InfantAdmits (AdmitID, OrgID, PatientID, AdmitDate, AdmitTime) VALUES (9104, @p0, @p1, @p2, '08:30')", org, PatientID, Date.Today.AddDays(-1))
        Exec("INSERT INTO TaskCodes (TaskCodeID, TaskDescription, TaskType) VALUES ('TSTEAR', 'Hearing screen', 'Single Task')")
        Exec("INSERT INTO TaskResultCodes (TaskResultCodeID, TaskCodeID, TaskResultDescription, SortOrder, ParentResultCode, Checkable, IsMultiAction) VALUES (9011, 'TSTEAR', 'Left ear passed', 0, NULL, 1, 0)")
        Exec("INSERT INTO TaskResultCodes (TaskResultCodeID, TaskCodeID, TaskResultDescription, SortOrder, ParentResultCode, Checkable, IsMultiAction) VALUES (9012, 'TSTEAR', 'Right ear passed', 1, NULL, 1, 0)")
        ModTask.LoadTaskCodesUseExistingResultDataView()

        Dim infant As New NNMInfant(org, PatientID, "dataextract")
        infant.ActiveAdmission = infant.AdmissionAsOf(Date.Now)
        Dim task As New TaskData(infant)
        task.SetFromTaskSettings(ModTask.FindTask("TSTEAR"))
        task.Nodes(0).Checked = True
        Dim ds As New DataSet, daTasks As Common.DbDataAdapter = Nothing, daResults As Common.DbDataAdapter = Nothing
        ' The `TaskID = -1` filter gives empty tables that still carry the schema. Together with
        ' the adapters' commands, that lets `WriteToDatabase` add new rows through them.
        ICLADO.CreateDaAndFillDs(daTasks, "SELECT * FROM Tasks WHERE TaskID = -1", GenericADO.DaCommands.dacAll, True, ds, "Tasks")
        ICLADO.CreateDaAndFillDs(daResults, "SELECT * FROM TaskResults WHERE TaskID = -1", GenericADO.DaCommands.dacAll, True, ds, "TaskResults")
        ' Passed into `WriteToDatabase` starting at -1; this test reads nothing back from it.
        Dim rowIndex As Integer = -1
        Assert.Equal(ModTask.DbErrorEnum.OK, task.WriteToDatabase(UserID, daTasks, New DataView(ds.Tables("Tasks")), daResults, New DataView(ds.Tables("TaskResults")), True, Nothing, rowIndex))

        Dim saved As DataTable = Nothing
        ' Ordering by description puts 'Left ear passed' before 'Right ear passed'. The expected
        ' {"Ch", "Un"} therefore says the ticked left item was saved as checked and the right item
        ' as unchecked. Both items are stored, not only the ticked one.
        ICLADO.CreateAndFillDt("SELECT r.CheckState FROM TaskResults r JOIN Tasks t ON t.TaskID = r.TaskID WHERE t.PatientID = " & PatientID & " AND t.TaskCodeID = 'TSTEAR' ORDER BY r.TaskResultDescription", saved)
        Assert.Equal({"Ch", "Un"}, saved.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("CheckState"))).ToArray())
    End Sub

    <Fact>
    Public Sub AdmitRunsTheReminderRulesAndOnlyTheMatchingRuleMakesAReminder()
        ConnectAndLogIn()
        Dim org As String = NNMGlobals.CurrentUser.OrgID
        ' Reminders and births go before the infant row, so a rerun starts clean for patient 9101.
        For Each table As String In {"Reminders", "InfantLiveBirths", "Infants"}
            Exec("DELETE FROM " & table & " WHERE PatientID = " & PatientID)
        Next
        ' Parameters go before the rules they belong to. The rules are keyed by the same IDs that
        ' are inserted below.
        Exec("DELETE FROM TaskReminderRuleParameters WHERE TaskReminderRuleID IN (9101, 9102)")
        Exec("DELETE FROM TaskReminderRules WHERE TaskReminderRuleID IN (9101, 9102)")
        Exec("DELETE FROM TaskCodes WHERE TaskCodeID = 'TSTEYE'")
        Exec("INSERT INTO Infants (OrgID, PatientID, FirstName, LastName) VALUES (" & GenericADO.SQLStr(org) & ", " & PatientID & ", 'Baby', 'Rules')")
        ' A birth weight of 1000 is what the two rules below are tested against.
        Exec("INSERT INTO InfantLiveBirths (OrgID, PatientID, BirthWeight) VALUES (" & GenericADO.SQLStr(org) & ", " & PatientID & ", 1000)")
        Exec("INSERT INTO TaskCodes (TaskCodeID, TaskDescription, TaskType, RemindHoursBefore) VALUES ('TSTEYE', 'Eye exam', 'Single Task', 4)")
        ' Two rules on the same event and task: one fires below 1500 g, the other above 2500 g.
        ' With a weight of 1000 only rule 9101 matches, since 1000 < 1500 and 1000 is not > 2500.
        For Each rule In {New With {.ID = 9101, .Op = "<", .Text = "Eye exam under 1500 g"}, New With {.ID = 9102, .Op = ">", .Text = "Eye exam over 2500 g"}}
            Exec("INSERT INTO TaskReminderRules (OrgID, TaskReminderRuleID, RuleDescription, DisplayDescription, TaskCodeID, TaskCodeQualifierID, TriggerEventCodeID1, ReminderTargetQualifier, ReminderTargetDays, Active) VALUES (" &
                 GenericADO.SQLStr(org) & ", " & rule.ID & ", '" & rule.Text & "', 'Eye exam', 'General task', 'TSTEYE', 'admit', 'days from event', 28, 1)")
            ' Each rule gets a single parameter whose ID reuses the rule ID. The threshold is
            ' picked from the operator: 1500 for "<" and 2500 for ">".
            Exec("INSERT INTO TaskReminderRuleParameters (OrgID, TaskReminderRuleParameterID, TaskReminderRuleID, EventNumber, SortOrder, MyField, MyOperator, Value1) VALUES (" &
                 GenericADO.SQLStr(org) & ", " & rule.ID & ", " & rule.ID & ", 6, 1, 'BirthWeight', '" & rule.Op & "', '" & If(rule.Op = "<", "1500", "2500") & "')")
        Next
        ' The rules are cached, so the cache is cleared for the processor to read the rows just
        ' inserted.
        ReminderGenerationRulesCache.ClearCodes()

        Dim infant As New NNMInfant(org, PatientID, "dataextract")
        ' Raises the admit event at 08:30 for this infant. That runs every active admit rule whose
        ' parameters match.
        Reminders.RulesProcessor.Process_Event(org, infant, "admit", New Date(2026, 3, 2, 8, 30, 0))

        Dim made As DataTable = Nothing
        ICLADO.CreateAndFillDt("SELECT GeneratingRuleID, TaskCodeQualifierID, ReminderText, TargetDate FROM Reminders WHERE PatientID = " & PatientID, made)
        ' Exactly one row proves the non-matching rule made nothing.
        Assert.Equal(1, made.Rows.Count)
        Assert.Equal(9101, CInt(made.Rows(0)("GeneratingRuleID")))
        Assert.Equal("TSTEYE", CStr(made.Rows(0)("TaskCodeQualifierID")))
        Assert.Equal("Eye exam", CStr(made.Rows(0)("ReminderText")))
        ' The rule's target is 'days from event' with 28 days. The expected target is the event's
        ' day plus 28 days, compared on the date only, so the 08:30 time does not matter.
        Assert.Equal(New Date(2026, 3, 30), CDate(made.Rows(0)("TargetDate")).Date)
    End Sub

    <Fact>
    Public Sub AnAdmitRuleOnATransferredInfantMakesItsReminderUnderADayFirstRegionalSetting()
        ConnectAndLogIn()
        Dim org As String = NNMGlobals.CurrentUser.OrgID
        ' An infant of its own, so its admission row stays out of the other tests' infant.
        Const PatientID As Integer = 9103
        ' Clears the tables this infant's rows live in, dependents before the infant.
        For Each table As String In {"Reminders", "InfantAdmits", "InfantLiveBirths", "Infants"}
            Exec("DELETE FROM " & table & " WHERE PatientID = " & PatientID)
        Next
        ' The deletes include 9101 and 9102 as well. Admit rules left by the previous test would
        ' otherwise also fire for this infant on the same event.
        Exec("DELETE FROM TaskReminderRuleParameters WHERE TaskReminderRuleID IN (9101, 9102, 9103)")
        Exec("DELETE FROM TaskReminderRules WHERE TaskReminderRuleID IN (9101, 9102, 9103)")
        Exec("DELETE FROM TaskCodes WHERE TaskCodeID = 'TSTHEAR'")
        FormEditTests.Exec("INSERT INTO Infants (OrgID, PatientID, FirstName, LastName) VALUES (@p0, @p1, 'Baby', 'Rules')", org, PatientID)
        FormEditTests.Exec("INSERT INTO InfantLiveBirths (OrgID, PatientID, BirthWeight) VALUES (@p0, @p1, 1000)", org, PatientID)
        ' The admission is marked as transferred from 'OTHER'. That value is what the rule's
        ' `HospitalIDTransferedFrom` parameter is checked against.
        FormEditTests.Exec("INSERT INTO InfantAdmits (AdmitID, OrgID, PatientID, AdmitDate, AdmitTime, HospitalIDTransferedFrom) VALUES (9103, @p0, @p1, '2026-03-02', '08:30', 'OTHER')", org, PatientID)
        Exec("INSERT INTO TaskCodes (TaskCodeID, TaskDescription, TaskType, RemindHoursBefore) VALUES ('TSTHEAR', 'Hearing screen', 'Single Task', 4)")
        FormEditTests.Exec("INSERT INTO TaskReminderRules (OrgID, TaskReminderRuleID, RuleDescription, DisplayDescription, TaskCodeID, TaskCodeQualifierID, TriggerEventCodeID1, ReminderTargetQualifier, ReminderTargetDays, Active) VALUES (" &
             "@p0, 9103, 'Hearing screen after a transfer', 'Hearing screen', 'General task', 'TSTHEAR', 'admit', 'days from event', 28, 1)", org)
        ' The parameter compares the transfer hospital with '=' against 'any'. The single reminder
        ' asserted below shows that this matches an infant transferred from 'OTHER'.
        FormEditTests.Exec("INSERT INTO TaskReminderRuleParameters (OrgID, TaskReminderRuleParameterID, TaskReminderRuleID, EventNumber, SortOrder, MyField, MyOperator, Value1) VALUES (" &
             "@p0, 9103, 9103, 1, 1, 'HospitalIDTransferedFrom', '=', 'any')", org)
        ReminderGenerationRulesCache.ClearCodes()

        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Runs the event under a day-first culture, so any date text the rule processing builds is
        ' parsed the way such a setting would parse it.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Dim infant As New NNMInfant(org, PatientID, "dataextract")
            Reminders.RulesProcessor.Process_Event(org, infant, "admit", New Date(2026, 3, 2, 8, 30, 0))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            ' The rule and the admission go again, so the other admit tests see only their own.
            Exec("DELETE FROM InfantAdmits WHERE AdmitID = 9103")
            ' Parameters go before their rule, as at the start of the test.
            Exec("DELETE FROM TaskReminderRuleParameters WHERE TaskReminderRuleID = 9103")
            Exec("DELETE FROM TaskReminderRules WHERE TaskReminderRuleID = 9103")
            ' The cache is cleared again after the delete, so the removed rule 9103 does not stay
            ' cached for later admit tests.
            ReminderGenerationRulesCache.ClearCodes()
        End Try

        Dim made As DataTable = Nothing
        ' The reminder rows are checked after the clean-up. Only the rule and the admission were
        ' removed, not the reminders made.
        ICLADO.CreateAndFillDt("SELECT GeneratingRuleID FROM Reminders WHERE PatientID = " & PatientID, made)
        Assert.Equal(1, made.Rows.Count)
        Assert.Equal(9103, CInt(made.Rows(0)("GeneratingRuleID")))
    End Sub

    ''' <summary>In the reminders list's As of time, the up arrow with the caret in the hours steps the hours at each press.</summary>
    <Fact>
    Public Sub RemindersAsOfTimeStepsTheHoursAtEachUpArrow()
        ConnectAndLogIn()
        ' The reminders list is opened with no infant, only the as-of date.
        Using frm As New frmReminders(Nothing, "", Date.Today)
            frm.Show()
            ' Searches nested containers too, since the time box is not a direct child of the
            ' form.
            Dim box = CType(frm.Controls.Find("tmTime", True)(0), ISOTimeEdit)
            box.Focus()
            box.Value = Date.Today.AddHours(11).AddMinutes(4)
            ' Puts the caret at position 0, inside the hours part of the time text.
            box.Select(0, 0)
            ' `OnKeyDown` is protected. It is called through reflection to act as a key press
            ' without a real keyboard.
            Dim keyDown = GetType(ISOTimeEdit).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            keyDown.Invoke(box, {New KeyEventArgs(Keys.Up)})
            keyDown.Invoke(box, {New KeyEventArgs(Keys.Up)})
            ' Starting from 11:04, two Up presses with the caret in the hours give 12:04 and then
            ' 13:04. The minutes stay unchanged.
            Assert.Equal("13:04", box.Text)
        End Using
    End Sub

    ''' <summary>Patient Central flashes its Reminders button (FlashReminderButton) for a due reminder addressed to the user's staff type.</summary>
    <Fact>
    Public Sub PatientCentralFlashesForADueReminderToTheUsersStaffType()
        ConnectAndLogIn()
        Dim org As String = NNMGlobals.CurrentUser.OrgID
        ' A local patient 9104 keeps these reminder rows away from the class-wide infant.
        Const PatientID As Integer = 9104
        For Each table As String In {"Reminders", "InfantLiveBirths", "Infants"}
            Exec("DELETE FROM " & table & " WHERE PatientID = " & PatientID)
        Next
        FormEditTests.Exec("INSERT INTO Infants (OrgID, PatientID, FirstName, LastName) VALUES (@p0, @p1, 'Baby', 'Flash')", org, PatientID)
        ' The birth is two days back, so the reminder dated yesterday falls after it.
        FormEditTests.Exec("INSERT INTO InfantLiveBirths (OrgID, PatientID, BirthDate, BirthTime, GestationalAgeWeeks, GestationalAgeDaysAdd, BirthWeight) VALUES (@p0, @p1, @p2, '08:00:00', 36, 2, 2900)", org, PatientID, Date.Today.AddDays(-2))
        ' `@p1` is used for both `ReminderID` and `PatientID`. The reminder was due yesterday and
        ' is addressed to the logged-in user's staff type, which are the two conditions the
        ' summary names.
        FormEditTests.Exec("INSERT INTO Reminders (OrgID, ReminderID, PatientID, ReminderText, TargetDate, ReminderTime, RemindStaffTypeID) VALUES (@p0, @p1, @p1, 'Eye exam', @p2, '08:00', @p3)",
                           org, PatientID, Date.Today.AddDays(-1), NNMGlobals.CurrentUser.StaffTypeID)
        ' Turns the flashing on. The configuration cache is cleared next so the form reads the new
        ' value.
        Exec("UPDATE Settings SET CurrentValue = '1' WHERE Setting = 'FlashReminderButton'")
        NNMConfig.ClearCachedConfiguration()
        Try
            Using frm As New FrmPatientCentral(New NNMInfant(org, PatientID, "frminitialentry.load_patient_info"), Date.Now, False)
                Dim button As Control = frm.Controls.Find("cmdReminders", True)(0)
                ' The button's colour is taken before `Show`, as the baseline the flash must
                ' leave.
                Dim standard As Drawing.Color = button.BackColor
                frm.Show()
                ' Polls for up to three seconds. `DoEvents` lets the form's timers run, and the
                ' loop stops at the first colour change.
                Dim until As Date = Date.Now.AddSeconds(3)
                While Date.Now < until AndAlso button.BackColor = standard
                    Application.DoEvents()
                End While
                Assert.NotEqual(standard, button.BackColor)
            End Using
        Finally
            ' Sets the setting back to '0' and clears the cache in `Finally`, so later tests see
            ' it off even after a failure.
            Exec("UPDATE Settings SET CurrentValue = '0' WHERE Setting = 'FlashReminderButton'")
            NNMConfig.ClearCachedConfiguration()
        End Try
    End Sub

    <Fact>
    Public Sub QuickAdmitRefusesAnInfantWithARequiredFieldLeftEmpty()
        ConnectAndLogIn()
        Flowsheet.FlowsheetGridDefinitions.ClearDefinitions()
        Dim data As New QuickAdmitData()
        ' Fills the fields keyed by "Table.Column", leaving only the mother's last name unset.
        data.FieldStr("Infants.GenderCodeID") = "M"
        data.FieldStr("Infants.FirstName") = "Baby"
        data.FieldStr("Infants.LastName") = "Quick"
        data.FieldDate("InfantLiveBirths.BirthDate") = New Date(2026, 3, 1)
        data.FieldStr("InfantLiveBirths.BirthTime") = "06:00"
        data.FieldDouble("InfantLiveBirths.BirthWeight") = 1000
        data.FieldInt("InfantLiveBirths.GestationalAgeWeeks") = 28
        data.FieldInt("InfantLiveBirths.GestationalAgeDaysAdd") = 3
        data.FieldStr("Infants.MedicalRecordNumber") = "QA9101"
        data.FieldStr("Mothers.CurrentFirstName") = "Ann"
        ' Mother Last Name, a required field of the Quick Admit set-up, is left empty.
        Dim saved As Boolean = True
        Dim shown As List(Of String) = Nothing
        Using frm As New frmNNMQuickAdmit(data)
            frm.Show()
            ' `Save` reports the missing field in a message box, so it runs under the box closer,
            ' which returns the box texts.
            shown = ClosingMessageBoxes(Sub() saved = frm.Save())
            ' A refused save leaves the form open.
            Assert.True(frm.Visible)
        End Using
        Assert.False(saved)
        Assert.Contains(shown, Function(s) s.Contains("Mother Last Name is required."))
        Assert.Equal(0, CInt(ICLADO.ExecScalar("SELECT COUNT(*) FROM Infants WHERE MedicalRecordNumber = 'QA9101'")))
    End Sub

    <Fact>
    Public Sub QuickAdmitShowsItsTimesAsTimesAndStartsANewInfantAtItsDefaults()
        ConnectAndLogIn()
        Flowsheet.FlowsheetGridDefinitions.ClearDefinitions()
        ' Passing `Nothing` opens the form for a new infant, with nothing filled in.
        Using frm As New frmNNMQuickAdmit(Nothing)
            frm.Show()
            Dim all As Func(Of Control, IEnumerable(Of Control)) = Nothing
            ' Declared as `Nothing` first because the lambda calls itself. It yields every control
            ' at any depth, each before its children.
            all = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(all(x)))
            Dim times = all(frm).OfType(Of ISOTimeEdit).ToList()
            Assert.NotEmpty(times)
            times(0).Value = New Date(2026, 3, 1, 9, 5, 0)
            ' The hour is shown with two digits and the minutes are kept, so 9:05 reads "09:05".
            Assert.Equal("09:05", times(0).Text)
            ' The birth hospital the infant's checks require starts at its default, our own hospital.
            Assert.Contains(all(frm), Function(c) c.Text = "Garvefen Hospital")
        End Using
    End Sub

    <Fact>
    Public Sub QuickAdmitOpensWithEveryFieldItsSetUpOffers()
        ConnectAndLogIn()
        Flowsheet.FlowsheetGridDefinitions.ClearDefinitions()
        ' `SelectedFields` is shared configuration. It is saved here and put back in `Finally`
        ' whatever happens.
        Dim before As String = QuickAdmitConfig.SelectedFields
        ' Every field Quick Admit Setup lists (Account Number among them), as if moved to production.
        QuickAdmitConfig.SelectedFields = String.Join(";", FieldDefinitions.Items.Select(Function(f) f.FieldName))
        Try
            Dim data As New QuickAdmitData()
            ' The value is used to pick out the account number's box among all text boxes on the
            ' form.
            data.FieldStr("InfantAdmits.AccountNumber") = "ACC9101"
            Using frm As New frmNNMQuickAdmit(data)
                frm.Show()
                Dim all As Func(Of Control, IEnumerable(Of Control)) = Nothing
                all = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(all(x)))
                ' The account number's box, its length the column's (nvarchar(50)) from its description.
                Assert.Equal(50, all(frm).OfType(Of ISOTextBox).Single(Function(t) t.Text = "ACC9101").MaxLength)
            End Using
        Finally
            QuickAdmitConfig.SelectedFields = before
        End Try
    End Sub

    <Fact>
    Public Sub QuickAdmitDrawsALabelBesideItsField()
        ConnectAndLogIn()
        Flowsheet.FlowsheetGridDefinitions.ClearDefinitions()
        Dim before As String = QuickAdmitConfig.SelectedFields
        ' A lone field: its row is no taller than the field, so Inside City's label lies beside its check box.
        QuickAdmitConfig.SelectedFields = "InsideCity"
        Try
            Using frm As New frmNNMQuickAdmit(Nothing)
                frm.Show()
                Dim all As Func(Of Control, IEnumerable(Of Control)) = Nothing
                all = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(all(x)))
                Dim lbl As Control = all(frm).Single(Function(c) c.Text = "Inside City"), chk As Control = all(frm).OfType(Of ISOCheckbox).Single()
                ' The label's vertical centre must lie within one check-box height of the box's
                ' centre. The box's top is taken relative to its parent, so the parent's `Top` is
                ' added to compare the two in the same coordinates.
                Assert.InRange(lbl.Top + lbl.Height \ 2 - (chk.Parent.Top + chk.Top + chk.Height \ 2), -chk.Height, chk.Height)
            End Using
        Finally
            QuickAdmitConfig.SelectedFields = before
        End Try
    End Sub

    <Fact>
    Public Sub QuickAdmitOpensWithGestationalAgeButNoBirthDateField()
        ConnectAndLogIn()
        Flowsheet.FlowsheetGridDefinitions.ClearDefinitions()
        Dim before As String = QuickAdmitConfig.SelectedFields
        ' Gestational age alone: the screen has no birth date field to work out the LMP from.
        QuickAdmitConfig.SelectedFields = "GA"
        Try
            Using frm As New frmNNMQuickAdmit(Nothing)
                frm.Show()
                Dim all As Func(Of Control, IEnumerable(Of Control)) = Nothing
                all = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(all(x)))
                ' With only the GA field selected, the form must still open and show exactly one
                ' gestational-age control.
                Assert.Single(all(frm).OfType(Of ISOGestationAge)())
            End Using
        Finally
            QuickAdmitConfig.SelectedFields = before
        End Try
    End Sub

    <Fact>
    Public Sub QuickAdmitStartsANewInfantInItsDefaultCountry()
        ConnectAndLogIn()
        Flowsheet.FlowsheetGridDefinitions.ClearDefinitions()
        Dim before As String = QuickAdmitConfig.SelectedFields
        QuickAdmitConfig.SelectedFields = "AdrCountry"
        Try
            Using frm As New frmNNMQuickAdmit(Nothing)
                frm.Show()
                Dim all As Func(Of Control, IEnumerable(Of Control)) = Nothing
                all = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(all(x)))
                ' A new infant's country starts at "USA".
                Assert.Equal("USA", all(frm).OfType(Of ISOComboBox).Single().Value)
            End Using
        Finally
            QuickAdmitConfig.SelectedFields = before
        End Try
    End Sub

    <Fact>
    Public Sub AnADTRowIsAdmittedThroughTheHostsEntryClass()
        ConnectAndLogIn()
        Flowsheet.FlowsheetGridDefinitions.ClearDefinitions()
        ' An A01 row with the admission and birth details that the transfer reads.
        Exec("INSERT INTO ADTData ([Trigger], AdmissionDate, AdmissionTime, AssignedLocation, BirthDate, BirthTime, FirstName, LastName, MedRecID, MotherFirstName, MotherLastName, Sex) " &
             "VALUES ('A01', '2026-03-02', '10:30', 'NICU', '2026-03-02', '07:15', 'Adt', 'Baby', 'ADT9102', 'Ann', 'Adtmom', 'M')")
        ' The highest ID is taken as the row just inserted.
        Dim adtID As Integer = CInt(ICLADO.ExecScalar("SELECT MAX(ADTDataID) FROM ADTData"))
        Dim wrap As New InterfaceFunctionsWrap
        Dim done As Boolean = False
        ' Any message the transfer shows is closed and collected.
        Dim shown = ClosingMessageBoxes(Sub() done = wrap.TransferADT(adtID))
        ' If the transfer fails, the collected box texts joined by " | " become the failure
        ' message.
        Assert.True(done, String.Join(" | ", shown))
        ' The infant the wrapper reports is the one stored under the ADT row's record number.
        Assert.Equal(wrap.InfantID, CInt(ICLADO.ExecScalar("SELECT PatientID FROM Infants WHERE MedicalRecordNumber = 'ADT9102'")))
        ' Only hours and minutes of the stored admit time are compared, so seconds in the stored
        ' value do not matter.
        Assert.Equal("10:30", CStr(ICLADO.ExecScalar("SELECT AdmitTime FROM InfantAdmits WHERE AdmitID = " & wrap.AdmitID)).Substring(0, 5))
    End Sub

End Class
