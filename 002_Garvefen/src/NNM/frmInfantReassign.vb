' Lets a user set the daily attending and resident for one date of an infant's active admission.
' Optionally it copies that assignment forward one or two days and onto the admit record. The
' constructor loads the entry for the working date, fills the two staff combo boxes and preselects
' any stored values. Save calls DoReassign, which edits and validates every affected entry first,
' then opens one transaction and commits them in a fixed order. If DoReassign returns False or
' throws, the save handler requeries the admission's date entries. At load, read-only users have
' Save disabled.
Namespace NNM
Public Class frmInfantReassign

    Inherits frmNNMPtBase

    Private Property CtlManager As NNMCtlManager
    Private Property AdmissionData As AdmissionData
    Private Property MyInfant As NNMInfant
    ''' <summary>
    ''' Holds the date part only (see the constructor), so equality tests against the server date
    ''' and the admit date compare whole days.
    ''' </summary>
    Private Property WorkingDate As Date

    ''' <summary>
    ''' The entry for the working date. It stays Nothing when none exists, and DoReassign then
    ''' creates one. It is shared by the constructor and DoReassign.
    ''' </summary>
    Private CurrentDayADFD As mdlAdmissionDataForDate = Nothing
    Private MyAdmissionDataForDates As mstAdmissionDataForDate = Nothing


    Public Sub New(ByVal PassedInfant As NNMInfant, ByVal WorkingDate As Date, ByVal ShowHistoryButton As Boolean)
        MyBase.New(PassedInfant, "frmInfantReassign")

        ' This call is required by the designer.
        MyInfant = PassedInfant
        Me.WorkingDate = WorkingDate.Date
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim attendingSql As String = ""
        Dim residentSql As String = ""

        AdmissionData = Me.Infant.ActiveAdmission
        CtlManager = New NNMCtlManager(Me)

        ' Load the current entry 
        MyAdmissionDataForDates = AdmissionData.AdmissionDataForDates
        ' A date with no stored entry leaves CurrentDayADFD as Nothing, which the checks below
        ' test before reading its fields.
        CurrentDayADFD = MyAdmissionDataForDates.Item(WorkingDate)

        'Add ability to pick NEO Specialists from the Attending list only.
        'Default will be true if the configuration item has not been defined.
        If CBool(NNMConfig.NNMConfigItem("LimitAttendingListToNEOSpecialty")) Then
            attendingSql = "Select * from ListMedicalStaffWithSpecialties where (ListMedicalStaffWithSpecialties.StaffTypeID = 'Attend'  And SpecialtyID = 'NEO'  and Active = 1) "
        Else
            attendingSql = "Select Distinct MedicalStaffID, Name from ListMedicalStaffWithSpecialties where  (ListMedicalStaffWithSpecialties.StaffTypeID = 'Attend' and Active = 1) "
        End If
        ' The OR clause adds the doctor already assigned on this date even if that doctor is now
        ' inactive or outside the filter, so the preselection below can still find the value.
        If CurrentDayADFD IsNot Nothing Then
            attendingSql = attendingSql & " or ListMedicalStaffWithSpecialties.MedicalStaffID = " & GenericADO.SQLStr(CurrentDayADFD("DoctorIDPrimary"))
            attendingSql = attendingSql & " order by name"
        Else
            attendingSql = attendingSql & " order by name"
        End If
        ' Registers the field-to-control mapping for DoctorIDPrimary before the list is filled.
        CtlManager.AddCtlStrategy(New CtlStrategyComboBox("DoctorIDPrimary", Me.cmbAttending))

        FillComboBoxSQL(cmbAttending, attendingSql, "Name", "MedicalStaffID")
        ' There are no parentheses here, but SQL binds AND before OR. The OR added below therefore
        ' still means either an active RES/NP or the currently assigned resident.
        residentSql = "Select Distinct MedicalStaffID, Name from ListMedicalStaffWithSpecialties where ListMedicalStaffWithSpecialties.StaffTypeID in  ('RES','NP')  and Active = 1 "
        If CurrentDayADFD IsNot Nothing Then
            residentSql = residentSql & " or ListMedicalStaffWithSpecialties.MedicalStaffID = " & GenericADO.SQLStr(CurrentDayADFD("ResidentID"))
            residentSql = residentSql & " order by name"
        Else
            residentSql = residentSql & " order by name"
        End If
        CtlManager.AddCtlStrategy(New CtlStrategyComboBox("ResidentID", Me.cmbResident))


        FillComboBoxSQL(cmbResident, residentSql, "Name", "MedicalStaffID")

        ' Shows the working date in ISO form so the user sees which day is being changed.
        lblWorkingDate.Text = Me.WorkingDate.ToStrISODateFmt()

        ' Preselection happens only for an existing entry. For a new date the combos keep whatever
        ' state filling left them in.
        If CurrentDayADFD IsNot Nothing Then
            Me.cmbAttending.Value = CurrentDayADFD("DoctorIDPrimary")
            Me.cmbResident.Value = CurrentDayADFD("ResidentID")
        End If
        '13253 – We are going to change this form per this call.We are going to prevent a user from adding 
        'the backdated attending assignment history, unless they use the new Maintain Assignment History function from the popup form.  
        'So we are going to add a check in this code before we call the show function for this form that will prevent showing the Add an Assignment button form.
        cmdMaintainAssignments.Visible = ShowHistoryButton
    End Sub

    Private Sub cmdSaveAndClose_Click(sender As Object, e As EventArgs) Handles cmdSaveAndClose.Click
        Try
            ' DoReassign returns False only after it has already shown the user a message.
            ' Requerying reloads the date entries that were edited in memory but not committed.
            If DoReassign() Then
                ' We are done

                Me.Close()
            Else
                ' There was a problem of some kind with the reassignment
                Me.AdmissionData.AdmissionDataForDates.Requery()

            End If
        Catch ex As System.Exception
            ' This catches exceptions rethrown by DoReassign, after the transaction there has
            ' already been rolled back.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Attending Assignment")
            Me.AdmissionData.AdmissionDataForDates.Requery()
        End Try
    End Sub
    Private Sub cmdHelp_Click(sender As System.Object, e As System.EventArgs) Handles cmdHelp.Click
        Call ShowNNMHelp(Me, "Reassign_Patient_Screen.htm")

    End Sub

    ''' <summary>
    ''' Works in two phases. First it edits and validates today, optionally the next one or two
    ''' days, and optionally the admit record, returning False before any transaction is opened if
    ''' validation fails. It then commits in order: today, day +1, day +2, admit. Any reported
    ''' commit error rolls back everything and returns False. A commit failure without an error
    ''' throws.
    ''' </summary>
    Private Function DoReassign() As Boolean
        Dim oTrans As IDbTransaction
        Dim Status As Boolean
        Dim FutureDayADFD As mdlAdmissionDataForDate = Nothing
        Dim FuturePlusOneDayADFD As mdlAdmissionDataForDate = Nothing

        ' Save the current day's data
        If CurrentDayADFD Is Nothing Then
            ' DataDate is set only on new entries, because an existing entry already carries its
            ' date.
            CurrentDayADFD = MyAdmissionDataForDates.NewEntry
            CurrentDayADFD.Item("DoctorIDPrimary") = cmbAttending.Value
            CurrentDayADFD.Item("ResidentID") = cmbResident.Value
            CurrentDayADFD.Item("DataDate") = WorkingDate
        Else
            CurrentDayADFD.Item("DoctorIDPrimary") = cmbAttending.Value
            CurrentDayADFD.Item("ResidentID") = cmbResident.Value
        End If
        ' Each entry gets the admission before it is validated and committed.
        CurrentDayADFD.WorkingAdmission = Me.AdmissionData

        ' Validate the CurrentDayADFD entry
        If CurrentDayADFD.ValidateEntryForCommit = False Then
            ' No transaction is open yet, so nothing has been written. Only in-memory edits
            ' remain, and the caller requeries them.
            MsgBox(CurrentDayADFD.Err.Description, MsgBoxStyle.Exclamation, "Attending Assignment")
            Me.SetFocus("DoctorIDPrimary")
            Return False
        End If

        ' If the working date is the server's current date, offer to
        ' update the following days with the same assignments

        If CInt(NNMConfig.NNMConfigItem("NoteDateRangeDays")) > 0 And WorkingDate = ICLADO.SQLServerDateTime().Date Then
            If MsgBox("Would you like to change all future assignments to match these assignments?", MsgBoxStyle.YesNo, "Future Assignments") = MsgBoxResult.Yes Then
                ' Same lookup as the constructor uses. Nothing means that day has no entry yet.
                FutureDayADFD = MyAdmissionDataForDates(WorkingDate.AddDays(1))
                If FutureDayADFD Is Nothing Then
                    FutureDayADFD = MyAdmissionDataForDates.NewEntry
                    FutureDayADFD.Item("DoctorIDPrimary") = cmbAttending.Value
                    FutureDayADFD.Item("ResidentID") = cmbResident.Value

                    FutureDayADFD.Item("DataDate") = WorkingDate.AddDays(1)
                Else
                    FutureDayADFD.Item("DoctorIDPrimary") = cmbAttending.Value
                    FutureDayADFD.Item("ResidentID") = cmbResident.Value
                End If
                ' Set the working admission and validate the entry
                FutureDayADFD.WorkingAdmission = Me.AdmissionData
                ' Validate the FutureDayADFD entry
                If FutureDayADFD.ValidateEntryForCommit = False Then
                    MsgBox(FutureDayADFD.Err.Description, MsgBoxStyle.Exclamation, "Attending Assignment")
                    ' Focus always goes to the attending combo, whichever field failed on the
                    ' future entry.
                    Me.SetFocus("DoctorIDPrimary")
                    Return False
                End If

                ' Also update the day after that when the range is two days
                If CInt(NNMConfig.NNMConfigItem("NoteDateRangeDays")) = 2 Then
                    FuturePlusOneDayADFD = MyAdmissionDataForDates(WorkingDate.AddDays(2))
                    If FuturePlusOneDayADFD Is Nothing Then
                        FuturePlusOneDayADFD = MyAdmissionDataForDates.NewEntry
                        FuturePlusOneDayADFD.Item("DoctorIDPrimary") = cmbAttending.Value
                        FuturePlusOneDayADFD.Item("ResidentID") = cmbResident.Value

                        FuturePlusOneDayADFD.Item("DataDate") = WorkingDate.AddDays(2)
                    Else
                        FuturePlusOneDayADFD.Item("DoctorIDPrimary") = cmbAttending.Value
                        FuturePlusOneDayADFD.Item("ResidentID") = cmbResident.Value
                    End If
                    ' Set the working admission and validate the entry
                    FuturePlusOneDayADFD.WorkingAdmission = Me.AdmissionData
                    ' Validate the FuturePlusOneDayADFD entry
                    If FuturePlusOneDayADFD.ValidateEntryForCommit = False Then
                        MsgBox(FuturePlusOneDayADFD.Err.Description, MsgBoxStyle.Exclamation, "Attending Assignment")
                        Me.SetFocus("DoctorIDPrimary")
                        Return False
                    End If
                End If

            End If

        End If

        ' Save the admit data if this is the day of admission and the infant is not discharged
        If WorkingDate = Me.AdmissionData.AdmitDate And Me.AdmissionData.IsDischarged = False Then
            ' The combo value is converted with DbStr so it compares as a string against the
            ' stored admit doctor.
            If GenericADO.DbStr(cmbAttending.Value) <> Me.AdmissionData.DoctorIDAdmit Then
                If MsgBox("The daily attending you have entered is for the day of admission but it does not match the admit attending. Would you like to set the admit attending to be the same as what you have entered?", _
                          MsgBoxStyle.YesNo, _
                          "Admit Physician Assignments") = MsgBoxResult.Yes Then
                    ' These edits give the admit model the changes that HasChanges detects before
                    ' it is committed below.
                    Me.AdmissionData.InfantAdmitModel.Item("DoctorIDAdmit") = GenericADO.DbStr(cmbAttending.Value)
                    Me.AdmissionData.InfantAdmitModel.Item("ResidentID") = cmbResident.Value

                    If Me.AdmissionData.InfantAdmitModel.ValidateEntryForCommit = False Then
                        MsgBox(Me.AdmissionData.InfantAdmitModel.Err.Description, MsgBoxStyle.Exclamation, "Attending Assignment")
                        Me.SetFocus("DoctorIDPrimary")
                        Return False
                    End If

                End If
            End If
        End If

        ' Open the global transaction
        oTrans = Nothing
        ' Status and oTrans are passed to every later Trans call, so all commits, rollbacks and
        ' the final commit act on one transaction.
        Try
            Call ICLADO.TransOpenChk(Status, oTrans)
            ' Commit the current day first
            If CurrentDayADFD IsNot Nothing AndAlso CurrentDayADFD.Commit = False Then
                If CurrentDayADFD.HasError Then
                    Call ICLADO.TransRollbackChk(Status, oTrans)
                    MsgBox(CurrentDayADFD.Err.Description, MsgBoxStyle.Exclamation, "AdmissionDataForDate")
                    Me.SetFocus(CurrentDayADFD.Err.FieldName)
                    Return False
                Else
                    Throw New System.Exception("There was a problem in validating an AdmissionDataForDate entry but no error was returned by the model.")
                End If
            End If
            ' Now commit the next day if it exists
            If FutureDayADFD IsNot Nothing AndAlso FutureDayADFD.Commit = False Then
                If FutureDayADFD.HasError Then
                    Call ICLADO.TransRollbackChk(Status, oTrans)
                    MsgBox(FutureDayADFD.Err.Description, MsgBoxStyle.Exclamation, "AdmissionDataForDate")
                    Me.SetFocus(FutureDayADFD.Err.FieldName)
                    Return False
                Else
                    Throw New System.Exception("There was a problem in validating an AdmissionDataForDate entry but no error was returned by the model.")
                End If
            End If
            ' Commit day after that if it exists
            If FuturePlusOneDayADFD IsNot Nothing AndAlso FuturePlusOneDayADFD.Commit = False Then
                If FuturePlusOneDayADFD.HasError Then
                    Call ICLADO.TransRollbackChk(Status, oTrans)
                    MsgBox(FuturePlusOneDayADFD.Err.Description, MsgBoxStyle.Exclamation, "AdmissionDataForDate")
                    Me.SetFocus(FuturePlusOneDayADFD.Err.FieldName)
                    Return False
                Else
                    Throw New System.Exception("There was a problem in validating an AdmissionDataForDate entry but no error was returned by the model.")
                End If
            End If

            ' The admit record is committed only when its model reports changes, such as those set
            ' above.
            If Me.AdmissionData.InfantAdmitModel.HasChanges AndAlso Me.AdmissionData.InfantAdmitModel.Commit = False Then
                If Me.AdmissionData.InfantAdmitModel.HasError Then
                    Call ICLADO.TransRollbackChk(Status, oTrans)
                    MsgBox(Me.AdmissionData.InfantAdmitModel.Err.Description, MsgBoxStyle.Exclamation, "InfantAdmit")
                    Me.SetFocus(Me.AdmissionData.InfantAdmitModel.Err.FieldName)
                    Return False
                Else
                    Throw New System.Exception("There was a problem in validating an InfantAdmit entry but no error was returned by the model.")
                End If
            End If

            ' Reached only after every commit above succeeded, so the assignments for all dates
            ' and the admit change are saved together or not at all.
            Call ICLADO.TransCommitChk(Status, oTrans)
        Catch ex As System.Exception
            ' Error message will be displayed in calling routine and undo will happen there
            Call ICLADO.TransRollbackChk(Status, oTrans)
            Throw
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Matches field names case-insensitively. Any name other than the two combo fields, such as
    ''' another field reported by the admit model, moves no focus.
    ''' </summary>
    Private Sub SetFocus(ByVal FieldName As String)

        Select Case LCase(FieldName)
            Case "doctoridprimary"
                cmbAttending.Select()
            Case "residentid"
                cmbResident.Select()


        End Select
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click

        Me.Close()

    End Sub

    Private Sub frmInfantReassign_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Marks the caption so break-glass access is visible while the form is open.
        If (Garvefen.NNM.NNMGlobals.CurrentUser.IsBreakGlassEnabled) Then
            Me.Text = Me.Text & " - BreakGlass Privileges Initiated"
        End If
        ' Read-only users can still view, close and open the history, but cannot save.
        If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            cmdSaveAndClose.Enabled = False
        End If

    End Sub

    Private Sub cmdMaintainAssignments_Click(sender As Object, e As EventArgs) Handles cmdMaintainAssignments.Click
        ' Opens the assignment history modally and disposes it when it closes. The button is shown
        ' only when the caller passed ShowHistoryButton.
        Using oForm As New frmAssignmentHistory(Me.Infant)
            oForm.ShowDialog()
        End Using
    End Sub
End Class
End Namespace
