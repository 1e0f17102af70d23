' Records an infant's discharge from the active admission: date, time, discharging doctor, and a
' disposition chosen by radio buttons, with a lookup list or text box for the destination. The
' constructor creates a new discharge record or requeries the existing one. It then registers
' strategies that bind each control to a field of that record through NNMCtlManager, fills the
' lookup combos, and attaches the record as the manager's entity. The disposition handlers share
' Reset_All_Combos, which clears and disables every destination input before the matching one is
' enabled. Save copies the screen into the record, validates and commits through AdmissionData,
' and reports the combined date and time; Close either deletes an uncommitted record or rolls back
' edits.
Namespace NNM
Public Class frmInfantDischargeShort
    Inherits frmNNMPtBase

#Region " NNM CTL MANAGER "
    ''' <summary>
    ''' Binds controls to record fields; its Entity is assigned only after every strategy has been
    ''' added and every combo filled.
    ''' </summary>
    Private Property InfantDischargeCtlManager As NNMCtlManager
#End Region

#Region "ADMISSION DATA"
    Private Property AdmissionData As AdmissionData
    Private Property InfantDischargeModel As AdmissionData.mdlInfantDischarge
#End Region

#Region "WORKING DATE TIME"
    ''' <summary>
    ''' Not used by the discharge itself; it is passed on to the frmDischargeInformation and
    ''' frmDischargeTasksView dialogs opened from this screen.
    ''' </summary>
    Private Property WorkingDateTime As Date
#End Region

#Region " Public Properties"
    ''' <summary>
    ''' Stays Date.MinValue unless save succeeds, so callers should read it only after a
    ''' DialogResult of OK.
    ''' </summary>
    Public Property SelectedDateTime As Date = Date.MinValue
#End Region

    Public Sub New(PassedInfant As NNMInfant, WorkingDateTime As Date)
        MyBase.New(PassedInfant, "frmInfantDischargeShort")
        InitializeComponent()
        lblDischargeDoctor.Text = ""
        Me.WorkingDateTime = WorkingDateTime
        AdmissionData = Infant.ActiveAdmission
        'Fill InfantDischargeCtlManager
        InfantDischargeCtlManager = New NNMCtlManager(Me)
        With AdmissionData
            ' With no discharge yet, DischargeCreate makes one and every destination input starts
            ' disabled. With an existing discharge, the record is requeried and both Save and
            ' Other Info are disabled, so the discharge can be viewed and cancelled here but not
            ' saved again.
            If .InfantDischargeModel Is Nothing Then
                .DischargeCreate()
                Reset_All_Combos()
            Else
                .DischargeRequery()
                cmdSaveAndClose.Enabled = False
                cmdOtherDischargeInfo.Enabled = False
            End If
            InfantDischargeModel = .InfantDischargeModel
        End With
        Dim sql As String = ""
        With InfantDischargeCtlManager
            .AddCtlStrategy(New CtlStrategyDate("DischargeDate", txtDischargeDate))
            .AddCtlStrategy(New CtlStrategyTime("DischargeTime", tmDischargeTime))
            .AddCtlStrategy(New CtlStrategyTextBox("DoctorIDDischarge", txtDischargeDoctorID))
            ' Six radio strategies share the field DischargeDispositionCodeID, each supplying the
            ' code it stands for; only rbHome passes True as the last argument.
            .AddCtlStrategy(New CtlStrategyRadioButton("DischargeDispositionCodeID", rbHome, "Home", True))
            .AddCtlStrategy(New CtlStrategyRadioButton("DischargeDispositionCodeID", rbOtherHospital, "OtherHosp", False))
            ' The list holds active hospitals other than the user's own organisation. When the
            ' record already names a hospital, the OR clause adds that row back, so a saved choice
            ' that is now inactive, or is the user's own, still appears and can be shown in the
            ' combo.
            If Trim(GenericADO.DbStr(InfantDischargeModel("HospitalIDTransferedTo"))) = "" Then
                sql = "Select * from Hospitals where Active = 1 and HospitalID <> " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) & " order by Name"
            Else
                sql = "Select * from Hospitals where (Active = 1 and HospitalID <> " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) _
                    & " or HospitalID = " & GenericADO.SQLStr(InfantDischargeModel("HospitalIDTransferedTo")) & ") order by Name"
            End If
            .AddCtlStrategy(New CtlStrategyComboBox("HospitalIDTransferedTo", cmbOtherHospital))
            FillComboBoxSQL(cmbOtherHospital, sql, "Name", "HospitalID")
            .AddCtlStrategy(New CtlStrategyRadioButton("DischargeDispositionCodeID", rbLTCProvider, "LTCare", False))
            ' Same pattern as the hospital list. Without parentheses, "Active = 1 or
            ' LongTermProviderID = x" still means active providers plus the saved one, because
            ' there is no AND to group.
            If Trim(GenericADO.DbStr(InfantDischargeModel("TransLTCareProviderID"))) = "" Then
                sql = "Select * from LongTermProviders where Active = 1 order by Name"
            Else
                sql = "Select * from LongTermProviders where Active = 1 " _
                    & " or LongTermProviderID = " & GenericADO.SQLStr(InfantDischargeModel("TransLTCareProviderID")) _
                    & " order by Name"
            End If
            .AddCtlStrategy(New CtlStrategyComboBox("TransLTCareProviderID", cmbLTCProvider))
            FillComboBoxSQL(cmbLTCProvider, sql, "Name", "LongTermProviderID")
            .AddCtlStrategy(New CtlStrategyRadioButton("DischargeDispositionCodeID", rbOtherAgency, "OthrAgncy", False))

            If Trim(GenericADO.DbStr(InfantDischargeModel("TransOtherAgencyID"))) = "" Then
                sql = "Select * from OtherAgencies where  Active = 1 order by Name"
            Else
                sql = "Select * from OtherAgencies where  Active = 1 " _
                    & " or OtherAgencyID = " & GenericADO.SQLStr(InfantDischargeModel("TransOtherAgencyID")) _
                    & " order by Name"
            End If

            .AddCtlStrategy(New CtlStrategyComboBox("TransOtherAgencyID", cmbOtherAgency))
            FillComboBoxSQL(cmbOtherAgency, sql, "Name", "OtherAgencyID")

            .AddCtlStrategy(New CtlStrategyTextBox("AgencyContactPhone", txtAgencyContactPhone))
            .AddCtlStrategy(New CtlStrategyTextBox("AgencyContactName", txtAgencyContactName))
            .AddCtlStrategy(New CtlStrategyRadioButton("DischargeDispositionCodeID", rbOtherDepartment, "OtherDept", False))
            ' Only departments flagged OurService = 0 are offered, plus the saved department when
            ' the record has one.
            If Trim(GenericADO.DbStr(InfantDischargeModel("DischargedToDeptID"))) = "" Then
                sql = "Select * from Departments where Active = 1 and OurService = 0 order by DeptName"
            Else
                sql = "Select * from Departments where (Active = 1 and OurService = 0) " _
                    & " or DepartmentID = " & GenericADO.SQLStr(InfantDischargeModel("DischargedToDeptID")) _
                    & " order by DeptName"
            End If
            .AddCtlStrategy(New CtlStrategyComboBox("DischargedToDeptID", cmbOtherDepartment))
            FillComboBoxSQL(cmbOtherDepartment, sql, "DeptName", "DepartmentID")
            .AddCtlStrategy(New CtlStrategyRadioButton("DischargeDispositionCodeID", rbDied, "Died", False))
            .AddCtlStrategy(New CtlStrategyTextBox("CauseOfDeath", txtCauseOfDeath))
        End With

        InfantDischargeCtlManager.Entity = InfantDischargeModel
        ' A new record defaults to the database server's clock rather than the workstation's: the
        ' date part goes to the date control and an ISO time string to the time control.
        If InfantDischargeModel.IsNewAndUncommited Then
            txtDischargeDate.Value = ICLADO.SQLServerDateTime().Date
            tmDischargeTime.Value = ICLADO.SQLServerDateTime().ToStrISOTimeFmt()
        End If
    End Sub


    ''' <summary>
    ''' A new, uncommitted record is deleted and the admission's reference cleared, so the next open
    ''' creates a fresh one; an existing record only has its pending edits rejected. Both paths
    ''' return Cancel.
    ''' </summary>
    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        With AdmissionData
            If .InfantDischargeModel.IsNewAndUncommited Then
                .InfantDischargeModel.Delete()
                .InfantDischargeModel = Nothing
                DialogResult = Windows.Forms.DialogResult.Cancel
                Close()
            Else
                If .InfantDischargeModel.HasChanges Then
                    .InfantDischargeModel.RejectChanges()
                End If
                DialogResult = Windows.Forms.DialogResult.Cancel
                Close()
            End If
        End With

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both uncheck and check, and the reset runs first each time, so after
    ''' switching buttons only the newly checked button's inputs stay enabled. The doctor text box's
    ''' BackColor is borrowed so the enabled combo looks like a live input.
    ''' </summary>
    Private Sub rbOtherHospital_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbOtherHospital.CheckedChanged
        Reset_All_Combos()
        If rbOtherHospital.Checked Then
            cmbOtherHospital.Enabled = True
            cmbOtherHospital.TabStop = True
            cmbOtherHospital.BackColor = txtDischargeDoctorID.BackColor
        End If
    End Sub

    Private Sub rbLTCProvider_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbLTCProvider.CheckedChanged
        Reset_All_Combos()
        If rbLTCProvider.Checked Then
            cmbLTCProvider.Enabled = True
            cmbLTCProvider.TabStop = True
            cmbLTCProvider.BackColor = txtDischargeDoctorID.BackColor
        End If
    End Sub

    ''' <summary>
    ''' The agency disposition also enables the contact name and phone boxes, which Reset_All_Combos
    ''' disables and blanks for every other choice.
    ''' </summary>
    Private Sub rbOtherAgency_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbOtherAgency.CheckedChanged
        Reset_All_Combos()
        If rbOtherAgency.Checked Then
            cmbOtherAgency.Enabled = True
            cmbOtherAgency.TabStop = True
            cmbOtherAgency.BackColor = txtDischargeDoctorID.BackColor
            txtAgencyContactName.TabStop = True
            txtAgencyContactPhone.TabStop = True
            txtAgencyContactName.Enabled = True
            txtAgencyContactPhone.Enabled = True
        End If
    End Sub

    Private Sub rbOtherDepartment_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbOtherDepartment.CheckedChanged
        Reset_All_Combos()
        If rbOtherDepartment.Checked Then
            cmbOtherDepartment.Enabled = True
            cmbOtherDepartment.TabStop = True
            cmbOtherDepartment.BackColor = txtDischargeDoctorID.BackColor
        End If
    End Sub

    ''' <summary>
    ''' Picking Died enables the cause-of-death box; it is cleared again whenever another
    ''' disposition is chosen.
    ''' </summary>
    Private Sub rbDied_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbDied.CheckedChanged
        Reset_All_Combos()
        If rbDied.Checked Then
            txtCauseOfDeath.Enabled = True
            txtCauseOfDeath.TabStop = True
        End If
    End Sub

    ''' <summary>
    ''' On OK the found ID is copied in and the Validated handler is called directly, because
    ''' setting Text in code does not raise Validated and the name label would otherwise stay stale.
    ''' </summary>
    Private Sub cmdFindPediatrician_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindPediatrician.Click
        Dim findPedID As New frmNNMMedStaffFindID(Me.UserID, "D")
        Dim pdrIDResult As DialogResult = findPedID.ShowDialog()
        If pdrIDResult = Windows.Forms.DialogResult.OK Then
            Me.txtDischargeDoctorID.Text = findPedID.FoundUserID
            Me.txtDischargeDoctorID_Validated(Nothing, Nothing)
        Else
            'Do nothing...they didn't use the screen
        End If
        findPedID.Dispose()
    End Sub

    ''' <summary>
    ''' A blank ID or an ID with no MedicalStaff row clears the label. Otherwise the label shows
    ''' "Dr. " followed by first, middle and last name joined by nested CC calls.
    ''' </summary>
    Private Sub txtDischargeDoctorID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDischargeDoctorID.Validated
        If Me.txtDischargeDoctorID.Text.Trim.Length > 0 Then
            Dim dt As DataTable = Nothing
            ICLADO.CreateAndFillDt("Select FirstName, MiddleName, LastName from MedicalStaff where MedicalStaffID = " & GenericADO.SQLStr(Me.txtDischargeDoctorID.Text.Trim()), dt, Nothing)
            If dt.Rows.Count = 0 Then
                lblDischargeDoctor.Text = ""
                Exit Sub
            End If
            Dim dr As DataRow = dt.Rows(0)
            lblDischargeDoctor.Text = "Dr. " & CC(GenericADO.DbStr(dr("FirstName")), CC(GenericADO.DbStr(dr("MiddleName")), GenericADO.DbStr(dr("LastName"))))
        Else
            lblDischargeDoctor.Text = ""
        End If
    End Sub

    Private Sub cmdOtherDischargeInfo_Click(sender As Object, e As EventArgs) Handles cmdOtherDischargeInfo.Click
        Using f As New frmDischargeInformation(Infant, WorkingDateTime)
            f.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Clears the combos, the agency contact fields and the cause of death, as well as disabling
    ''' them. Switching disposition therefore discards anything already entered for the previous
    ''' choice.
    ''' </summary>
    Private Sub Reset_All_Combos()
        cmbLTCProvider.Clear()
        cmbOtherAgency.Clear()
        cmbOtherHospital.Clear()
        cmbOtherDepartment.Clear()
        cmbLTCProvider.Enabled = False
        cmbOtherAgency.Enabled = False
        cmbOtherHospital.Enabled = False
        cmbOtherDepartment.Enabled = False
        cmbLTCProvider.TabStop = False
        cmbOtherAgency.TabStop = False
        cmbOtherHospital.TabStop = False
        cmbOtherDepartment.TabStop = False
        cmbLTCProvider.BackColor = Color.White
        cmbOtherAgency.BackColor = Color.White
        cmbOtherHospital.BackColor = Color.White
        cmbOtherDepartment.BackColor = Color.White
        txtAgencyContactName.Text = ""
        txtAgencyContactName.Enabled = False
        txtAgencyContactPhone.Text = ""
        txtAgencyContactPhone.Enabled = False
        txtCauseOfDeath.Text = ""
        txtCauseOfDeath.Enabled = False
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Infant_Service_Discharge_Screen.htm")
    End Sub

    Private Sub cmdSaveAndClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAndClose.Click
        ' Copies the control values into the record first, so validation and commit see what is on
        ' screen.
        InfantDischargeCtlManager.GetScreenValues()
        With AdmissionData
            If .Discharge_ValidateForCommit() AndAlso .Discharge_Commit() Then
                ' Combines the date part of the date control with the time of day from the time
                ' control; a day from the date control and 14:30 from the time control give that
                ' day at 14:30.
                Dim dt As Date = txtDischargeDate.ValueAsDateTime()
                dt = dt.Date
                SelectedDateTime = dt.Add(tmDischargeTime.ValueAsDateTime().TimeOfDay)
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                ' A concurrency failure returns Abort and closes the form. The open-reminders
                ' failure offers the reminders view. Any other failure shows the error and leaves
                ' the form open, with focus on the field named by Err.FieldName.
                If .Err.ConcurrencyProblem Then
                    DialogResult = Windows.Forms.DialogResult.Abort
                    MsgBox(.Err.Description & _
                           vbCrLf & vbCrLf & "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, .Err.Title)
                    Me.Close()
                ElseIf .Err.Title = "Open Discharge Reminders" Then
                    Dim res As MsgBoxResult = MsgBox(.Err.Description & _
                                  vbCrLf & vbCrLf & "Click Yes to open the " & NNMConfig.NNMConfigItem("DischargePlanningTitle") & " screen to see the open reminders", MsgBoxStyle.YesNo, .Err.Title)
                    If res = MsgBoxResult.Yes Then
                        With .InfantDischargeModel
                            ' The record's discharge date and time are blanked before the
                            ' reminders view opens; this form stays open afterwards.
                            .Item("DischargeDate") = Nothing
                            .Item("DischargeTime") = Nothing
                        End With
                        With New frmDischargeTasksView(Infant, WorkingDateTime)
                            .ShowOpenRemindersAtStart = True
                            .ShowDialog()
                            .Dispose()
                        End With
                    End If
                    InfantDischargeCtlManager.FocusCtl(.Err.FieldName)
                Else
                    MsgBox(.Err.Description, MsgBoxStyle.Exclamation, .Err.Title)
                    InfantDischargeCtlManager.FocusCtl(.Err.FieldName)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Behavior for the load event of this form
    ''' </summary>
    Private Sub frmInfantDischargeShort_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Marks the title when break-glass access is active. At read-only level, Save is disabled
        ' along with every bound input. The doctor label is then refreshed for whatever ID was
        ' loaded from the record.
        If NNMGlobals.CurrentUser.IsBreakGlassEnabled = True Then
            Me.Text = Me.Text & " - BreakGlass Privileges Initiated"
        End If
        If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            cmdSaveAndClose.Enabled = False
            InfantDischargeCtlManager.DisableInputs()
        End If
        txtDischargeDoctorID_Validated(Nothing, Nothing)
    End Sub


End Class
End Namespace
