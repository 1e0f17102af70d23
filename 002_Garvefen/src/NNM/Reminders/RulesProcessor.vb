Namespace NNM.Reminders
''' <summary>
''' Evaluates configured reminder rules against a clinical event for one infant and, when a rule's
''' conditions hold, creates a reminder. It also answers the same kind of condition checks for
''' patient resource rules. Process_Event loads the matching rules, Process_RuleEvent and
''' Process_Event_Parms run the trigger-specific tests, ProcessRuleParms runs the shared event-6 or
''' patient resource tests, and Gen_Reminder builds and commits the reminder. The test methods take
''' no context arguments and return nothing directly: they read the fields below and report failure
''' through EventFailed, so those fields must be set before any test runs.
''' </summary>
Public Module RulesProcessor
    ''' <summary>
    ''' Fetched once per Process_Event call and handed to every CreateAndFillDt call in this module,
    ''' so all lookups made while evaluating one event go through the same transaction object rather
    ''' than opening their own.
    ''' </summary>
    Private CurrentTransaction As IDbTransaction = Nothing
    ''' <summary>
    ''' Organization of the current evaluation. Every query built here filters on it, some through
    ''' GenericADO.SQLStr and some by wrapping it in single quotes directly. Process_Event sets it
    ''' from its argument and ProcessPatientResourceParms sets it from CurrentUser.OrgID.
    ''' </summary>
    Private RuleOrgID As String
    ''' <summary>
    ''' Infant under evaluation. Its PatientID is spliced into nearly every query, and Gen_Reminder
    ''' reads BirthDate and GestationalAgeTotalDays from it to work out target dates.
    ''' </summary>
    Private RuleInfant As NNMInfant
    Private EventID As String
    ''' <summary>
    ''' Shared pass/fail flag. The test routines set it to True on a failed condition, and
    ''' ProcessRuleParms clears it when a rule has no shared parameters. Callers clear it before a
    ''' new check, and Process_Event and ProcessPatientResourceParms read it afterwards to decide
    ''' whether a rule or resource applies.
    ''' </summary>
    Private EventFailed As Boolean
    ''' <summary>
    ''' Moment of the event. Trigger tests match records whose date plus time columns equal it
    ''' exactly, current-value tests measure ages and look-back windows from it, and Gen_Reminder
    ''' counts days from it. ProcessO2Parms moves it back one minute and restores it around a single
    ''' test.
    ''' </summary>
    Private EventDateTime As Date
    ''' <summary>
    ''' Key of the record that raised the event, held as text and appended unquoted to the task,
    ''' problem, medication, procedure and maternal risk queries. It defaults to "0" when the caller
    ''' of Process_Event omits it, so those keyed tests then look for a record whose key is 0.
    ''' </summary>
    Private PrimaryKeyValue As String

    ''' <summary>
    ''' Returns 0 when generation is disabled or no rule produces a reminder. For each cached rule
    ''' of this event type it tries the rule's trigger slots in order and calls Gen_Reminder for the
    ''' first slot that passes. Each rule that reaches Gen_Reminder overwrites the return value, so
    ''' the caller receives the result of the last such rule, which is itself 0 when that rule
    ''' already had a reminder. An exception thrown by Gen_Reminder ends the call and leaves later
    ''' rules unevaluated.
    ''' </summary>
    Public Function Process_Event(ByVal OrgID As String, ByVal Infant As NNMInfant, ByVal EventID As String, ByVal pEventDateTime As Date, Optional ByVal pPrimaryKeyValue As String = "0") As Long
        Process_Event = 0

        ' When the ReminderGenerationEnabled setting is off the function returns 0 without
        ' touching the module fields, so they keep the values of the previous call.
        If NNMConfigItem("ReminderGenerationEnabled") Then
            ' All context fields are filled before the rule loop because Process_RuleEvent,
            ' ProcessRuleParms and Gen_Reminder take no context arguments and read these fields
            ' instead.
            CurrentTransaction = ICLADO.CnGetTransaction()
            EventDateTime = pEventDateTime
            PrimaryKeyValue = pPrimaryKeyValue
            RuleOrgID = OrgID
            EventID = EventID
            RuleInfant = Infant

            ' Rules come from ReminderGenerationRulesCache, keyed by the event type, rather than
            ' from a fresh query. They are turned into a DataTable so the loop can read their
            ' columns by name.
            Dim dtRulesForEvent As DataTable = ReminderGenerationRulesCache.TasksForEventType(EventID, True).ToTable
            For Each drRulesForEvent As DataRow In dtRulesForEvent.Rows
                Dim CheckForOnlyOneReminderOkay As Boolean = True
                ' A rule flagged GenOnlyOneReminder is skipped before any trigger test when
                ' Reminders already holds a row for this org, patient and rule ID. Example: if
                ' rule 12 fired for this infant on an earlier event, the lookup returns that row
                ' and rule 12 is not tested again, while a different infant with no row for rule
                ' 12 is tested normally.
                If GenericADO.DbBool(drRulesForEvent.Item("GenOnlyOneReminder")) = True Then
                    Dim sSql As String = "select * from Reminders where " & _
                                                " OrgID = '" & RuleOrgID & "' and " & _
                                                "PatientID = " & RuleInfant.PatientID & " and " & _
                                                "GeneratingRuleID = " & GenericADO.SQLInt(GenericADO.DbInt(drRulesForEvent.Item("TaskReminderRuleID")))
                    Dim dtCheckforOnlyOne As DataTable = Nothing
                    ICLADO.CreateAndFillDt(sSql, dtCheckforOnlyOne, CurrentTransaction)
                    ' The count test treats any number of earlier reminders the same. One row is
                    ' enough to block the rule, whichever event created it.
                    If dtCheckforOnlyOne.Rows.Count > 0 Then
                        CheckForOnlyOneReminderOkay = False
                    End If
                End If

                If CheckForOnlyOneReminderOkay = True Then
                    ' Cleared per rule so that a failure recorded while testing the previous rule
                    ' cannot make this rule's first slot look failed.
                    EventFailed = False
                    ' A rule holds up to five trigger slots, TriggerEventCodeID1 to
                    ' TriggerEventCodeID5, and each slot's parameters are stored with EventNumber
                    ' equal to the slot number. Example: a rule whose slot 3 names this event is
                    ' tested with its EventNumber 3 parameters, and slots 1, 2, 4 and 5 are
                    ' skipped unless they name the same event.
                    For intX As Integer = 1 To 5
                        ' The slot code and the event ID are both lowercased, so a slot holding
                        ' Weight matches an event passed as weight.
                        If LCase(GenericADO.DbStr(drRulesForEvent.Item("TriggerEventCodeID" & intX))) = LCase(EventID) Then
                            Process_RuleEvent(drRulesForEvent, intX)
                            ' A failed slot clears the flag and the loop moves on, so another slot
                            ' naming the same event can still fire the rule.
                            If EventFailed = True Then
                                EventFailed = False
                            Else
                                'return the reminderid (otherwise 0)
                                ProcessRuleParms(False, GenericADO.DbInt(drRulesForEvent.Item("TaskReminderRuleID")))
                                If EventFailed = False Then
                                    Process_Event = Gen_Reminder(drRulesForEvent)
                                    ' Leaving the slot loop after generating keeps a rule to at
                                    ' most one reminder per call, even if several slots name this
                                    ' event. The outer loop still goes on to the next rule.
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Runs the trigger-specific conditions of one slot of a rule. It loads that slot's parameter
    ''' rows in SortOrder and passes them to Process_Event_Parms with the slot's event code. The
    ''' order matters because the category routines skip connector rows and may stop at the first
    ''' passing or failing row. It returns nothing; the outcome is left in EventFailed.
    ''' </summary>
    Private Sub Process_RuleEvent(ByVal drRulesForEvent As DataRow, ByVal EventNumber As Integer)

        ' A slot with a null or blank code has no parameters to test, so EventFailed keeps the
        ' False value Process_Event set and the slot is treated as passed.
        If IsDBNull(drRulesForEvent.Item("TriggerEventCodeID" & EventNumber)) Or
                Trim(GenericADO.DbStr(drRulesForEvent.Item("TriggerEventCodeID" & EventNumber))) = "" Then

            'nothing to test

        Else

            ' TaskReminderRuleID goes through GenericADO.SQLStr, while EventNumber, an Integer, is
            ' appended as is. The rows come back in SortOrder so AND and OR connector rows stay
            ' between the conditions they join.
            Dim sSql As String = "Select * from TaskReminderRuleParameters " & _
                                    " Where orgid = '" & RuleOrgID & "' and TaskReminderRuleID = " & _
                                    GenericADO.SQLStr(drRulesForEvent.Item("TaskReminderRuleID")) & " and " & _
                                    "EventNumber = " & EventNumber & " Order by SortOrder"
            Dim dtParmsForRule As DataTable = Nothing
            ICLADO.CreateAndFillDt(sSql, dtParmsForRule, CurrentTransaction)
            ' With no parameter rows for this slot no category routine runs, so matching the event
            ' code alone is enough for the slot to pass.
            If dtParmsForRule.Rows.Count > 0 Then
                Call Process_Event_Parms(GenericADO.DbStr(drRulesForEvent.Item("TriggerEventCodeID" & EventNumber)), dtParmsForRule)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Creates and commits one reminder for a rule that has passed its tests and returns its
    ''' ReminderID, or 0 when the GenOnlyOneReminder check finds an existing reminder. The target
    ''' date comes from the rule's ReminderTargetQualifier and ReminderTargetDays, task details come
    ''' from the task code tables, and the link back to the rule comes from the rule row. A
    ''' validation or commit failure throws an Exception carrying mReminder.Err.Description instead
    ''' of returning 0.
    ''' </summary>
    Private Function Gen_Reminder(ByVal drRulesForEvent As DataRow) As Long
        Gen_Reminder = 0

        ' Repeats the one-reminder lookup from Process_Event right before creation. A matching row
        ' makes the function return 0 without building anything, and Process_Event then passes
        ' that 0 on.
        If GenericADO.DbBool(drRulesForEvent.Item("GenOnlyOneReminder")) = True Then
            Dim sSql As String = "select * from Reminders where " & _
                            " OrgID = '" & RuleOrgID & "' and " & _
                            "PatientID = " & RuleInfant.PatientID & " and " & _
                            "GeneratingRuleID = " & GenericADO.SQLInt(drRulesForEvent.Item("TaskReminderRuleID"))
            Dim dtCheckforOnlyOne As DataTable = Nothing
            ICLADO.CreateAndFillDt(sSql, dtCheckforOnlyOne, CurrentTransaction)
            If dtCheckforOnlyOne.Rows.Count = 0 Then
            Else
                Exit Function
            End If
        End If

        Dim EventDate As Date
        ' An unset Date equals Nothing, its default value. A caller that passes no real event time
        ' therefore gets the database server's current time, read through
        ' ICLADO.SQLServerDateTime, as the base for days from event.
        If EventDateTime <> Nothing Then
            EventDate = EventDateTime
        Else
            EventDate = ICLADO.SQLServerDateTime()
        End If

        Dim mReminder As mdlReminder
        ' The reminder is created for RuleInfant. The fields below are filled in before
        ' validation, and nothing is saved until Commit succeeds.
        mReminder = mdlReminder.CreateReminder(RuleInfant)

        ' The qualifier is matched in lowercase against three phrases. Any other value leaves
        ' TargetDate as CreateReminder set it, and the reminder is still validated and committed.
        Select Case LCase(GenericADO.DbStr(drRulesForEvent.Item("ReminderTargetQualifier")))
            Case "days from event"
                ' Counts from the event's calendar day and drops the time part. Example: an event
                ' at 14:30 on day D with ReminderTargetDays 5 gives a target of midnight on day D
                ' plus 5.
                mReminder.FieldDate("TargetDate") = DateAdd(DateInterval.Day, GenericADO.DbInt(drRulesForEvent.Item("ReminderTargetDays")), EventDate.Date)
            Case "days of life"
                'Born same day is 1 day of life.  Therefore add the number of days of life (ie 3 days of life is day of birth + 2 days and day of birth is day of life 1).
                mReminder.FieldDate("TargetDate") = DateAdd(DateInterval.Day, GenericADO.DbInt(drRulesForEvent.Item("ReminderTargetDays")) - 1, RuleInfant.BirthDate.Value)
            Case "weeks postmenstrual age" 'add enough days to meet the first day of the next cycle (of 7) after the subject point in time specified: weeks minus postmentstrual age days after 
                ' Example: ReminderTargetDays 36 is 36 times 7 = 252 days. An infant whose
                ' GestationalAgeTotalDays is 230 needs 252 - 230 = 22 more days, so the target is
                ' the birth date plus 22 days.
                Dim DaysOlderToAdd As Integer = (GenericADO.DbInt(drRulesForEvent.Item("ReminderTargetDays")) * 7) - RuleInfant.GestationalAgeTotalDays
                ' A negative gap means the infant was already past the target age at birth; for
                ' example, 260 total days against a 252-day target gives -8. Clamping to 0 makes
                ' the target the birth date rather than a day before it.
                If DaysOlderToAdd < 0 Then DaysOlderToAdd = 0
                mReminder.FieldDate("TargetDate") = DateAdd(DateInterval.Day, DaysOlderToAdd, RuleInfant.BirthDate.Value)
        End Select


        Dim sSQL2 As String
        ' The literal General task marks rules whose real task code sits in TaskCodeQualifierID
        ' and is looked up in TaskCodes. Every other TaskCodeID is looked up directly in
        ' TaskCodesForSystem. Both queries return the same four columns, so the block below reads
        ' them the same way.
        If GenericADO.DbStr(drRulesForEvent.Item("TaskCodeID")) = "General task" Then
            sSQL2 = "Select TaskCodeID, TaskDescription, RemindHoursBefore, DischargePlanningTask " & _
                        "from TaskCodes  where TaskCodeID = " & GenericADO.SQLStr(drRulesForEvent.Item("TaskCodeQualifierID"))
        Else
            sSQL2 = "Select TaskCodeID, TaskDescription, RemindHoursBefore, DischargePlanningTask " & _
                        "from TaskCodesForSystem  where TaskCodeID = " & GenericADO.SQLStr(drRulesForEvent.Item("TaskCodeID"))
        End If
        Dim dtTask As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQL2, dtTask, CurrentTransaction)
        ' When no task row is found, the four task fields are not set at all, and the reminder
        ' goes to validation with only the rule fields below.
        If dtTask.Rows.Count > 0 Then
            With dtTask.Rows(0)
                ' TaskCodeID and the reminder text are taken from the rule row, not from the task
                ' row. Only DischargePlanningTask and RemindHoursBefore come from the looked-up
                ' task, and only its first row is read.
                mReminder.FieldStr("TaskCodeID") = GenericADO.DbStr(drRulesForEvent.Item("TaskCodeID"))
                mReminder.FieldStr("remindertext") = GenericADO.DbStr(drRulesForEvent.Item("DisplayDescription"))
                mReminder.FieldBool("DischargePlanningTask") = GenericADO.DbBool(.Item("DischargePlanningTask"))
                mReminder.FieldInt("RemindHoursBefore") = GenericADO.DbInt(.Item("RemindHoursBefore"))
            End With
        End If

        mReminder.FieldObj("GeneratingRule") = drRulesForEvent.Item("ruledescription")
        ' Stores the rule's TaskReminderRuleID on the reminder. The GenOnlyOneReminder checks look
        ' for Reminders rows whose GeneratingRuleID equals that same rule ID.
        mReminder.FieldObj("GeneratingRuleID") = drRulesForEvent.Item("TaskReminderRuleID")
        mReminder.FieldObj("TaskCodeQualifierID") = drRulesForEvent.Item("TaskCodeQualifierID")
        mReminder.FieldObj("RemindStaffTypeID") = drRulesForEvent.Item("RemindStaffTypeID")
        ' The time is the server's current clock time cut to whole minutes, not the event time.
        ' Example: a server time of 14:37:52 gives the string 14:37:00.
        mReminder.FieldObj("ReminderTime") = ICLADO.SQLServerDateTime().ToString("HH:mm") & ":00"

        ' Validation runs before Commit, and either failure throws, which ends Process_Event
        ' without evaluating the remaining rules. On success the ReminderID field is read after
        ' Commit, and that value is what the function returns.
        If mReminder.ValidateEntryForCommit Then
            If mReminder.Commit() Then
                Gen_Reminder = mReminder.FieldInt("ReminderID")
            Else
                Throw New Exception("Failed to commit reminder.  Error returned: " & mReminder.Err.Description)
            End If
        Else
            Throw New Exception("Failed to validate reminder.  Error returned: " & mReminder.Err.Description)
        End If
    End Function

    ''' <summary>
    ''' Chooses the test routine for a trigger slot by its event code, compared in lowercase; admit
    ''' and admit1st share one routine. An unknown code runs no test, so EventFailed keeps the False
    ''' set by Process_Event and the slot passes.
    ''' </summary>
    Private Sub Process_Event_Parms(ByVal RuleEventTypeID As String, ByVal dtParmsForRule As DataTable)
        Select Case LCase(RuleEventTypeID)
            Case "age"
                Call ProcessAgeParms(dtParmsForRule)
            Case "env"
                Call ProcessEnvParms(dtParmsForRule)
            Case "general"
                Call ProcessGeneralParms(dtParmsForRule)
            Case "medorder"
                Call ProcessMedParms(dtParmsForRule)
            Case "o2"
                Call ProcessO2Parms(dtParmsForRule)
            Case "weight"
                Call ProcessWeightParms(dtParmsForRule)
            Case "procedure"
                Call ProcessProcedureParms(dtParmsForRule)
            Case "momrisk"
                Call ProcessMomRiskParms(dtParmsForRule)
            Case "diag"
                Call ProcessDiagParms(dtParmsForRule)
            Case "admit", "admit1st"
                Call ProcessAdmitParms(dtParmsForRule)
            Case "discharge"
                Call ProcessDischargeParms(dtParmsForRule)
            Case "demogchg"
                Call ProcessDemographicsChangeParms(dtParmsForRule)
            Case Else
                'nothing yet
        End Select

    End Sub

    ''' <summary>
    ''' Tests a weight trigger slot against the vitals row recorded at the event time. The category
    ''' routines below follow the same pattern: choose any-match (one) or all-match (all) mode, skip
    ''' AND and OR connector rows, and build one existence query per condition row. A returned row
    ''' counts as a passed condition, and a failure is reported only by setting EventFailed.
    ''' </summary>
    Private Sub ProcessWeightParms(ByVal dtParmsForRule As DataTable)
        Dim sWhereClause As String = ""

        Dim sPostOperator As String
        ' Mode choice: a single row, or any row whose MyField is OR, gives one mode, where the
        ' first passing condition is enough; otherwise all conditions must pass. Example: rows A,
        ' OR, B give one mode, and rows A, AND, B give all mode. A set mixing AND and OR rows is
        ' treated as one mode as a whole.
        If dtParmsForRule.Rows.Count = 1 Then
            sPostOperator = "one"
        Else
            If dtParmsForRule.Select("MyField = 'OR'").Count > 0 Then
                sPostOperator = "one"
            Else
                sPostOperator = "all"
            End If
        End If

        Dim AllTestsOK As Boolean = False
        Dim dtTest As DataTable = Nothing
        For Each drParmsForRule As DataRow In dtParmsForRule.Rows
            ' Rows whose MyField is and or or only join conditions. They have already shaped the
            ' mode above and build no query.
            If LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "and" Or LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "or" Then
                'do nothing
            Else
                Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                    ' MyField names the vitals column directly, so the parameter value lands in
                    ' the SQL as a column name. Range is inclusive at both ends: Value1 2.0 and
                    ' Value2 2.5 accept 2.0 and 2.5 themselves.
                    Case "range"
                        ' The datadate + datatime match ties the test to the vitals row written at
                        ' exactly EventDateTime, so an earlier reading for the same infant cannot
                        ' satisfy the condition.
                        sWhereClause = "select vitals.patientid from vitals " & _
                                        " where vitals.OrgID = " & GenericADO.SQLStr(RuleOrgID) & _
                                        " and vitals.PatientID = " & RuleInfant.PatientID & _
                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & _
                                        " >= " & GenericADO.SQLDbl(drParmsForRule.Item("Value1")) & _
                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & _
                                        " <= " & GenericADO.SQLDbl(drParmsForRule.Item("Value2")) & _
                                        " and datadate + datatime = " & GenericADO.SQLDateTime(EventDateTime, True)
                    Case Else
                        ' Any other operator is placed between the column and the value with no
                        ' spaces, so MyOperator must itself be SQL comparison text; for example,
                        ' >= produces ColumnName>=2.5.
                        sWhereClause = "select vitals.patientid from vitals " & _
                                        " where vitals.OrgID = " & GenericADO.SQLStr(RuleOrgID) & _
                                        " and vitals.PatientID = " & RuleInfant.PatientID & _
                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.SQLDbl(drParmsForRule.Item("Value1")) & _
                                            " and datadate + datatime = " & GenericADO.SQLDateTime(EventDateTime, True)
                End Select
                ' dtTest is reused from row to row and only its row count is read; one or more
                ' rows means the condition holds.
                ICLADO.CreateAndFillDt(sWhereClause, dtTest, CurrentTransaction)
                If dtTest.Rows.Count > 0 Then
                    AllTestsOK = True
                Else
                    AllTestsOK = False
                End If
                ' In one mode the loop stops at the first pass. In all mode it stops at the first
                ' failure and sets EventFailed before leaving, so later rows are not queried.
                If sPostOperator = "one" Then
                    If AllTestsOK = True Then
                        Exit For
                    End If
                Else
                    If AllTestsOK = False Then
                        EventFailed = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        ' Reaching here in one mode with AllTestsOK False means no condition passed. In all mode
        ' every tested condition passed, unless the set held only connector rows; then AllTestsOK
        ' still has its initial False and the slot fails.
        If AllTestsOK = False Then
            EventFailed = True
        End If
    End Sub


    ''' <summary>
    ''' Tests the conditions of an age trigger slot, measured at the vitals row recorded at the
    ''' event time. That row is joined to the infant's infantlivebirths record for the birth date
    ''' and gestational age columns. Only MyField values dayoflife and currentgestationalage build a
    ''' query; the mode and loop handling match ProcessWeightParms.
    ''' </summary>
    Private Sub ProcessAgeParms(ByVal dtParmsForRule As DataTable)
        Dim sWhereClause As String = ""

        Dim sPostOperator As String
        If dtParmsForRule.Rows.Count = 1 Then
            sPostOperator = "one"
        Else
            If dtParmsForRule.Select("MyField = 'OR'").Count > 0 Then
                sPostOperator = "one"
            Else
                sPostOperator = "all"
            End If
        End If

        Dim AllTestsOK As Boolean = False
        Dim dtTest As DataTable = Nothing
        For Each drParmsForRule As DataRow In dtParmsForRule.Rows
            If LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "and" Or LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "or" Then
                'do nothing
            Else
                Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyField")))
                    Case "dayoflife"
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                            Case "range"
                                ' Day of life counts the birth day as 1: cast(datadate - birthdate
                                ' as integer) + 1. Example: a vitals row three days after birth
                                ' gives 4, so a range of 1 to 3 fails and a range of 4 to 7
                                ' passes.
                                sWhereClause = "select vitals.patientid from vitals left join infantlivebirths " &
                                                " on vitals.orgid = infantlivebirths.orgid and vitals.patientid = infantlivebirths.patientid " &
                                                " where vitals.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                " and vitals.PatientID = " & RuleInfant.PatientID &
                                                " and cast(datadate - birthdate as integer) + 1 >= " & GenericADO.SQLInt(drParmsForRule.Item("Value1")) &
                                                " and cast(datadate - birthdate as integer) + 1 <= " & GenericADO.SQLInt(drParmsForRule.Item("Value2")) &
                                                " and datadate + datatime = " & GenericADO.SQLDateTime(EventDateTime, True)
                            Case Else
                                sWhereClause = "select vitals.patientid from vitals left join infantlivebirths" &
                                                " on vitals.orgid = infantlivebirths.orgid and vitals.patientid = infantlivebirths.patientid " &
                                                " where vitals.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                " and vitals.PatientID = " & RuleInfant.PatientID &
                                                " and cast(datadate - birthdate as integer) + 1 " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLInt(drParmsForRule.Item("Value1")) &
                                                " and datadate + datatime = " & GenericADO.SQLDateTime(EventDateTime, True)
                        End Select
                    ' Current gestational age is measured in days: whole weeks times 7, plus the
                    ' extra days, plus the days since birth at the vitals date. Value1 and Value2
                    ' are in weeks and are multiplied by 7 before comparison. Example: 30 weeks 2
                    ' days at birth and 10 days old gives 210 + 2 + 10 = 222, which fails a
                    ' 32-week minimum of 224.
                    Case "currentgestationalage"
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                            Case "range"
                                sWhereClause = "select vitals.patientid from vitals left join infantlivebirths" &
                                                " on vitals.orgid = infantlivebirths.orgid and vitals.patientid = infantlivebirths.patientid " &
                                                " where vitals.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                " and vitals.PatientID = " & RuleInfant.PatientID &
                                                " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,datadate) >= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1")) * 7) &
                                                " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,datadate) <= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value2")) * 7) &
                                                " and datadate + datatime = " & GenericADO.SQLDateTime(EventDateTime, True)
                            Case Else
                                sWhereClause = "select vitals.patientid from vitals left join infantlivebirths" &
                                                " on vitals.orgid = infantlivebirths.orgid and vitals.patientid = infantlivebirths.patientid " &
                                                " where vitals.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                " and vitals.PatientID = " & RuleInfant.PatientID &
                                                " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,datadate)  " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1")) * 7) &
                                                "  and datadate + datatime = " & GenericADO.SQLDateTime(EventDateTime, True)
                        End Select
                End Select
                ICLADO.CreateAndFillDt(sWhereClause, dtTest, CurrentTransaction)
                If dtTest.Rows.Count > 0 Then
                    AllTestsOK = True
                Else
                    AllTestsOK = False
                End If
                If sPostOperator = "one" Then
                    If AllTestsOK = True Then
                        Exit For
                    End If
                Else
                    If AllTestsOK = False Then
                        EventFailed = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        If AllTestsOK = False Then
            EventFailed = True
        End If
    End Sub

    ''' <summary>
    ''' Tests an admit or admit1st trigger slot against the admission recorded at the event time and
    ''' the related birth and infant records. Most admission fields are matched through AdmitDate +
    ''' AdmitTime equal to EventDateTime. The admit gestational age and admit day-of-life branches,
    ''' and the Infants and InfantLiveBirths branches, have no time filter and can match any of the
    ''' infant's rows. Mode and loop handling match ProcessWeightParms.
    ''' </summary>
    Private Sub ProcessAdmitParms(ByVal dtParmsForRule As DataTable)
        Dim sWhereClause As String = ""

        Dim sPostOperator As String
        If dtParmsForRule.Rows.Count = 1 Then
            sPostOperator = "one"
        Else
            If dtParmsForRule.Select("MyField = 'OR'").Count > 0 Then
                sPostOperator = "one"
            Else
                sPostOperator = "all"
            End If
        End If

        Dim AllTestsOK As Boolean = False
        Dim dtTest As DataTable = Nothing
        For Each drParmsForRule As DataRow In dtParmsForRule.Rows
            If LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "and" Or LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "or" Then
                'do nothing
            Else
                ' sTableName is used only by the Case Else branch below, to pick the table in
                ' which a plain field such as BirthWeight or GenderCodeID is compared.
                Dim sTableName As String = ""
                Select Case GenericADO.DbStr(drParmsForRule.Item("MyField"))
                    Case "BirthWeight", "GestationalAgeWeeks"
                        sTableName = "InfantLiveBirths"
                    Case "Weight", "HospitalIDTRansferedFrom"
                        sTableName = "InfantAdmits"
                    Case "GenderCodeID"
                        sTableName = "Infants"
                End Select

                Select Case GenericADO.DbStr(drParmsForRule.Item("MyField"))
                    Case "HospitalIDTransferedFrom"
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("Value1")))
                            ' A Value1 of any or none turns the test into a presence check on the
                            ' transfer hospital, whatever the operator. Any other Value1 is
                            ' treated as a hospital ID or, with in, as a list.
                            Case "any"
                                sWhereClause = "Select patientid from InfantAdmits where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                    " and HospitalIDTransferedFrom is not null   and AdmitDate + AdmitTime = " & GenericADO.SQLDateTime(EventDateTime, True)
                            Case "none"
                                sWhereClause = "Select patientid from InfantAdmits where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                    " and HospitalIDTransferedFrom is null   and AdmitDate + AdmitTime = " & GenericADO.SQLDateTime(EventDateTime, True)
                            Case Else
                                Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                                    Case "in"
                                        ' With in, Value1 is appended unquoted, so it must already
                                        ' hold a parenthesised, quoted list such as ('H1','H2').
                                        sWhereClause = "Select patientid from InfantAdmits where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                    " and HospitalIDTransferedFrom in " & GenericADO.DbStr(drParmsForRule.Item("Value1")) & " and AdmitDate + AdmitTime = " & GenericADO.SQLDateTime(EventDateTime, True)
                                    Case Else 'whether the operator is = or <> the test is the same.  Either the value is one of the hospitals the infant was transfered from or it is not
                                        sWhereClause = "Select patientid from InfantAdmits where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                    " and HospitalIDTransferedFrom = " & GenericADO.SQLStr(drParmsForRule.Item("Value1")) & " and AdmitDate + AdmitTime = " & GenericADO.SQLDateTime(EventDateTime, True)
                                End Select
                        End Select
                    ' Admit gestational age is measured in days (weeks times 7, plus extra days,
                    ' plus days from birth to admitdate) and compared with Value1 and Value2 in
                    ' weeks times 7. The product is appended directly rather than through SQLDbl.
                    ' No admit time filter applies, so any admission of this infant can satisfy
                    ' it.
                    Case "AdmitGestationalAge"
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                            Case "range"
                                sWhereClause = "select infantadmits.patientid from infantadmits left join infantlivebirths" &
                                                " on infantadmits.orgid = infantlivebirths.orgid and infantadmits.patientid = infantlivebirths.patientid " &
                                                " where infantadmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                " and infantadmits.PatientID = " & RuleInfant.PatientID &
                                                " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,admitdate) >= " & GenericADO.DbDec(drParmsForRule.Item("Value1")) * 7 &
                                                " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,admitdate) <= " & GenericADO.DbDec(drParmsForRule.Item("Value2")) * 7
                            Case Else
                                sWhereClause = "select infantadmits.patientid from infantadmits left join infantlivebirths" &
                                                " on infantadmits.orgid = infantlivebirths.orgid and infantadmits.patientid = infantlivebirths.patientid " &
                                                " where infantadmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                " and infantadmits.PatientID = " & RuleInfant.PatientID &
                                                " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,admitdate) " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.DbDec(drParmsForRule.Item("Value1")) * 7
                        End Select
                    ' Admit day of life counts the birth day as 1 and uses the absolute day
                    ' difference. An infant admitted on the day of birth is on day 1, and one
                    ' admitted two days later is on day 3. Value1 and Value2 pass through SQLStr
                    ' here.
                    Case "AdmitDayOfLife"
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                            Case "range"
                                sWhereClause = "Select infantadmits.patientid from infantadmits left join infantlivebirths " &
                                                        "On infantadmits.orgid = infantlivebirths.orgid And infantadmits.patientid = infantlivebirths.patientid " &
                                                        " where infantadmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                        " And infantadmits.PatientID = " & RuleInfant.PatientID &
                                                        " And abs(datediff(day,admitdate, birthdate))+1 >= " & GenericADO.SQLStr(drParmsForRule.Item("Value1")) &
                                                        " and abs(datediff(day,admitdate, birthdate))+1 <= " & GenericADO.SQLStr(drParmsForRule.Item("Value2"))
                            Case Else
                                sWhereClause = "select infantadmits.patientid from infantadmits left join infantlivebirths" &
                                                        " on infantadmits.orgid = infantlivebirths.orgid and infantadmits.patientid = infantlivebirths.patientid " &
                                                        " where infantadmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                        " and infantadmits.PatientID = " & RuleInfant.PatientID &
                                                        " and abs(datediff(day,admitdate, birthdate))+1 " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLStr(drParmsForRule.Item("Value1"))
                        End Select
                    ' A pediatrician value of unk counts as no pediatrician: any requires a
                    ' non-null value other than unk, and none accepts null or unk.
                    Case "DoctorIDPediatrician"
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("Value1")))
                            Case "any"
                                sWhereClause = "Select patientid from InfantAdmits where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                        " and DoctorIDPediatrician is not null and DoctorIDPediatrician <> 'unk'  and AdmitDate + AdmitTime = " & GenericADO.SQLDateTime(EventDateTime, True)
                            Case "none"
                                sWhereClause = "Select patientid from InfantAdmits where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                        " and (DoctorIDPediatrician is null or DoctorIDPediatrician = 'unk')  and AdmitDate + AdmitTime = " & GenericADO.SQLDateTime(EventDateTime, True)
                        End Select
                    Case Else
                        ' Only the InfantAdmits branch adds the admission time filter. Infants and
                        ' InfantLiveBirths rows are matched by org and patient alone, so they test
                        ' the infant's stored values as they are now.
                        If sTableName = "Infants" Then
                            Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                                Case "range"
                                    'nothing to do
                                Case "in"
                                    sWhereClause = "Select patientid from Infants where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " in " & GenericADO.DbStr(drParmsForRule.Item("Value1"))
                                Case Else
                                    sWhereClause = "Select patientid from Infants where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLStr(drParmsForRule.Item("Value1"))
                            End Select
                        ElseIf sTableName = "InfantLiveBirths" Then
                            Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                                Case "range"
                                    sWhereClause = "Select patientid from InfantLiveBirths where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " >= " & GenericADO.SQLDbl(drParmsForRule.Item("Value1")) &
                                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " <= " & GenericADO.SQLDbl(drParmsForRule.Item("Value2"))
                                Case "in"
                                    'nothing to do
                                Case Else
                                    ' Value1 is appended unquoted in this branch, so a numeric
                                    ' field such as BirthWeight is compared as a number.
                                    sWhereClause = "Select patientid from InfantLiveBirths where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.DbStr(drParmsForRule.Item("Value1"))
                            End Select
                        ElseIf sTableName = "InfantAdmits" Then
                            Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                                Case "range"
                                    sWhereClause = "Select patientid from InfantAdmits where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                    " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " >= " & GenericADO.SQLDbl(drParmsForRule.Item("Value1")) &
                                                    " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " <= " & GenericADO.SQLDbl(drParmsForRule.Item("Value2")) &
                                                    " and AdmitDate + AdmitTime = " & GenericADO.SQLDateTime(EventDateTime, True)
                                Case "in"
                                    'nothing to do
                                Case Else
                                    sWhereClause = "Select patientid from InfantAdmits where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                    " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLStr(drParmsForRule.Item("Value1")) &
                                                    " and AdmitDate + AdmitTime = " & GenericADO.SQLDateTime(EventDateTime, True)
                            End Select
                        End If
                End Select


                ICLADO.CreateAndFillDt(sWhereClause, dtTest, CurrentTransaction)
                If dtTest.Rows.Count > 0 Then
                    AllTestsOK = True
                Else
                    AllTestsOK = False
                End If
                If sPostOperator = "one" Then
                    If AllTestsOK = True Then
                        Exit For
                    End If
                Else
                    If AllTestsOK = False Then
                        EventFailed = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        If AllTestsOK = False Then
            EventFailed = True
        End If
    End Sub

    ''' <summary>
    ''' Tests a demogchg trigger slot by checking the infant's stored Infants and InfantLiveBirths
    ''' values as they are now; no time or record key is used. Only BirthWeight, GestationalAgeWeeks
    ''' and GenderCodeID map to a table. Mode and loop handling match ProcessWeightParms.
    ''' </summary>
    Private Sub ProcessDemographicsChangeParms(ByVal dtParmsForRule As DataTable)
        Dim sWhereClause As String = ""

        Dim sPostOperator As String
        If dtParmsForRule.Rows.Count = 1 Then
            sPostOperator = "one"
        Else
            If dtParmsForRule.Select("MyField = 'OR'").Count > 0 Then
                sPostOperator = "one"
            Else
                sPostOperator = "all"
            End If
        End If

        Dim AllTestsOK As Boolean = False
        Dim dtTest As DataTable = Nothing
        For Each drParmsForRule As DataRow In dtParmsForRule.Rows
            If LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "and" Or LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "or" Then
                'do nothing
            Else
                Dim sTableName As String = ""
                Select Case GenericADO.DbStr(drParmsForRule.Item("MyField"))
                    Case "BirthWeight", "GestationalAgeWeeks"
                        sTableName = "InfantLiveBirths"
                    Case "GenderCodeID"
                        sTableName = "Infants"
                End Select

                Select Case GenericADO.DbStr(drParmsForRule.Item("MyField"))
                    Case "CombinedDateOfBirth"

                    Case Else
                        If sTableName = "Infants" Then
                            Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                                Case "range"
                                    'nothing to do
                                Case "in"
                                    sWhereClause = "Select patientid from Infants where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " in " & GenericADO.DbStr(drParmsForRule.Item("Value1"))
                                Case Else
                                    sWhereClause = "Select patientid from Infants where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLStr(drParmsForRule.Item("Value1"))
                            End Select
                        ElseIf sTableName = "InfantLiveBirths" Then
                            Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                                Case "range"
                                    sWhereClause = "Select patientid from InfantLiveBirths where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " >= " & GenericADO.SQLDbl(drParmsForRule.Item("Value1")) &
                                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " <= " & GenericADO.SQLDbl(drParmsForRule.Item("Value2"))
                                Case "in"
                                    'nothing to do
                                Case Else
                                    sWhereClause = "Select patientid from InfantLiveBirths where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLStr(drParmsForRule.Item("Value1"))
                            End Select
                        End If
                End Select


                ICLADO.CreateAndFillDt(sWhereClause, dtTest, CurrentTransaction)
                If dtTest.Rows.Count > 0 Then
                    AllTestsOK = True
                Else
                    AllTestsOK = False
                End If
                If sPostOperator = "one" Then
                    If AllTestsOK = True Then
                        Exit For
                    End If
                Else
                    If AllTestsOK = False Then
                        EventFailed = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        If AllTestsOK = False Then
            EventFailed = True
        End If
    End Sub
    ''' <summary>
    ''' Tests an env trigger slot. The NrsVitals1 entry with revised = 0 recorded at the event time
    ''' is joined through NrsTempEnvs to NursingFlowSheetCodes, and the condition passes when one of
    ''' its environment codes meets the operator. Value1 is appended unquoted in all three branches,
    ''' so it holds a numeric code or a parenthesised list. Mode and loop handling match
    ''' ProcessWeightParms.
    ''' </summary>
    Private Sub ProcessEnvParms(ByVal dtParmsForRule As DataTable)
        Dim sWhereClause As String = ""

        Dim sPostOperator As String
        If dtParmsForRule.Rows.Count = 1 Then
            sPostOperator = "one"
        Else
            If dtParmsForRule.Select("MyField = 'OR'").Count > 0 Then
                sPostOperator = "one"
            Else
                sPostOperator = "all"
            End If
        End If

        Dim AllTestsOK As Boolean = False
        Dim dtTest As DataTable = Nothing
        For Each drParmsForRule As DataRow In dtParmsForRule.Rows
            If LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "and" Or LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "or" Then
                'do nothing
            Else
                Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                    Case "="
                        sWhereClause = "Select Code from NrsVitals1 left join NrsTempEnvs on NrsVitals1.NrsVitals1ID = NrsTempEnvs.NrsVitalsID left join NursingFlowSheetCodes on NursingFlowSheetCodes.NursingFlowSheetCodeID = NrsTempEnvs.TempEnvCodeID   " &
                                " where NrsVitals1.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and NrsVitals1.PatientID = " & RuleInfant.PatientID &
                                " and NrsVitals1.revised = 0  and datadate + datatime = " & GenericADO.SQLDateTime(EventDateTime, True) &
                                " and NursingFlowSheetCodeID = " & GenericADO.DbStr(drParmsForRule.Item("Value1"))
                    Case "in"
                        sWhereClause = "Select Code from NrsVitals1 left join NrsTempEnvs on NrsVitals1.NrsVitals1ID = NrsTempEnvs.NrsVitalsID left join NursingFlowSheetCodes on NursingFlowSheetCodes.NursingFlowSheetCodeID = NrsTempEnvs.TempEnvCodeID   " &
                                " where NrsVitals1.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and NrsVitals1.PatientID = " & RuleInfant.PatientID &
                                " and NrsVitals1.revised = 0  and datadate + datatime = " & GenericADO.SQLDateTime(EventDateTime, True) &
                                " and NursingFlowSheetCodeID in " & GenericADO.DbStr(drParmsForRule.Item("Value1"))
                    Case Else
                        sWhereClause = "Select Code from NrsVitals1 left join NrsTempEnvs on NrsVitals1.NrsVitals1ID = NrsTempEnvs.NrsVitalsID left join NursingFlowSheetCodes on NursingFlowSheetCodes.NursingFlowSheetCodeID = NrsTempEnvs.TempEnvCodeID   " &
                                " where NrsVitals1.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and NrsVitals1.PatientID = " & RuleInfant.PatientID &
                                " and NrsVitals1.revised = 0  and datadate + datatime = " & GenericADO.SQLDateTime(EventDateTime, True) &
                                " and NursingFlowSheetCodeID " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.DbStr(drParmsForRule.Item("Value1"))
                End Select

                ICLADO.CreateAndFillDt(sWhereClause, dtTest, CurrentTransaction)
                If dtTest.Rows.Count > 0 Then
                    AllTestsOK = True
                Else
                    AllTestsOK = False
                End If
                If sPostOperator = "one" Then
                    If AllTestsOK = True Then
                        Exit For
                    End If
                Else
                    If AllTestsOK = False Then
                        EventFailed = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        If AllTestsOK = False Then
            EventFailed = True
        End If
    End Sub

    ''' <summary>
    ''' Tests a general trigger slot raised by a task. Every query here requires the task's TaskID
    ''' to equal PrimaryKeyValue and its datadate + datatime to equal EventDateTime, so only the
    ''' task that raised the event is checked. MyField carries the task code with a suffix that
    ''' picks the kind of test. Mode and loop handling match ProcessWeightParms.
    ''' </summary>
    Private Sub ProcessGeneralParms(ByVal dtParmsForRule As DataTable)
        Dim sWhereClause As String = ""

        Dim sPostOperator As String
        If dtParmsForRule.Rows.Count = 1 Then
            sPostOperator = "one"
        Else
            If dtParmsForRule.Select("MyField = 'OR'").Count > 0 Then
                sPostOperator = "one"
            Else
                sPostOperator = "all"
            End If
        End If

        Dim AllTestsOK As Boolean = False
        Dim dtTest As DataTable = Nothing
        For Each drParmsForRule As DataRow In dtParmsForRule.Rows
            If LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "and" Or LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "or" Then
                'do nothing
            Else
                ' A MyField ending in TaskResult tests the task's recorded result. The task code
                ' is MyField minus its last 11 characters, the length of .TaskResult, so
                ' X.TaskResult gives X. Only tasks with CheckState Ch qualify.
                If Right(GenericADO.DbStr(drParmsForRule.Item("MyField")), 10) = "TaskResult" Then
                    Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                        Case "in"
                            sWhereClause = "select tasks.taskid,tasks.taskcodeid,taskresults.TaskResultCodeID from tasks left join taskresults on tasks.orgid=taskresults.orgid and tasks.taskid = taskresults.taskid where " &
                                " tasks.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and " &
                                "PatientID = " & RuleInfant.PatientID &
                                " and TaskCodeID = " & GenericADO.SQLStr(Left(GenericADO.DbStr(drParmsForRule.Item("MyField")), Len(GenericADO.DbStr(drParmsForRule.Item("MyField"))) - 11)) &
                                " and taskresultcodeid in " & GenericADO.DbStr(drParmsForRule.Item("Value1")) &
                                " and CheckState = 'Ch' and datadate + datatime = " & GenericADO.SQLDateTime(EventDateTime, True) &
                                " and Tasks.TaskID = " & PrimaryKeyValue
                        Case Else
                            sWhereClause = "select tasks.taskid,tasks.taskcodeid,taskresults.TaskResultCodeID from tasks left join taskresults on tasks.orgid=taskresults.orgid and tasks.taskid = taskresults.taskid where " &
                                " tasks.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and " &
                                "PatientID = " & RuleInfant.PatientID &
                                " and TaskCodeID = " & GenericADO.SQLStr(Left(GenericADO.DbStr(drParmsForRule.Item("MyField")), Len(GenericADO.DbStr(drParmsForRule.Item("MyField"))) - 11)) &
                                " and taskresultcodeid " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.SQLStr(drParmsForRule.Item("Value1")) &
                                " and CheckState = 'Ch' and datadate + datatime = " & GenericADO.SQLDateTime(EventDateTime, True) &
                                " and Tasks.TaskID = " & PrimaryKeyValue
                    End Select
                Else
                    Dim sTask As String
                    ' Otherwise a .Complete suffix is removed by cutting the last 9 characters,
                    ' its length, so X.Complete gives X. A MyField without that suffix is used
                    ' whole as the task code.
                    If InStr(1, GenericADO.DbStr(drParmsForRule.Item("MyField")), ".Complete") > 0 Then
                        sTask = Left(GenericADO.DbStr(drParmsForRule.Item("MyField")), Len(GenericADO.DbStr(drParmsForRule.Item("MyField"))) - 9)
                    Else
                        sTask = GenericADO.DbStr(drParmsForRule.Item("MyField"))
                    End If
                    Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                        ' The complete operator passes when this task row exists for the task code
                        ' at the event time. sTask is wrapped in quotes directly rather than
                        ' passed through SQLStr.
                        Case "complete"
                            sWhereClause = "Select patientid from tasks where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                                " and TaskCodeID = '" & sTask & "'  and datadate + datatime = " & GenericADO.SQLDateTime(EventDateTime, True) &
                                " and Tasks.TaskID = " & PrimaryKeyValue
                        Case "in"

                    End Select
                End If


                ICLADO.CreateAndFillDt(sWhereClause, dtTest, CurrentTransaction)
                If dtTest.Rows.Count > 0 Then
                    AllTestsOK = True
                Else
                    AllTestsOK = False
                End If
                If sPostOperator = "one" Then
                    If AllTestsOK = True Then
                        Exit For
                    End If
                Else
                    If AllTestsOK = False Then
                        EventFailed = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        If AllTestsOK = False Then
            EventFailed = True
        End If
    End Sub


    ''' <summary>
    ''' Tests a diag trigger slot against the problem that raised the event, identified by
    ''' InfantProblemID = PrimaryKeyValue. onsetdol and onsetga measure the infant's age on the
    ''' problem's dateidentified, with the same day-of-life and days-of-gestation arithmetic as
    ''' ProcessAgeParms. Any other MyField is compared as an infantproblems column. Mode and loop
    ''' handling match ProcessWeightParms.
    ''' </summary>
    Private Sub ProcessDiagParms(ByVal dtParmsForRule As DataTable)
        Dim sWhereClause As String = ""

        Dim sPostOperator As String
        If dtParmsForRule.Rows.Count = 1 Then
            sPostOperator = "one"
        Else
            If dtParmsForRule.Select("MyField = 'OR'").Count > 0 Then
                sPostOperator = "one"
            Else
                sPostOperator = "all"
            End If
        End If

        Dim AllTestsOK As Boolean = False
        Dim dtTest As DataTable = Nothing
        For Each drParmsForRule As DataRow In dtParmsForRule.Rows
            If LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "and" Or LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "or" Then
                'do nothing
            Else
                Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyField")))
                    Case "onsetdol"
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                            Case "range"
                                ' A problem identified on the birth day gives day 1. Value1 and
                                ' Value2 go through SQLStr in the day branches, while the
                                ' gestational branches use SQLDbl on the week value times 7.
                                sWhereClause = "select infantproblems.patientid from infantproblems left join infantlivebirths" &
                                                " on infantproblems.orgid = infantlivebirths.orgid and infantproblems.patientid = infantlivebirths.patientid " &
                                                " where infantproblems.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                " and infantproblems.PatientID = " & RuleInfant.PatientID &
                                                " and cast(dateidentified - birthdate as integer) + 1 >= " & GenericADO.SQLStr(drParmsForRule.Item("Value1")) &
                                                " and cast(dateidentified - birthdate as integer) + 1 <= " & GenericADO.SQLStr(drParmsForRule.Item("Value2")) &
                                                " and InfantProblemID = " & PrimaryKeyValue
                            Case Else
                                sWhereClause = "select infantproblems.patientid from infantproblems left join infantlivebirths" &
                                                " on infantproblems.orgid = infantlivebirths.orgid and infantproblems.patientid = infantlivebirths.patientid " &
                                                " where infantproblems.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                " and infantproblems.PatientID = " & RuleInfant.PatientID &
                                                " and cast(dateidentified - birthdate as integer) + 1 " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLStr(drParmsForRule.Item("Value1")) &
                                                " and InfantProblemID = " & PrimaryKeyValue
                        End Select
                    Case "onsetga"
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                            Case "range"
                                sWhereClause = "select infantproblems.patientid from infantproblems left join infantlivebirths" &
                                                " on infantproblems.orgid = infantlivebirths.orgid and infantproblems.patientid = infantlivebirths.patientid " &
                                                " where infantproblems.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                " and infantproblems.PatientID = " & RuleInfant.PatientID &
                                                " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,dateidentified) >= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1")) * 7) &
                                                " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,dateidentified) <= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value2")) * 7) &
                                                " and InfantProblemID = " & PrimaryKeyValue
                            Case Else
                                sWhereClause = "select infantproblems.patientid from infantproblems left join infantlivebirths" &
                                                " on infantproblems.orgid = infantlivebirths.orgid and infantproblems.patientid = infantlivebirths.patientid " &
                                                " where infantproblems.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                " and infantproblems.PatientID = " & RuleInfant.PatientID &
                                                " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,dateidentified) " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1")) * 7) &
                                                " and InfantProblemID = " & PrimaryKeyValue
                        End Select
                    Case Else
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                            Case "range"
                                sWhereClause = "Select patientid from infantproblems where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " >= " & GenericADO.SQLStr(drParmsForRule.Item("Value1")) &
                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " <= " & GenericADO.SQLStr(drParmsForRule.Item("Value2")) &
                                        " and InfantProblemID = " & PrimaryKeyValue
                            Case "in"
                                sWhereClause = "Select patientid from infantproblems where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " in " & GenericADO.DbStr(drParmsForRule.Item("Value1")) &
                                        " and InfantProblemID = " & PrimaryKeyValue
                            Case Else
                                sWhereClause = "Select patientid from infantproblems where  OrgID =" & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLStr(drParmsForRule.Item("Value1")) &
                                        " and InfantProblemID = " & PrimaryKeyValue
                        End Select
                End Select
                ICLADO.CreateAndFillDt(sWhereClause, dtTest, CurrentTransaction)
                If dtTest.Rows.Count > 0 Then
                    AllTestsOK = True
                Else
                    AllTestsOK = False
                End If
                If sPostOperator = "one" Then
                    If AllTestsOK = True Then
                        Exit For
                    End If
                Else
                    If AllTestsOK = False Then
                        EventFailed = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        If AllTestsOK = False Then
            EventFailed = True
        End If
    End Sub


    ''' <summary>
    ''' Tests a discharge trigger slot against the InfantDischarges row whose DischargeDate +
    ''' DischargeTime equals EventDateTime. MyField names the discharge column. With in, Value1 is a
    ''' parenthesised list appended unquoted; otherwise it follows the operator through SQLStr. Mode
    ''' and loop handling match ProcessWeightParms.
    ''' </summary>
    Private Sub ProcessDischargeParms(ByVal dtParmsForRule As DataTable)
        Dim sWhereClause As String = ""

        Dim sPostOperator As String
        If dtParmsForRule.Rows.Count = 1 Then
            sPostOperator = "one"
        Else
            If dtParmsForRule.Select("MyField = 'OR'").Count > 0 Then
                sPostOperator = "one"
            Else
                sPostOperator = "all"
            End If
        End If

        Dim AllTestsOK As Boolean = False
        Dim dtTest As DataTable = Nothing
        For Each drParmsForRule As DataRow In dtParmsForRule.Rows
            If LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "and" Or LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "or" Then
                'do nothing
            Else
                Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                    Case "in"
                        sWhereClause = "Select PatientID from InfantDischarges where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " in " & GenericADO.DbStr(drParmsForRule.Item("Value1")) &
                                        " and DischargeDate + DischargeTime = " & GenericADO.SQLDateTime(EventDateTime, True)

                    Case Else
                        sWhereClause = "Select PatientID from InfantDischarges where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                        " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLStr(drParmsForRule.Item("Value1")) &
                                        " and DischargeDate + DischargeTime = " & GenericADO.SQLDateTime(EventDateTime, True)
                End Select

                ICLADO.CreateAndFillDt(sWhereClause, dtTest, CurrentTransaction)
                If dtTest.Rows.Count > 0 Then
                    AllTestsOK = True
                Else
                    AllTestsOK = False
                End If
                If sPostOperator = "one" Then
                    If AllTestsOK = True Then
                        Exit For
                    End If
                Else
                    If AllTestsOK = False Then
                        EventFailed = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        If AllTestsOK = False Then
            EventFailed = True
        End If
    End Sub

    ''' <summary>
    ''' Tests a medorder trigger slot against the medication row with medicationgivenid =
    ''' PrimaryKeyValue. orderdol and orderga measure the infant's age on ordereddate joined to the
    ''' birth record. Other fields are compared as ListInfantMedicationsOrdered columns. Mode and
    ''' loop handling match ProcessWeightParms.
    ''' </summary>
    Private Sub ProcessMedParms(ByVal dtParmsForRule As DataTable)
        Dim sWhereClause As String = ""

        Dim sPostOperator As String
        If dtParmsForRule.Rows.Count = 1 Then
            sPostOperator = "one"
        Else
            If dtParmsForRule.Select("MyField = 'OR'").Count > 0 Then
                sPostOperator = "one"
            Else
                sPostOperator = "all"
            End If
        End If

        Dim AllTestsOK As Boolean = False
        Dim dtTest As DataTable = Nothing
        For Each drParmsForRule As DataRow In dtParmsForRule.Rows
            If LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "and" Or LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "or" Then
                'do nothing
            Else
                Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyField")))
                    Case "orderdol"
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                            Case "range"
                                ' Day of life at the order date, with the birth day as 1. For
                                ' example, an order placed five days after birth is on day 6.
                                sWhereClause = "select infantmedications.patientid from infantmedications left join infantlivebirths" &
                                                " on infantmedications.orgid = infantlivebirths.orgid and infantmedications.patientid = infantlivebirths.patientid " &
                                                " where infantmedications.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                " and infantmedications.PatientID = " & RuleInfant.PatientID &
                                                " and cast(ordereddate - birthdate as integer) + 1 >= " & GenericADO.SQLDbl(drParmsForRule.Item("Value1")) &
                                                " and cast(ordereddate - birthdate as integer) + 1 <= " & GenericADO.SQLDbl(drParmsForRule.Item("Value2")) &
                                                " and medicationgivenid = " & PrimaryKeyValue
                            Case Else
                                sWhereClause = "select infantmedications.patientid from infantmedications left join infantlivebirths " &
                                                "on infantmedications.orgid = infantlivebirths.orgid and infantmedications.patientid = infantlivebirths.patientid " &
                                                " where infantmedications.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                " and infantmedications.PatientID = " & RuleInfant.PatientID &
                                                " and cast(ordereddate - birthdate as integer) + 1 " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.SQLDbl(drParmsForRule.Item("Value1")) &
                                                " and medicationgivenid = " & PrimaryKeyValue
                        End Select
                    Case "orderga"
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                            Case "range"
                                ' Gestational age at the order date in days, compared with Value1
                                ' and Value2 in weeks times 7, so a 34-week bound becomes 238.
                                sWhereClause = "select infantmedications.patientid from infantmedications left join infantlivebirths" &
                                                " on infantmedications.orgid = infantlivebirths.orgid and infantmedications.patientid = infantlivebirths.patientid " &
                                                    " where infantmedications.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                    " and infantmedications.PatientID = " & RuleInfant.PatientID &
                                                    " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,ordereddate) >= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1")) * 7) &
                                                    " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,ordereddate) <= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value2")) * 7) &
                                                    " and medicationgivenid = " & PrimaryKeyValue
                            Case Else
                                sWhereClause = "select infantmedications.patientid from infantmedications left join infantlivebirths" &
                                                " on infantmedications.orgid = infantlivebirths.orgid and infantmedications.patientid = infantlivebirths.patientid " &
                                                " where infantmedications.OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                                " and infantmedications.PatientID = " & RuleInfant.PatientID &
                                                " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,ordereddate)  " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1")) * 7) &
                                                "  and medicationgivenid = " & PrimaryKeyValue
                        End Select
                    Case Else
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                            Case "range"
                            'apply range to the dol or the ga driven test above
                            Case "in"
                                sWhereClause = "Select patientid from ListInfantMedicationsOrdered where  OrgID = '" & RuleOrgID & "' and PatientID = " & RuleInfant.PatientID &
                                                " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " in " & GenericADO.DbStr(drParmsForRule.Item("Value1")) &
                                                " and medicationgivenid = " & PrimaryKeyValue
                            Case Else
                                sWhereClause = "Select patientid from ListInfantMedicationsOrdered where  OrgID = '" & RuleOrgID & "' and PatientID = " & RuleInfant.PatientID &
                                    " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.SQLStr(drParmsForRule.Item("Value1")) &
                                    " and medicationgivenid = " & PrimaryKeyValue
                        End Select
                End Select

                ICLADO.CreateAndFillDt(sWhereClause, dtTest, CurrentTransaction)
                If dtTest.Rows.Count > 0 Then
                    AllTestsOK = True
                Else
                    AllTestsOK = False
                End If
                If sPostOperator = "one" Then
                    If AllTestsOK = True Then
                        Exit For
                    End If
                Else
                    If AllTestsOK = False Then
                        EventFailed = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        If AllTestsOK = False Then
            EventFailed = True
        End If
    End Sub

    ''' <summary>
    ''' Tests a momrisk trigger slot against the InfMaternalRisks row whose InfMaternalRiskID equals
    ''' PrimaryKeyValue. The query filters on org and that key only, not on PatientID, so the risk
    ''' row identified by the caller decides the result. OrgID is selected only so that there is a
    ''' row to count.
    ''' </summary>
    Private Sub ProcessMomRiskParms(ByVal dtParmsForRule As DataTable)
        Dim sWhereClause As String = ""

        Dim sPostOperator As String
        If dtParmsForRule.Rows.Count = 1 Then
            sPostOperator = "one"
        Else
            If dtParmsForRule.Select("MyField = 'OR'").Count > 0 Then
                sPostOperator = "one"
            Else
                sPostOperator = "all"
            End If
        End If

        Dim AllTestsOK As Boolean = False
        Dim dtTest As DataTable = Nothing
        For Each drParmsForRule As DataRow In dtParmsForRule.Rows
            If LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "and" Or LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "or" Then
                'do nothing
            Else
                Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                    Case "in"
                        sWhereClause = "Select OrgID from InfMaternalRisks where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and " &
                                        GenericADO.DbStr(drParmsForRule.Item("MyField")) & " in " & GenericADO.DbStr(drParmsForRule.Item("Value1")) &
                                        " and (InfMaternalRiskID = " & PrimaryKeyValue & ")"
                    Case "range"
                        'nothing to do
                    Case Else
                        sWhereClause = "Select OrgID from InfMaternalRisks where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and " &
                                        GenericADO.DbStr(drParmsForRule.Item("MyField")) & " " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLStr(drParmsForRule.Item("Value1")) &
                                        " and (InfMaternalRiskID = " & PrimaryKeyValue & ")"
                End Select

                ICLADO.CreateAndFillDt(sWhereClause, dtTest, CurrentTransaction)
                If dtTest.Rows.Count > 0 Then
                    AllTestsOK = True
                Else
                    AllTestsOK = False
                End If
                If sPostOperator = "one" Then
                    If AllTestsOK = True Then
                        Exit For
                    End If
                Else
                    If AllTestsOK = False Then
                        EventFailed = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        If AllTestsOK = False Then
            EventFailed = True
        End If
    End Sub

    ''' <summary>
    ''' Tests an o2 trigger slot. Unlike the other category routines it builds no SQL itself: each
    ''' condition row calls ProcessRuleParmsCurrentO2Mode, which reads the O2 therapy run active at
    ''' EventDateTime. deliverymode checks the mode in effect just before the event, and newmode
    ''' checks the mode at the event.
    ''' </summary>
    Private Sub ProcessO2Parms(ByVal dtParmsForRule As DataTable)
        Dim sPostOperator As String
        If dtParmsForRule.Rows.Count = 1 Then
            sPostOperator = "one"
        Else
            If dtParmsForRule.Select("MyField = 'OR'").Count > 0 Then
                sPostOperator = "one"
            Else
                sPostOperator = "all"
            End If
        End If

        Dim AllTestsOK As Boolean = False
        For Each drParmsForRule As DataRow In dtParmsForRule.Rows
            If LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "and" Or LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "or" Then
                'do nothing
            Else
                Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyField")))
                    Case "deliverymode"
                        ' Moving EventDateTime back one minute makes the lookup find the run that
                        ' was active before the event, not one that starts at the event time.
                        ' Example: a run starting exactly at the event time fails StartDate +
                        ' StartTime <= event minus one minute, so the previous run, still open
                        ' then, is read. The line after the test restores the field for later rows
                        ' and routines.
                        EventDateTime = DateAdd(DateInterval.Minute, -1, EventDateTime)
                        If ProcessRuleParmsCurrentO2Mode(drParmsForRule) = True Then
                            AllTestsOK = True
                        Else
                            AllTestsOK = False
                        End If
                        EventDateTime = DateAdd(DateInterval.Minute, 1, EventDateTime)
                    ' newmode reads the run active at EventDateTime itself, so a run starting
                    ' exactly at the event is the one tested.
                    Case "newmode"
                        If ProcessRuleParmsCurrentO2Mode(drParmsForRule) = True Then
                            AllTestsOK = True
                        Else
                            AllTestsOK = False
                        End If
                    ' Other MyField values run no test, so AllTestsOK keeps the value left by the
                    ' previous condition row, or False for the first row.
                    Case Else
                End Select
                If sPostOperator = "one" Then
                    If AllTestsOK = True Then
                        Exit For
                    End If
                Else
                    If AllTestsOK = False Then
                        EventFailed = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        If AllTestsOK = False Then
            EventFailed = True
        End If
    End Sub

    ''' <summary>
    ''' Checks the delivery mode of the O2 therapy run active at EventDateTime against one condition
    ''' row. It returns a Boolean and does not touch EventFailed, which lets both ProcessO2Parms and
    ''' ProcessRuleParms use it. The value none stands for no active run.
    ''' </summary>
    Private Function ProcessRuleParmsCurrentO2Mode(ByVal drParmsForRule As DataRow) As Boolean
        Dim dtO2Start As DataTable = Nothing
        ' A run counts as active when it started at or before EventDateTime and either ends after
        ' it or has no end date. If several runs overlap, only the first returned row is compared
        ' below.
        ICLADO.CreateAndFillDt("select DeliveryMode from InfantO2TherapyRuns " &
                                " where OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                " and PatientID = " & RuleInfant.PatientID &
                                " and StartDate + StartTime <= " & GenericADO.SQLDateTime(EventDateTime, True) &
                                " and (EndDate + EndTime > " & GenericADO.SQLDateTime(EventDateTime, True) &
                                " or EndDate is null)", dtO2Start, CurrentTransaction)
        Dim sPostOperator As String
        sPostOperator = LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
        Select Case sPostOperator
            Case "in"
                ' With in, Value1 is a quoted list, and a list containing 'none' passes when no
                ' run is active. Example: ('A','none') passes with no active run and also passes
                ' with a run in mode A.
                If InStr(1, LCase(GenericADO.DbStr(drParmsForRule.Item("Value1"))), "'none'", CompareMethod.Text) > 0 _
                                    AndAlso _
                        dtO2Start.Rows.Count = 0 Then
                    Return True
                ElseIf dtO2Start.Rows.Count = 0 Then
                    Return False
                ElseIf InStr(1, GenericADO.DbStr(drParmsForRule.Item("Value1")), "'" & GenericADO.DbStr(dtO2Start.Rows(0).Item("deliverymode")) & "'", CompareMethod.Text) > 0 Then
                    Return True
                Else
                    Return False
                End If
            Case Else
                ' Any operator other than in is handled as an equality test. none passes only when
                ' no run is active, and any other Value1 passes only when it equals the run's
                ' mode, ignoring case.
                If LCase(GenericADO.DbStr(drParmsForRule.Item("Value1"))) = "none" Then
                    If dtO2Start.Rows.Count = 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    If dtO2Start.Rows.Count = 0 Then
                        Return False
                    Else
                        If LCase(GenericADO.DbStr(drParmsForRule.Item("Value1"))) = LCase(GenericADO.DbStr(dtO2Start.Rows(0).Item("deliverymode"))) Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If
        End Select
    End Function

    ''' <summary>
    ''' Tests a procedure trigger slot against the procedure whose infantprocedureid equals
    ''' PrimaryKeyValue. proceduredol and procedurega measure age on dateended, with the same
    ''' arithmetic as the age tests. Other fields are compared as infantprocedures columns. Mode and
    ''' loop handling match ProcessWeightParms.
    ''' </summary>
    Private Sub ProcessProcedureParms(ByVal dtParmsForRule As DataTable)
        Dim sWhereClause As String = ""

        Dim sPostOperator As String
        If dtParmsForRule.Rows.Count = 1 Then
            sPostOperator = "one"
        Else
            If dtParmsForRule.Select("MyField = 'OR'").Count > 0 Then
                sPostOperator = "one"
            Else
                sPostOperator = "all"
            End If
        End If

        Dim AllTestsOK As Boolean = False
        Dim dtTest As DataTable = Nothing
        For Each drParmsForRule As DataRow In dtParmsForRule.Rows
            If LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "and" Or LCase(GenericADO.DbStr(drParmsForRule.Item("MyField"))) = "or" Then
                'do nothing
            Else
                Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyField")))
                    Case "proceduredol"
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                            Case "range"
                                ' Example: a procedure ending three days after the birth day is on
                                ' day of life 4, so it passes a range of 1 to 7 and fails a range
                                ' of 5 to 7.
                                sWhereClause = "select infantprocedures.patientid from infantprocedures left join infantlivebirths" &
                                                " on infantprocedures.orgid = infantlivebirths.orgid and infantprocedures.patientid = infantlivebirths.patientid " &
                                                " where infantprocedures.OrgID = '" & RuleOrgID & "' and infantprocedures.PatientID = " & RuleInfant.PatientID &
                                                        " and cast(dateended - birthdate as integer) + 1 >= " & GenericADO.SQLStr(drParmsForRule.Item("Value1")) &
                                                        " and cast(dateended - birthdate as integer) + 1 <= " & GenericADO.SQLStr(drParmsForRule.Item("Value2")) &
                                                        " and infantprocedureid = " & PrimaryKeyValue
                            Case Else
                                sWhereClause = "select infantprocedures.patientid from infantprocedures left join infantlivebirths" &
                                                " on infantprocedures.orgid = infantlivebirths.orgid and infantprocedures.patientid = infantlivebirths.patientid " &
                                                " where infantprocedures.OrgID = '" & RuleOrgID & "' and infantprocedures.PatientID = " & RuleInfant.PatientID &
                                                        " and cast(dateended - birthdate as integer) + 1 " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLStr(drParmsForRule.Item("Value1")) &
                                                        " and infantprocedureid = " & PrimaryKeyValue
                        End Select
                    Case "procedurega"
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                            Case "range"
                                sWhereClause = "select infantprocedures.patientid from infantprocedures left join infantlivebirths" &
                                                " on infantprocedures.orgid = infantlivebirths.orgid and infantprocedures.patientid = infantlivebirths.patientid " &
                                                " where infantprocedures.OrgID = '" & RuleOrgID & "' and infantprocedures.PatientID = " & RuleInfant.PatientID &
                                                        " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,dateended) >= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1")) * 7) &
                                                        " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,dateended) <= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value2")) * 7) &
                                                        " and infantprocedureid = " & PrimaryKeyValue
                            Case Else
                                sWhereClause = "select infantprocedures.patientid from infantprocedures left join infantlivebirths" &
                                                " on infantprocedures.orgid = infantlivebirths.orgid and infantprocedures.patientid = infantlivebirths.patientid " &
                                                " where infantprocedures.OrgID = '" & RuleOrgID & "' and infantprocedures.PatientID = " & RuleInfant.PatientID &
                                                        " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,dateended) " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1")) * 7) &
                                                        " and infantprocedureid = " & PrimaryKeyValue
                        End Select
                    Case Else
                        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                            Case "range"
                            'apply range to the dol or the ga driven test above
                            Case "in"
                                sWhereClause = "Select patientid from infantprocedures where  OrgID = '" & RuleOrgID & "' and PatientID = " & RuleInfant.PatientID &
                                                " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " in " & GenericADO.DbStr(drParmsForRule.Item("Value1")) &
                                                " and infantprocedureid = " & PrimaryKeyValue
                            Case Else
                                sWhereClause = "Select patientid from infantprocedures where  OrgID = '" & RuleOrgID & "' and PatientID = " & RuleInfant.PatientID &
                                    " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLStr(drParmsForRule.Item("Value1")) &
                                    " and infantprocedureid = " & PrimaryKeyValue
                        End Select
                End Select

                ICLADO.CreateAndFillDt(sWhereClause, dtTest, CurrentTransaction)
                If dtTest.Rows.Count > 0 Then
                    AllTestsOK = True
                Else
                    AllTestsOK = False
                End If
                If sPostOperator = "one" Then
                    If AllTestsOK = True Then
                        Exit For
                    End If
                Else
                    If AllTestsOK = False Then
                        EventFailed = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        If AllTestsOK = False Then
            EventFailed = True
        End If
    End Sub

    ''' <summary>
    ''' Answers whether a patient resource rule's conditions hold for an infant now. It sets the
    ''' context fields itself and reuses ProcessRuleParms, which reads PatientResourceParmRules
    ''' instead of TaskReminderRuleParameters. It returns True unless a condition failed, so a rule
    ''' with no parameter rows returns True.
    ''' </summary>
    Public Function ProcessPatientResourceParms(ByVal infant As NNMInfant, ByVal PatientResourceRuleID As Long) As Boolean
        ' Cleared first because EventFailed is shared module state that may still hold True from
        ' an earlier evaluation.
        EventFailed = False

        RuleInfant = infant
        ' The org comes from the signed-in user rather than from an argument, so conditions are
        ' checked in the current user's organization.
        RuleOrgID = CurrentUser.OrgID

        ' Current-value tests such as day of life, current gestational age and the 24-hour weight
        ' and environment windows measure from the database server's current time.
        EventDateTime = ICLADO.SQLServerDateTime()

        ProcessRuleParms(True, PatientResourceRuleID)

        Return Not EventFailed
    End Function

    ''' <summary>
    ''' Evaluates a set of current-state conditions and reports failure through EventFailed. With
    ''' isPatientResource False it reads the rule's EventNumber 6 rows from
    ''' TaskReminderRuleParameters; with True it reads PatientResourceParmRules for the given
    ''' resource rule ID. Each condition row goes to a routine, chosen by MyField, that returns True
    ''' or False. The one and all modes work as in ProcessWeightParms.
    ''' </summary>
    Public Sub ProcessRuleParms(ByVal isPatientResource As Boolean, ByVal TaskReminderRuleID As Long)
        Dim sSql As String
        Dim dtParmsForRule1 As DataTable = Nothing
        If isPatientResource = False Then
            sSql = "Select * from TaskReminderRuleParameters  Where orgid = '" & RuleOrgID & "' and TaskReminderRuleID = " & _
                        GenericADO.SQLInt(TaskReminderRuleID) & " and EventNumber = 6 Order by SortOrder"
            ICLADO.CreateAndFillDt(sSql, dtParmsForRule1, CurrentTransaction)
            ' No EventNumber 6 rows means the rule has no shared conditions, so the flag is
            ' cleared and the rule passes.
            If dtParmsForRule1.Rows.Count = 0 Then
                EventFailed = False
                Exit Sub
            End If
        Else
            ' Patient resource parameters are selected by rule ID only, with no org filter and no
            ' SortOrder clause, so their order is whatever the database returns.
            sSql = "Select * from PatientResourceParmRules where PatientResourceRuleID = " & GenericADO.SQLInt(TaskReminderRuleID)
            ICLADO.CreateAndFillDt(sSql, dtParmsForRule1, CurrentTransaction)
            If dtParmsForRule1.Rows.Count = 0 Then
                EventFailed = False
                Exit Sub
            End If
        End If

        Dim sPostOperator As String
        If dtParmsForRule1.Rows.Count = 1 Then
            sPostOperator = "one"
        Else
            ' Same mode rule as the trigger routines: one row, or any OR connector, means the
            ' first passing condition is enough.
            If dtParmsForRule1.Select("MyField = 'OR'").Count > 0 Then
                sPostOperator = "one"
            Else
                sPostOperator = "all"
            End If
        End If

        Dim AllTestsOK As Boolean = False
        For Each drParmsForRule1 As DataRow In dtParmsForRule1.Rows
            If LCase(GenericADO.DbStr(drParmsForRule1.Item("MyField"))) = "and" Or LCase(GenericADO.DbStr(drParmsForRule1.Item("MyField"))) = "or" Then
                'do nothing
            Else
                ' Both sides are lowercased, so MyField BirthWeight or birthweight reaches the
                ' same routine. These routines read current data or measure from EventDateTime;
                ' none of them uses PrimaryKeyValue to pick the record that raised an event.
                Select Case LCase(GenericADO.DbStr(drParmsForRule1.Item("MyField")))
                    Case LCase("birthweight")
                        AllTestsOK = ProcessRuleParmsBirthWeight(drParmsForRule1)
                    Case LCase("admitweight")
                        AllTestsOK = ProcessRuleParmsAdmitWeight(drParmsForRule1)
                    Case LCase("CurrentWeight")
                        AllTestsOK = ProcessRuleParmsCurrentWeight(drParmsForRule1)
                    Case LCase("gestationalageweeks")
                        AllTestsOK = ProcessRuleParmsGestationalAgeWeeks(drParmsForRule1)
                    Case LCase("AdmitGestationalAge")
                        AllTestsOK = ProcessRuleParmsAdmitGestationalAge(drParmsForRule1)
                    Case LCase("CurrentGestationalAge")
                        AllTestsOK = ProcessRuleParmsCurrentGestationalAge(drParmsForRule1)
                    Case LCase("AdmitDayOfLife")
                        AllTestsOK = ProcessRuleParmsAdmitDayOfLife(drParmsForRule1)
                    Case LCase("DayOfLife")
                        AllTestsOK = ProcessRuleParmsDayOfLife(drParmsForRule1)
                    Case LCase("pediatrician")
                        AllTestsOK = ProcessRuleParmsPediatrician(drParmsForRule1)
                    Case LCase("HospitalIDTransferedFrom")
                        AllTestsOK = ProcessRuleParmsHospitalIDTransferedFrom(drParmsForRule1)
                    Case LCase("GenderCodeId")
                        AllTestsOK = ProcessRuleParmsGender(drParmsForRule1)
                    Case LCase("DiagnosisEver")
                        AllTestsOK = ProcessRuleParmsDiagnosis("ever", drParmsForRule1)
                    Case LCase("DiagnosisNow")
                        AllTestsOK = ProcessRuleParmsDiagnosis("now", drParmsForRule1)
                    Case LCase("Procedure")
                        AllTestsOK = ProcessRuleParmsProcedure(drParmsForRule1)
                    Case LCase("Environment")
                        AllTestsOK = ProcessRuleParmsEnvironment(drParmsForRule1)
                    Case LCase("MedicationEver")
                        AllTestsOK = ProcessRuleParmsMedication("ever", drParmsForRule1)
                    Case LCase("MedicationNow")
                        AllTestsOK = ProcessRuleParmsMedication("now", drParmsForRule1)
                    Case LCase("MaternalRiskFactors")
                        AllTestsOK = ProcessRuleParmsMaternalRiskFactors(drParmsForRule1)
                    Case LCase("CurrentO2Mode")
                        AllTestsOK = ProcessRuleParmsCurrentO2Mode(drParmsForRule1)
                    Case LCase("MaxPercentO2GT2hrs")
                        AllTestsOK = ProcessRuleParmsMaxPercentO2GT2hrs(drParmsForRule1)
                    Case LCase("NumHoursConsecutiveO2GT21")
                        AllTestsOK = ProcessRuleParmsNumHoursConsecutiveO2GT21Percent(drParmsForRule1)
                    Case LCase("NumHoursConsecutiveO2")
                        AllTestsOK = ProcessRuleParmsNumHoursConsecutiveRespiratoryTherapy(drParmsForRule1)
                    Case LCase("O2ExceedsValue1ForGT2hours")
                        AllTestsOK = ProcessRuleParmsO2ExceedsVALUE1ForGT2hours(drParmsForRule1)
                    Case Else
                        ' A field containing .Complete or .TaskResult is a task condition. Any
                        ' other field not named above is read as Table.Field and compared in that
                        ' table.
                        If InStr(1, GenericADO.DbStr(drParmsForRule1.Item("MyField")), ".Complete") > 0 Or _
                           InStr(1, GenericADO.DbStr(drParmsForRule1.Item("MyField")), ".TaskResult") > 0 Then
                            AllTestsOK = ProcessRuleParmsGeneralTask(drParmsForRule1, isPatientResource)
                        Else 'It is a custom field
                            AllTestsOK = ProcessRuleParmsCustomField(drParmsForRule1)
                        End If
                End Select
                If sPostOperator = "one" Then
                    If AllTestsOK = True Then
                        Exit For
                    End If
                Else
                    If AllTestsOK = False Then
                        EventFailed = True
                        Exit Sub
                    End If
                End If
            End If
        Next
        If AllTestsOK = False Then
            EventFailed = True
        End If
    End Sub

    ''' <summary>
    ''' Compares the infant's birth weight in InfantLiveBirths. Range is inclusive. Any other
    ''' operator is joined to Value1 without a space, so &gt; and 1500 give BirthWeight &gt;1500.
    ''' Both values go in unquoted, so they must be numbers.
    ''' </summary>
    Private Function ProcessRuleParmsBirthWeight(ByVal drRuleParameters As DataRow) As Boolean
        Dim sSQLQuery As String
        Select Case LCase(GenericADO.DbStr(drRuleParameters.Item("MyOperator")))
            Case "range"
                sSQLQuery = "Select patientid from InfantLiveBirths where  OrgID = '" & RuleOrgID & "' and PatientID = " & RuleInfant.PatientID & _
                            " and BirthWeight >= " & GenericADO.DbStr(drRuleParameters.Item("Value1")) & _
                                " and BirthWeight <= " & GenericADO.DbStr(drRuleParameters.Item("Value2"))
            Case Else
                sSQLQuery = "Select patientid from InfantLiveBirths where  OrgID = '" & RuleOrgID & "' and PatientID = " & RuleInfant.PatientID & _
                            " and BirthWeight " & GenericADO.DbStr(drRuleParameters.Item("MyOperator")) & GenericADO.DbStr(drRuleParameters.Item("Value1"))
        End Select
        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Compares only the whole-week column GestationalAgeWeeks, so extra days are ignored: an
    ''' infant born at 33 weeks 6 days fails a range of 34 to 36.
    ''' </summary>
    Private Function ProcessRuleParmsGestationalAgeWeeks(ByVal drRuleParameters As DataRow) As Boolean
        Dim sSQLQuery As String
        Select Case LCase(GenericADO.DbStr(drRuleParameters.Item("MyOperator")))
            Case "range"
                sSQLQuery = "Select patientid from InfantLiveBirths where  OrgID = '" & RuleOrgID & "' and PatientID = " & RuleInfant.PatientID & _
                            " and GestationalAgeWeeks >= " & GenericADO.DbStr(drRuleParameters.Item("Value1")) & _
                                " and GestationalAgeWeeks <= " & GenericADO.DbStr(drRuleParameters.Item("Value2"))
            Case Else
                sSQLQuery = "Select patientid from InfantLiveBirths where  OrgID = '" & RuleOrgID & "' and PatientID = " & RuleInfant.PatientID & _
                            " and GestationalAgeWeeks " & GenericADO.DbStr(drRuleParameters.Item("MyOperator")) & GenericADO.DbStr(drRuleParameters.Item("Value1"))
        End Select
        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Reads the weight on the infant's active admission, matched by
    ''' RuleInfant.ActiveAdmission.AdmitID, so other admissions of the same infant are ignored.
    ''' </summary>
    Private Function ProcessRuleParmsAdmitWeight(ByVal drRuleParameters As DataRow) As Boolean
        Dim sSQLQuery As String
        Select Case LCase(GenericADO.DbStr(drRuleParameters.Item("MyOperator")))
            Case "range"
                sSQLQuery = "Select patientid from InfantAdmits where  OrgID = '" & RuleOrgID & "' and PatientID = " & RuleInfant.PatientID & _
                                " and Weight >= " & GenericADO.DbStr(drRuleParameters.Item("Value1")) & _
                                " and Weight <= " & GenericADO.DbStr(drRuleParameters.Item("Value2")) & _
                                " and AdmitId = " & RuleInfant.ActiveAdmission.AdmitID
            Case Else
                sSQLQuery = "Select patientid from InfantAdmits where  OrgID = '" & RuleOrgID & "' and PatientID = " & RuleInfant.PatientID & _
                            " and Weight " & GenericADO.DbStr(drRuleParameters.Item("MyOperator")) & GenericADO.DbStr(drRuleParameters.Item("Value1")) & _
                            " and AdmitId = " & RuleInfant.ActiveAdmission.AdmitID
        End Select
        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Checks whether the active admission has a pediatrician, counting unk as none. Value1 must be
    ''' any or none, and the operator is not read.
    ''' </summary>
    Private Function ProcessRuleParmsPediatrician(ByVal drParmsForRule As DataRow) As Boolean
        Dim sSQLQuery As String = ""
        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("Value1")))
            Case "any"
                sSQLQuery = "Select patientid from InfantAdmits where  " & _
                                " InfantAdmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and InfantAdmits.PatientID = " & RuleInfant.PatientID &
                                " and DoctorIDPediatrician is not null and DoctorIDPediatrician <> 'unk'  and infantadmits.AdmitId = " & RuleInfant.ActiveAdmission.AdmitID
            Case "none"
                sSQLQuery = "Select patientid from InfantAdmits where  " & _
                                " InfantAdmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and InfantAdmits.PatientID = " & RuleInfant.PatientID &
                                " and (DoctorIDPediatrician is null or DoctorIDPediatrician = 'unk')  and infantadmits.AdmitId = " & RuleInfant.ActiveAdmission.AdmitID
        End Select
        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If


    End Function

    ''' <summary>
    ''' Checks the transfer hospital on the active admission. any and none test for the presence of
    ''' a value, in takes a parenthesised list, and every other operator is treated as equality with
    ''' Value1.
    ''' </summary>
    Private Function ProcessRuleParmsHospitalIDTransferedFrom(ByVal drParmsForRule As DataRow) As Boolean
        Dim sSQLQuery As String = ""
        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("Value1")))
            Case "any"
                sSQLQuery = "Select patientid from InfantAdmits where  " & _
                                " InfantAdmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and InfantAdmits.PatientID = " & RuleInfant.PatientID &
                                " and HospitalIDTransferedFrom is not null   and infantadmits.AdmitId = " & RuleInfant.ActiveAdmission.AdmitID
            Case "none"
                sSQLQuery = "Select patientid from InfantAdmits where  " & _
                                " InfantAdmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and InfantAdmits.PatientID = " & RuleInfant.PatientID &
                                " and HospitalIDTransferedFrom is null   and infantadmits.AdmitId = " & RuleInfant.ActiveAdmission.AdmitID
            Case Else
                Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                    Case "in"
                        sSQLQuery = "Select patientid from InfantAdmits where " &
                                        " InfantAdmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and InfantAdmits.PatientID = " & RuleInfant.PatientID &
                                        " and HospitalIDTransferedFrom in " & GenericADO.DbStr(drParmsForRule.Item("Value1")) & " and infantadmits.AdmitId = " & RuleInfant.ActiveAdmission.AdmitID
                    Case Else
                        sSQLQuery = "Select patientid from InfantAdmits where " &
                                        " InfantAdmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and InfantAdmits.PatientID = " & RuleInfant.PatientID &
                                        " and HospitalIDTransferedFrom = " & GenericADO.SQLStr(GenericADO.DbStr(drParmsForRule.Item("Value1"))) & " and infantadmits.AdmitId = " & RuleInfant.ActiveAdmission.AdmitID
                End Select
        End Select
        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If


    End Function

    ''' <summary>
    ''' Checks the infant's GenderCodeId in Infants. With in, Value1 is appended unquoted as a list;
    ''' otherwise the operator is followed directly by the quoted value.
    ''' </summary>
    Private Function ProcessRuleParmsGender(ByVal drParmsForRule As DataRow) As Boolean
        Dim sSQLQuery As String = ""
        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
            Case "in"
                sSQLQuery = "Select patientid from Infants where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                " and GenderCodeId in " & GenericADO.DbStr(drParmsForRule.Item("Value1"))
            Case Else
                sSQLQuery = "Select patientid from Infants where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                " and GenderCodeId " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.SQLStr(GenericADO.DbStr(drParmsForRule.Item("Value1")))
        End Select

        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If


    End Function

    ''' <summary>
    ''' Gestational age on the admit date of the active admission, in days, compared with Value1 and
    ''' Value2 in weeks times 7. Example: 31 weeks at birth with 0 extra days, admitted 7 days after
    ''' birth, gives 217 + 7 = 224, which meets a 32-week minimum of 224 exactly.
    ''' </summary>
    Private Function ProcessRuleParmsAdmitGestationalAge(ByVal drParmsForRule As DataRow) As Boolean
        Dim sSQLQuery As String
        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
            Case "range"
                sSQLQuery = "select infantadmits.patientid from InfantAdmits left join infantlivebirths" &
                                " on infantadmits.orgid = infantlivebirths.orgid and infantadmits.patientid = infantlivebirths.patientid " &
                                " where InfantAdmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and InfantAdmits.PatientID = " & RuleInfant.PatientID &
                                " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,admitdate) >= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1")) * 7) &
                                " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,admitdate) <= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value2")) * 7) &
                                " and infantadmits.AdmitId = " & RuleInfant.ActiveAdmission.AdmitID
            Case Else
                sSQLQuery = "select infantadmits.patientid from InfantAdmits left join infantlivebirths" &
                                " on infantadmits.orgid = infantlivebirths.orgid and infantadmits.patientid = infantlivebirths.patientid " &
                                " where InfantAdmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and InfantAdmits.PatientID = " & RuleInfant.PatientID &
                                " and (gestationalageweeks * 7) + gestationalagedaysadd + datediff(d,birthdate,admitdate) " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1")) * 7) &
                                " and infantadmits.AdmitId = " & RuleInfant.ActiveAdmission.AdmitID
        End Select
        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Day of life on the admit date of the active admission, with the birth day as 1. The absolute
    ''' difference is used, so the order of the two dates in datediff does not make the result
    ''' negative.
    ''' </summary>
    Private Function ProcessRuleParmsAdmitDayOfLife(ByVal drParmsForRule As DataRow) As Boolean
        Dim sSQLQuery As String
        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
            Case "range"
                sSQLQuery = "select infantadmits.patientid from InfantAdmits left join infantlivebirths" &
                                " on infantadmits.orgid = infantlivebirths.orgid and infantadmits.patientid = infantlivebirths.patientid " &
                                " where InfantAdmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and InfantAdmits.PatientID = " & RuleInfant.PatientID &
                                " and abs(datediff(day,admitdate, birthdate))+1  >= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1"))) & _
                                " and abs(datediff(day,admitdate, birthdate))+1  <= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value2"))) &
                                " and infantadmits.AdmitId = " & RuleInfant.ActiveAdmission.AdmitID
            Case Else
                sSQLQuery = "select infantadmits.patientid from InfantAdmits left join infantlivebirths" &
                                " on infantadmits.orgid = infantlivebirths.orgid and infantadmits.patientid = infantlivebirths.patientid " &
                                " where InfantAdmits.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and InfantAdmits.PatientID = " & RuleInfant.PatientID &
                                " and abs(datediff(day,admitdate, birthdate))+1 " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1"))) &
                                " and infantadmits.AdmitId = " & RuleInfant.ActiveAdmission.AdmitID
        End Select
        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Gestational age in days at EventDateTime rather than at a stored record, so when called
    ''' through ProcessPatientResourceParms it is the age now. Example: 28 weeks 3 days at birth and
    ''' 30 days old gives 196 + 3 + 30 = 229, which passes a range of 32 to 34 weeks (224 to 238).
    ''' </summary>
    Private Function ProcessRuleParmsCurrentGestationalAge(ByVal drParmsForRule As DataRow) As Boolean
        Dim sSQLQuery As String
        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
            Case "range"
                sSQLQuery = "select gestationalageweeks from infantlivebirths  " &
                                " where OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                " and (gestationalageweeks * 7) + gestationalagedaysadd +  DateDiff(d, birthdate," & GenericADO.SQLDateTime(EventDateTime, True) & ") >= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1")) * 7) &
                                "  and (gestationalageweeks * 7) + gestationalagedaysadd +  DateDiff(d, birthdate," & GenericADO.SQLDateTime(EventDateTime, True) & ") <= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value2")) * 7) & " "
            Case Else
                sSQLQuery = "select gestationalageweeks from infantlivebirths  " &
                                " where OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                " and (gestationalageweeks * 7) + gestationalagedaysadd +  DateDiff(d, birthdate," & GenericADO.SQLDateTime(EventDateTime, True) & ") " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1")) * 7) & " "
        End Select
        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Day of life at EventDateTime, with the birth day as 1; for example, 10 days after birth
    ''' gives 11. gestationalageweeks is selected only so that there is a row to count.
    ''' </summary>
    Private Function ProcessRuleParmsDayOfLife(ByVal drParmsForRule As DataRow) As Boolean
        Dim sSQLQuery As String
        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
            Case "range"
                sSQLQuery = "select gestationalageweeks from infantlivebirths  where OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                " and abs(datediff(day, " & GenericADO.SQLDateTime(EventDateTime, True) & ", birthdate))+1  >= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1"))) &
                                " and abs(datediff(day, " & GenericADO.SQLDateTime(EventDateTime, True) & ", birthdate))+1  <= " & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value2")))
            Case Else
                sSQLQuery = "select gestationalageweeks from infantlivebirths  where OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                " and abs(datediff(day, " & GenericADO.SQLDateTime(EventDateTime, True) & ", birthdate))+1 " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.SQLDbl(GenericADO.DbDbl(drParmsForRule.Item("Value1")))
        End Select
        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Checks the infant's problem list. ever accepts problems whose DiagnosisStatusCodeId is
    ''' Active or Resolved, and now accepts only Active. The ProblemCodeID is matched against Value1
    ''' either as a list or through the operator.
    ''' </summary>
    Private Function ProcessRuleParmsDiagnosis(ByVal everOrNow As String, ByVal drParmsForRule As DataRow) As Boolean
        Dim sSQLQuery As String

        Dim sNowTest As String = ""
        Select Case everOrNow
            Case "ever"
                sNowTest = "('Active','Resolved')"
            Case "now"
                sNowTest = "('Active')"
        End Select
        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
            Case "in"
                sSQLQuery = "select PatientID from InfantProblems where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                " and ProblemCodeID in " & GenericADO.DbStr(drParmsForRule.Item("Value1")) & " and DiagnosisStatusCodeId in " & sNowTest
            Case Else
                sSQLQuery = "select PatientID from InfantProblems where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                " and ProblemCodeID " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.SQLStr(GenericADO.DbStr(drParmsForRule.Item("Value1"))) & " and DiagnosisStatusCodeId in " & sNowTest
        End Select

        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Two-step environment check. It first finds the latest NrsVitals1 entry with revised = 0 and
    ''' a TempEnvID in the NumHoursToSearchBackwards hours up to EventDateTime, then checks whether
    ''' that entry's environment codes meet the condition. Example: with the default 24 and an event
    ''' at 10:00, entries from 10:00 the previous day to 10:00 are searched and only the newest is
    ''' tested. If no entry falls in the window, the check returns False.
    ''' </summary>
    Private Function ProcessRuleParmsEnvironment(ByVal drParmsForRule As DataRow, Optional ByVal NumHoursToSearchBackwards As Integer = 24) As Boolean
        Dim sSQLQuery As String
        Dim dtResults As DataTable = Nothing
        sSQLQuery = "Select top 1 NrsVitals1ID from NrsVitals1 where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID & _
                            " and revised = 0  and datadate + datatime <= " & GenericADO.SQLDateTime(EventDateTime, True) & " and datadate + datatime >= " & GenericADO.SQLDateTime(DateAdd(DateInterval.Hour, (NumHoursToSearchBackwards * -1), EventDateTime), True) & " and TempEnvID is not null  order by datadate + datatime desc "
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            ' Only the newest entry's ID is kept, so an older entry in the window with a matching
            ' code does not count.
            Dim lngNrsVitals1ID As Integer = GenericADO.DbInt(dtResults.Rows(0).Item("nrsVitals1ID"))
            Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                Case "in"
                    sSQLQuery = "select  CodeDescription " &
                                        "from nrstempenvs left join NursingFlowSheetCodes on NursingFlowSheetCodes.NursingFlowSheetCodeID = NrsTempEnvs.TempEnvCodeID   " &
                                        "where OrgID = '" & RuleOrgID & "' and NrsVitalsId = " & lngNrsVitals1ID & " and NursingFlowSheetCodeID in " & GenericADO.DbStr(drParmsForRule.Item("Value1"))
                Case Else
                    sSQLQuery = "select  CodeDescription " &
                                        "from nrstempenvs left join NursingFlowSheetCodes on NursingFlowSheetCodes.NursingFlowSheetCodeID = NrsTempEnvs.TempEnvCodeID   " &
                                        "where OrgID = '" & RuleOrgID & "' and NrsVitalsId = " & lngNrsVitals1ID & " and NursingFlowSheetCodeID " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.DbStr(drParmsForRule.Item("Value1"))
            End Select
            ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
            If dtResults.Rows.Count = 0 Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Checks tasks recorded at any time for the infant, not only the task that raised an event.
    ''' TaskResult fields look for a checked task with a matching result. Other fields check
    ''' completion or compare a tasks column, using the same suffix stripping as
    ''' ProcessGeneralParms.
    ''' </summary>
    Private Function ProcessRuleParmsGeneralTask(ByVal drParmsForRule As DataRow, ByVal isPatientResource As Boolean) As Boolean
        Dim sSQLQuery As String = ""
        Dim dtResults As DataTable = Nothing

        If Right(GenericADO.DbStr(drParmsForRule.Item("MyField")), 10) = "TaskResult" Then
            Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                Case "in"
                    sSQLQuery = "select tasks.taskid,tasks.taskcodeid,taskresults.TaskResultCodeID from tasks left join taskresults on tasks.orgid=taskresults.orgid and tasks.taskid = taskresults.taskid where " & _
                            " tasks.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and " & _
                            "PatientID = " & RuleInfant.PatientID & _
                            " and TaskCodeID = " & GenericADO.SQLStr(Left(GenericADO.DbStr(drParmsForRule.Item("MyField")), Len(GenericADO.DbStr(drParmsForRule.Item("MyField"))) - 11)) & _
                            " and CheckState = 'Ch' and taskresultcodeid in " & GenericADO.DbStr(drParmsForRule.Item("Value1"))
                Case Else
                    sSQLQuery = "select tasks.taskid,tasks.taskcodeid,taskresults.TaskResultCodeID from tasks left join taskresults on tasks.orgid=taskresults.orgid and tasks.taskid = taskresults.taskid where " & _
                            " tasks.OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and " & _
                            "PatientID = " & RuleInfant.PatientID & _
                            " and TaskCodeID = " & GenericADO.SQLStr(Left(GenericADO.DbStr(drParmsForRule.Item("MyField")), Len(GenericADO.DbStr(drParmsForRule.Item("MyField"))) - 11)) & _
                            " and CheckState = 'Ch' and taskresultcodeid " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.SQLStr(drParmsForRule.Item("Value1"))
            End Select
        Else
            Dim sTask As String
            If InStr(1, GenericADO.DbStr(drParmsForRule.Item("MyField")), ".Complete") > 0 Then
                sTask = Left(GenericADO.DbStr(drParmsForRule.Item("MyField")), Len(GenericADO.DbStr(drParmsForRule.Item("MyField"))) - 9)
            Else
                sTask = GenericADO.DbStr(drParmsForRule.Item("MyField"))
            End If

            Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
                Case "complete"
                    ' complete passes when any task with that code has a DataDate, which is what
                    ' this check takes as finished.
                    sSQLQuery = "Select patientid from tasks where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID & _
                                " and TaskCodeID = " & GenericADO.SQLStr(sTask) & " and DataDate is not null "
                Case "in"
                    sSQLQuery = "Select patientid from tasks where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID & _
                                                    " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & " in " & GenericADO.DbStr(drParmsForRule.Item("Value1")) & _
                                                    " and TaskCodeID = '" & sTask & "' "
                Case Else
                    sSQLQuery = "Select patientid from tasks where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID & _
                    " and " & GenericADO.DbStr(drParmsForRule.Item("MyField")) & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.SQLStr(drParmsForRule.Item("Value1")) & _
                                                    " and TaskCodeID = '" & sTask & "' "
            End Select

        End If
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Checks medications in ListInfantMedicationsOrdered by generalmedicationid. now adds
    ''' DateEnded is null, so only orders without an end date count. ever adds nothing and accepts
    ''' any past or current order.
    ''' </summary>
    Private Function ProcessRuleParmsMedication(ByVal everOrNow As String, ByVal drParmsForRule As DataRow) As Boolean
        Dim sSQLQuery As String

        Dim sNowTest As String = ""
        Select Case everOrNow
            Case "ever"
                sNowTest = ""
            Case "now"
                sNowTest = " and DateEnded is null "
        End Select
        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
            Case "in"
                sSQLQuery = "select PatientID from ListInfantMedicationsOrdered where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                " and generalmedicationid in " & GenericADO.DbStr(drParmsForRule.Item("Value1")) & sNowTest
            Case Else
                sSQLQuery = "select PatientID from ListInfantMedicationsOrdered where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                " and generalmedicationid " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.SQLStr(GenericADO.DbStr(drParmsForRule.Item("Value1"))) & sNowTest
        End Select

        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Checks the maternal risk factors of the infant's pregnancy, matched by
    ''' RuleInfant.PregnancyID rather than PatientID, so every infant with the same PregnancyID gets
    ''' the same answer.
    ''' </summary>
    Private Function ProcessRuleParmsMaternalRiskFactors(ByVal drParmsForRule As DataRow) As Boolean
        Dim sSQLQuery As String

        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
            Case "in"
                sSQLQuery = "Select OrgID from InfMaternalRisks where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PregnancyID = " & RuleInfant.PregnancyID &
                                " and MaternalRiskFactorsID in " & GenericADO.DbStr(drParmsForRule.Item("Value1"))
            Case Else
                sSQLQuery = "Select OrgID from InfMaternalRisks where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PregnancyID = " & RuleInfant.PregnancyID &
                                " and MaternalRiskFactorsID " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & GenericADO.SQLStr(drParmsForRule.Item("Value1"))
        End Select

        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Reads all run details for the infant that have revised = 0 and a delivery mode, with no
    ''' window around EventDateTime. It passes them to O2Calcs.MaxConsecutiveHoursOnO2GTxPercent
    ''' with 21 as the percent threshold and compares the returned MaxHours with the condition.
    ''' </summary>
    Private Function ProcessRuleParmsNumHoursConsecutiveO2GT21Percent(ByVal drParmsForRule As DataRow) As Boolean
        Dim dtO2Percents As DataTable = Nothing
        ICLADO.CreateAndFillDt("select DataDate, DataTime, DeliveryMode, O2Percent from InfantO2TherapyRunDetails where " &
                                " OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                " and PatientID = " & RuleInfant.PatientID &
                                " and Revised = 0 and DeliveryMode is not null ", dtO2Percents, CurrentTransaction)

        Dim MaxConsecutiveHoursParams As O2Calcs.MaxConsecutiveHoursOnO2GTxPercentParams
        MaxConsecutiveHoursParams = O2Calcs.MaxConsecutiveHoursOnO2GTxPercent(dtO2Percents, 21)

        ' Because this returns before the operator is read, a patient with no O2 rows fails every
        ' condition, including < and a range starting at 0.
        If MaxConsecutiveHoursParams.NoO2Records Then
            'by definition can not be consecutive, can not meet the logic test.
            Return False
        End If

        Dim sPostOperator As String
        sPostOperator = Trim(LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator"))))
        Select Case sPostOperator
            Case "range"
                ' Range is inclusive: with Value1 4 and Value2 8, a longest stretch of 4 or 8
                ' hours passes and 8.5 fails.
                If MaxConsecutiveHoursParams.MaxHours >= GenericADO.DbDbl(drParmsForRule.Item("Value1")) And _
                            MaxConsecutiveHoursParams.MaxHours <= GenericADO.DbDbl(drParmsForRule.Item("Value2")) Then
                    'it is okay and the rule will fire
                Else
                    Return False 'the rule will not fire
                End If
            Case Else
                ' Single-value operators go through CompareValue, which throws for anything other
                ' than its six comparison symbols.
                If CompareValue(MaxConsecutiveHoursParams.MaxHours, sPostOperator, GenericADO.DbDbl(drParmsForRule.Item("Value1"))) = True Then
                    'it is okay and the rule will fire
                Else
                    Return False 'the rule will not fire
                End If
        End Select
        Return True
    End Function

    Private Function ProcessRuleParmsO2ExceedsVALUE1ForGT2hours(ByVal drParmsForRule As DataRow) As Boolean

        ' Only = is accepted for this field. Any other operator throws an ArgumentException rather
        ' than returning False, which ends the whole evaluation.
        If Trim(LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))) <> "=" Then
            Throw New ArgumentException("Invalid operator used in ProcessRuleParmsO2ExceedsValue1ForGT2hours routine.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End If

        Dim dtO2Percents As DataTable = Nothing
        ICLADO.CreateAndFillDt("select DataDate, DataTime, DeliveryMode, O2Percent from InfantO2TherapyRunDetails where " &
                                " OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                " and PatientID = " & RuleInfant.PatientID &
                                " and Revised = 0 and DeliveryMode is not null ", dtO2Percents, CurrentTransaction)

        ' Value1 is the percent threshold handed to the calculation here, not the value the result
        ' is compared against.
        Dim PercentO2 As Double = GenericADO.DbDbl(drParmsForRule.Item("Value1"))

        Dim MaxConsecutiveHoursParams As O2Calcs.MaxConsecutiveHoursOnO2GTxPercentParams
        MaxConsecutiveHoursParams = O2Calcs.MaxConsecutiveHoursOnO2GTxPercent(dtO2Percents, PercentO2)

        ' The stretch must be strictly longer than 2 hours: a stretch of exactly 2 hours returns
        ' False.
        If MaxConsecutiveHoursParams.MaxHours > 2 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Works like the 21 percent check, but passes 0 as the percent threshold and then applies the
    ''' same no-records, range and operator handling to MaxHours.
    ''' </summary>
    Private Function ProcessRuleParmsNumHoursConsecutiveRespiratoryTherapy(ByVal drParmsForRule As DataRow) As Boolean
        Dim dtO2Percents As DataTable = Nothing
        ICLADO.CreateAndFillDt("select DataDate, DataTime, DeliveryMode, O2Percent from InfantO2TherapyRunDetails where " &
                                " OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                " and PatientID = " & RuleInfant.PatientID &
                                " and Revised = 0 and DeliveryMode is not null ", dtO2Percents, CurrentTransaction)

        Dim PercentO2 As Double = 0

        Dim MaxConsecutiveHoursParams As O2Calcs.MaxConsecutiveHoursOnO2GTxPercentParams
        MaxConsecutiveHoursParams = O2Calcs.MaxConsecutiveHoursOnO2GTxPercent(dtO2Percents, PercentO2)

        If MaxConsecutiveHoursParams.NoO2Records Then
            'by definition can not be consecutive, can not meet the logic test.
            Return False
        End If

        Dim sPostOperator As String
        sPostOperator = Trim(LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator"))))
        Select Case sPostOperator
            Case "range"
                If MaxConsecutiveHoursParams.MaxHours >= GenericADO.DbDbl(drParmsForRule.Item("Value1")) And _
                            MaxConsecutiveHoursParams.MaxHours <= GenericADO.DbDbl(drParmsForRule.Item("Value2")) Then
                    'it is okay and the rule will fire
                Else
                    Return False 'the rule will not fire
                End If
            Case Else
                If CompareValue(MaxConsecutiveHoursParams.MaxHours, sPostOperator, GenericADO.DbDbl(drParmsForRule.Item("Value1"))) = True Then
                    'it is okay and the rule will fire
                Else
                    Return False 'the rule will not fire
                End If
        End Select
        Return True
    End Function
    ''' <summary>
    ''' Reads the same unrevised run details and asks O2Calcs.MaxO2PercentForGTxMinutes for its
    ''' result with a 120-minute limit. The result's MaxO2OverXMinutes is then compared with the
    ''' condition.
    ''' </summary>
    Private Function ProcessRuleParmsMaxPercentO2GT2hrs(ByVal drParmsForRule As DataRow) As Boolean
        Dim dtO2Percents As DataTable = Nothing
        ICLADO.CreateAndFillDt("select DataDate, DataTime, DeliveryMode, O2Percent from InfantO2TherapyRunDetails where " &
                                " OrgID = " & GenericADO.SQLStr(RuleOrgID) &
                                " and PatientID = " & RuleInfant.PatientID &
                                " and Revised = 0 and DeliveryMode is not null ", dtO2Percents, CurrentTransaction)

        Dim O2O2ParmsForOver2hours As O2Calcs.O2MaxParams
        O2O2ParmsForOver2hours = O2Calcs.MaxO2PercentForGTxMinutes(dtO2Percents, 120)

        ' With no O2 rows, or no run longer than the 120-minute limit, there is no value to
        ' compare, so the condition fails for every operator.
        If O2O2ParmsForOver2hours.NoO2Records Or O2O2ParmsForOver2hours.RunFoundOverMaxTimeLimit = False Then
            'by definition can not have a max percent O2 over a period of more than 2 hours.
            Return False
        End If

        Dim sPostOperator As String
        sPostOperator = Trim(LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator"))))
        Select Case sPostOperator
            Case "range"
                If O2O2ParmsForOver2hours.MaxO2OverXMinutes >= GenericADO.DbDbl(drParmsForRule.Item("Value1")) And _
                            O2O2ParmsForOver2hours.MaxO2OverXMinutes <= GenericADO.DbDbl(drParmsForRule.Item("Value2")) Then
                    'it is okay and the rule will fire
                Else
                    Return False 'the rule will not fire
                End If
            Case Else
                If CompareValue(O2O2ParmsForOver2hours.MaxO2OverXMinutes, LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator"))), GenericADO.DbDbl(drParmsForRule.Item("Value1"))) = True Then
                    'it is okay and the rule will fire
                Else
                    Return False 'the rule will not fire
                End If
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Applies one of six comparison operators, stored as text, to two doubles after trimming
    ''' spaces from the operator. It is used by the O2 duration checks. Example: 5, &gt;= and 4
    ''' return True; 5, &lt; and 4 return False.
    ''' </summary>
    Private Function CompareValue(ByVal ValueToCompare As Double, ByVal MyOperator As String, ByVal ValueToCompareAgainst As Double) As Boolean
        Dim ReturnValue As Boolean = False
        Select Case Trim(MyOperator)
            Case "="
                If ValueToCompare = ValueToCompareAgainst Then ReturnValue = True
            Case "<>"
                If ValueToCompare <> ValueToCompareAgainst Then ReturnValue = True
            Case ">"
                If ValueToCompare > ValueToCompareAgainst Then ReturnValue = True
            Case ">="
                If ValueToCompare >= ValueToCompareAgainst Then ReturnValue = True
            Case "<"
                If ValueToCompare < ValueToCompareAgainst Then ReturnValue = True
            Case "<="
                If ValueToCompare <= ValueToCompareAgainst Then ReturnValue = True
            ' An unrecognized operator, such as in, throws ArgumentException instead of returning
            ' False.
            Case Else
                Throw New ArgumentException("Invalid operator used in CompareValue routine.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End Select
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Checks whether the infant has any procedure with a matching ProcedureCodeID at any time; no
    ''' date or record key is used.
    ''' </summary>
    Private Function ProcessRuleParmsProcedure(ByVal drParmsForRule As DataRow) As Boolean
        Dim sSQLQuery As String
        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
            Case "in"
                sSQLQuery = "select PatientID from infantprocedures where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                " and ProcedureCodeID in " & GenericADO.DbStr(drParmsForRule.Item("Value1"))
            Case Else
                sSQLQuery = "select PatientID from infantprocedures where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID &
                                " and ProcedureCodeID " & GenericADO.DbStr(drParmsForRule.Item("MyOperator")) & " " & GenericADO.SQLStr(GenericADO.DbStr(drParmsForRule.Item("Value1")))

        End Select

        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Looks for a vitals weight that meets the condition in the NumHoursToSearchBackwards hours up
    ''' to EventDateTime, 24 by default. The weight test is in the WHERE clause, so any matching
    ''' reading in the window passes, not only the latest one. Example: readings of 1.9 and 2.1 in
    ''' the window pass a &gt; 2.0 test even when 1.9 is newer.
    ''' </summary>
    Private Function ProcessRuleParmsCurrentWeight(ByVal drRuleParameters As DataRow, Optional ByVal NumHoursToSearchBackwards As Integer = 24) As Boolean
        Dim sSQLQuery As String
        Select Case LCase(GenericADO.DbStr(drRuleParameters.Item("MyOperator")))
            Case "range"
                sSQLQuery = "Select top 1 patientid from Vitals where  OrgID = '" & RuleOrgID & "' and PatientID = " & RuleInfant.PatientID & _
                            " and Weight >= " & GenericADO.DbStr(drRuleParameters.Item("Value1")) & _
                                " and Weight <= " & GenericADO.DbStr(drRuleParameters.Item("Value2")) & _
                                " and datadate + datatime <= " & GenericADO.SQLDateTime(EventDateTime, True) & _
                                 " and datadate + datatime >= " & GenericADO.SQLDateTime(DateAdd(DateInterval.Hour, (NumHoursToSearchBackwards * -1), EventDateTime), True) & _
                                 " order by datadate + datatime desc "
            Case Else
                sSQLQuery = "Select top 1 patientid from Vitals where  OrgID = '" & RuleOrgID & "' and PatientID = " & RuleInfant.PatientID & _
                            " and Weight " & GenericADO.DbStr(drRuleParameters.Item("MyOperator")) & GenericADO.DbStr(drRuleParameters.Item("Value1")) & _
                                " and datadate + datatime <= " & GenericADO.SQLDateTime(EventDateTime, True) & _
                                " and datadate + datatime >= " & GenericADO.SQLDateTime(DateAdd(DateInterval.Hour, (NumHoursToSearchBackwards * -1), EventDateTime), True) & _
                                " order by datadate + datatime desc "
        End Select
        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Handles fields written as Table.Field by splitting on the dot and querying that table for
    ''' the infant's row. A MyField without a dot leaves no FieldParts(1), and reading it throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Function ProcessRuleParmsCustomField(ByVal drParmsForRule As DataRow) As Boolean
        Dim FieldParts As String() = GenericADO.DbStr(drParmsForRule.Item("MyField")).Split("."c)
        Dim ResultsTable As String = FieldParts(0)
        Dim ResultsField As String = FieldParts(1)
        Dim ResultsValue As String = ""

        Dim sSQLQuery As String
        Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator")))
            Case "in"
                ' With in, Value1 is appended unquoted as a list and every matching row is
                ' returned. Range and the other operators ask only for the top row, since only
                ' existence matters.
                sSQLQuery = "Select patientid from " & ResultsTable & " where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID & _
                                    " and " & ResultsField & " in " & GenericADO.DbStr(drParmsForRule.Item("Value1"))
            Case "range"
                sSQLQuery = "Select top 1 patientid from " & ResultsTable & " where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID & _
                                " and " & ResultsField & " >= " & GenericADO.SQLStr(drParmsForRule.Item("Value1")) & _
                                " and " & ResultsField & " <= " & GenericADO.SQLStr(drParmsForRule.Item("Value2"))
            Case Else
                ' The words true and false become 1 and 0 before quoting, so a column holding 1
                ' and 0 can be tested with either form.
                Select Case LCase(GenericADO.DbStr(drParmsForRule.Item("Value1")))
                    Case "true"
                        ResultsValue = "1"
                    Case "false"
                        ResultsValue = "0"
                    Case Else
                        ResultsValue = GenericADO.DbStr(drParmsForRule.Item("Value1"))
                End Select
                ' The operator is lowercased before insertion, which leaves symbol operators such
                ' as >= unchanged.
                sSQLQuery = "Select top 1 patientid from " & ResultsTable & " where  OrgID = " & GenericADO.SQLStr(RuleOrgID) & " and PatientID = " & RuleInfant.PatientID & _
                                " and " & ResultsField & " " & LCase(GenericADO.DbStr(drParmsForRule.Item("MyOperator"))) & " " & GenericADO.SQLStr(ResultsValue)
        End Select

        Dim dtResults As DataTable = Nothing
        ICLADO.CreateAndFillDt(sSQLQuery, dtResults, CurrentTransaction)
        If dtResults.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

End Module
End Namespace
