' Runs the patient central screen's commands: help, audit, logout and reminders, the admission
' workflow buttons (admit, transfer, reassign, discharge, reverse discharge), day stepping, and
' the header labels for the current infant. The form also serves as an ISupportsClinicalDataMenu,
' so ClinicalDataMenu gets the infant and working date-time back from it and calls its refresh
' hooks. Most actions that change admissions end with Infant.ClearAdmissions followed by
' cmdRefresh_Click. That refresh is the one path that checks the date and time pickers and picks
' the active admission. It then rebuilds the notes grid, labels, buttons and reminder blink in
' that order. Transfer, discharge and day stepping change dtDate and tmTime before that refresh,
' so the screen reloads at the new working moment.
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.ControlLibrary
Imports System.Data
Imports Garvefen.ICL.Common.mdlDateTime
Imports Garvefen.ICL.Common
Imports Garvefen.ICL.ADO
Imports Garvefen.NNM
Imports Garvefen.NNM.FormWrapperOnly
Imports Garvefen.Flowsheet


Namespace NNM
Partial Public Class FrmPatientCentral
    Inherits frmNNMPtBase
    Implements ISupportsClinicalDataMenu



#Region "Clinical Documentation Menu Events"
    ''' <summary>
    ''' Opens the help document whose location comes from the HelpFileLoc configuration item.
    ''' </summary>
    Private Sub OurHelpDocumentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OurHelpDocumentToolStripMenuItem.Click
        DisplayFileWithIE(NNMConfig.NNMConfigItem("HelpFileLoc"))
    End Sub

    ''' <summary>
    ''' Shows the audit trail report modally for the current infant and working date-time, then
    ''' disposes it once it closes.
    ''' </summary>
    Private Sub AuditTrailToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AuditTrailToolStripMenuItem.Click
        Dim rptAuditTrail As New Garvefen.NNM.rptAuditTrail(Infant, WorkingDateTime)
        rptAuditTrail.ShowDialog()
        rptAuditTrail.Dispose()
    End Sub

    ''' <summary>
    ''' Logs out only when the user presses OK. QuitNNM runs before the form closes; if either
    ''' throws, the error is shown and the form stays open.
    ''' </summary>
    Private Sub MnuLogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuLogout.Click
        If MsgBox("Are you sure you want to logout?", MsgBoxStyle.OkCancel, "Logout") = MsgBoxResult.Ok Then
            Try
                QuitNNM()
                Me.Close()
            Catch ex As Exception
                GenericErrorPrompt(ex, "", True, False)
            End Try
        End If
    End Sub
#End Region

''' <summary>
''' Hands the infant to ClinicalDataMenu, which gets this form as its host in BuildMenu and the
''' other menu calls.
''' </summary>
Public Function GetInfantForClinicalDataMenu() As NNMInfant Implements ISupportsClinicalDataMenu.GetInfantForClinicalDataMenu
    Return Infant
End Function

Public Function GetWorkingDateTime() As Date Implements ISupportsClinicalDataMenu.GetWorkingDateTime
    Return WorkingDateTime
End Function

''' <summary>
''' Builds the three data menus from their sort-order configuration keys, plus the general tasks
''' submenu. It then hides each of the three data menus that ended up with no items; the general
''' tasks menu is never hidden here.
''' </summary>
Private Sub BuildClinicalDataMenus() Implements ISupportsClinicalDataMenu.BuildClinicalDataMenus
    ClinicalDataMenu.BuildMenu("AllClinicalDataSortOrder", mnuAllClinicalData, Me)
    ClinicalDataMenu.BuildMenu("LabsSortOrder", mnuLabs, Me)
    ClinicalDataMenu.BuildMenu("ExamsSortOrder", mnuExams, Me)
    ClinicalDataMenu.BuildGeneralTasksSubmenu(mnuGeneralTasksMain, Me)

    If mnuLabs.DropDownItems.Count = 0 Then mnuLabs.Visible = False
    If mnuExams.DropDownItems.Count = 0 Then mnuExams.Visible = False
    If mnuAllClinicalData.DropDownItems.Count = 0 Then mnuAllClinicalData.Visible = False
End Sub

''' <summary>
''' Does nothing unless FlashReminderButton is configured, so the blink state and button color stay
''' as they were.
''' </summary>
Private Sub RefreshRemindersButton() Implements ISupportsClinicalDataMenu.RefreshRemindersButton
    If NNMConfig.NNMConfigItem("FlashReminderButton") Then
        Dim strWorkingDateTimeForSQL As String = GenericADO.SQLDateTime(ICLADO.SQLServerDateTime(), True)
        Dim objResult As Object

        ' Counts open reminders for this infant whose staff type and user are each empty or the current
        ' user's, and that are already due or fall inside their warning window. The
        ' cutoff is the database server's clock, not the working date. The cast to real keeps the
        ' hours-to-days division from truncating: RemindHoursBefore 6 gives 6/24 = 0.25 day, so a
        ' reminder due at 18:00 counts from 12:00.
        objResult = ICLADO.ExecScalar("Select Count(ReminderID) as ReminderCount from Reminders where  OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " and PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " and TriggerWarning <> 0  and (RemindStaffTypeID is null or RemindStaffTypeId = '' or RemindStaffTypeID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.StaffTypeID) & ") and (RemindUserID is null or RemindUserID = '' or RemindUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & ") and (CompletionDate is null and NotNeeded = 0)  and (((Targetdate + ReminderTime) < " & strWorkingDateTimeForSQL & ") or (RemindHoursBefore is not null and ((Targetdate + ReminderTime) - (cast(RemindHoursBefore as real) / 24))   < " & strWorkingDateTimeForSQL & ")) ")
        ' DbInt turns the scalar result into an Integer before it is compared.
        Dim intReminderCount As Integer = GenericADO.DbInt(objResult)

        ' Any due reminder starts the blink timer. With none, the timer stops and BackColor is
        ' reset to RemindersButtonStandardColor, so the button does not keep whatever color it had
        ' when blinking stopped.
        If intReminderCount > 0 Then
            BlinkTimer.Enabled = True
        Else
            BlinkTimer.Enabled = False
            cmdReminders.BackColor = RemindersButtonStandardColor
        End If
    End If
End Sub

''' <summary>
''' Lets menu-launched forms trigger the same full reload as the Refresh button, passing placeholder
''' sender and event arguments.
''' </summary>
Private Sub RefreshPatientInfo() Implements ISupportsClinicalDataMenu.RefreshPatientInfo
    cmdRefresh_Click(New Object, New System.EventArgs)
End Sub

''' <summary>
''' Rebuilds the notes grid only if it has not been built yet.
''' </summary>
Private Sub AfterClinicalDataMenuItemCalled() Implements ISupportsClinicalDataMenu.AfterClinicalDataMenuItemCalled
    If gdPatientNotes.GridIsNothing Then
        BuildGrid(True)
    End If
End Sub

    Private Sub CmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHelp.Click
        ShowNNMHelp(Me, "Patient_Central_Screen.htm")
    End Sub

    ''' <summary>
    ''' Clears the current infant before closing the form.
    ''' </summary>
    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        ClearInfant()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reassignment needs an admission active at the working date-time. After the dialog closes,
    ''' whatever its result, the cached admissions are dropped and the screen reloads.
    ''' </summary>
    Private Sub cmdReassign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReassign.Click
        If Infant.ActiveAdmission Is Nothing Then
            MsgBox("No active admission found for working date/time of " & ToStrISODateTimeFmt(WorkingDateTime), MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If
        Using frmTemp As New Garvefen.NNM.frmInfantReassign(Infant, WorkingDateTime, True)
            frmTemp.ShowDialog()
        End Using
        Infant.ClearAdmissions()
        cmdRefresh_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Transfer needs an active admission. If the dialog returns OK with a date-time other than the
    ''' working one, the date and time pickers move to it, so the refresh below shows the state at
    ''' the transfer moment.
    ''' </summary>
    Private Sub cmdTransfer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTransfer.Click
        If Infant.ActiveAdmission Is Nothing Then
            MsgBox("No active admission found for working date/time of " & ToStrISODateTimeFmt(WorkingDateTime), MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        Dim dateWorkingDate As Date

        Using tempForm = New frmInfantDepartmentTransfer(Infant)
            If tempForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                dateWorkingDate = tempForm.SelectedDateTime
                If WorkingDateTime <> dateWorkingDate Then
                    dtDate.Value = dateWorkingDate.Date
                    tmTime.Value = dateWorkingDate.TimeOfDay
                End If
            End If
        End Using

        ' Runs even when the dialog is cancelled, so cached admissions are reloaded in every case.
        Infant.ClearAdmissions()
        cmdRefresh_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Discharge needs an active admission at the working date-time.
    ''' </summary>
    Private Sub cmdDischargePatient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDischargePatient.Click
        Dim dateWorkingDate As Date

        If Infant.ActiveAdmission Is Nothing Then
            MsgBox("No active admission found for working date/time of " & ToStrISODateTimeFmt(WorkingDateTime), MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        ' The warning about locked clinical data appears only for an admission not yet discharged.
        ' An already-discharged admission goes straight to the discharge dialog.
        If Infant.ActiveAdmission.IsDischarged = False Then
            If MsgBox("When you discharge this patient you will not be able to enter or edit any clinical data.  Do you want to proceed with the discharge? ", MsgBoxStyle.YesNo, "") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Using tempForm = New frmInfantDischargeShort(Infant, WorkingDateTime)

            If tempForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                dateWorkingDate = tempForm.SelectedDateTime
                ' As in transfer, the working date and time follow the date-time chosen in the
                ' dialog, so the refresh lands on the discharge moment.
                If WorkingDateTime <> dateWorkingDate Then
                    dtDate.Value = dateWorkingDate.Date
                    tmTime.Value = dateWorkingDate.TimeOfDay
                End If
            End If

        End Using

        Infant.ClearAdmissions()
        cmdRefresh_Click(sender, e)
    End Sub

    Private Sub cmdReverseDischarge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReverseDischarge.Click
        ' Users with read-only access to the discharge form cannot reverse a discharge either.
        If GetNNMPrivilegeLevel("frmInfantDischargeShort") = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            MsgBox("Since you do not have the authority to discharge a patient you are not allowed to reverse a discharge.", MsgBoxStyle.Exclamation, "Warning Message")
            Exit Sub
        End If

        Dim tempAdmission As AdmissionData
        ' tempAdmission and ActiveAdmission both point to the last admission, whatever the working
        ' date. Later refreshes reset ActiveAdmission from the working date-time.
        tempAdmission = Infant.LastAdmission
        Infant.ActiveAdmission = Infant.LastAdmission

        If Infant.ActiveAdmission Is Nothing Then
            MsgBox("No admissions found.", MsgBoxStyle.OkOnly, "Error")
            Exit Sub
        End If

        ' Reversal is refused while the last admission is still open. The refresh puts the active
        ' admission back to the one matching the working date-time.
        If Infant.ActiveAdmission.IsDischarged = False Then
            MsgBox("There is already an open service stay which began on " & ToStrISODateTimeFmt(Infant.ActiveAdmission.AdmitDateTime.Value) & ".  No discharge reversals can be done if there is already an open service stay.", MsgBoxStyle.Exclamation, "Error")
            cmdRefresh_Click(sender, e)
            Exit Sub
        End If

        If MsgBox("This function should only be used to re-open a service stay when a discharge was done inadvertantly.   If this is a new service stay (re-admission), use the Admit Patient button.   Do you want to proceed with the discharge reversal? ", MsgBoxStyle.YesNo, "Warning Message") = MsgBoxResult.No Then
            cmdRefresh_Click(sender, e)
            Exit Sub
        End If

        ' AndAlso means the commit runs only after validation succeeds. Any failure shows the
        ' admission's Err description and title.
        If tempAdmission.ReverseDischarge_ValidateForCommit = True AndAlso tempAdmission.ReverseDischarge_Commit(True) = True Then
            Infant.ClearAdmissions()
            MsgBox("Discharge reversal successful", MsgBoxStyle.OkOnly, "Status Message")
        Else
            ' Both failure branches drop the cached admissions, so the refresh below reloads from
            ' the database.
            If tempAdmission.Err.ConcurrencyProblem Then
                MsgBox(tempAdmission.Err.Description & vbCrLf & vbCrLf & "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, tempAdmission.Err.Title)
                Infant.ClearAdmissions()
            Else
                MsgBox(tempAdmission.Err.Description, MsgBoxStyle.Exclamation, tempAdmission.Err.Title)
                Infant.ClearAdmissions()

            End If
        End If

        cmdRefresh_Click(sender, e)

    End Sub

    Private Sub cmdAdmit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdmit.Click

        Dim result As DialogResult
        Dim hadAdmissionsBefore As Boolean

        ' Recorded before the dialog opens, so the admit-note prompt appears only when there was
        ' no active admission at the working date-time.
        hadAdmissionsBefore = (Not (Infant.ActiveAdmission Is Nothing))

        Using tempForm = New frmInfantAdmitShort(Infant, WorkingDateTime)
            result = tempForm.ShowDialog()
            ' OK offers an admit note of type "A" when applicable, then reinitializes admissions
            ' and refreshes. No drops the cached admissions and refreshes. Cancel leaves the
            ' screen as it is. Abort closes the form.
            Select Case result
                Case System.Windows.Forms.DialogResult.OK
                    If hadAdmissionsBefore = False Then
                        If MsgBox("Patient admission to service has been completed.  Would you like to create an admit note?", MsgBoxStyle.YesNo, "Status Message") = MsgBoxResult.Yes Then
                            Dim helper = New clsCreateNoteHelper(Infant, WorkingDateTime)
                            helper.CreateNewNote("A", Nothing)
                        End If

                    End If

                    ReinitializeAdmissions()
                    cmdRefresh_Click(sender, e)

                Case System.Windows.Forms.DialogResult.No
                    Infant.ClearAdmissions()
                    cmdRefresh_Click(sender, e)

                Case System.Windows.Forms.DialogResult.Cancel

                Case System.Windows.Forms.DialogResult.Abort
                    Me.Close()

            End Select
        End Using

    End Sub


#Region "Refresh Button, Date, Time"
    ''' <summary>
    ''' The working date and time must both parse before anything reloads.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        If IsDate(dtDate.Value) = False Then
            MsgBox("You must enter a valid working date", MsgBoxStyle.OkOnly, "Date Required")
            Exit Sub
        End If

        If tmTime.Value.ToString.Trim = "" OrElse IsDate(tmTime.Value) = False Then
            MsgBox("You must enter a valid working time", MsgBoxStyle.OkOnly, "Date Required")
            Exit Sub
        End If

        ' The button stays disabled while the reload runs, then is re-enabled and hidden.
        cmdRefresh.Enabled = False

        ' The active admission is set first, because the labels, buttons and grid all read
        ' Infant.ActiveAdmission and the working date-time.
        SetActiveAdmissionFromWorkingDateTime()
        EnableEverything()
        BuildGrid(True)
        SetPatientInfoLabels()
        SetupButtonsAndMenusBasedOnPatientInfo()
        RefreshRemindersButton()

        cmdRefresh.Enabled = True
        cmdRefresh.Visible = False
    End Sub

    Private Sub cmdPrevNextDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrevDay.Click, CmdNextDay.Click
        If IsDate(dtDate.Value) = False Then
            MsgBox("A working date must first be entered", MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If

        ' IIf returns Object, so CInt is needed. The Previous button gives -1 and any other sender
        ' gives +1.
        Dim intAddDays As Integer = CInt(IIf(sender Is cmdPrevDay, -1, 1))
        Dim datNewWorkingDate As Date = dtDate.ValueAsDateTime.AddDays(intAddDays)
        Dim datToday As Date = ICLADO.SQLServerDateTime
        Dim datMaxNoteAllowed As Date

        ' Only forward steps are capped. With NoteDateRangeDays at 2, today plus 2 days is allowed
        ' and today plus 3 is refused. Backward steps have no limit.
        If sender Is CmdNextDay Then
            datMaxNoteAllowed = datToday.Date.AddDays(CInt(NNMConfig.NNMConfigItem("NoteDateRangeDays")))
            If datNewWorkingDate.Date > datMaxNoteAllowed Then
                MsgBox("You cannot set the working date past " & datMaxNoteAllowed & ".", MsgBoxStyle.OkOnly, "Working Date Outside Allowable Range")
                Exit Sub
            End If
        End If

        ' Landing on the server's today sets the time to the current server time; any other day
        ' uses 23:59. Only the time of the date literal is used.
        If datNewWorkingDate.Date = datToday.Date Then
            tmTime.Value = datToday.TimeOfDay
        Else
            tmTime.Value = CDate("1/1/2020 23:59:00").TimeOfDay
        End If
        ' The time is set before the date, and the refresh then reloads the screen at the new
        ' working moment.
        dtDate.Value = datNewWorkingDate.Date
        cmdRefresh_Click(sender, e)
    End Sub
#End Region


    Private Sub cmdReminders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReminders.Click
        ' Opens the reminders form by name with the infant, Nothing and the working date-time as
        ' constructor arguments.
        ClinicalDataMenu.CallFormByName(Me, "frmReminders", New Object() {Infant, Nothing, WorkingDateTime}, True, False)
    End Sub

    Private Sub cmdMotherPreg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMotherPreg.Click
        Dim form As frmRelinkMother

        ' Relinks the mother or pregnancy for the infant, then reloads, since the displayed
        ' patient data may have changed.
        form = New frmRelinkMother(Infant, True)
        form.ShowDialog()
        form.Dispose()
        cmdRefresh_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Blanks the per-admission labels. Name and MRN are left alone because SetPatientInfoLabels
    ''' always overwrites them.
    ''' </summary>
    Private Sub ClearAllPatientInfoLabels()
        lblBandNumber.Text = ""
        lblAlternateID.Text = ""
        lblCurrentRoom.Text = ""
        lblRoomStartDate.Text = ""
        lblRoomEndDate.Text = ""
        lblServiceStartDate.Text = ""
        lblServiceEndDate.Text = ""
        lblAccountNumber.Text = ""
        lblAttending.Text = ""
        lblResident.Text = ""
        lblPediatrician.Text = ""
        lblLastNurse.Text = ""
        lblDisposition.Text = ""
        lblDispositionLine2.Text = ""
        lblDOL.Text = ""
        lblAccountNumber.Text = ""
        lblWeights.Text = ""
    End Sub


    Private Sub SetPatientInfoLabels()
        Dim strTemp As String

        ' Clearing first keeps values from an earlier admission from lingering when there is now
        ' no active admission.
        ClearAllPatientInfoLabels()
        lblName.Text = Infant.FullName
        lblMRN.Text = Infant.MedicalRecordNumber
        lblBandNumber.Text = Infant.BandNumber
        lblAlternateID.Text = Infant.AlternateID

        If Not (Infant.ActiveAdmission Is Nothing) Then
            With Infant.ActiveAdmission
                lblAccountNumber.Text = .AccountNumber
                If .AdmitDateTime.HasValue Then
                    lblServiceStartDate.Text = ToStrISODateTimeFmt(.AdmitDateTime.Value)
                End If
                lblPediatrician.Text = .DoctorPediatricianNameLastFirst
                ' The disposition lines are shown only for a discharged admission and hidden
                ' otherwise.
                If .IsDischarged Then
                    lblServiceEndDate.Text = ToStrISODateTimeFmt(.DischargeDateTime.Value)
                    lblDispositionLabel.Visible = True
                    lblDisposition.Visible = True
                    lblDispositionLine2.Visible = True

                    lblDisposition.Text = .DischargeDisposition
                    Dim strHospTxLocation As String = ""
                    ' Later checks override earlier ones: department (OtherDept) beats other
                    ' agency, which beats long-term care provider, which beats hospital. A "Died"
                    ' disposition leaves the second line empty.
                    If .DischargeDispositionCodeID <> "Died" Then
                        If .HospitalIDTransferedTo <> "" Then strHospTxLocation = .HospitalTransferedTo
                        If .TransLTcareProviderID <> "" Then strHospTxLocation = .TransLTCareProvider
                        If .TransOtherAgencyID <> "" Then strHospTxLocation = .TransOtherAgency
                        If .DischargeDispositionCodeID = "OtherDept" Then strHospTxLocation = .DischargedToDept
                    Else
                        strHospTxLocation = ""
                    End If

                    lblDispositionLine2.Text = strHospTxLocation
                Else
                    lblDispositionLabel.Visible = False
                    lblDisposition.Visible = False
                    lblDispositionLine2.Visible = False
                End If
                ' The room dates come from the department stay that covers the working date-time,
                ' not the latest stay.
                Dim ads As mdlInfantDepartmentStay = .DepartmentStays(WorkingDateTime)
                lblRoomStartDate.Text = ToStrISODateTimeFmt(ads.StartDateTime.Value)
                If ads.EndDateTime.HasValue Then
                    lblRoomEndDate.Text = ToStrISODateTimeFmt(ads.EndDateTime.Value)
                End If

                Dim strDeptDescByWorkingDateTime As String = ads.DepartmentName
                ' Location parts are added only for configured location labels. With no location
                ' history at the working time, the separator is still added with an empty value,
                ' for example "NICU / ".
                If NNMConfig.NNMConfigItem("location1label").Trim <> "" OrElse NNMConfig.NNMConfigItem("location2label").Trim <> "" Then
                    Dim lh As mdlLocationsHistory = .LocationsHistories(WorkingDateTime)
                    If NNMConfig.NNMConfigItem("location1label").Trim <> "" Then
                        If Not lh Is Nothing Then
                            strDeptDescByWorkingDateTime &= " / " & lh.LocationOneValueDescription
                        Else
                            strDeptDescByWorkingDateTime &= " / "
                        End If
                    End If
                    If NNMConfig.NNMConfigItem("location2label").Trim <> "" Then
                        If Not lh Is Nothing Then
                            strDeptDescByWorkingDateTime &= " / " & lh.LocationTwoValueDescription
                        Else
                            strDeptDescByWorkingDateTime &= " / "
                        End If
                    End If
                End If
                lblCurrentRoom.Text = strDeptDescByWorkingDateTime

            End With
            ' Attending and resident come from the admission's per-date data, which
            ' EnsureTodayADFDExists supplies, with IDs turned into names by GetStaffName.
            Dim adfd As mdlAdmissionDataForDate = EnsureTodayADFDExists()
            lblAttending.Text = GetStaffName(adfd.FieldStr("DoctorIDPrimary"))
            lblResident.Text = GetStaffName(adfd.FieldStr("ResidentID"))


        End If

        strTemp = ""
        ' The AgeDisplay configuration chooses day-of-life numbering or age in days. Both use the
        ' working date, not the current date.
        If NNMConfig.NNMConfigItem("AgeDisplay") = "Day of Life" Then
            strTemp = "DOL #" & CStr(Infant.DayOfLife(WorkingDateTime.Date))
        Else
            strTemp = "Age (days):" & CStr(Infant.Age(WorkingDateTime.Date))
        End If

        strTemp &= "    PMA: " & Infant.PMA(WorkingDateTime.Date)
        strTemp &= "        Born: " & ToStrISODateTimeFmt(Infant.BirthDateTime.Value) & "    GA: " & Infant.GestationalAgeWeeksDays & " weeks"

        lblDOL.Text = strTemp
        ' The window title repeats the name, working date and MRN and adds the logged-in user ID,
        ' with a suffix when break-glass access is on.
        Me.Text = "Patient Central Screen - " & lblName.Text & "   " & ToStrISODateFmt(dtDate.ValueAsDateTime) & "  -  MRN: " & lblMRN.Text & "   -  LOGGED IN USERID: " & CurrentUser.MedicalStaffID
        If CurrentUser.IsBreakGlassEnabled Then
            Me.Text &= " - BreakGlass Privileges Initiated"
        End If

        SetWeightLabel()
        SetLastNurseLabel()

    End Sub


    Private Sub SetLastNurseLabel()
        ' The nurse line is shown only when the working date is yesterday or later by the local
        ' clock (Now), not the server clock.
        If WorkingDateTime.Date >= Now().Date.AddDays(-1) Then
            lblLastNurseCaption.Visible = True
            ' In manual assignment mode the assigned nurse is shown. Otherwise the caption changes
            ' to Last Nurse and the query below fills it.
            If NNMConfig.NNMConfigItem("NurseAssign") = "manual" Then
                lblLastNurseCaption.Text = "Assigned Nurse:"
                lblLastNurse.Text = Infant.AssignedNurseFullName
            Else
                lblLastNurseCaption.Text = "Last Nurse:"
                Dim dt As DataTable = Nothing
                Dim tmpStr As String

                ' Takes the newest unrevised vitals row entered by nursing staff (StaffCategory
                ' N), ordered by data date and then data time.
                ICLADO.CreateAndFillDt("select top 1 DataDate, DataTime, FullNameLastFirstMiddle " & _
                    " from nrsvitals1 left join medicalstaff " & _
                    " on nrsvitals1.updatedby = medicalstaff.medicalstaffid " & _
                    " WHERE OrgID = " & GenericADO.SQLStr(CurrentUser.OrgID) & _
                    " AND patientID = " & GenericADO.SQLInt(Infant.PatientID) & _
                    " AND Revised = 0 " & _
                    " AND StaffCategory = 'N' " & _
                    " order by datadate desc, datatime desc ", dt)

                ' With no such row, the nurse label keeps the blank text set by
                ' ClearAllPatientInfoLabels.
                If dt.Rows.Count > 0 Then
                    tmpStr = GenericADO.DbStr((dt.Rows(0)("FullNameLastFirstMiddle")))
                    lblLastNurse.Text = tmpStr & " " & ToStrISODateTimeFmt(GenericADO.DbDateTimeCombine(dt.Rows(0)("DataDate"), dt.Rows(0)("DataTime")))
                    lblLastNurseCaption.Visible = True
                End If
            End If
        Else
            lblLastNurseCaption.Visible = False
        End If
    End Sub
#Region "SetWeightLabel"
    ''' <summary>
    ''' Builds two lines: the working weight with its change since the previous weight, then the
    ''' birth weight. "##,###" rounds to whole grams with thousands separators, so 1234.6 shows as
    ''' 1,235.
    ''' </summary>
    Private Sub SetWeightLabel()
        Dim strTemp As String
        Dim strWorkingWeight As String = ""
        Dim strWeightDifference As String = ""

        strTemp = "Birth Weight: " & Infant.BirthWeight.Value.ToString("##,###")

        ' The WorkingWeight helper, in PatientCentral mode, finds the current weight as of the
        ' working date-time and the weight before it.
        Dim workingWeightHelper As New WorkingWeight(WorkingWeight.WorkWeightType.PatientCentral, Infant, WorkingDateTime)

        If workingWeightHelper.CurrentWeight.WeightFound Then
            strWorkingWeight = "Weight as of " & ToStrISODateTimeFmt(workingWeightHelper.CurrentWeight.WeightDateTime) & ": " & workingWeightHelper.CurrentWeight.Value.ToString("##,###")
            If workingWeightHelper.PreviousWeight.WeightFound Then
                ' For example, a current weight of 1500 and a previous weight of 1530 give d =
                ' -30, which shows as "DOWN 30 grams since" the previous weight's time. A
                ' difference of zero takes the UP branch.
                Dim d As Double = workingWeightHelper.CurrentWeight.Value - workingWeightHelper.PreviousWeight.Value
                If d < 0 Then
                    strWeightDifference = "  DOWN " & Math.Abs(d).ToString("##,###") & " grams "
                Else
                    strWeightDifference = "  UP " & d.ToString("##,###") & " grams "
                End If
                strWeightDifference &= "since " & ToStrISODateTimeFmt(workingWeightHelper.PreviousWeight.WeightDateTime)
            End If

        End If

        lblWeights.Text = strWorkingWeight & strWeightDifference & vbCrLf & strTemp

    End Sub
#End Region

End Class
End Namespace
