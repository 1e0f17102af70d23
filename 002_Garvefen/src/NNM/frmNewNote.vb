' Collects the header details for a new patient note, or for a revision of an existing one: the
' note date and time, the clinical data timeframe, the note type and the staff member the note is
' written for. On load it either builds a list of recent unrevised notes to copy from or hides the
' copy controls. It then fills the fields from the note being revised, or seeds them from the
' working date. Changing the note date or time, or pressing the S1/S2 shift buttons, recomputes
' the clinical timeframe. Both the OK and Copy From buttons run ValidateData before closing with
' OK, and callers read the results through the public properties.
Namespace NNM
Public Class frmNewNote
    Inherits frmNNMPtBase

    ''' <summary>
    ''' Reference moment supplied by the caller; it seeds the note date and time of non-revisions
    ''' and caps the notes offered for copying.
    ''' </summary>
    Private WorkingDateTime As Date
    ''' <summary>
    ''' Buffers a note type until Load binds the type combo; Load also fills it from the revised
    ''' note, and the NoteType setter writes here while the combo is unbound.
    ''' </summary>
    Private CurrentNoteType As String
    ''' <summary>
    ''' Set by ValidateData from the best Vitals row; it is left at 0 only for type "G" notes with
    ''' no vitals in the window.
    ''' </summary>
    Private WorkingWeight As Integer
    ''' <summary>
    ''' Filled in Load only when copying is offered; otherwise it stays Nothing, which
    ''' cmbNoteType_ValueChanged checks before showing the copy controls.
    ''' </summary>
    Private dtNotes As DataTable
    ''' <summary>
    ''' Procedure passed by the caller, or taken from a revised type "C" note; when it is above 0
    ''' the note type is locked and ValidateData uses it without prompting.
    ''' </summary>
    Private RequestedProcedureID As Integer
    Private ReviseID As Integer
    Private CopyFromID As Integer
    ''' <summary>
    ''' -1 means no copy was requested; cmdOK_Click resets it to -1 and cmdCopyFrom_Click sets it to
    ''' the chosen note's ID.
    ''' </summary>
    Private _CopyFromRequestedID As Integer = -1

    ''' <summary>
    ''' Set by ValidateData: -1 for every type other than "C", otherwise the procedure that was
    ''' requested or picked.
    ''' </summary>
    Private _InfantProcedureID As Integer = -1

    ''' <summary>
    ''' The constructor's ReviseID defaults to 0, so only a positive ID passed in makes the dialog a
    ''' revision.
    ''' </summary>
    ReadOnly Property IsRevision As Boolean
        Get
            Return ReviseID > 0
        End Get
    End Property

    Property CopyFromRequestedID As Integer
        Get
            Return _CopyFromRequestedID
        End Get
        Set(value As Integer)
            _CopyFromRequestedID = value
        End Set
    End Property

    Public Property InfantProcedureID As Integer
        Get
            Return _InfantProcedureID
        End Get
        Set(value As Integer)
            _InfantProcedureID = value
        End Set
    End Property

    ''' <summary>
    ''' Date part only; callers combine it with NoteTime, as ValidateData does with .Date plus
    ''' .TimeOfDay.
    ''' </summary>
    ReadOnly Property NoteDate As Date
        Get
            Return dtNoteDate.ValueAsDateTime
        End Get
    End Property

    ReadOnly Property NoteTime As Date
        Get
            Return tmNoteTime.ValueAsDateTime
        End Get
    End Property

    ReadOnly Property ClinicalStartDate As Date
        Get
            Return dtClinicalDate.ValueAsDateTime
        End Get
    End Property

    ReadOnly Property ClinicalStartTime As Date
        Get
            Return tmClinicalTime.ValueAsDateTime
        End Get
    End Property

    ReadOnly Property ClinicalEndDate As Date
        Get
            Return dtClinicalEndDate.ValueAsDateTime
        End Get
    End Property

    ReadOnly Property ClinicalEndTime As Date
        Get
            Return tmClinicalEndTime.ValueAsDateTime
        End Get
    End Property

    ''' <summary>
    ''' The getter returns the bound combo value as a string; a value set before Load binds the
    ''' combo is kept in CurrentNoteType and applied after the types are loaded.
    ''' </summary>
    Property NoteType As String
        Get
            Return GenericADO.DbStr(cmbNoteType.Value)
        End Get
        Set(ByVal Value As String)
            If IsNothing(cmbNoteType.ItemsDataSource) Then
                CurrentNoteType = Value
            Else
                cmbNoteType.Value = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raw text of the staff box; ValidateData requires lblStaff to be non-empty, and only a
    ''' successful lookup in UpdateStaffLabel fills lblStaff.
    ''' </summary>
    ReadOnly Property WrittenFor As String
        Get
            Return txtStaffID.Text
        End Get
    End Property

    ''' <summary>
    ''' Only stores the arguments; nothing is queried until Load. ProcedureID 0 and CopyFromID 0
    ''' mean none.
    ''' </summary>
    Sub New(Infant As NNMInfant, WorkingDateTime As Date, Optional ReviseID As Integer = 0, Optional ProcedureID As Integer = 0, Optional CopyFromID As Integer = 0)
        ' This call is required by the Windows Form Designer.
        MyBase.New(Infant, "")
        InitializeComponent()
        Me.WorkingDateTime = WorkingDateTime
        Me.ReviseID = ReviseID
        Me.RequestedProcedureID = ProcedureID
        Me.CopyFromID = CopyFromID
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub frmNewNote_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The copy list is built only for a plain new note: copying must be enabled in config, and
        ' the dialog must have no revision, no requested procedure and no copy source.
        If GenericADO.DbBool(NNMConfig.NNMConfigItem("allownotecopy")) AndAlso _
                Me.IsRevision = False AndAlso Me.RequestedProcedureID = 0 AndAlso Me.CopyFromID = 0 Then
            ' Selects the patient's unrevised notes dated within 32 days before the working date
            ' and not after the working moment, newest first; MyDescription shows mm/dd/yy, then
            ' HH:mm, the type, "by" and the creator.
            Dim strsql As String = "Select *, convert (varchar, notedate, 1) + ' ' + convert(varchar(5), NoteTime, 8) + ' ' + " & _
            "NoteTypeDescription + ' by ' + CreatedFor as MyDescription from ListPatientNotes where  orgid = " & GenericADO.SQLStr(Infant.OrgID) & _
            " and patientid = " & Infant.PatientID & " and NoteDate + NoteTime <= " & GenericADO.SQLDateTime(Me.WorkingDateTime, True) & _
            " and NoteDate > " & GenericADO.SQLDate(Me.WorkingDateTime.Date - TimeSpan.FromDays(32), True) & _
            " and Revised = 0 order by NoteDate + NoteTime desc"
            Call ICLADO.CreateAndFillDt(strsql, dtNotes, Nothing)
            cmbCopy.ItemsDataSource = New DataView(dtNotes)
            ' A default is preselected only when notes exist and the nursing flowsheet is off;
            ' otherwise the copy combo starts empty.
            If dtNotes.Rows.Count > 0 AndAlso Not GenericADO.DbBool(NNMConfig.NNMConfigItem("NursingFlowsheetEnabled")) Then
                Dim dtWithUser As New DataView(dtNotes)
                dtWithUser.RowFilter = "CreatedForUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID)
                ' When the current user wrote none of the notes, the newest note overall is
                ' chosen; row 0 is the newest because of the descending sort.
                If dtWithUser.Count = 0 Then
                    cmbCopy.Value = dtNotes.Rows(0).Item("PatientNoteID")
                Else
                    Dim row As DataRowView = dtWithUser(0)
                    ' The user's newest note is preferred only if its date is later than eight
                    ' days before the server's current time; otherwise the newest note overall is
                    ' chosen.
                    If GenericADO.DbDate(row.Item("NoteDate")) > ICLADO.SQLServerDateTime.AddDays(-8) Then
                        cmbCopy.Value = row.Item("PatientNoteID")
                    Else
                        cmbCopy.Value = dtNotes.Rows(0).Item("PatientNoteID")
                    End If
                End If
            End If
        Else
            ' With no copy list, the copy controls are hidden and the OK caption reflects revision
            ' or new.
            cmbCopy.Visible = False
            cmdCopyFrom.Visible = False
            If Me.IsRevision Then
                cmdOK.Text = "Create Revision"
            Else : cmdOK.Text = "OK"
            End If
        End If

        ' A copy-from request only retitles the form; the copy list was already skipped above.
        If Me.CopyFromID > 0 Then
            Me.Text = "Create New Note from Existing Note"
            SetNNMFormTitle(Me, Me.Infant)
        End If

        If Me.IsRevision Then
            Dim revRow As DataTable = Nothing
            Dim dr As DataRow
            ' Loads the note being revised; if it is missing, the user is told and the form closes
            ' before any other setup runs.
            Call ICLADO.CreateAndFillDt("SELECT * From PatientNotes WHERE OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " AND PatientNoteID = " & Me.ReviseID,
                                        revRow, Nothing)
            If revRow.Rows.Count = 0 Then
                MsgBox("Could not locate note.", MsgBoxStyle.OkOnly, "Error Message")
                Me.Close()
                Exit Sub
            End If
            dr = revRow.Rows(0)


            Me.Text = "Create Note Revision from Existing Note"
            SetNNMFormTitle(Me, Me.Infant)

            ' If these assignments raise ValueChanged, the handlers recompute the clinical fields,
            ' so the stored clinical values are assigned afterwards and win. The note date is
            ' locked but the time stays editable.
            Me.dtNoteDate.Value = GenericADO.DbDate(dr.Item("NoteDate"))
            Me.dtNoteDate.Enabled = False
            Me.tmNoteTime.Value = GenericADO.DbTime(dr.Item("NoteTime"))
            Me.dtClinicalDate.Value = GenericADO.DbDate(dr.Item("DataRetrieveStartDate"))
            Me.tmClinicalTime.Value = GenericADO.DbTime(dr.Item("DataRetrieveStarttime"))
            Me.dtClinicalEndDate.Value = GenericADO.DbDate(dr.Item("DataRetrievalEndDate"))
            Me.tmClinicalEndTime.Value = GenericADO.DbTime(dr.Item("DataRetrievalEndTime"))
            Me.cmbNoteType.Enabled = False
            Me.CurrentNoteType = GenericADO.DbStr(dr.Item("NoteTypeID"))
            ' The revision number shown is the stored Revision plus one.
            Me.lblRevisionNum.Text = CStr(GenericADO.DbInt(dr.Item("Revision")) + 1)
            ' Only type "C" revisions carry their procedure forward; a positive value locks the
            ' type and skips the procedure prompt in ValidateData.
            If CurrentNoteType = "C" AndAlso Not IsDBNull(dr.Item("InfantProcedureID")) Then
                Me.RequestedProcedureID = GenericADO.DbInt(dr.Item("InfantProcedureID"))
            Else
                Me.RequestedProcedureID = 0
            End If
        Else
            ' For a new note, the date and time come from WorkingDateTime, and the ValueChanged
            ' handlers then derive the clinical timeframe.
            Me.dtNoteDate.Value = Me.WorkingDateTime.Date
            Me.tmNoteTime.Value = Me.WorkingDateTime.TimeOfDay
        End If
        Me.lblRevisionLabel.Visible = Me.IsRevision
        Me.lblRevisionNum.Visible = Me.IsRevision
        ' Written-by is always the current user; written-for starts as the current user's staff ID
        ' but can be changed.
        Me.lblWrittenBy.Text = NNMGlobals.CurrentUser.FullName
        Me.txtStaffID.Text = NNMGlobals.CurrentUser.MedicalStaffID
        Dim dtTypes As DataTable = Nothing
        ' Active types, plus the revised note's own type even if it is inactive, so the locked
        ' combo can still show it.
        Call ICLADO.CreateAndFillDt("Select * from notetypes where Active <> 0 or NoteTypeID = " & GenericADO.SQLStr(CurrentNoteType) & " order by sortorder", dtTypes, Nothing)

        cmbNoteType.ItemsDataSource = New DataView(dtTypes)
        ' Applies the buffered type now that the combo is bound.
        If Not String.IsNullOrEmpty(CurrentNoteType) Then cmbNoteType.Value = CurrentNoteType

        ' Fills lblStaff for the default ID without error boxes.
        Call UpdateStaffLabel(False)

        ' A note tied to a procedure keeps its type.
        If Me.RequestedProcedureID > 0 Then
            Me.cmbNoteType.Enabled = False
        End If
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Turns off validation on the staff box so that leaving it for Cancel does not hold up
        ' closing.
        txtStaffID.CausesValidation = False
        DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Clears lblStaff, then returns True with the label still empty when no ID is entered;
    ''' ValidateData later rejects that empty label. The lookup fails when the ID is missing or
    ''' inactive, or when StaffTypeID is null, which the left join also gives when no SecurityInfo
    ''' row exists. On success the label reads "Dr. " (category D only), the first name, the middle
    ''' name if not null, and the last name.
    ''' </summary>
    Function UpdateStaffLabel(ByVal showError As Boolean) As Boolean
        lblStaff.Text = ""
        If String.IsNullOrEmpty(txtStaffID.Text) Then
            Return True
        End If

        Dim sb As New Text.StringBuilder
        sb.Append(" SELECT MedicalStaff.FirstName, ")
        sb.Append("        MedicalStaff.MiddleName, ")
        sb.Append("        MedicalStaff.LastName, ")
        sb.Append("        MedicalStaff.MedicalGroupID, ")
        sb.Append("        MedicalStaff.StaffCategory, ")
        sb.Append("        MedicalStaff.Active, ")
        sb.Append("        SecurityInfo.StaffTypeID ")
        sb.Append(" FROM   MedicalStaff ")
        sb.Append("        LEFT JOIN SecurityInfo ")
        sb.Append("               ON MedicalStaff.MedicalStaffID = SecurityInfo.MedStaffID ")
        sb.Append(" WHERE  MedicalStaffid = " & GenericADO.SQLStr(txtStaffID.Text))
        Dim dt As DataTable = Nothing
        Call ICLADO.CreateAndFillDt(sb.ToString, dt, Nothing)
        If dt.Rows.Count = 0 Then
            If showError Then MsgBox("Staff ID cannot be found.", MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        Dim dr As DataRow = dt.Rows(0)
        If Not GenericADO.DbBool(dr.Item("Active")) Then
            If showError Then MsgBox("Staff ID is marked as Inactive.", MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        If IsDBNull(dr.Item("StaffTypeID")) Then
            If showError Then MsgBox("The Staff ID must have a valid staff type.", MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        If GenericADO.DbStr(dr.Item("StaffCategory")) = "D" Then lblStaff.Text = "Dr. "
        lblStaff.Text = lblStaff.Text & GenericADO.DbStr(dr.Item("FirstName")) & " "
        If IsDBNull(dr.Item("MiddleName")) = False Then lblStaff.Text = lblStaff.Text & GenericADO.DbStr(dr.Item("MiddleName")) & " "
        lblStaff.Text = lblStaff.Text & GenericADO.DbStr(dr.Item("LastName"))
        Return True

    End Function

    Private Sub txtStaffID_LostFocus(sender As Object, e As EventArgs) Handles txtStaffID.LostFocus
        ' Moving to Cancel runs the lookup silently, so an invalid ID pops no message on the way
        ' out.
        If Me.ActiveControl Is cmdCancel Then
            UpdateStaffLabel(False)
        Else : UpdateStaffLabel(True)
        End If
    End Sub

    Private Sub dtNoteDate_ValueChanged(sender As Object, e As EventArgs) Handles dtNoteDate.ValueChanged
        ' For Nurse and SN users, all four clinical fields are cleared instead of recomputed, and
        ' the max-date check is skipped; ValidateData still requires all four fields and repeats
        ' the date cap.
        If NNMGlobals.CurrentUser.StaffTypeID = "Nurse" OrElse NNMGlobals.CurrentUser.StaffTypeID = "SN" Then
            dtClinicalDate.ValueIsDbNull = True
            tmClinicalTime.ValueIsDbNull = True
            dtClinicalEndDate.ValueIsDbNull = True
            tmClinicalEndTime.ValueIsDbNull = True
            Return
        End If
        ' The latest note date allowed is the server's today plus NoteDateRangeDays; with 1, notes
        ' up to tomorrow pass.
        Dim Maxlimit As Date = ICLADO.SQLServerDateTime.Date
        Maxlimit = Maxlimit.AddDays(CInt(NNMConfig.NNMConfigItem("NoteDateRangeDays"))).Date
        If dtNoteDate.ValueIsDbNull = False AndAlso dtNoteDate.ValueAsDateTime > Maxlimit Then
            MsgBox("You cannot create a note past " & CStr(Maxlimit) & ".", MsgBoxStyle.OkOnly, "Max Note Date Exceeded")
            dtNoteDate.Value = Maxlimit
        End If
        Call ChangeClinicalDateTime()
    End Sub

    Private Sub tmNoteTime_ValueChanged(sender As Object, e As EventArgs) Handles tmNoteTime.ValueChanged
        If NNMGlobals.CurrentUser.StaffTypeID = "Nurse" OrElse NNMGlobals.CurrentUser.StaffTypeID = "SN" Then
            dtClinicalDate.ValueIsDbNull = True
            tmClinicalTime.ValueIsDbNull = True
            dtClinicalEndDate.ValueIsDbNull = True
            tmClinicalEndTime.ValueIsDbNull = True
            Return
        End If
        Call ChangeClinicalDateTime()
    End Sub

    ''' <summary>
    ''' Derives the clinical timeframe from the note date and time; it is called by the note
    ''' date/time handlers and is public, so other code may call it.
    ''' </summary>
    Public Sub ChangeClinicalDateTime()
        ' Flowsheet mode uses a fixed daily start time. Example with a start time of 07:00 and a
        ' note on day D at 10:00: the window runs from D-1 07:00 to D 06:59. With a note at 05:00
        ' the window runs from D-2 07:00 to D-1 06:59.
        If NNMConfig.NNMConfigItem("NursingFlowsheetEnabled") Then
            Dim tmStart As Date = NNMConfig.NNMConfigItem("FlowSheetStartTime")
            tmClinicalTime.Value = tmStart
            If Me.dtNoteDate.ValueIsDbNull Then
                dtClinicalDate.ValueIsDbNull = True
                dtClinicalEndDate.ValueIsDbNull = True
            Else
                If Not Me.tmNoteTime.ValueIsDbNull AndAlso Me.tmNoteTime.ValueAsDateTime < tmStart Then
                    Me.dtClinicalDate.Value = Me.dtNoteDate.ValueAsDateTime.AddDays(-2)
                Else : Me.dtClinicalDate.Value = Me.dtNoteDate.ValueAsDateTime.AddDays(-1)
                End If
                Me.dtClinicalEndDate.Value = Me.dtClinicalDate.ValueAsDateTime.AddDays(1)
            End If
            ' A midnight start would push the end onto the next day, so the end moves back a day
            ' to 23:59. For example, a start of D-1 00:00 gives an end of D-1 23:59.
            If Me.tmClinicalTime.ValueAsDateTime = "00:00" Then
                dtClinicalEndDate.Value = dtClinicalEndDate.ValueAsDateTime.AddDays(-1)
                tmClinicalEndTime.Value = tmClinicalTime.ValueAsDateTime.AddDays(1).AddMinutes(-1)
            Else : tmClinicalEndTime.Value = tmClinicalTime.ValueAsDateTime.AddMinutes(-1)
            End If
        Else

            ' Without the flowsheet, the window ends at the note moment and starts a day earlier
            ' plus one minute. For example, a note at D 10:00 gives D-1 10:01 to D 10:00, which is
            ' 1439 minutes.
            dtClinicalEndDate.Value = dtNoteDate.Value
            tmClinicalEndTime.Value = tmNoteTime.Value
            If Me.dtNoteDate.ValueIsDbNull Then
                dtClinicalDate.ValueIsDbNull = True
            Else : Me.dtClinicalDate.Value = Me.dtNoteDate.ValueAsDateTime.AddDays(-1)
            End If
            If Me.tmNoteTime.ValueIsDbNull Then
                tmClinicalTime.ValueIsDbNull = True
            Else : Me.tmClinicalTime.Value = Me.tmNoteTime.ValueAsDateTime.AddMinutes(1)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Checks run in order, and the first failure shows a message and returns False. The method
    ''' also has side effects: it may clamp the note date, sets WorkingWeight and InfantProcedureID,
    ''' and can open yes/no prompts and a procedure picker.
    ''' </summary>
    Private Function ValidateData() As Boolean
        If Me.dtNoteDate.ValueIsDbNull OrElse Me.tmNoteTime.ValueIsDbNull Then
            MsgBox("Note date and time must be entered.", MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        If Me.dtClinicalDate.ValueIsDbNull OrElse Me.tmClinicalTime.ValueIsDbNull Then
            MsgBox("Clinical Data timeframe beginning date and time must be entered.",
                   MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        If Me.dtClinicalEndDate.ValueIsDbNull OrElse Me.tmClinicalEndTime.ValueIsDbNull Then
            MsgBox("Clinical Data timeframe ending date and time must be entered.",
                   MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        Dim clinicalDT As Date = Me.dtClinicalDate.ValueAsDateTime.Date + Me.tmClinicalTime.ValueAsDateTime.TimeOfDay
        Dim clinicalEndDT As Date = Me.dtClinicalEndDate.ValueAsDateTime.Date + Me.tmClinicalEndTime.ValueAsDateTime.TimeOfDay
        Dim clinicaltimespan As TimeSpan = clinicalEndDT - clinicalDT
        ' Up to 1440 minutes is accepted, and an end equal to the start (0 minutes) passes both
        ' checks.
        If clinicaltimespan.TotalMinutes > 1440 Then
            MsgBox("The clinical data timeframe can not be more than 24 hours.",
                   MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        If clinicaltimespan.TotalMinutes < 0 Then
            MsgBox("The clinical data timeframe ending date and time cannot be before the starting date and time.",
                   MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        ' Repeated here because the ValueChanged handler skips the cap for Nurse and SN users.
        Dim Maxlimit As Date = ICLADO.SQLServerDateTime.Date
        Maxlimit = Maxlimit.AddDays(CInt(NNMConfig.NNMConfigItem("NoteDateRangeDays"))).Date
        If Me.dtNoteDate.ValueAsDateTime > Maxlimit Then
            MsgBox("You cannot create a note past " & CStr(Maxlimit) & ".", MsgBoxStyle.OkOnly, "Max Note Date Exceeded")
            ' The date is clamped but the method still returns False, so the user sees the new
            ' value before retrying.
            dtNoteDate.Value = Maxlimit
            Return False
        End If
        ' These compare only the date control; the exact admit date-time is checked further down.
        If Me.dtNoteDate.ValueAsDateTime < Me.Infant.BirthDate Then
            MsgBox("The note date cannot be before the birth date.", MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        If Me.dtNoteDate.ValueAsDateTime < Me.Infant.ActiveAdmission.AdmitDate Then
            MsgBox("The note date cannot be before the admission date.", MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        ' A note dated other than the server's today goes ahead only if the user answers Yes.
        If Me.dtNoteDate.ValueAsDateTime <> ICLADO.SQLServerDateTime.Date Then
            If MsgBox("The note date you have selected is not the same as today's date.  Do you want to proceed?", MsgBoxStyle.YesNo, "Status Check") = MsgBoxResult.No Then
                Return False
            End If
        End If
        If Trim(Me.cmbNoteType.Text) = "" Then
            MsgBox("A note type must be selected.", MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If
        If Trim(Me.lblStaff.Text) = "" Then
            MsgBox("Written For Staff ID must be entered.", MsgBoxStyle.OkOnly, "Error Message")
            Return False
        End If


        Dim dt As DataTable = Nothing
        ' Vitals from the 48 hours up to the clinical end. Rows with a positive WorkingWeight sort
        ' first, then newest, so a zero weight in row 0 means no row in the window has a weight.
        Dim strSql As String = "Select * from Vitals where orgid = " & GenericADO.SQLStr(Me.Infant.OrgID) & " and PatientID = " & Me.Infant.PatientID & _
                                        " and DataDate + DataTime < = " & GenericADO.SQLDateTime(clinicalEndDT, True) & _
                                        " and DataDate + DataTime > = " & GenericADO.SQLDateTime(clinicalEndDT.AddDays(-2), True) & _
                                        " order by case when isnull(WorkingWeight, 0) > 0 then 0 else 1 end, DataDate + DataTime desc"
        Call ICLADO.CreateAndFillDt(strSql, dt, Nothing)
        ' No vitals at all is tolerated only for type "G", which stores a weight of 0.
        If dt.Rows.Count = 0 Then
            If CStr(Me.cmbNoteType.Value) = "G" Then
                Me.WorkingWeight = 0
            Else
                MsgBox("Working weight must exist within 48 hours prior to the end of your timeframe which is " & Format(clinicalEndDT, "MM/dd/yy HH:mm") & _
                       ".  Enter a weight for this time period using either Vitals screen or Weight screen before working with this note.", MsgBoxStyle.OkOnly, "Error Message")
                Return False
            End If
        Else
            Me.WorkingWeight = GenericADO.DbInt(dt.Rows(0).Item("WorkingWeight"))
            If Me.WorkingWeight = 0 Then
                MsgBox("Working weight must exist within 48 hours prior to the end of your timeframe which is " & Format(clinicalEndDT, "MM/dd/yy HH:mm") & _
                       ".  Enter a weight for this time period using either Vitals screen or Weight screen before working with this note.", MsgBoxStyle.OkOnly, "Error Message")
                Return False
            End If
        End If

        ' The note moment combines the date control's date with the time control's time of day.
        Dim newnotedt As Date = Me.dtNoteDate.ValueAsDateTime.Date + Me.tmNoteTime.ValueAsDateTime.TimeOfDay
        If Infant.ActiveAdmission.AdmitDate IsNot Nothing Then
            If newnotedt < Infant.ActiveAdmission.AdmitDateTime Then
                MsgBox("Cannot create a note before the admit date/time.", MsgBoxStyle.OkOnly, "Error Message")
                Return False
            End If
        End If
        If Infant.ActiveAdmission.DischargeDate IsNot Nothing Then
            ' Adds 1439 minutes to DischargeDate; if DischargeDate carries no time, that allows
            ' notes through 23:59 of the discharge day.
            If newnotedt > (Infant.ActiveAdmission.DischargeDate.Value.AddMinutes(1439)) Then
                MsgBox("Cannot create a note after the discharge date.", MsgBoxStyle.OkOnly, "Error Message")
                Return False
            End If
        End If

        ' For new admit notes only, an existing admit note in the same admission requires
        ' confirmation.
        If CStr(Me.cmbNoteType.Value) = "A" And Not Me.IsRevision Then
            Dim dtAdmit As DataTable = Nothing
            Call ICLADO.CreateAndFillDt("select * from patientnotes where orgid = " & GenericADO.SQLStr(Me.Infant.OrgID) & _
                                        " and patientid = " & Me.Infant.PatientID & " and admitid = " & Me.Infant.ActiveAdmission.AdmitID & _
                                        " and notetypeid = 'A'", dtAdmit, Nothing)
            If dtAdmit.Rows.Count > 0 Then
                If MsgBox("An admit note already exists for this hospital stay. Are you sure you want to create another one?", MsgBoxStyle.YesNo, "Warning Message") = MsgBoxResult.No Then Return False
            End If
        End If
        ' Type "C" needs a procedure: the one requested is used, or else the user picks one and
        ' Cancel aborts; every other type stores -1.
        If CStr(cmbNoteType.Value) = "C" Then
            If Me.RequestedProcedureID <= 0 Then
                Using frmProc As New frmNoteChooseProcedure(Me.Infant)
                    If frmProc.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                        Return False
                    End If
                    Me.InfantProcedureID = frmProc.InfantProcedureID
                End Using
            Else : Me.InfantProcedureID = Me.RequestedProcedureID
            End If
        Else : Me.InfantProcedureID = -1
        End If
        Return True
    End Function

    ''' <summary>
    ''' In flowsheet mode with SetAdmitTimeframe on, choosing type "A" replaces the shift window
    ''' with the 24 hours ending at the note moment. The copy controls are then hidden for "C", or
    ''' reshown for other types when the copy list has rows.
    ''' </summary>
    Private Sub cmbNoteType_ValueChanged(sender As Object, e As EventArgs) Handles cmbNoteType.ValueChanged
        If NNMConfig.NNMConfigItem("NursingFlowsheetEnabled") AndAlso
            CStr(Me.cmbNoteType.Value) = "A" AndAlso NNMConfig.NNMConfigItem("SetAdmitTimeframe") Then
            dtClinicalEndDate.Value = dtNoteDate.Value
            tmClinicalEndTime.Value = tmNoteTime.Value
            Me.dtClinicalDate.Value = Me.dtNoteDate.ValueAsDateTime.AddDays(-1)
            Me.tmClinicalTime.Value = Me.tmNoteTime.ValueAsDateTime.AddMinutes(1)
            MsgBox("The clinical data timeframe has been changed to the 24 hour period  ending at the time of your note (to ensure retrieval of admission data such as weight).  " & _
                   "  You can change this time period by entering different start and end times if needed.", MsgBoxStyle.OkOnly, "Status Message")
        End If
        ' Revisions keep the controls as Load left them.
        If Me.IsRevision Then Exit Sub
        If CStr(Me.cmbNoteType.Value) = "C" Then
            Me.cmbCopy.Visible = False
            Me.cmdCopyFrom.Visible = False
            Me.cmdOK.Text = "OK"
        Else
            ' When there is no copy list, or it is empty, the controls are left as they are.
            If Not Me.IsRevision AndAlso Me.CopyFromID = 0 AndAlso Not Me.dtNotes Is Nothing AndAlso Me.dtNotes.Rows.Count > 0 Then
                If GenericADO.DbBool(NNMConfig.NNMConfigItem("allownotecopy")) Then
                    Me.cmbCopy.Visible = True
                    Me.cmdCopyFrom.Visible = True
                    Me.cmdOK.Text = "Create New  (no copy)"
                Else
                    Me.cmbCopy.Visible = False
                    Me.cmdCopyFrom.Visible = False
                    Me.cmdOK.Text = "OK"
                End If

            End If
        End If
        Return
    End Sub

    ''' <summary>
    ''' Applies the S1 shift. If the server's time of day falls within S1PrevDayStart to
    ''' S1PrevDayEnd, the shift began on the previous day. The end is the start plus S1Hours minus
    ''' one minute. Example: with a start of 19:00, 12 hours and now 03:00 inside the window, the
    ''' result is yesterday 19:00 to today 06:59.
    ''' </summary>
    Private Sub cmdS1_Click(sender As Object, e As EventArgs) Handles cmdS1.Click
        Dim timenow As Date = ICLADO.SQLServerDateTime
        Dim startdate As Date
        If timenow.TimeOfDay >= GenericADO.DbDate(NNMConfig.NNMConfigItem("S1PrevDayStart")).TimeOfDay AndAlso _
            timenow.TimeOfDay <= GenericADO.DbDate(NNMConfig.NNMConfigItem("S1PrevDayEnd")).TimeOfDay Then
            startdate = timenow.Date.AddDays(-1)
        Else : startdate = timenow.Date
        End If
        startdate = startdate + GenericADO.DbDate(NNMConfig.NNMConfigItem("S1StartTime")).TimeOfDay
        Dim enddate As Date = startdate.AddHours(GenericADO.DbInt(NNMConfig.NNMConfigItem("S1Hours"))).AddMinutes(-1)
        dtClinicalDate.Value = startdate.Date
        tmClinicalTime.Value = startdate.TimeOfDay
        dtClinicalEndDate.Value = enddate.Date
        tmClinicalEndTime.Value = enddate.TimeOfDay
    End Sub

    ''' <summary>
    ''' Same rule as cmdS1_Click, using the S2 config keys.
    ''' </summary>
    Private Sub cmdS2_Click(sender As Object, e As EventArgs) Handles cmdS2.Click
        Dim timenow As Date = ICLADO.SQLServerDateTime
        Dim startdate As Date
        If timenow.TimeOfDay >= GenericADO.DbDate(NNMConfig.NNMConfigItem("S2PrevDayStart")).TimeOfDay AndAlso _
            timenow.TimeOfDay <= GenericADO.DbDate(NNMConfig.NNMConfigItem("S2PrevDayEnd")).TimeOfDay Then
            startdate = timenow.Date.AddDays(-1)
        Else : startdate = timenow.Date
        End If
        startdate = startdate + GenericADO.DbDate(NNMConfig.NNMConfigItem("S2StartTime")).TimeOfDay
        Dim enddate As Date = startdate.AddHours(GenericADO.DbInt(NNMConfig.NNMConfigItem("S2Hours"))).AddMinutes(-1)
        dtClinicalDate.Value = startdate.Date
        tmClinicalTime.Value = startdate.TimeOfDay
        dtClinicalEndDate.Value = enddate.Date
        tmClinicalEndTime.Value = enddate.TimeOfDay
    End Sub
    ''' <summary>
    ''' After a pick, the lost-focus handler is called directly so the label is refreshed with error
    ''' messages shown, because Cancel is not the active control.
    ''' </summary>
    Private Sub cmdFindPhyID_Click(sender As Object, e As EventArgs) Handles cmdFindPhyID.Click
        Dim set1 As New frmNNMMedStaffFindID.MedStaffFindSettings("", "", False)
        Dim ff1 As New frmNNMMedStaffFindID(set1)

        If ff1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtStaffID.Text = ff1.FoundUserID
            Call txtStaffID_LostFocus(Nothing, Nothing)
        End If
        ff1.Dispose()
    End Sub
    ''' <summary>
    ''' A plain new note: any earlier copy request is cleared to -1.
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        If ValidateData() Then
            Me.CopyFromRequestedID = -1
            DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Validation runs first, so the weight and procedure checks apply to copies too, and then a
    ''' source note must be selected.
    ''' </summary>
    Private Sub cmdCopyFrom_Click(sender As Object, e As EventArgs) Handles cmdCopyFrom.Click
        If ValidateData() = False Then Return
        If Me.cmbCopy.ValueIsDbNull Then
            MsgBox("No note was selected to copy from.", MsgBoxStyle.OkOnly, "Error Message")
        Else
            Me.CopyFromRequestedID = CInt(cmbCopy.Value)
            DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' Opens the help page matching the revision or new-note mode.
    ''' </summary>
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        If Me.IsRevision Then
            NNMMisc.ShowNNMHelp(Me, "Note_Revision_Screen.htm")
        Else : NNMMisc.ShowNNMHelp(Me, "New_Note_Screen.htm")
        End If
    End Sub

End Class
End Namespace
