' Shows one infant's discharge-planning screen: patient header, diagnoses for the active
' admission, dated meeting minutes and discharge-planning reminders, all read for the current
' user's organisation. The constructor fixes a working date/time, fills the header, diagnoses and
' minutes, then sets button access from the user's privilege levels. Loading minutes also reloads
' reminders, so every minutes refresh refreshes both grids. Buttons switch the diagnosis and
' reminder filters and save minutes. Other buttons open child dialogs, passing the infant and
' working date/time, and reload the affected grids when each dialog closes.
Namespace NNM
Partial Public Class frmDischargeTasksView
    Inherits frmNNMPtBase

    ''' <summary>
    ''' Set once in the constructor and exposed only through the read-only WorkingDateTime property;
    ''' it drives the CGA label and is the default date/time handed to every child form opened from
    ''' here.
    ''' </summary>
    Private _WorkingDateTime As DateTime     'Contains value for CurrentDateTime, dependant upon this value is the CGA in this form.

    ''' <summary>
    ''' Scans Application.OpenForms for any instance of this type, so callers can check before
    ''' creating a second copy; the scan matches on type alone, not on which infant the open copy
    ''' shows.
    ''' </summary>
    Public Shared Function IsShowing() As Boolean
        'Returns True if an instance of this form already showing.
        For Each spForm As Form In Application.OpenForms
            ' TypeOf also matches subclasses of this form, so a derived form being open counts as
            ' showing.
            If TypeOf spForm Is frmDischargeTasksView Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub New(ByVal infant As NNMInfant, ByVal WorkingDateTime As Date)
        ' The base form receives the infant and this form's name; SecurityLevel, read below, comes
        ' from the base.
        MyBase.New(infant, "frmDischargeTasksView")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = NNMConfig.NNMConfigItem("DischargePlanningTitle")
        lblCaption.Value = NNMConfig.NNMConfigItem("DischargePlanningTitle")

        ' Must be stored before Load_Patient_Info runs, because that method computes the CGA label
        ' from the WorkingDateTime property.
        Me._WorkingDateTime = WorkingDateTime

        Load_Patient_Info()

        Load_Diagnoses()

        ' Load_Minutes ends by calling Load_Reminders, so this single call fills both the minutes
        ' and reminders grids.
        Load_Minutes()

        ' The form-level security level gates all reminder and minutes editing together; anything
        ' below full access leaves these buttons read-only.
        If Me.SecurityLevel < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            cmdDeleteReminder.Enabled = False
            cmdAddReminder.Enabled = False
            cmdDeleteReminder.Enabled = False
            cmdSaveMinutes.Enabled = False
        Else
            cmdDeleteReminder.Enabled = True
            cmdAddReminder.Enabled = True
            cmdDeleteReminder.Enabled = True
            cmdSaveMinutes.Enabled = True
        End If

        ' A second, reminder-specific privilege can only turn the reminder buttons off, never back
        ' on. Saving minutes stays governed by the form-level check alone. For example, full form
        ' access with read-only reminder access still allows saving minutes but not adding
        ' reminders.
        If NNMPrivileges.GetNNMPrivilegeLevel("frmReminders") < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            cmdDeleteReminder.Enabled = False
            cmdAddReminder.Enabled = False
            cmdDeleteReminder.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills the header labels from the infant and mother records; it is re-run after child dialogs
    ''' that may change demographics or the admission.
    ''' </summary>
    Private Sub Load_Patient_Info()

        lblName.Value = Infant.FullName
        lblBirthDate.Value = Infant.BirthDate.Value.ToStrISODateFmt()
        lblBirthWeight.Value = Infant.BirthWeight.Value.ToStrISODecimalPlaces(-1, "InfantLiveBirths", "BirthWeight")
        lblBirthGA.Value = Infant.GestationalAgeWeeksDays
        ' PMA is computed against the working date/time, not the clock, so the CGA shown matches
        ' the date the user is charting for.
        lblCGA.Value = Infant.PMA(WorkingDateTime)
        lblMother.Value = Infant.Mother.CurrentLastName & ", " & Infant.Mother.CurrentFirstName & " " & Infant.Mother.CurrentMiddleName
        ' The estimated discharge label is blanked both when there is no active admission and when
        ' the admission has no estimate, so a stale value from an earlier load never remains.
        If Infant.ActiveAdmission Is Nothing = False Then
            If Infant.ActiveAdmission.EstimatedDischargeDate Is Nothing = False Then
                lblEstDischarge.Value = Infant.ActiveAdmission.EstimatedDischargeDate.Value.ToStrISODateFmt()
            Else
                lblEstDischarge.Value = ""
            End If
        Else
            lblEstDischarge.Value = ""
        End If

    End Sub
    ''' <summary>
    ''' The button caption names the view the next click will switch to, so the current view is the
    ''' opposite. A caption of "Show Active Only" means all diagnoses are showing; any other caption
    ''' filters to status 'Active'. Both queries read Infant.ActiveAdmission.AdmitID directly, so an
    ''' active admission is expected here.
    ''' </summary>
    Private Sub Load_Diagnoses()

        Dim sql As String = ""
        If cmdDiagnoses.Text = "Show Active Only" Then
            sql = "Select * from ListInfantproblems where " & _
                         " orgid = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) & " and " & _
                         "PatientID = " & Infant.PatientID & " and " & _
                         "AdmitID = " & Infant.ActiveAdmission.AdmitID & _
                         " order by BillingPriority"
        Else
            sql = "Select * from ListInfantproblems where " & _
                         " orgid = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) & " and " & _
                         "PatientID = " & Infant.PatientID & " and " & _
                         "AdmitID = " & Infant.ActiveAdmission.AdmitID & " and " & _
                         "DiagnosisStatuscodeID = 'Active' " & _
                         " order by BillingPriority"
        End If
        Dim dtActive As DataTable = Nothing
        ' Results are sorted by BillingPriority in SQL, and the new table replaces whatever the
        ' grid was bound to.
        ICLADO.CreateAndFillDt(sql, dtActive, Nothing)
        grdDiagnoses.SetDataBinding(dtActive, "", True)

    End Sub
    ''' <summary>
    ''' Minutes are ordered newest first by the combined DataDate + DataTime. That same sum is
    ''' returned as DataDateTime for the full-text viewer.
    ''' </summary>
    Private Sub Load_Minutes()

        Dim sql As String = _
            "Select DischargePlanMinutes.*, DataDate + DataTime as DataDateTime from DischargePlanMinutes where " & _
                         " orgid = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) & " and " & _
                         "PatientID = " & Infant.PatientID & " and " & _
                         "AdmitID = " & Infant.ActiveAdmission.AdmitID & _
                         " order by DataDate + DataTime desc"
        Dim dt As DataTable = Nothing
        ICLADO.CreateAndFillDt(sql, dt, Nothing)

        ' An unbound display column is added after the fill because the grid shows one line per
        ' row; it does not exist in the database table.
        dt.Columns.Add("MinutesTextSingleLine")
        For Each dr As DataRow In dt.Rows
            ' Line breaks in the stored text are replaced with spaces. For example, "Met family" +
            ' newline + "Car seat ok" displays as "Met family Car seat ok". The original
            ' MinutesText column keeps the real breaks for editing and viewing.
            dr("MinutesTextSingleLine") = Replace(GenericADO.DbStr(dr("MinutesText")), vbNewLine, " ")
        Next

        grdMinutes.SetDataBinding(dt, "", True)

        ' Reminders are reloaded here so that anything refreshing minutes, including the
        ' constructor and a save, also refreshes the reminder grid.
        Load_Reminders()

    End Sub
    ''' <summary>
    ''' Only reminders flagged as discharge-planning tasks for this admission are listed. As with
    ''' diagnoses, the caption names the next view: "Show Open Only" means all such reminders are
    ''' showing. Otherwise only rows with no completion date and NotNeeded = 0 appear.
    ''' </summary>
    Private Sub Load_Reminders()

        ' The user's current grid sort is captured before rebinding and reapplied afterwards, so a
        ' reload keeps their ordering. If no sort is set yet, TargetDate then ReminderTime is
        ' used.
        Dim strSort As String = modStringFunctions.StrIfEmpty(grdReminders.SortStr, "TargetDate, ReminderTime")
        ' The grid is unbound first so the old table is released before the new one is attached
        ' and the saved sort string is restored.
        grdReminders.SetDataBinding(Nothing, "", True)
        Dim sql As String = ""

        If cmdShowReminders.Text = "Show Open Only" Then
            sql = "SELECT * FROM ListReminders  " & _
                "where ListReminders.orgid = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) & " and ListReminders.PatientID = " & Infant.PatientID & " and " & _
                "AdmitID = " & Infant.ActiveAdmission.AdmitID & " and " & _
                "ListReminders.DischargePlanningTask <> 0 " & _
                " order by ListReminders.TargetDate, ListReminders.ReminderTime"
        Else
            sql = "SELECT * FROM ListReminders  " & _
                "where ListReminders.orgid = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) & " and ListReminders.PatientID = " & Infant.PatientID & " and " & _
                "AdmitID = " & Infant.ActiveAdmission.AdmitID & " and " & _
                "ListReminders.DischargePlanningTask <> 0 " & _
                " and ListReminders.CompletionDate is null " & _
                " and ListReminders.NotNeeded = 0 " & _
                " order by ListReminders.TargetDate, ListReminders.ReminderTime"
        End If
        Dim dt As DataTable = Nothing
        ICLADO.CreateAndFillDt(sql, dt, Nothing)
        grdReminders.SetDataBinding(dt, "", True)
        grdReminders.SortStr = strSort

    End Sub

    'Command Buttons
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Discharge_Planning_Screen.htm")
    End Sub

    Private Sub cmdDemog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDemog.Click
        ' The demographics dialog is modal, and the header is refreshed after it closes in case
        ' names or birth details were changed there.
        Using form As New frmNNMDemographicsOBHistory(Infant)
            form.ShowDialog()
        End Using
        Load_Patient_Info()
    End Sub
    Private Sub cmdReferrals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReferrals.Click
        ' Referrals and discharge information can both touch admission data and discharge-planning
        ' reminders, so the header and the reminder grid are reloaded when either dialog closes.
        Using form As New frmInfantReferrals(Infant, WorkingDateTime)
            form.ShowDialog()
        End Using
        Load_Patient_Info()
        Load_Reminders()
    End Sub
    Private Sub cmdDischargeInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDischargeInfo.Click
        Using form As New frmDischargeInformation(Infant, WorkingDateTime)
            form.ShowDialog()
        End Using
        Load_Patient_Info()
        Load_Reminders()
    End Sub
    Private Sub cmdDiagnoses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagnoses.Click
        ' Flipping the caption before reloading makes Load_Diagnoses pick the other query. The
        ' caption itself is the only record of which filter is active.
        If cmdDiagnoses.Text = "Show Active Only" Then
            cmdDiagnoses.Text = "Show All"
        Else
            cmdDiagnoses.Text = "Show Active Only"
        End If
        Load_Diagnoses()
    End Sub
    Private Sub cmdShowReminders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowReminders.Click
        ' Same caption-as-state toggle as diagnoses. The Load handler also calls this method once
        ' when ShowOpenRemindersAtStart is set.
        If cmdShowReminders.Text = "Show Open Only" Then
            cmdShowReminders.Text = "Show All"
        Else
            cmdShowReminders.Text = "Show Open Only"
        End If
        Load_Reminders()
    End Sub
    Private Sub cmdAddReminder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddReminder.Click

        ' A new reminder model is seeded from the infant for the Reminders table. The grid is
        ' reloaded afterwards whether the entry dialog saved or was cancelled.
        Dim reminder As New Reminders.mdlReminder(ModelDataSeed.CreateEntrySeed(Infant, "Reminders"))
        Using form As New frmRemindersEnter(reminder)
            form.ShowDialog()
        End Using
        Load_Reminders()

    End Sub
    Private Sub cmdEditReminder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditReminder.Click
        ' A positive ReminderID from the current grid row is taken as proof that a reminder is
        ' selected; otherwise the user is told to select one.
        Dim intReminderId As Integer = GenericADO.DbInt(grdReminders("ReminderID"))
        If intReminderId > 0 Then
            ' Scoped to the infant's organisation as well as the ID. The lookup variant tolerates
            ' a missing row and returns Nothing, which the check below turns into a message
            ' instead of opening an empty editor.
            Dim strWhere As String = "OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND ReminderID = " & GenericADO.SQLInt(intReminderId)
            Dim itm As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("Reminders", strWhere, Infant)
            If itm Is Nothing = False Then
                Dim reminder As New Reminders.mdlReminder(itm)
                Using form As New frmRemindersEnter(reminder)
                    form.ShowDialog()
                End Using
            Else
                MsgBox("The selected reminder could not be located for editing.", vbOKOnly, "Status Message")
            End If

            ' Reloaded even when the reminder could not be found, so a row deleted elsewhere drops
            ' out of the grid.
            Load_Reminders()

        Else
            MsgBox("Select a reminder to edit first.", vbOKOnly, "Error Message")
        End If

    End Sub
    Private Sub cmdDeleteReminder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteReminder.Click

        Dim intReminderId As Integer = GenericADO.DbInt(grdReminders("ReminderID"))

        If intReminderId > 0 Then

            Dim strWhere As String = "OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND ReminderID = " & GenericADO.SQLInt(intReminderId)
            ' The model is loaded before the confirmation prompt. Any answer other than No
            ' proceeds to delete.
            Dim reminder As New Reminders.mdlReminder(ModelDataSeed.GetEntrySeed(Infant, "Reminders", strWhere))

            If MsgBox("Are you sure you want to delete the selected reminder?", vbYesNo, "Status Check") <> vbNo Then
                ' Delete validation runs first and its own error text is shown. The grid is
                ' reloaded only after a successful delete, so a failed attempt leaves the list as
                ' it was.
                If reminder.ValidateEntryForDelete() = False Then
                    MsgBox(reminder.Err.Description, vbCritical, reminder.Err.Title)
                ElseIf reminder.Delete() = False Then
                    MsgBox("Error occurred while attempting to delete the reminder: " & vbNewLine & reminder.Err.Description, vbCritical, reminder.Err.Title)
                Else
                    Load_Reminders()
                End If
            End If

        Else
            MsgBox("Select a reminder to delete first.", vbOKOnly, "Error Message")
        End If


    End Sub
    Private Sub grdReminders_DoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReminders.MouseDoubleClick
        ' RowContaining returns -1 when the click lands outside a data row, such as the header or
        ' empty space. That lets a double-click on a real row act as the Edit button.
        If (Me.Infant Is Nothing = False) AndAlso (grdReminders.RowContaining(e.Y) > -1) Then
            cmdEditReminder_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub cmdReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReport.Click

        ' The report needs at least read-only access to its own privilege, separate from the
        ' form's access level.
        If NNMPrivileges.GetNNMPrivilegeLevel("DischPlanningReport") < UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            NNMPrivileges.DisplayPermissionDenied("DischPlanningReport")
            Exit Sub
        End If

        Dim crReport As New CrystalReport()

        ' The report file is loaded from the configured reports folder. If loading fails, the
        ' loader's error text is shown and nothing is printed.
        If crReport.Load(NNMConfig.NNMConfigItem("SQLServerReportsFolder") + "\" + "Discharge Planning.rpt") = False Then
            Application.UseWaitCursor = Not (Application.UseWaitCursor)
            MsgBox(crReport.ErrorMsg, MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        crReport.SetTitle("Discharge Planning Report")
        ' The common infant fields and the race list are set as formula fields before preview.
        ' Auditing is recorded as a single-infant report.
        crReport.SetCommonFormulaFields(Me.Infant)
        crReport.SetOptionalFormulaField("RaceList", CrystalReport.CRFormulaStr(Me.Infant.RaceNameList))

        crReport.SetAuditingParams(CrystalReportAuditTypeEnum.SingleInfant, Me.Infant, "Discharge Planning Report")
        crReport.ShowPrintPreview(Me.Infant, True, True)

    End Sub

    'Minutes
    Private Sub grdMinutes_DoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMinutes.MouseDoubleClick
        ' Double-clicking a minutes row copies it into the editor fields through the same handler
        ' as the Select button.
        If (Me.Infant Is Nothing = False) AndAlso (grdMinutes.RowContaining(e.Y) > -1) Then
            cmdSelectMinutes_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub cmdViewMinutes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewMinutes.Click

        ' Uses the table currently bound to the grid, so the text follows query order (newest
        ' first), not any on-screen sort. Each entry is its date/time, a blank line, then the full
        ' multi-line text.
        Dim dt As DataTable = DirectCast(grdMinutes.DataSource, DataTable)
        Dim mBuilder As New System.Text.StringBuilder
        mBuilder.AppendLine("DISCHARGE PLANNING MINUTES")
        mBuilder.AppendLine()
        mBuilder.AppendLine()

        For Each dr As DataRow In dt.Rows
            mBuilder.AppendLine(GenericADO.DbDateTime(dr("DataDateTime")).ToStrISODateTimeFmt())
            mBuilder.AppendLine()
            mBuilder.AppendLine(GenericADO.DbStr(dr("MinutesText")))
            mBuilder.AppendLine()
            mBuilder.AppendLine()
        Next

        Using frm As New frmTextBoxDisplayTest(mBuilder.ToString)
            frm.Text = "Discharge Planning Minutes"
            frm.ShowDialog()
        End Using

    End Sub
    Private Sub cmdSelectMinutes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectMinutes.Click

        ' A positive PatientID on the current grid row stands in for "a row is selected"; an empty
        ' grid or no current row yields no positive value.
        Dim PatientID As Integer = GenericADO.DbInt(grdMinutes("PatientID"))
        If PatientID > 0 Then
            ' Loading an existing minute into the editor sets up an overwrite. Saving with the
            ' same date and time then finds that row and asks to replace it.
            dtMinutesDate.Value = GenericADO.DbDate(grdMinutes("DataDate"))
            dtMinutesTime.Value = GenericADO.DbTime(grdMinutes("DataTime"))
            txtMinutes.Value = GenericADO.DbStr(grdMinutes("MinutesText"))
        Else
            MsgBox("Select a minute to edit first.", vbOKOnly, "Error Message")
            Exit Sub
        End If

    End Sub
    Private Sub cmdSaveMinutes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveMinutes.Click

        ' Date, time and non-empty text are each required, in that order. Focus moves to the first
        ' missing field.
        If dtMinutesDate.ValueIsDbNull Then
            MsgBox("Date of minutes must be entered.", MsgBoxStyle.Critical, "Error Message")
            dtMinutesDate.Focus()
            Exit Sub
        End If
        If dtMinutesTime.ValueIsDbNull Then
            MsgBox("Time of minutes must be entered.", MsgBoxStyle.Critical, "Error Message")
            dtMinutesTime.Focus()
            Exit Sub
        End If
        If txtMinutes.ValueIsDbNull OrElse _
            GenericADO.DbStr(txtMinutes.Value) = "" Then
            MsgBox("Minutes text must be entered.", MsgBoxStyle.Critical, "Error Message")
            txtMinutes.Focus()
            Exit Sub
        End If

        Dim sql As String = ""
        ' Minutes are keyed by organisation, patient, admission, date and time. The time is
        ' formatted and given ":00" seconds, so a time shown as 14:30 is matched and stored as
        ' 14:30:00, and the lookup and the insert agree.
        sql = "Select * from DischargePlanMinutes where " & _
                     " orgid = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) & " and " & _
                     "PatientID = " & Infant.PatientID & " and " & _
                     "AdmitID = " & Infant.ActiveAdmission.AdmitID & " and " & _
                     "DataDate = " & GenericADO.SQLDate(dtMinutesDate.ValueAsDateTime(), True) & " and " & _
                     "DataTime = " & GenericADO.SQLStr(dtMinutesTime.ValueAsDateTime.ToStrISOTimeFmt & ":00")
        Dim StaffId As String = NNMGlobals.CurrentUser.MedicalStaffID
        ' The server time is read once and reused both as the UpdatedOn value and, after the
        ' reload, to find the saved row again.
        Dim serverDateTime As DateTime = ICLADO.SQLServerDateTime()
        Dim dt As DataTable = Nothing
        Dim da As System.Data.Common.DbDataAdapter = Nothing
        ' The adapter is built with insert, update and delete commands for this query, so rows
        ' added or edited in dt are written back by da.Update.
        ICLADO.CreateDaAndFillDs(da, sql, GenericADO.DaCommands.dacAll, True, dt, Nothing, False)

        ' With no row at this date and time, a new row is built from the current user, patient and
        ' admission. Otherwise the existing row is updated only after the user confirms the
        ' replacement.
        If dt.Rows.Count = 0 Then
            Dim dr As DataRow = dt.NewRow
            dr("OrgID") = NNMGlobals.CurrentUser.OrgID
            dr("PatientID") = Infant.PatientID
            dr("AdmitID") = Infant.ActiveAdmission.AdmitID
            dr("DataDate") = dtMinutesDate.ValueAsDateTime
            dr("DataTime") = dtMinutesTime.ValueAsDateTime.ToStrISOTimeFmt & ":00"
            dr("MinutesText") = txtMinutes.Value
            dr("UpdatedBy") = StaffId
            dr("UpdatedON") = serverDateTime
            dt.Rows.Add(dr)
        Else
            Dim dr As DataRow = dt.Rows(0)
            If MsgBox("Minutes for " & GenericADO.DbDateTimeCombine(dtMinutesDate.ValueAsDateTime(), dtMinutesTime.ValueAsDateTime).ToStrISODateTimeFmt() _
                      & " already exist.  Do you want to replace them?", _
                      MsgBoxStyle.YesNo, "Status Message") = vbNo Then Exit Sub
            dr("MinutesText") = txtMinutes.Value
            dr("UpdatedBy") = StaffId
            dr("UpdatedON") = serverDateTime
        End If

        Try
            ' A failed write is reported with the exception text and the grids are not reloaded,
            ' so the editor still holds the user's text for another try.
            da.Update(dt)
        Catch ex As Exception
            MsgBox("Failed to save minutes." + vbCrLf + vbCrLf + _
                   "Error: " + ex.ToString + vbCrLf + vbCrLf + ex.Message + vbCrLf + vbCrLf + _
                   "Please try saving again.", MsgBoxStyle.Critical, "Error Message.")
            Exit Sub
        End Try

        ' Reloading minutes also reloads reminders through Load_Minutes.
        Load_Minutes()

        Dim dtUpdated As DataTable = DirectCast(grdMinutes.DataSource, DataTable)
        ' Selects the row just saved by matching the staff ID and UpdatedOn value written above.
        ' The first match wins.
        For idx As Integer = 0 To dtUpdated.Rows.Count - 1
            Dim dr As DataRow = dtUpdated.Rows(idx)
            If GenericADO.DbStr(dr("UpdatedBy")) = StaffId And _
               GenericADO.DbDate(dr("UpdatedOn")) = serverDateTime Then
                grdMinutes.Row = idx
                Exit For
            End If
        Next

    End Sub

    Private Sub cmdPerform_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPerform.Click

        ' Opens the screen that carries out the selected reminder's task. Task codes are
        ' lowercased and trimmed so they compare against the lowercase literals below regardless
        ' of how they are stored.
        Dim intReminderId As Integer = GenericADO.DbInt(grdReminders("ReminderID"))
        If intReminderId > 0 Then

            Dim mTaskCodeId As String = GenericADO.DbStr(grdReminders("TaskCodeID")).ToLower.Trim()
            Dim mTaskCodeQualifierId As String = GenericADO.DbStr(grdReminders("TaskCodeQualifierID")).ToLower.Trim()

            ' A completion date later than Date.MinValue means the task is already done. Those
            ' reminders are sent to View Task instead.
            If GenericADO.DbDate(grdReminders("CompletionDateTime")) > Date.MinValue Then
                MsgBox("The task related to this reminder has already been performed.  Use the View Task button to see the result details.", vbOKOnly, "Status Message")
                Exit Sub
            End If

            If (mTaskCodeId <> "") Then

                ' For the general-task code, the qualifier names an entry in TaskCodes, and an
                ' inactive entry blocks the action.
                If (mTaskCodeId = "general task") AndAlso _
                    (GenericADO.DbBool(ICLADO.ExecScalar("SELECT Active FROM TaskCodes WHERE TaskCodeID = " + GenericADO.SQLStr(mTaskCodeQualifierId), Nothing, False)) = False) Then
                    MsgBox("This Task is currently inactive, it cannot be completed.", MsgBoxStyle.OkOnly, "Status Message")
                    Exit Sub
                End If
                ' The task code's RelatedForm decides which screen opens. An empty result counts
                ' as an ad hoc reminder, the same as an empty task code.
                Dim strForm As String = GenericADO.DbStr(ICLADO.ExecScalar("select RelatedForm from TaskCodesForSystem where TaskCodeID = " & GenericADO.SQLStr(mTaskCodeId), Nothing, False))
                If strForm = "" Then
                    MsgBox("This is an ad hoc reminder.  There is no associated screen for this reminder.", vbOKOnly, "Status Message")
                    Exit Sub
                ElseIf strForm = "frmTask" Then
                    Dim form As New ChecklistTool.Proxy.FrmTask()
                    form.DoAudit = CBool(NNMConfig.NNMConfigItem("AuditTrailOn"))
                    form.DefaultDate = WorkingDateTime.Date
                    form.DefaultTime = WorkingDateTime.ToStrISOTimeFmt
                    form.DefaultTaskCode = mTaskCodeQualifierId
                    ' Read-only mode is set only when the task privilege equals read-only exactly;
                    ' other levels leave it editable.
                    form.ReadOnlyMode = NNMPrivileges.GetNNMPrivilegeLevel("frmTask") = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel
                    form.Show(1)
                ElseIf strForm = "frmInfantAdmitShort" Then
                    Using form As frmMaintainPediatrician = New frmMaintainPediatrician(Infant, WorkingDateTime)
                        form.ShowDialog()
                    End Using
                Else
                    ' Any other form is opened by name with the infant and working date/time as
                    ' arguments. The reminder grid is reloaded after every branch that opened a
                    ' screen.
                    ClinicalDataMenu.CallFormByName(Me, strForm, New Object() {Infant, WorkingDateTime}, False, False)
                End If
                Load_Reminders()
            Else
                MsgBox("This is an ad hoc reminder.  There is no associated screen for this reminder.", vbOKOnly, "Status Message")
            End If
        Else
            MsgBox("Select a reminder first.", vbOKOnly, "Error Message")
        End If

    End Sub
    ''' <summary>
    ''' Mirrors Perform but requires a completed reminder. Each branch opens the record that
    ''' fulfilled it, found through that record's ReminderIDFullfilled column.
    ''' </summary>
    Private Sub cmdViewTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewTask.Click

        Dim intReminderId As Integer = GenericADO.DbInt(grdReminders("ReminderID"))
        If intReminderId > 0 Then
            Dim mTaskCodeId As String = GenericADO.DbStr(grdReminders("TaskCodeID")).ToLower.Trim()
            Dim mTaskCodeQualifierId As String = GenericADO.DbStr(grdReminders("TaskCodeQualifierID")).ToLower.Trim()

            ' Date.MinValue here means no completion date, so there is nothing to view yet.
            If GenericADO.DbDate(grdReminders("CompletionDateTime")) = Date.MinValue Then
                MsgBox("The reminder has not been completed so there is no related information to view.", vbOKOnly, "Status Message")
                Exit Sub
            End If

            If mTaskCodeId <> "" Then
                If (mTaskCodeId = "general task") AndAlso _
                    (GenericADO.DbBool(ICLADO.ExecScalar("SELECT Active FROM TaskCodes WHERE TaskCodeID = " + GenericADO.SQLStr(mTaskCodeQualifierId), Nothing, False)) = False) Then
                    MsgBox("This Task is currently inactive, it cannot be completed.", MsgBoxStyle.OkOnly, "Status Message")
                    Exit Sub
                End If

                Dim strForm As String = GenericADO.DbStr(ICLADO.ExecScalar("select RelatedForm from TaskCodesForSystem where TaskCodeID = " & GenericADO.SQLStr(mTaskCodeId), Nothing, False))
                If strForm = "" Then
                    MsgBox("This is an ad hoc reminder.  There is no associated screen for this reminder.", vbOKOnly, "Status Message")
                    Exit Sub
                ElseIf strForm = "frmTask" Then
                    Dim form As New ChecklistTool.Proxy.FrmTask()
                    form.DoAudit = CBool(NNMConfig.NNMConfigItem("AuditTrailOn"))
                    form.DefaultDate = WorkingDateTime.Date
                    form.DefaultTime = WorkingDateTime.ToStrISOTimeFmt
                    form.DefaultTaskCode = mTaskCodeQualifierId
                    form.ReadOnlyMode = NNMPrivileges.GetNNMPrivilegeLevel("frmTask") = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel
                    ' The checklist task form gets the reminder ID so it can show the result tied
                    ' to this reminder, not just the task code defaults.
                    form.RelatedReminderID = intReminderId
                    form.Show(1)
                ElseIf strForm = "frmImmunizations2" Then
                    ' An immunization that fulfilled this reminder is looked up by reminder ID. If
                    ' there is none, a warning is shown instead of an empty editor.
                    Dim itm As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("Immunizations2", _
                         "ReminderIDFullfilled = " + GenericADO.SQLInt(intReminderId), Infant)
                    If itm Is Nothing Then
                        MsgBox("Related entry for the selected reminder could not be found.", vbOKOnly, "Warning Message")
                    Else
                        Dim imm As New mdlImmunization(itm)
                        Using frm As New frmImmunizations2Entry(imm)
                            frm.ShowDialog()
                        End Using
                    End If
                ElseIf strForm = "frmInfantReferrals" Then
                    Dim dt As DataTable = Nothing
                    ' The referral target name falls back from doctor name to long-term provider
                    ' name. Only the first matching referral is opened.
                    ICLADO.CreateAndFillDt("Select DoctorID, LongTermProviderID, InfantReferralID, isnull(DoctorName, LongTermProviderName) as ReferredTo from ListInfantReferrals where ReminderIDFullfilled = " & GenericADO.SQLInt(intReminderId), dt, Nothing)
                    If dt.Rows.Count = 0 Then
                        MsgBox("Related entry for the selected reminder could not be found.", vbOKOnly, "Warning Message")
                    Else
                        Dim dr As DataRow = dt.Rows(0)
                        Using frm As New frmInfantReferralDetail(GenericADO.DbStr(dr("DoctorID")), _
                                                               GenericADO.DbStr(dr("LongTermProviderID")), _
                                                               "", _
                                                               GenericADO.DbInt(dr("InfantReferralID")), _
                                                               Infant, _
                                                               WorkingDateTime, _
                                                               GenericADO.DbStr(dr("ReferredTo")))
                            frm.ShowDialog()
                        End Using
                    End If
                ElseIf strForm = "frmNNMInfantProcedures" Then
                    Dim dt As DataTable = Nothing
                    ' Only the first procedure row fulfilling this reminder is used; its code and
                    ' ID select the entry to open.
                    ICLADO.CreateAndFillDt("select * from InfantProcedures where ReminderIDFullfilled = " & GenericADO.SQLInt(intReminderId), dt, Nothing)
                    If dt.Rows.Count = 0 Then
                        MsgBox("Related entry for the selected reminder could not be found.", vbOKOnly, "Warning Message")
                    Else
                        Dim dr As DataRow = dt.Rows(0)
                        Using frm As New frmNNMProcedureEntry(GenericADO.DbStr(dr("ProcedureCodeID")), GenericADO.DbStr(dr("InfantProcedureID")), Infant, WorkingDateTime)
                            frm.ShowDialog()
                        End Using
                    End If

                ElseIf strForm = "frmInfantAdmitShort" Then
                    Using form As frmMaintainPediatrician = New frmMaintainPediatrician(Infant, WorkingDateTime)
                        form.ShowDialog()
                    End Using
                Else
                    ' Forms opened by name here receive the reminder ID in a parameter object,
                    ' unlike Perform, which passes only the infant and working date/time.
                    Dim params As CallFormParameters = New CallFormParameters
                    params.Infant = Infant
                    params.WorkingDateTime = WorkingDateTime
                    params.RelatedReminderID = intReminderId
                    ClinicalDataMenu.CallFormByName(Me, strForm, params)
                End If
                Load_Reminders()
            Else
                MsgBox("This is an ad hoc reminder.  There is no associated screen for this reminder.", vbOKOnly, "Status Message")
            End If
        Else
            MsgBox("Select a reminder first.", vbOKOnly, "Error Message")
        End If

    End Sub

    Private Sub frmDischargeTasksView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Must be set before the form loads. Toggling once switches the caption and reloads
        ' reminders in the open-only view, replacing the full list the constructor loaded.
        If Me.ShowOpenRemindersAtStart = True Then
            cmdShowReminders_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Read-only, fixed at construction; child forms and the CGA calculation read it, so the whole
    ''' screen works against one date/time.
    ''' </summary>
    Public ReadOnly Property WorkingDateTime As DateTime
        Get
            Return Me._WorkingDateTime
        End Get
    End Property

    ''' <summary>
    ''' Defaults to False, which leaves the reminder grid showing all discharge-planning reminders
    ''' at start.
    ''' </summary>
    Public Property ShowOpenRemindersAtStart As Boolean = False
End Class
End Namespace
