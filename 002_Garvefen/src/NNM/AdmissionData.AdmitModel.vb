' Keeps an admission's per-day data rows continuous and holds the infant admit record model.
' FillGapsInAdmissionDataForDates walks each day from the admit date to the discharge date, or to
' the server date plus a configured number of days, and adds a row for every missing day, carrying
' forward the last primary and resident IDs it saw. MaintainAdmissionDataEntries runs that fill
' and then validates and commits every new or changed row inside one transaction, rolling back at
' the first failure. mdlInfantAdmit validates an admit row against database rules and uses its
' validate, before-commit and after-commit events to fulfill or reopen pediatrician reminders and
' to raise admit events. The properties at the end create their collections on first read and
' reuse them afterwards.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Garvefen.NNM.AdmissionData

Namespace NNM
Partial Public Class AdmissionData
    Implements IAdmit

    ''' <summary>
    ''' Changes the collection in place by adding entries through NewEntry; existing entries are
    ''' only read, never edited. AdmitDate must have a value, and so must DischargeDate when the
    ''' admission is discharged. Example: admit on day 1, not discharged, server date day 5 and
    ''' NoteDateRangeDays 3 gives a range of day 1 through day 8 inclusive, with a new entry for
    ''' each day that has none.
    ''' </summary>
    Friend Sub FillGapsInAdmissionDataForDates(ByRef MyAdmissionDataForDates As mstAdmissionDataForDate)
        Dim MyAdmissionDataForDate As mdlAdmissionDataForDate
        Dim MyDate As DateTime
        Dim PrimaryID As String = ""
        Dim ResidentID As String = ""
        Dim EndDate As DateTime
        If Me.IsDischarged Then
            EndDate = Me.DischargeDate.Value
        Else
            ' The server date is used rather than the local clock, and .Date drops the time so the
            ' range ends on a whole day.
            EndDate = ICLADO.SQLServerDateTime.Date
            EndDate = EndDate.AddDays(CInt(NNMConfig.NNMConfigItem("NoteDateRangeDays"))).Date 'Add more days so the user can add on, even though they will be warned 
        End If
        MyDate = Me.AdmitDate.Value
        ' The starting IDs come from the entry on the admit date if there is one; otherwise they
        ' come from the admission's own admit doctor and resident.
        MyAdmissionDataForDate = MyAdmissionDataForDates.Item(MyDate)
        If (MyAdmissionDataForDate IsNot Nothing) Then
            PrimaryID = GenericADO.DbStr(MyAdmissionDataForDate.Field("DoctorIDPrimary"))
            ResidentID = GenericADO.DbStr(MyAdmissionDataForDate.Field("ResidentID"))
        Else
            PrimaryID = Me.DoctorIDAdmit
            ResidentID = Me.ResidentID
        End If
        ' PrimaryID and ResidentID carry over between days, so a gap day takes the IDs in effect
        ' on the nearest earlier day.
        While MyDate <= EndDate
            MyAdmissionDataForDate = MyAdmissionDataForDates.Item(MyDate)
            ' A missing day gets a new entry filled with the carried IDs and its own date.
            If (MyAdmissionDataForDate Is Nothing) Then
                MyAdmissionDataForDate = MyAdmissionDataForDates.NewEntry
                MyAdmissionDataForDate.Field("DoctorIDPrimary") = PrimaryID
                MyAdmissionDataForDate.Field("ResidentID") = ResidentID
                MyAdmissionDataForDate.Field("DataDate") = MyDate
            Else
                ' When an existing day names a different primary doctor, that doctor becomes the
                ' carried ID from here on. An inactive or unknown doctor is replaced by the
                ' unknown-physician ID instead. Example: day 1 is A, day 2 is B and active, day 3
                ' is missing, so day 3 gets B.
                Dim curDoctorID As String = GenericADO.DbStr(MyAdmissionDataForDate.Field("DoctorIDPrimary"))
                If PrimaryID <> curDoctorID Then
                    If CheckIfDoctorActive(curDoctorID) = False Then 'if inactive doctor, then need to reset to unknown
                        ' The unknown-physician ID comes from configuration and falls back to
                        ' "unk" when that setting is empty.
                        PrimaryID = StrIfEmpty(GenericADO.DbStr(NNMConfig.NNMConfigItem("UnknownPhysicianID")), "unk")
                    Else
                        PrimaryID = curDoctorID 'we want to reset the Primary doctor because we will use this id until there is a change of doctor
                    End If
                End If
                ' The same carry-forward rule as for the primary doctor, applied to the resident
                ' ID.
                Dim curResidentID As String = GenericADO.DbStr(MyAdmissionDataForDate.Field("ResidentID"))
                If ResidentID <> curResidentID Then
                    If CheckIfDoctorActive(curResidentID) = False Then 'if inactive doctor, then need to reset to unknown
                        ResidentID = StrIfEmpty(GenericADO.DbStr(NNMConfig.NNMConfigItem("UnknownPhysicianID")), "unk")
                    Else
                        ResidentID = curResidentID 'we want to reset the resident because we will use this id until there is a change of resident
                    End If
                End If
            End If
            MyDate = MyDate.AddDays(1)
        End While

    End Sub
    ''' <summary>
    ''' A blank ID counts as active, so blank IDs are carried without being replaced. An ID with no
    ''' MedicalStaff row counts as inactive. Otherwise the row's Active flag decides.
    ''' </summary>
    Private Function CheckIfDoctorActive(DoctorID As String) As Boolean
        If String.IsNullOrWhiteSpace(DoctorID) Then Return True
        Dim SelCmd As String = "Select TOP 1 Active from MedicalStaff where [MedicalStaffID] = " & GenericADO.SQLStr(DoctorID)
        Dim DT As DataTable = Nothing
        ' DT is filled by the call; it is Nothing before this line.
        ICLADO.CreateAndFillDt(SelCmd, DT, Nothing)
        If DT.Rows.Count = 0 Then Return False
        Return GenericADO.DbBool(DT.Rows(0)("Active"))
    End Function

    ''' <summary>
    ''' Returns True without opening a transaction when no entry is new or changed after the gap
    ''' fill. On failure it returns False and sets RetErr to the failing entry's error.
    ''' </summary>
    Friend Function MaintainAdmissionDataEntries(ByRef RetErr As ErrBase) As Boolean
        Dim trnStarted As Boolean = False
        Dim Txn As IDbTransaction = Nothing
        Dim ChangeDetected As Boolean = False

        ' The gap fill must run first so that the entries it creates are seen as new by the checks
        ' below and get committed.
        Me.FillGapsInAdmissionDataForDates(Me.AdmissionDataForDates)
        For Each curAdmissionDataForDate As mdlAdmissionDataForDate In Me.AdmissionDataForDates
            If curAdmissionDataForDate.IsNewAndUncommited Or curAdmissionDataForDate.HasChanges Then
                ChangeDetected = True
                Exit For
            End If
        Next
        If Not ChangeDetected Then Return True

        ' trnStarted and Txn are handed to every later Chk call, so the open, rollback and commit
        ' all act on the same transaction state.
        ICLADO.TransOpenChk(trnStarted, Txn)
        With Me
            For Each curAdmissionDataForDate As mdlAdmissionDataForDate In Me.AdmissionDataForDates
                If curAdmissionDataForDate.IsNewAndUncommited Or curAdmissionDataForDate.HasChanges Then
                    ' Each entry is validated and committed against this admission with its
                    ' discharge check turned off. The flag is cleared again once the entry has
                    ' committed.
                    curAdmissionDataForDate.WorkingAdmission = Me
                    curAdmissionDataForDate.SkipDischargeCheck = True
                    ' The first entry that fails validation or commit ends the loop. The
                    ' transaction is rolled back and that entry's error is returned.
                    If Not curAdmissionDataForDate.ValidateEntryForCommit Then
                        ICLADO.TransRollbackChk(trnStarted, Txn)
                        RetErr = curAdmissionDataForDate.Err
                        Return False
                    End If
                    If Not curAdmissionDataForDate.Commit Then
                        ICLADO.TransRollbackChk(trnStarted, Txn)
                        RetErr = curAdmissionDataForDate.Err
                        Return False
                    End If
                    curAdmissionDataForDate.SkipDischargeCheck = False
                End If
            Next
            ' The commit happens only after every changed entry has validated and committed.
            ICLADO.TransCommitChk(trnStarted, Txn)
        End With

        Return True

    End Function

    Partial Public Class mdlInfantAdmit 'the Admit record for an infant
        Inherits mdlPTDataBase

        ''' <summary>
        ''' CType throws InvalidCastException if Infant is some other IInfant implementation.
        ''' </summary>
        Public ReadOnly Property InfantAsNNMInfant() As NNMInfant
            Get
                Return CType(Me.Infant, NNMInfant)
            End Get
        End Property

        ''' <summary>
        ''' Set during ReminderPrompts and used in ReminderBeforeCommit. Each field is cleared to
        ''' Nothing after use, so a reminder is handled only once per commit.
        ''' </summary>
        Private _reminderToFulfill_pedi As Reminders.mdlReminder
        Private _reminderToReopen_pedi As Reminders.mdlReminder

        ''' <summary>
        ''' Records whether the row was new when validation started, because ReminderAfterCommit
        ''' runs after the row has been saved.
        ''' </summary>
        Private _wasNew As Boolean = False

        ''' <summary>
        ''' Joins the ISO date text and the stored time text, then parses the result. Returns
        ''' DateTime.MinValue when either field is null.
        ''' </summary>
        Public ReadOnly Property AdmitDateTime() As DateTime
            Get
                If Not Me.FieldIsNull("AdmitDate") AndAlso Not Me.FieldIsNull("AdmitTime") Then
                    Return DateTime.Parse(Me.FieldDate("AdmitDate").ToStrISODateFmt + "  " + Me.FieldStr("AdmitTime"))
                Else
                    Return DateTime.MinValue
                End If
            End Get
        End Property

        ''' <summary>
        ''' The handlers are attached in the constructor, so every admit instance runs the reminder
        ''' logic during its own validation and commit events.
        ''' </summary>
        Public Sub New(ByVal Cn As IDbConnection, ByVal App As GarvefenAppsEnum, ByVal UserID As String, ByVal Infant As IInfant, ByVal Da As Common.DbDataAdapter, ByVal DrEntry As DataRow, ByVal SetDefVals As Boolean)
            MyBase.New(Cn, App, UserID, Infant, Da, DrEntry, SetDefVals)
            AddHandler Me.ValidatingForCommit, AddressOf ReminderPrompts
            AddHandler Me.BeforeCommit, AddressOf ReminderBeforeCommit
            AddHandler Me.AfterCommit, AddressOf ReminderAfterCommit
        End Sub
        ''' <summary>
        ''' Runs during validation. It decides whether a pediatrician reminder should be fulfilled
        ''' or reopened but commits nothing; the changes are saved later in ReminderBeforeCommit.
        ''' </summary>
        Private Sub ReminderPrompts(ByVal sender As Object, ByVal e As mdlBase.ModelEventArgs)
            _reminderToFulfill_pedi = Nothing
            _reminderToReopen_pedi = Nothing
            _wasNew = Me.IsNewAndUncommited

            Dim UnkParam = StrIfEmpty(GenericADO.DbStr(NNMConfig.NNMConfigItem("UnknownPhysicianID")), "unk")
            ' Fulfillment is prompted in two cases: a new row with a pediatrician other than
            ' unknown, or an existing row whose pediatrician changes from unknown to known while
            ' no reminder has yet been fulfilled (ReminderIDFullfilled = 0).
            If (Me.IsNewAndUncommited AndAlso Me.FieldStr("DoctorIDPediatrician").ToLower() <> UnkParam) OrElse
               (Not Me.IsNewAndUncommited AndAlso Me.FieldStr("DoctorIDPediatrician").ToLower() <> UnkParam AndAlso
                Me.OriginalFieldValueStr("DoctorIDPediatrician").ToLower() = UnkParam AndAlso Me.OriginalFieldValueInt("ReminderIDFullfilled") = 0) Then
                'see if there is an open reminder
                _reminderToFulfill_pedi = Reminders.ReminderFulfillment.ShowFulfillmentPrompt(Me.InfantAsNNMInfant, "Pediatrician", "Select Pediatrician", "", 0)
            Else
                ' Reopen case: an existing row that had fulfilled a reminder with a known
                ' pediatrician, and is now being set back to unknown. The reminder's completion
                ' fields are cleared and validated here; if that validation fails, e.Cancel stops
                ' the admit commit and the reminder's error is copied onto this row.
                If Not Me.IsNewAndUncommited Then
                    'previous pedi value was not unknown; prompt to see if reopen is appropriate
                    Dim CurrentReminderFufillment As Integer = Me.OriginalFieldValueInt("ReminderIDFullfilled")
                    If CurrentReminderFufillment > 0 AndAlso Me.OriginalFieldValueStr("DoctorIDPediatrician").ToLower() <> UnkParam AndAlso
                       Me.FieldStr("DoctorIDPediatrician").ToLower() = UnkParam Then
                        _reminderToReopen_pedi = Reminders.mdlReminder.GetReminder(Me.InfantAsNNMInfant, CurrentReminderFufillment)
                        If _reminderToReopen_pedi IsNot Nothing Then
                            _reminderToReopen_pedi.Field("CompletedByID") = CObj(Nothing)
                            _reminderToReopen_pedi.Field("CompletionDate") = CObj(Nothing)
                            _reminderToReopen_pedi.Field("CompletionTime") = CObj(Nothing)
                            _reminderToReopen_pedi.Field("RelTableName") = CObj(Nothing)
                            If Not _reminderToReopen_pedi.ValidateEntryForCommit() Then
                                e.Cancel = True
                                Me.SetError(_reminderToReopen_pedi.Err)
                            End If
                        End If
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Reopens first and then fulfills. Either failure cancels the commit and adds a prefix to
        ''' the reminder's error text. A successful reopen clears ReminderIDFullfilled on this row.
        ''' </summary>
        Private Sub ReminderBeforeCommit(ByVal sender As Object, ByVal e As mdlBase.ModelEventArgs)
            'if previous pedi reminder needs to be reopened, reopen it (code set in ReminderPrompts)
            If _reminderToReopen_pedi IsNot Nothing Then
                If Not _reminderToReopen_pedi.Commit() Then
                    e.Cancel = True
                    _reminderToReopen_pedi.Err.Description = "An error occurred while reopening the reminder: " & _reminderToReopen_pedi.Err.Description
                    Me.SetError(_reminderToReopen_pedi.Err)
                Else
                    Me.Field("ReminderIDFullfilled") = Nothing
                End If
                _reminderToReopen_pedi = Nothing
            End If

            'set reminders to be fulfilled; prompts set up prior to canceling can be canceled here
            If _reminderToFulfill_pedi IsNot Nothing Then
                If Not Reminders.ReminderFulfillment.FulfillReminder(_reminderToFulfill_pedi, Me, "UpdatedBy", "UpdatedOn", String.Empty, "ReminderIDFullfilled") Then
                    e.Cancel = True
                    _reminderToFulfill_pedi.Err.Description = "An error occurred while fulfilling the reminder: " & _reminderToFulfill_pedi.Err.Description
                    Me.SetError(_reminderToFulfill_pedi.Err)
                End If
                _reminderToFulfill_pedi = Nothing
            End If
        End Sub
        ''' <summary>
        ''' Runs only for rows that were new. It raises "admit", plus "admit1st" when this is the
        ''' infant's only admission. If a known pediatrician was saved but no reminder was
        ''' fulfilled, the last open Pediatrician reminder is fulfilled, and on failure e.Cancel is
        ''' set.
        ''' </summary>
        Private Sub ReminderAfterCommit(ByVal sender As Object, ByVal e As mdlBase.ModelEventArgs)
            If _wasNew Then
                NNMMisc.Process_Event(Me.InfantAsNNMInfant, "admit", AdmitDateTime, Nothing)
                If Me.InfantAsNNMInfant.Admissions.Count = 1 Then NNMMisc.Process_Event(Me.InfantAsNNMInfant, "admit1st", AdmitDateTime, Nothing)

                Dim UnkParam = StrIfEmpty(GenericADO.DbStr(NNMConfig.NNMConfigItem("UnknownPhysicianID")), "unk")
                If Me.FieldStr("DoctorIDPediatrician").ToLower() <> UnkParam Then
                    If Me.FieldInt("ReminderIDFullfilled") = 0 Then
                        Dim OpenReminders = Reminders.ReminderFulfillment.FindOpenReminders(Me.InfantAsNNMInfant, "Pediatrician", 0L, "")
                        If OpenReminders IsNot Nothing AndAlso OpenReminders.Count > 0 Then
                            _reminderToFulfill_pedi = CType(OpenReminders.Last, Reminders.mdlReminder)
                            If Not Reminders.ReminderFulfillment.FulfillReminder(_reminderToFulfill_pedi, Me, "UpdatedBy", "UpdatedOn", String.Empty, "ReminderIDFullfilled") Then
                                e.Cancel = True
                                _reminderToFulfill_pedi.Err.Description = "An error occurred while fulfilling the reminder: " & _reminderToFulfill_pedi.Err.Description
                                Me.SetError(_reminderToFulfill_pedi.Err)
                                _reminderToFulfill_pedi = Nothing
                                Exit Sub
                            Else
                                _reminderToFulfill_pedi = Nothing
                                Me.DataAdapter.Update(New DataRow() {Me.DrEntry}) ' cause the reminder update trigger to fire in SQL Server
                            End If
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Copies OrgID and PatientID from the infant, but only into fields that exist on the row.
        ''' </summary>
        Protected Overrides Sub SetDefaultValues()
            If Me.FieldExists("OrgID") Then Me.Field("OrgID") = Me.Infant.OrgID
            If Me.FieldExists("PatientID") Then Me.Field("PatientID") = Me.Infant.PatientID
        End Sub

        ''' <summary>
        ''' Reading passes straight through to the base; only assignment is normalized.
        ''' </summary>
        Default Public Overrides Overloads Property Field(ByVal FieldName As String) As Object
            Get
                Return MyBase.Field(FieldName)
            End Get
            Set(ByVal value As Object)
                Select Case FieldName.ToLower
                    ' DBNull for these three fields is stored as an empty string, so readers using
                    ' DbStr compare against "" rather than a null.
                    Case "doctoridprimary", "residentid", "admittypeid"     'convert dbnull.value to empty string
                        If IsDBNull(value) Then
                            MyBase.Field(FieldName) = String.Empty
                        Else
                            MyBase.Field(FieldName) = value
                        End If
                    ' A DateTime, or a string that parses as one, is stored as the ToStrISOTimeFmt
                    ' text with ":00" added as seconds. Anything else is stored unchanged.
                    Case "admittime"     'make sure no fractional seconds exist.
                        Dim curVal As Object = value
                        Dim curDateTime As DateTime
                        If TypeOf curVal Is String AndAlso DateTime.TryParse(curVal, curDateTime) Then curVal = curDateTime.ToStrISOTimeFmt & ":00"
                        If TypeOf curVal Is DateTime Then curVal = CType(curVal, DateTime).ToStrISOTimeFmt & ":00"
                        MyBase.Field(FieldName) = curVal
                    Case Else
                        MyBase.Field(FieldName) = value
                End Select
            End Set
        End Property

        ''' <summary>
        ''' SetCommonValues runs before the commit, and the row is saved with AdmitID as a manually
        ''' assigned key.
        ''' </summary>
        Public Overrides Function Commit() As Boolean
            Me.SetCommonValues()
            Return Me.CommitEntryWithManualID("AdmitID")
        End Function

        ''' <summary>
        ''' Checks run in a fixed order; the first failure sets Err, sets Err.FieldName where it
        ''' applies, and returns False. A ReferredBy of "U" does not fail outright: the user is
        ''' asked, and only a No answer cancels the save.
        ''' </summary>
        Public Overrides Function ValidateEntryForCommit() As Boolean
            Dim SqlStr As String = ""
            Dim RetObj As Object = Nothing
            Dim errText As String = ""
            Dim WarnTxt As String = ""

            If LCase(GenericADO.DbStr(Me.Field("ReferredBy"))) = LCase("U") Then
                WarnTxt = "The Referred By is not yet specified.  Do you want to save without correcting this?"
                If InquirePrompt(WarnTxt, "Error Message", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.DialogResult.Yes) = Windows.Forms.DialogResult.No Then
                    SetError("Save Canceled.")
                    Err.FieldName = "ReferredBy"
                    Return False
                End If
            End If

            'Validate key pieces of data
            If Not Validate_FieldIsRequired("AdmitDate", "Service Admit Date") Then Return False
            ' Missing required fields are rejected before any date parsing or database query runs.
            If Not Validate_FieldIsRequired("AdmitTime", "Service Admit Time") Then Return False
            If Not Validate_FieldIsRequired("DoctorIDAdmit", "Admit Attending") Then Return False
            If Not Validate_FieldIsRequired("Weight", "Admission Actual Weight") Then Return False
            If Not Validate_FieldIsRequired("WorkingWeight", "Admission Working Weight") Then Return False
            If Not Validate_FieldIsRequired("DoctorIDPediatrician", "Pediatrician ID") Then Return False

            ' The stored values are checked as text so that a malformed date or time fails with
            ' its own message before FieldDateTime combines them.
            If Not IsDate(GenericADO.DbStr(Me.Field("AdmitDate"))) Then
                SetError("Invalid admit date.")
                Err.FieldName = "AdmitDate"
                Return False
            ElseIf Not IsDate(GenericADO.DbStr(Me.Field("AdmitTime"))) Then
                SetError("Invalid admit time.")
                Err.FieldName = "AdmitTime"
                Return False
            End If
            Dim NewAdmitDateTime As DateTime = Me.FieldDateTime("AdmitDate", "AdmitTime")
            Me.InfantAsNNMInfant.AdmissionAsOf(NewAdmitDateTime)

            '2024/07/16 - if config setting RequirePrimaryId = false then don't treat as required
            If CBool(NNMConfig.NNMConfigItem("RequirePrimaryID")) Then
                ' Primary Attending is required only when RequirePrimaryID is set in
                ' configuration.
                If Not Validate_FieldIsRequired("DoctorIDPrimary", "Primary Attending") Then Return False
            End If

            ' Admission Type is required only when the VON module is on and the row is not being
            ' saved in interface mode.
            If CBool(NNMConfig.NNMConfigItem("UseVONModule")) And Not IsInterfaceMode Then If Not Validate_FieldIsRequired("AdmitTypeID", "Admission Type") Then Return False
            If CBool(NNMConfig.NNMConfigItem("RequireAccountNumber")) Then If Not Validate_FieldIsRequired("AccountNumber", "Account Number") Then Return False

            ' Once a discharge row exists for this AdmitID, any edit to the admission is refused.
            If Not Me.IsNewAndUncommited Then
                'Is this infant already discharged, then we cannot edit the admission
                SqlStr = "Select DischargeDate + DischargeTime from InfantDischarges " &
                         " where OrgID = " & GenericADO.SQLStr(Me.InfantAsNNMInfant.OrgID) &
                         " and PatientID = " & GenericADO.SQLInt(Me.InfantAsNNMInfant.PatientID) &
                         " and AdmitID = " & GenericADO.SQLInt(Me.Field("AdmitID"))
                RetObj = ICLADO.ExecScalar(SqlStr, Nothing, False)
                If RetObj IsNot Nothing Then
                    SetError("Changes to this admission not allowed if patient has been discharged.")
                    Err.FieldName = "AdmitDate"
                    Return False
                End If
            End If

            'Is this admit date in the future
            Dim CheckDate As DateTime = ICLADO.SQLServerDateTime
            '"allow an admit up to one hour into the future.
            If Me.IsInterfaceMode Then CheckDate = DateAdd(DateInterval.Hour, 1, CheckDate)

            ' In interface mode an admit up to one hour ahead is accepted. Example: server time
            ' 10:00 and admit 10:45 passes in interface mode but fails otherwise.
            If NewAdmitDateTime > CheckDate Then
                SetError("Admit date/time cannot be later than the current date/time.")
                Err.FieldName = "AdmitDate"
                Return False
            End If

            'Is this date prior to the birth date
            If NewAdmitDateTime < Me.InfantAsNNMInfant.BirthDateTime Then
                SetError("Admit date/time cannot be prior to the birth date/time.")
                Err.FieldName = "AdmitDate"
                Return False
            End If

            ' IsNewAndUncommited will not have an AdmitID to check against
            SqlStr = "Select AdmitDate + AdmitTime from InfantAdmits where OrgID = " & GenericADO.SQLStr(Me.InfantAsNNMInfant.OrgID) & " and PatientID = " & GenericADO.SQLInt(Me.InfantAsNNMInfant.PatientID) & " and AdmitDate + AdmitTime > " & GenericADO.SQLDateTime(NewAdmitDateTime, True)
            ' An existing row is left out of the search so it does not clash with its own stored
            ' time. Any other admission later than the new time blocks the save.
            If Not Me.IsNewAndUncommited Then SqlStr &= " and AdmitID <> " & GenericADO.SQLInt(Me.Field("AdmitID"))
            RetObj = ICLADO.ExecScalar(SqlStr, Nothing, False)
            If RetObj IsNot Nothing Then
                SetError("Admit date/time cannot be prior to any other admission for this patient.")
                Err.FieldName = "AdmitDate"
                Return False
            End If

            ' A new admission is refused while any stay for the patient still has no discharge
            ' date; the message shows when that open stay began.
            If Me.IsNewAndUncommited Then
                SqlStr = "Select AdmitDate + AdmitTime from ListInfantHospitalStays " &
                         " where OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID) &
                         " and PatientID = " & GenericADO.SQLInt(Me.InfantAsNNMInfant.PatientID) &
                         " and DischargeDate is null"
                RetObj = ICLADO.ExecScalar(SqlStr, Nothing, False)

                If RetObj IsNot Nothing Then
                    errText = "The patient has an open service stay which began on " & GenericADO.DbDateTime(RetObj).ToStrISODateTimeFmt & ", the patient must be discharged from this service stay before another admission can be entered."
                    SetError(errText)
                    Err.FieldName = "AdmitDate"
                    Return False
                End If
            End If
            ' This rejects an admit time that falls within a closed stay, counting both that
            ' stay's admit time and its discharge time as inside it.
            SqlStr = "Select AdmitDate + AdmitTime from ListInfantHospitalStays " &
                     " where OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID) &
                     " and PatientID = " & GenericADO.SQLInt(Me.InfantAsNNMInfant.PatientID) &
                     " and AdmitDate + AdmitTime <= " & GenericADO.SQLDateTime(NewAdmitDateTime, True) &
                     " and DischargeDate + DischargeTime >=" & GenericADO.SQLDateTime(NewAdmitDateTime, True) &
                     " and DischargeDate is not Null "
            If Not Me.IsNewAndUncommited Then SqlStr &= " and AdmitID <> " & GenericADO.SQLInt(Me.Field("AdmitID"))
            RetObj = ICLADO.ExecScalar(SqlStr, Nothing, False)

            If RetObj IsNot Nothing Then
                errText = "The admit date/time overlaps with another service stay which started on " & GenericADO.DbDateTime(RetObj).ToStrISODateTimeFmt
                SetError(errText)
                Err.FieldName = "AdmitDate"
                Return False
            End If

            ' Pediatrician, admit and primary IDs must be active staff in category D. The resident
            ' may be in category D or N.
            If Not Validate_FieldCodeIsActive("DoctorIDPediatrician", "MedicalStaff", "MedicalStaffID", "MedicalStaffID", "Pediatrician ID", "and StaffCategory = 'D'") Then Return False
            If Not Validate_FieldCodeIsActive("DoctorIDAdmit", "MedicalStaff", "MedicalStaffID", "MedicalStaffID", "Admit Attending", " And StaffCategory = 'D'") Then Return False
            If Not Validate_FieldCodeIsActive("DoctorIDPrimary", "MedicalStaff", "MedicalStaffID", "MedicalStaffID", "Primary Attending", "and StaffCategory = 'D'") Then Return False
            If Not Validate_FieldCodeIsActive("ResidentID", "MedicalStaff", "MedicalStaffID", "MedicalStaffID", "Primary Resident/NNP", "and StaffCategory in ('D', 'N')") Then Return False
            If Not Validate_FieldCodeIsActive("HospitalIDTransferedFrom", "Hospitals", "HospitalID", "Name", "Hospital Transported From", "") Then Return False
            If Not Validate_FieldCodeIsActive("AdmitTypeID", "AdmitTypes", "AdmitTypeID", "Description", "Admission Type", "") Then Return False

            ' Whatever the case, ReferredBy must be p, o or u.
            Dim AdmitType As String = LCase(GenericADO.DbStr(Me.Field("ReferredBy")))
            If AdmitType <> "p" AndAlso AdmitType <> "o" AndAlso AdmitType <> "u" Then
                SetError("Referred by invalid.")
                Err.FieldName = "ReferredBy"
                Return False
            End If


            ' A non-blank account number must not appear on another patient's admission in the
            ' same org. The error shows that patient's MRN.
            If Trim(GenericADO.DbStr(Me.Field("AccountNumber"))) <> "" Then
                ' Check for existing baby that has this account number
                SqlStr = "Select MedicalRecordNumber from InfantAdmits  " &
                         " Left Join Infants on InfantAdmits.OrgID = Infants.OrgID and InfantAdmits.PatientID = Infants.PatientID " &
                         " where InfantAdmits.OrgID = " & GenericADO.SQLStr(Me.InfantAsNNMInfant.OrgID) &
                         " and InfantAdmits.PatientID <> " & GenericADO.SQLInt(Me.InfantAsNNMInfant.PatientID) &
                         " and InfantAdmits.AccountNumber = " & GenericADO.SQLStr(Me.Field("AccountNumber"))
                RetObj = ICLADO.ExecScalar(SqlStr, Nothing, False)
                If RetObj IsNot Nothing Then
                    errText = " Account number is already being used on patient with MRN of " & GenericADO.DbStr(RetObj)
                    SetError(errText)
                    Err.FieldName = "AccountNumber"
                    Return False
                End If
            End If
            'Typically Birth weight must equal Admit weight If the admit time = the birth date/time
            If NewAdmitDateTime = Me.InfantAsNNMInfant.BirthDateTime Then
                ' The check is exact: the stored weight must equal the birth weight with no
                ' tolerance.
                If GenericADO.DbDbl(Me.Field("Weight")) <> Me.InfantAsNNMInfant.BirthWeight Then
                    SetError("If admit date/time is the same as the birth date/time then the admit weight must equal the birth weight.")
                    Err.FieldName = "Weight"
                    Return False
                End If
            End If

            ' Both 1 and 32000 are accepted; anything outside that range is refused.
            If GenericADO.DbDbl(Me.Field("Weight")) < 1 Or GenericADO.DbDbl(Me.Field("Weight")) > 32000 Then
                SetError("Infant admit weight must be between 1 And 32,000")
                Err.FieldName = "Weight"
                Return False
            End If


            ' Only a move to a later admit time is checked. ClincalData returns text describing
            ' clinical data recorded before the new time, or "" when there is none, and any such
            ' data blocks the change.
            If Not Me.IsNewAndUncommited Then
                'Infact the current commit does change the Admit date/time
                If NewAdmitDateTime > GenericADO.DbDateTimeCombine(Me.OriginalFieldValue("AdmitDate"), Me.OriginalFieldValue("AdmitTime")) Then
                    'having an clinical record prior to the admit date/time (moved to a later date/time), 
                    Dim anyDateText As String = ClincalData(NewAdmitDateTime)
                    If anyDateText <> "" Then
                        Me.SetError(anyDateText & " was found which is prior to the admit date/time. Cannot proceed with admit date/time change.")
                        Err.FieldName = "AdmitDate"
                        Return False
                    End If
                End If
            End If
            ' Base-class validation runs last, after all admit-specific rules have passed.
            If Not MyBase.ValidateEntryForCommit() Then Return False
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Delegates to the lazily created DepartmentStays collection, so reading this creates the
    ''' collection if needed.
    ''' </summary>
    Public ReadOnly Property FirstDepartmentStay() As mdlInfantDepartmentStay
        Get
            Return DepartmentStays.FirstDepartmentStay
        End Get
    End Property

    Public ReadOnly Property LastDepartmentStay() As mdlInfantDepartmentStay
        Get
            Return Me.DepartmentStays.LastDepartmentStay
        End Get
    End Property

    ''' <summary>
    ''' Created on first read with this admission as owner, then the same instance is returned on
    ''' every later read.
    ''' </summary>
    Public ReadOnly Property DepartmentStays As mstInfantDepartmentStays
        Get
            If _departmentStays Is Nothing Then
                _departmentStays = New mstInfantDepartmentStays(Me)
            End If
            Return _departmentStays
        End Get
    End Property

    ''' <summary>
    ''' Same lazy creation as DepartmentStays.
    ''' </summary>
    Public ReadOnly Property LocationsHistories As mstLocationsHistorys
        Get
            If _locationsHistories Is Nothing Then
                _locationsHistories = New mstLocationsHistorys(Me)
            End If
            Return _locationsHistories
        End Get
    End Property

    ''' <summary>
    ''' Same lazy creation. FillGapsInAdmissionDataForDates and MaintainAdmissionDataEntries both
    ''' work on this single shared instance.
    ''' </summary>
    Public ReadOnly Property AdmissionDataForDates As mstAdmissionDataForDate
        Get
            If _admissionDataForDates Is Nothing Then
                _admissionDataForDates = New mstAdmissionDataForDate(Me)
            End If
            Return _admissionDataForDates
        End Get
    End Property

End Class

End Namespace
