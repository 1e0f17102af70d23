' Edits a single reminder for an infant patient. The constructor loads two task-code tables and
' binds entity fields to controls through NNMCtlManager. It then assigns the entity, which runs
' cmbReminder_ValueChanged to set up the qualifier and recipient controls. The chosen task type in
' cmbReminder decides the qualifier label, the picker dialog in cmdTaskQual_Click and the
' description lookup in txtTaskQual_ValueChanged. Save copies screen values into the entity, then
' validates and commits it. Close deletes a new, uncommitted reminder or rejects edits to an
' existing one.
Namespace NNM
Public Class frmRemindersEnter
    Inherits frmNNMPtBase

    ''' <summary>
    ''' Holds the bound entity; Reminder just returns CtlManager.Entity, so it is only usable after
    ''' the entity is assigned near the end of the constructor.
    ''' </summary>
    Protected Property CtlManager As NNMCtlManager
    Protected ReadOnly Property Reminder As Global.Garvefen.NNM.Reminders.mdlReminder
        Get
            Return CtlManager.Entity
        End Get
    End Property
    ''' <summary>
    ''' _dtTaskCodesForSystem fills the task type combo and supplies defaults when a type is picked;
    ''' _dtTaskCodes supplies defaults when a general task qualifier is chosen.
    ''' </summary>
    Dim _dtTaskCodesForSystem, _dtTaskCodes As DataTable

    Sub New(ByVal reminder As Global.Garvefen.NNM.Reminders.mdlReminder)
        MyBase.New(reminder.Infant, "frmReminders")
        CtlManager = New NNMCtlManager(Me)
        InitializeComponent()

        ' Both tables must be loaded before FillComboBox below and before the entity assignment,
        ' whose change handler reads _dtTaskCodesForSystem.
        ICLADO.CreateAndFillDt("select * from TaskCodesForSystem order by TaskDescription", _dtTaskCodesForSystem, Nothing)
        ICLADO.CreateAndFillDt("select * from TaskCodes", _dtTaskCodes, Nothing)

        With CtlManager
            .AddCtlStrategy(New CtlStrategyDate("TargetDate", dtTargetDate))
            .AddCtlStrategy(New CtlStrategyTime("ReminderTime", tmTargetTime))
            ' The combo is filled before its strategy is registered, so the bound TaskCodeID can
            ' match an item when the entity is set.
            FillComboBox(cmbReminder, _dtTaskCodesForSystem, "TaskDescription", "TaskCodeID", True)
            .AddCtlStrategy(New CtlStrategyComboBox("TaskCodeID", cmbReminder))
            AddHandler cmbReminder.ValueChanged, AddressOf cmbReminder_ValueChanged
            .AddCtlStrategy(New CtlStrategyTextBox("TaskCodeQualifierID", txtTaskQual))
            ' Uses the bidirectional label so the looked-up qualifier description is written back
            ' into TaskQualDesc on save.
            .AddCtlStrategy(New CtlStrategyBidirectionLabel("TaskQualDesc", lblTaskQualDesc))
            .AddCtlStrategy(New CtlStrategyLabel("GeneratingRule", lblReminderRule))
            'Reminder specific fields
            .AddCtlStrategy(New CtlStrategyReminderFor(Me))
            .AddCtlStrategy(New CtlStrategyTextBox("ReminderText", txtAdhocReminderDescription))
            .AddCtlStrategy(New CtlStrategyCheckBox("TriggerWarning", chkFlashReminder))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("RemindHoursBefore", txtFlashHours))
            .AddCtlStrategy(New CtlStrategyCheckBox("DischargePlanningTask", chkForDischargePlanning))
            .AddCtlStrategy(New CtlStrategyCheckBox("NotNeeded", chkNotNeeded))
            .AddCtlStrategy(New CtlStrategyTextBox("Comments", txtComments))
            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))

            ' The task type and qualifier are always passed to AddEditLockedField; the date and
            ' time are added only when the AllowRemiderDateChange configuration item is false.
            .AddEditLockedField("TaskCodeID")
            .AddEditLockedField("TaskCodeQualifierID")
            If Not DbBool(NNMConfigItem("AllowRemiderDateChange")) Then
                ' Setting to configured option 
                .AddEditLockedField("TargetDate")
                .AddEditLockedField("ReminderTime")
            End If
        End With

        lblPatientName.Value = Infant.FullName
        ' Registered before the entity is assigned on the next line, so the initial load also runs
        ' cmbReminder_ValueChanged and sets the qualifier label and control visibility for the
        ' stored task type.
        AddHandler CtlManager.AfterEntityChange, AddressOf cmbReminder_ValueChanged
        CtlManager.Entity = reminder

        ' Only FullAccessLevel users get enabled inputs and a working Save and Close; any other
        ' level sees the reminder read-only.
        If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            CtlManager.EnableInputs()
            cmdSaveAndClose.Enabled = True
        Else
            CtlManager.DisableInputs()
            cmdSaveAndClose.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A non-null task type means a coded reminder; a null one means an ad hoc reminder with its
    ''' own text and recipient choice. For a new reminder, picking a type clears the qualifier, the
    ''' flash settings and the recipient, then copies defaults from the matching system row. For
    ''' example, a row with TriggerWarning true and RemindHoursBefore 4 checks chkFlashReminder and
    ''' sets 4 hours. Existing reminders keep their stored values.
    ''' </summary>
    Private Sub cmbReminder_ValueChanged(sender As Object, e As System.EventArgs)
        If Not cmbReminder.ValueIsDbNull Then
            If Reminder.IsNewAndUncommited Then
                'Should never fill in default values when entity record alrady exists
                txtTaskQual.Clear()
                lblTaskQual.Value = ""
                lblTaskQualDesc.Value = ""
                txtFlashHours.Value = DBNull.Value
                chkForDischargePlanning.Checked = False
                cmbStaffType.Clear()
                rbEveryone.Checked = True

                Dim dr() As DataRow
                ' The combo value is quoted as a string, and the Select Case below compares the
                ' same value lowercased to names like "immunization"; TaskCodeID therefore holds
                ' the type name itself.
                dr = _dtTaskCodesForSystem.Select("TaskCodeID = " & SQLStr(DbStr(cmbReminder.Value)))
                If dr.Count > 0 Then
                    With dr(0)
                        chkForDischargePlanning.Checked = DbBool(.Item("DischargePlanningTask"))
                        chkFlashReminder.Checked = DbBool(.Item("TriggerWarning"))
                        txtFlashHours.Value = DbInt(.Item("RemindHoursBefore"))
                    End With
                End If
            Else
                'Editing an existing record-we don't want to wipe out the user-entered value
                cmdTaskQual.Enabled = False
            End If

            ' Coded reminders hide the recipient choices and show the qualifier controls; the
            ' Select Case below may hide them again.
            gbUserReminder.Visible = False
            rbJustMe.Visible = False
            lblTaskQual.Visible = True
            txtTaskQual.Visible = True
            cmdTaskQual.Visible = True
            lblTaskQualDesc.Visible = True

            ' Any value not listed, such as an assessment, falls to Case Else and hides all four
            ' qualifier controls.
            Select Case DbStr(cmbReminder.Value).ToLower
                Case "general task"
                    lblTaskQual.Value = "General task ID:"
                Case "immunization"
                    lblTaskQual.Value = "Immunization ID:"
                Case "medication"
                    lblTaskQual.Value = "Medication Type ID:"
                Case "procedure"
                    lblTaskQual.Value = "Procedure ID:"
                Case "referral"
                    lblTaskQual.Value = "Referral Type ID:"
                Case "special lab/exam"
                    lblTaskQual.Value = "Special Lab/Exam ID:"
                Case Else
                    'Assessment - a special case where we want to hide these dropdowns
                    lblTaskQual.Visible = False
                    txtTaskQual.Visible = False
                    cmdTaskQual.Visible = False
                    lblTaskQualDesc.Visible = False
            End Select
        Else
            ' No task type selected: the recipient group is shown and the qualifier controls are
            ' hidden.
            gbUserReminder.Visible = True
            rbJustMe.Visible = True
            lblTaskQual.Visible = False
            txtTaskQual.Visible = False
            cmdTaskQual.Visible = False
            lblTaskQualDesc.Visible = False
            ' Only a new reminder is reset to Everyone; an existing one keeps the recipient loaded
            ' by CtlStrategyReminderFor.
            If Reminder.IsNewAndUncommited Then rbEveryone.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Opens a picker matching the task type and puts the chosen ID into txtTaskQual, which raises
    ''' txtTaskQual_ValueChanged to fill in the description. Most pickers change the value only when
    ''' the dialog returns OK. A type with no picker throws InvalidOperationException naming the
    ''' value.
    ''' </summary>
    Private Sub cmdTaskQual_Click(sender As System.Object, e As System.EventArgs) Handles cmdTaskQual.Click
        Select Case DbStr(cmbReminder.Value).ToLower
            Case "general task"
                Dim frm As New frmMultiSelect("General Task Selection", _
                "Select a general task.", _
                "Select TaskDescription, TaskCodeID  from TaskCodes WHERE Active <> 0 Order By TaskDescription", _
                "TaskDescription", "TaskCodeID", False, Nothing)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then _
                    txtTaskQual.Value = frm.Value
            Case "immunization"
                Dim frm As New frmMultiSelect("Immunization Selection", _
                "Select an immunization.", _
                "Select Description, ImmunizationCodeID from ImmunizationCodes WHERE Active <> 0 Order by Description", _
                "Description", "ImmunizationCodeID", False, Nothing)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then _
                    txtTaskQual.Value = frm.Value
            Case "medication"
                Dim frm As New frmMultiSelect("Medication Type Selection", _
                "Select a medication type.", _
                "Select CodeDescription, Code from MedicationCodesGeneral WHERE Active <> 0 Order by CodeDescription", _
                "CodeDescription", "Code", False, Nothing)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then _
                    txtTaskQual.Value = frm.Value
            Case "procedure"
                ' The dialog result is not checked here; whatever SelectedProcedureCodeID holds
                ' after the dialog closes is assigned.
                Dim frm As New frmNNMProcedureFindID(False)
                frm.ShowDialog()
                txtTaskQual.Value = frm.SelectedProcedureCodeID
            Case "referral"
                Dim frm As New frmMultiSelect("Referral Selection", _
                "Select referral type.", _
                "Select Name, SupportServiceID from SupportServices WHERE Active <> 0 Order by Name", _
                "Name", "SupportServiceID", False, Nothing)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then _
                    txtTaskQual.Value = frm.Value
            Case "special lab/exam"
                Dim frm As New frmMultiSelect("Special Lab/Exam Selection", _
                "Select special lab/exam.", _
                "Select SpecialExamName, SpecialExamID from SpecialLabExamCodes Order by SpecialExamName", _
                "SpecialExamName", "SpecialExamID", False, Nothing)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then _
                    txtTaskQual.Value = frm.Value
            Case Else
                Throw New System.InvalidOperationException(SQLStr(DbStr(cmbReminder.Value).ToLower) & " is not a valid value")
        End Select

    End Sub

    'Update the qualifier description based on the chosen qualifier
    Private Sub txtTaskQual_ValueChanged(sender As Object, e As System.EventArgs) Handles txtTaskQual.ValueChanged
        ' Cleared first, so an empty qualifier, an unknown type or a failed lookup leaves the
        ' description blank.
        lblTaskQualDesc.Value = ""

        ' The string length is used as a Boolean, so any non-empty qualifier enters the lookup.
        If DbStr(txtTaskQual.Value).Length Then
            Dim sql As String
            ' Composite format applied to the looked-up name; for example, an immunization named
            ' "X" becomes "X immunization", while general tasks and special lab/exam keep the bare
            ' name.
            Dim frmat As String = "{0}"
            Select Case DbStr(cmbReminder.Value).ToLower
                Case "general task"
                    sql = "Select TaskDescription from TaskCodes where TaskCodeID = " & SQLStr(txtTaskQual.Value)
                Case "immunization"
                    sql = "Select Description from ImmunizationCodes where ImmunizationCodeID = " & SQLStr(txtTaskQual.Value)
                    frmat = "{0} immunization"
                Case "medication"
                    sql = "Select CodeDescription from MedicationCodesGeneral where Code = " & SQLStr(txtTaskQual.Value)
                    frmat = "{0} medication order"
                Case "procedure"
                    sql = "Select Description from ProcedureCodes where ProcedureCodeID = " & SQLStr(txtTaskQual.Value)
                    frmat = "{0} procedure"
                Case "referral"
                    sql = "Select Name from SupportServices where SupportServiceID = " & SQLStr(txtTaskQual.Value)
                    frmat = "{0} referral"
                Case "special lab/exam"
                    sql = "Select SpecialExamName from SpecialLabExamCodes where SpecialExamID = " & SQLStr(txtTaskQual.Value)
                Case Else
                    ' Unlisted task types have no qualifier lookup, so the description stays
                    ' blank.
                    Return
            End Select
            ' ExecScalar returns the first column of the first row; a missing row or a null or
            ' empty name leaves the description blank.
            Dim oResult = ICLADO.ExecScalar(sql, Nothing, False)
            If IsNothingOrDBNull(oResult) = False AndAlso DbStr(oResult).Length > 0 Then
                Dim desc = String.Format(frmat, DbStr(oResult))
                lblTaskQualDesc.Value = desc

                ' Only general tasks copy per-task defaults from _dtTaskCodes. This runs for new
                ' and existing reminders alike and overwrites the flash and discharge settings set
                ' from the system row.
                If DbStr(cmbReminder.Value).ToLower = "general task" Then
                    Dim dr() As DataRow = _dtTaskCodes.Select("TaskCodeID = " & SQLStr(txtTaskQual.Value))
                    If dr.Count > 0 Then
                        With dr(0)
                            chkForDischargePlanning.Checked = DbBool(.Item("DischargePlanningTask"))
                            chkFlashReminder.Checked = DbBool(.Item("TriggerWarning"))
                            txtFlashHours.Value = DbInt(.Item("RemindHoursBefore"))
                        End With
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub cmdHelp_Click(sender As System.Object, e As System.EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Reminder_Details_Screen.htm")
    End Sub

    ''' <summary>
    ''' Screen values must be copied into the entity before validation. If the commit fails with a
    ''' model error, the form shows the error and then closes anyway. A failure with no error from
    ''' the model is raised as an exception.
    ''' </summary>
    Private Sub cmdSaveAndClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdSaveAndClose.Click
        CtlManager.GetScreenValues()
        If Reminder.ValidateEntryForCommit() Then
            If Reminder.Commit Then
                Close()
            Else
                If Reminder.HasError Then
                    CtlManager.FocusCtl(Reminder.Err.FieldName)
                    MsgBox(Reminder.Err.Description + vbCrLf + vbCrLf + _
                           "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, Reminder.Err.Title)
                    Close()
                Else
                    Throw New Exception("There was a problem committing the entry but no error was returned by the model.")
                End If
            End If
        Else
            ' On a validation failure the form stays open and focus moves to the field the model
            ' named, so the user can correct it.
            If Reminder.HasError Then
                CtlManager.FocusCtl(Reminder.Err.FieldName)
                MsgBox(Reminder.Err.Description, MsgBoxStyle.Exclamation, Reminder.Err.Title)
            Else
                Throw New Exception("There was a problem in validating the commit of an entry but no error was returned by the model.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing without saving removes a new reminder that was never committed; an existing one has
    ''' its pending changes rejected.
    ''' </summary>
    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        If Reminder.IsNewAndUncommited Then
            Reminder.Delete()
        Else
            Reminder.RejectChanges()
        End If
        Close()
    End Sub

    ''' <summary>
    ''' A label that writes its displayed text back to the entity on save, unlike CtlStrategyLabel,
    ''' which only displays; this lets the computed qualifier description be stored.
    ''' </summary>
    Private Class CtlStrategyBidirectionLabel
        Inherits CtlStrategyLabel
        Sub New(ByVal FieldName As String, ByVal Ctl As ISOLabel)
            MyBase.New(FieldName, Ctl)
        End Sub
        Public Overrides Sub GetScreenValue()
            Entity.Field(FieldName) = Ctl.Value
        End Sub
    End Class

    ''' <summary>
    ''' Maps the Everyone, Staff Type and Just Me radio buttons onto two entity fields,
    ''' RemindStaffTypeID and RemindUserID. It is given an empty field name because it covers both
    ''' fields and reads its controls from the form.
    ''' </summary>
    Private Class CtlStrategyReminderFor
        Inherits CtlStrategy(Of frmRemindersEnter)
        Dim rbEveryone, rbStaffType, rbJustMe As ISORadioButton
        Dim cmbStaffType As ISOComboBox
        Dim lblReminderUserId As ISOLabel

        ''' <summary>
        ''' Remembers the last non-null staff type, so switching to another option and back to Staff
        ''' Type restores it.
        ''' </summary>
        Private _prevStaffType As Object = Nothing

        Public Sub New(Ctl As frmRemindersEnter)
            MyBase.New("", Ctl)
            rbEveryone = Ctl.rbEveryone
            rbStaffType = Ctl.rbStaffType
            rbJustMe = Ctl.rbJustMe
            cmbStaffType = Ctl.cmbStaffType
            lblReminderUserId = Ctl.lblReminderUserID

            FillComboBox(cmbStaffType, "StaffTypes", "Description", "StaffTypeID", False)
            AddHandler rbEveryone.CheckedChanged, AddressOf CheckChanged
            AddHandler rbJustMe.CheckedChanged, AddressOf CheckChanged
            AddHandler rbStaffType.CheckedChanged, AddressOf CheckChanged
        End Sub

        ''' <summary>
        ''' Runs on each radio button change. It saves any current staff type, clears and disables
        ''' the combo and the user ID, then refills them for the checked option. For example, with
        ''' staff type 3 chosen, picking Just Me saves 3 and shows the current user's
        ''' MedicalStaffID; picking Staff Type again restores 3.
        ''' </summary>
        Private Sub CheckChanged(sender As Object, e As System.EventArgs)
            If Not cmbStaffType.ValueIsDbNull Then _prevStaffType = cmbStaffType.Value

            lblReminderUserId.Value = ""
            cmbStaffType.Clear()
            cmbStaffType.Enabled = False

            If rbJustMe.Checked Then
                lblReminderUserId.Value = CurrentUser.MedicalStaffID
            ElseIf rbStaffType.Checked Then
                If cmbStaffType.ValueIsDbNull Then
                    ' With no remembered staff type, the current user's StaffTypeID is used.
                    If _prevStaffType Is Nothing Then
                        cmbStaffType.Value = CurrentUser.StaffTypeID
                    Else
                        cmbStaffType.Value = _prevStaffType
                    End If
                End If
                cmbStaffType.Enabled = True
            End If
        End Sub

        ''' <summary>
        ''' Range-based value colors do not apply to the radio buttons, so this strategy opts out.
        ''' </summary>
        Public Overrides ReadOnly Property SupportsValueRangeColors As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' A stored staff type takes precedence over a stored user ID; with neither present,
        ''' Everyone is selected.
        ''' </summary>
        Public Overrides Sub SetScreenValue()
            If Entity.FieldStr("RemindStaffTypeID").Length > 0 Then
                rbStaffType.Checked = True
                cmbStaffType.Value = Entity.FieldStr("RemindStaffTypeID")
                lblReminderUserId.Value = ""
            ElseIf Entity.FieldStr("RemindUserID").Length > 0 Then
                rbJustMe.Checked = True
                lblReminderUserId.Value = Entity.FieldStr("RemindUserID")
                cmbStaffType.Clear()
            Else
                'Default to "Everyone" when there are no values set
                rbEveryone.Checked = True
                cmbStaffType.Clear()
                lblReminderUserId.Value = ""
            End If
        End Sub

        ''' <summary>
        ''' Sets at most one of the two recipient fields and clears the other; Everyone clears both.
        ''' </summary>
        Public Overrides Sub GetScreenValue()
            If rbEveryone.Checked Then
                Entity.Field("RemindUserID") = Nothing
                Entity.Field("RemindStaffTypeID") = Nothing
            ElseIf rbStaffType.Checked Then
                Entity.Field("RemindUserID") = Nothing
                Entity.Field("RemindStaffTypeID") = cmbStaffType.Value
            ElseIf rbJustMe.Checked Then
                Entity.Field("RemindUserID") = lblReminderUserId.Value
                Entity.Field("RemindStaffTypeID") = Nothing
            Else
                Debug.Fail("No reminder recipient option is checked.")
            End If
        End Sub

        ''' <summary>
        ''' Restores the Everyone default and marks the combo and user label as null.
        ''' </summary>
        Public Overrides Sub ClearScreenValue()
            rbEveryone.Checked = True
            rbStaffType.Checked = False
            rbJustMe.Checked = False
            cmbStaffType.ValueIsDbNull = True
            lblReminderUserId.ValueIsDbNull = True
        End Sub

        ''' <summary>
        ''' The staff type combo is made read-only rather than disabled, while the radio buttons are
        ''' disabled.
        ''' </summary>
        Public Overrides Sub DisableInput()
            rbEveryone.Enabled = False
            rbStaffType.Enabled = False
            rbJustMe.Enabled = False
            cmbStaffType.ReadOnly = True
        End Sub

        Public Overrides Sub EnableInput()
            rbEveryone.Enabled = True
            rbStaffType.Enabled = True
            rbJustMe.Enabled = True
            cmbStaffType.ReadOnly = False
        End Sub

        ''' <summary>Marks a branch that cannot be reached: fails in a debug build.</summary>
        Private Sub ASSERT_NO_ENTRY()
            Debug.Fail("Unreachable branch reached.")
        End Sub
    End Class

End Class
End Namespace
