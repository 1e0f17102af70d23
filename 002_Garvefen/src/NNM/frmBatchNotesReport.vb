' Lets a user print, preview, export or send over the MDM interface a batch of signed patient
' notes. It works in one of two modes: one infant's admission over a date range, or all patients
' on a single day. The constructor fixes the mode, and Load lays out the form and date limits from
' the admission and configuration. Each output button validates the dates, runs a one-row
' existence query, sets OutputType and the verb shown in prompts, then calls StartBatch.
' StartBatch checks for unsigned notes, builds a clsBatchNoteReports and writes one note per
' tmrBatch tick until BatchShouldEnd, when EndBatch reports the outcome and LeaveBatchUI restores
' the controls.
Imports System.Text

Imports Garvefen.Flowsheet
Namespace NNM
Public Class frmBatchNotesReport
    Inherits frmNNMCfgBase

    ''' <summary>
    ''' Set only by the constructors. It decides layout, which query filters apply, the progress
    ''' wording and which date rules the pickers enforce.
    ''' </summary>
    Private BatchType As clsBatchNoteReports.BatchTypeEnum
    ''' <summary>
    ''' Infant and Admit are assigned only by the single-patient constructor and stay Nothing in
    ''' all-patients mode, so every use of them sits behind a CurPatientMultiDays check.
    ''' </summary>
    Private Infant As NNMInfant
    Private Admit As AdmissionData

    ''' <summary>
    ''' Exists only while a batch runs: StartBatch creates it and EndBatch sets it back to Nothing,
    ''' which BatchShouldEnd treats as finished.
    ''' </summary>
    Private BatchNotes As clsBatchNoteReports
    ''' <summary>
    ''' Set by each button handler just before StartBatch and passed to the clsBatchNoteReports
    ''' constructor.
    ''' </summary>
    Private OutputType As BatchNoteReportOutputEnum
    ''' <summary>
    ''' Verb such as "Printing" or "Sending" appended to the Cancel/Continue choices in the prompts
    ''' of CheckForSigned and cmdInterface_Click. It must be set before those prompts appear.
    ''' </summary>
    Private PrintSendExportButtonText As String

    ''' <summary>
    ''' Single-patient mode. Admit is the admission in effect on WorkingDate; it later bounds the
    ''' date pickers and supplies the AdmitID used by every per-patient query.
    ''' </summary>
    Public Sub New(ByVal Infant As NNMInfant, ByVal WorkingDate As Date)
        MyBase.New("rptBatchNotes")

        InitializeComponent()

        Me.BatchType = clsBatchNoteReports.BatchTypeEnum.CurPatientMultiDays
        Me.Infant = Infant
        Admit = Infant.AdmissionAsOf(WorkingDate)
    End Sub

    ''' <summary>
    ''' All-patients-one-day mode; Infant and Admit remain Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New("rptBatchNotes")

        InitializeComponent()

        Me.BatchType = clsBatchNoteReports.BatchTypeEnum.AllPatientsOneDay    'This is used for Func. All Pats
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Printing_or_Exporting_Notes.htm")
    End Sub

    Private Sub frmBatchNotesReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Users whose OrgID is in this fixed list get a message and the form closes before any
        ' layout or query runs.
        Select Case NNMGlobals.CurrentUser.OrgID
            Case "EDW", "LGR", "HIN", "BOL", "GSH"
                MsgBox("This feature is not available for org id " & NNMGlobals.CurrentUser.OrgID, , "Error Message")
                Me.Close()
                Exit Sub
            Case Else

        End Select


        'Setup the form.
        Me.SuspendLayout()

        ' Single-patient mode has no sort choice, so the status group and button panel move up
        ' into the sort group's space. The form height is recomputed from pnlButtons further down.
        Select Case BatchType
            Case Is = clsBatchNoteReports.BatchTypeEnum.CurPatientMultiDays
                gbSortBy.Visible = False
                gbStatus.Top = gbSortBy.Top
                pnlButtons.Top = gbStatus.Top + gbStatus.Height

                ' Both pickers start no earlier than the admission date. For a discharged stay the
                ' end defaults to the discharge date. Otherwise it defaults to the server's
                ' current date, or to the admit date when that is later than the server clock.
                dtStartDate.Value = Admit.AdmitDate.Value
                dtStartDate.Calendar.MinDate = Admit.AdmitDate.Value
                dtEndDate.Calendar.MinDate = Admit.AdmitDate.Value
                If (Admit.DischargeDate.HasValue) Then
                    dtStartDate.Calendar.MaxDate = Admit.DischargeDate.Value
                    dtEndDate.Value = Admit.DischargeDate.Value
                    dtEndDate.Calendar.MaxDate = Admit.DischargeDate.Value
                Else
                    ' Uses the database server's time rather than the workstation clock, so the
                    ' default end date matches the server's idea of today.
                    Dim CurDate As Date = ICLADO.SQLServerDateTime()
                    If CurDate > Admit.AdmitDate.Value Then
                        dtEndDate.Value = CurDate
                    Else
                        dtEndDate.Value = Admit.AdmitDate.Value
                    End If
                End If

            ' Only one picker is shown and it defaults to the server's current date; CheckDates
            ' later copies it into the hidden end picker.
            Case Is = clsBatchNoteReports.BatchTypeEnum.AllPatientsOneDay
                lblEndDate.Visible = False
                dtEndDate.Visible = False
                dtStartDate.Value = ICLADO.SQLServerDateTime()
        End Select

        If BatchType <> clsBatchNoteReports.BatchTypeEnum.CurPatientMultiDays Then
            gbDateRange.Text = "Select Date"
            lblStartDate.Text = "Date:"
        End If
        ' Adds the non-client height (title bar and borders, Height minus ClientSize.Height) to
        ' the bottom of the button panel, so the form ends just below the buttons wherever the
        ' groups were moved.
        Me.Height = pnlButtons.Top + pnlButtons.Height + (Me.Height - Me.ClientSize.Height)
        cmdPrint.Enabled = True
        cmdPreview.Enabled = True
        cmdExport.Enabled = True
        cmdClose.Enabled = True
        cmdCancel.Visible = False
        dtStartDate.Enabled = True
        dtEndDate.Enabled = True

        lblStatusMessage.Text = ""
        lblDoctorName.Text = ""

        ' These assignments replace any MaxDate set above, so both calendars are capped at the
        ' local current time.
        dtStartDate.Calendar.MaxDate = Now()
        dtEndDate.Calendar.MaxDate = Now()

        ' The send button appears only when both interface config flags are on and at least one
        ' note type is enabled in InterfaceDocTypes. Its caption comes from configuration.
        If GenericADO.DbBool(NNMConfig.NNMConfigItem("UseGarvefenInterface")) AndAlso
           GenericADO.DbBool(NNMConfig.NNMConfigItem("GarvefenMDM")) AndAlso
           AnyNoteTypeCanSend() Then
            cmdInterface.Text = GenericADO.DbStr(NNMConfig.NNMConfigItem("MDMMenuText"))

            Select Case BatchType
                Case clsBatchNoteReports.BatchTypeEnum.CurPatientMultiDays
                    ' With send-at-discharge configured, a single patient's send button stays
                    ' disabled until the admission has a discharge date. In all-patients mode the
                    ' button is hidden instead. LeaveBatchUI repeats the single-patient rule.
                    If GenericADO.DbBool(NNMConfig.NNMConfigItem("MDMBatchSendAtDischarge")) And Not Admit.DischargeDate.HasValue Then
                        cmdInterface.Enabled = False
                    Else
                        cmdInterface.Enabled = True
                    End If
                Case clsBatchNoteReports.BatchTypeEnum.AllPatientsOneDay
                    If GenericADO.DbBool(NNMConfig.NNMConfigItem("MDMBatchSendAtDischarge")) Then
                        cmdInterface.Visible = False
                    Else
                        cmdInterface.Visible = True
                    End If

            End Select
        Else
            cmdInterface.Visible = False
        End If



        ' Export is offered only when configuration enables it.
        cmdExport.Visible = GenericADO.DbBool(NNMConfig.NNMConfigItem("NoteExportEnabled"))

        If Not Infant Is Nothing Then
            Me.Text = "Print/Transmit Batch of Signed Notes"
            SetNNMFormTitle(Me, Infant)
        End If

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Print, Preview and Export share one pattern. Validate the dates, then use
    ''' CheckForNotes(False) to confirm at least one signed, unrevised, unvoided note matches, with
    ''' no MDM state filter. Then set the verb and output type and start the batch.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        If CheckDates() Then
            If CheckForNotes(False) Then
                PrintSendExportButtonText = "Printing"
                OutputType = BatchNoteReportOutputEnum.Print
                StartBatch()
            Else
                MsgBox("No notes found that meet the filter set.", , "Error Message")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as printing, with Preview output.
    ''' </summary>
    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        If CheckDates() Then
            If CheckForNotes(False) Then
                PrintSendExportButtonText = "Previewing"
                OutputType = BatchNoteReportOutputEnum.Preview
                StartBatch()
            Else
                MsgBox("No notes found that meet the filter set.", , "Error Message")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as printing, with Export output.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        If CheckDates() Then
            If CheckForNotes(False) Then
                PrintSendExportButtonText = "Exporting"
                OutputType = BatchNoteReportOutputEnum.Export
                StartBatch()
            Else
                MsgBox("No notes found that meet the filter set.", , "Error Message")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends notes through the MDM interface. NoMoreNotes holds CheckForNotes(True), so True means
    ''' at least one note in the range can still be sent.
    ''' </summary>
    Private Sub cmdInterface_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInterface.Click
        Dim CancelFlag As Boolean
        Dim NoMoreNotes As Boolean
        Dim FoundUnsent As Boolean

        If CheckDates() Then
            PrintSendExportButtonText = "Sending"
            CancelFlag = False
            NoMoreNotes = CheckForNotes(True)
            ' Only single-patient mode checks for pending notes outside the range, because
            ' Find_Unsent_Documents filters on Infant and Admit.
            If BatchType = clsBatchNoteReports.BatchTypeEnum.CurPatientMultiDays Then
                Do
                    FoundUnsent = Find_Unsent_Documents()
                    If FoundUnsent Then
                        If NoMoreNotes Then
                            ' At least one in-range note is sendable, but others are pending
                            ' outside the range. The user chooses to cancel, send just the range,
                            ' or view the outside notes.
                            Select Case frmCustomMsgBox.Prompt("There are UNSENT notes that are OUTSIDE the range provided." & ControlChars.CrLf &
                                               "Do you want to continue sending only the Notes in the selected range?",
                                                "Unsent Notes Found",
                                                "C&ancel " + PrintSendExportButtonText,
                                                "&Continue " + PrintSendExportButtonText,
                                                "&Show Notes Found")
                                ' Cases 1 to 3 are handled as the Cancel, Continue and Show
                                ' choices passed above. Cancel and Continue end the loop; Show
                                ' keeps it running.
                                Case 1
                                    CancelFlag = True
                                    Exit Do
                                Case 2
                                    CancelFlag = False
                                    Exit Do
                                Case 3
                                    CancelFlag = False
                                    ' After the list closes, the loop re-queries both checks, so
                                    ' the prompt can repeat or disappear depending on what the
                                    ' database now holds.
                                    modHL7Interface.Show_Unsent_Documents(modHL7Interface.OutboundDocTypeEnum.Notes, True, Me.dtStartDate.ValueAsDateTime, Me.dtEndDate.ValueAsDateTime(), Me.txtStaffID.Text, True, Infant, Admit)

                            End Select

                        Else
                            ' Nothing in range is sendable but notes outside it are pending. The
                            ' user can only return or review them; sending stays blocked by
                            ' CancelFlag.
                            CancelFlag = True
                            Select Case frmCustomMsgBox.Prompt("No notes found that are eligible to be sent. " &
                                                 "However there are UNSENT notes that are OUTSIDE the range provided." & ControlChars.CrLf &
                                               "Do you want to review these notes?",
                                            "Unsent Notes Found",
                                            "&Return To Transmit Screen",
                                            "&Show Notes Found")
                                Case 1
                                    Exit Do
                                Case 2
                                    modHL7Interface.Show_Unsent_Documents(modHL7Interface.OutboundDocTypeEnum.Notes, True, Me.dtStartDate.ValueAsDateTime, _
                                                   Me.dtEndDate.ValueAsDateTime(), Me.txtStaffID.Text, True, Infant, Admit)

                            End Select
                        End If
                    End If
                    ' Refreshed on every pass so the next prompt and the final check below reflect
                    ' the database after any Show dialog.
                    NoMoreNotes = CheckForNotes(True)
                Loop While FoundUnsent
            End If
            ' No sendable note in range and the user has not already canceled: say so once and
            ' block the send.
            If Not NoMoreNotes Then
                If Not CancelFlag Then
                    MsgBox("No notes found that are eligible to be sent.", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
                    CancelFlag = True
                End If
            End If


            ' The only path that uses MDM output.
            If Not CancelFlag Then
                OutputType = BatchNoteReportOutputEnum.MDM
                StartBatch()
            End If
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' In all-patients mode the end picker is hidden, so its value is forced to the start date. The
    ''' batch object and the unsigned-note query can then treat every batch as a start/end range.
    ''' </summary>
    Private Function CheckDates() As Boolean
        '*******************************************************************************
        'Purpose:   Check that any input on the date group box is reasonable.
        'Inputs:    None
        'Outputs:   CheckDates  - True if inputs are OK.
        '*******************************************************************************

        If dtStartDate.ValueIsDbNull Then
            MsgBox("The Start Date cannot be blank.", , "Error Message")
            dtStartDate.Select()
            Return False
        End If

        If BatchType = clsBatchNoteReports.BatchTypeEnum.AllPatientsOneDay Then
            dtEndDate.Value = dtStartDate.Value
        Else
            If dtEndDate.ValueIsDbNull Then
                MsgBox("The End Date cannot be blank.", , "Error Message")
                dtEndDate.Select()
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Builds a TOP 1 existence query and returns True when it yields a row. The inner join on
    ''' InterfaceDocTypes means only note types with a row there are counted, for printing as well
    ''' as sending. The left join to InfantDischarges is used only by the send-at-discharge filter.
    ''' </summary>
    Public Function CheckForNotes(ByVal SendInterface As Boolean) As Boolean
        '*******************************************************************************
        'Purpose:   Check to see that we have notes to process.
        'Inputs:    SendInterface   - True to only look for notes that can be sent.
        'Outputs:   CheckForNotes   - True if we have notes to process.
        '*******************************************************************************
        Dim LocalQ As New StringBuilder
        Dim NoteDt As DataTable = Nothing

        LocalQ.Append(" SELECT TOP 1 1 " & ControlChars.CrLf)
        LocalQ.Append(" FROM   PatientNotes " & ControlChars.CrLf)
        LocalQ.Append("        INNER JOIN InterfaceDocTypes " & ControlChars.CrLf)
        LocalQ.Append("                ON InterfaceDocTypes.NoteTypeID = PatientNotes.NoteTypeID " & ControlChars.CrLf)
        LocalQ.Append("        LEFT JOIN InfantDischarges " & ControlChars.CrLf)
        LocalQ.Append("               ON InfantDischarges.OrgID = PatientNotes.OrgID " & ControlChars.CrLf)
        LocalQ.Append("                  AND InfantDischarges.PatientID = PatientNotes.PatientID " & ControlChars.CrLf)
        LocalQ.Append("                  AND InfantDischarges.AdmitID = PatientNotes.AdmitID  " & ControlChars.CrLf)

        Select Case BatchType
            Case Is = clsBatchNoteReports.BatchTypeEnum.CurPatientMultiDays

                ' Single-patient filter: this patient and admission, NoteDate inclusive between
                ' start and end, not revised, not voided. PatientID and AdmitID are numeric and
                ' concatenated directly.
                LocalQ.Append("WHERE PatientNotes.PatientID = " & Infant.PatientID & ControlChars.CrLf)
                LocalQ.Append("  AND PatientNotes.AdmitID = " & Admit.AdmitID & ControlChars.CrLf)
                LocalQ.Append("  AND PatientNotes.NoteDate BETWEEN " & GenericADO.SQLDate(dtStartDate.ValueAsDateTime, True) & " AND " & GenericADO.SQLDate(dtEndDate.ValueAsDateTime, True) & ControlChars.CrLf)
                LocalQ.Append("  AND PatientNotes.Revised = 0 " & ControlChars.CrLf)
                LocalQ.Append("  AND PatientNotes.VoidUserID IS NULL")
            Case Is = clsBatchNoteReports.BatchTypeEnum.AllPatientsOneDay
                ' All-patients filter: NoteDate equal to the one selected date, with the same
                ' revised and voided exclusions.
                LocalQ.Append("WHERE PatientNotes.NoteDate = " & GenericADO.SQLDate(dtStartDate.ValueAsDateTime, True) & ControlChars.CrLf)
                LocalQ.Append("  AND PatientNotes.Revised = 0 " & ControlChars.CrLf)
                LocalQ.Append("  AND PatientNotes.VoidUserID IS NULL")

        End Select

        ' A staff ID limits matches to notes that person signed. Without one, any signed note
        ' qualifies, so unsigned notes are never counted here.
        If Not String.IsNullOrEmpty(Me.txtStaffID.Text) Then
            LocalQ.Append("  AND PatientNotes.SignedByUserID = " & GenericADO.SQLStr(Me.txtStaffID.Text) & ControlChars.CrLf)
        Else
            LocalQ.Append("  AND PatientNotes.SignedByUserID is not null" & ControlChars.CrLf)
        End If
        ' For sending, notes must also be pending in the MDM state and of an enabled doc type.
        ' With send-at-discharge configured, the note's admission must also have a discharge date.
        If SendInterface Then
            LocalQ.Append(" AND PatientNotes.MDMInterfaceState = " & GenericADO.SQLInt(MDMInterfaceStateEnum.misPending) & ControlChars.CrLf)
            LocalQ.Append(" AND InterfaceDocTypes.Enabled = 1" & ControlChars.CrLf)
            If GenericADO.DbBool(NNMConfig.NNMConfigItem("MDMBatchSendAtDischarge")) Then
                LocalQ.Append(" AND InfantDischarges.DischargeDate IS NOT NULL" & ControlChars.CrLf)
            End If
        End If
        ICLADO.CreateAndFillDt(LocalQ.ToString(), NoteDt, Nothing)

        Return NoteDt.Rows.Count > 0
    End Function

    ''' <summary>
    ''' Runs only when the interface is configured and some note type can send; otherwise it returns
    ''' True without checking. While unsigned notes exist in the range, Cancel returns False and
    ''' stops StartBatch, and Continue returns True. Show opens the unsigned-note log and then
    ''' re-queries, so signing them all ends the loop with True.
    ''' </summary>
    Private Function CheckForSigned() As Boolean
        '****************************************************************************************************
        'Purpose - This function verifies if there are any unsigned notes and prompts the users to
        '          decide if they want to continue processing.

        If GenericADO.DbBool(NNMConfig.NNMConfigItem("UseGarvefenInterface")) AndAlso
      GenericADO.DbBool(NNMConfig.NNMConfigItem("GarvefenMDM")) AndAlso
      AnyNoteTypeCanSend() Then
            While FindUnsignedNotes()
                Select Case frmCustomMsgBox.Prompt("There are unsigned Notes that are within the range provided." & ControlChars.CrLf &
                                         "Do you want to continue processing the Notes in the selected range?",
                                          "Unsigned Notes Found",
                                          "C&ancel " + PrintSendExportButtonText,
                                          "&Continue " + PrintSendExportButtonText,
                                          "&Show Notes Found")
                    Case 1
                        Return False
                    Case 2
                        Return True
                    Case 3
                        ShowUnsignedNotes()
                End Select
            End While
        End If

        Return True
    End Function

    ''' <summary>
    ''' Order matters here. Lock the UI first, then build the batch from the current mode, output,
    ''' pickers and infant, so the range cannot change while the batch object is configured.
    ''' </summary>
    Private Sub StartBatch()
        If CheckForSigned() Then
            StartBatchUI()

            BatchNotes = New clsBatchNoteReports(BatchType, OutputType) With {
                .BatchEndDate = dtEndDate.ValueAsDateTime(),
                .BatchStartDate = dtStartDate.ValueAsDateTime(),
                .Infant = Infant
            }

            ' Room sort puts DepartmentId ahead of the name sort; both end with PatientID and
            ' DailyID.
            If radSortByRoom.Checked Then
                BatchNotes.OrderBy = "DepartmentId, SavedPTFullName, PatientID, DailyID"
            Else
                BatchNotes.OrderBy = "SavedPTFullName, PatientID, DailyID"
            End If

            ' Empty when no staff ID was entered.
            BatchNotes.ForOnlyAttendingID = txtStaffID.Text

            If BatchNotes.Initialize() = False Then
                LeaveBatchUI()
                Exit Sub
            Else
                ' CurrentBatchPosition is zero-based, so the bar tops out at NoteCount - 1. For
                ' example, 5 notes give a maximum of 4, and 0 notes are clamped to 0 because
                ' Maximum cannot fall below Minimum.
                pbStatus.Maximum = Math.Max(BatchNotes.NoteCount - 1, 0)
            End If

            Me.Cursor = Cursors.WaitCursor
            ' Processes the first note immediately by calling the tick handler directly. Later
            ' notes run on timer ticks one second apart.
            tmrBatch_Tick(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' While a batch runs, Cancel is the only control left active.
    ''' </summary>
    Private Sub StartBatchUI()
        '*******************************************************************************
        'Purpose:   This routine will disable the Form's UI while a long batch process
        '           is underway.
        'Inputs:    None
        'Outputs:   None
        '*******************************************************************************

        cmdPreview.Enabled = False
        cmdPrint.Enabled = False
        cmdClose.Enabled = False
        cmdExport.Enabled = False
        cmdInterface.Enabled = False
        dtStartDate.Enabled = False
        dtEndDate.Enabled = False
        txtStaffID.Enabled = False
        cmdFindPhyID.Enabled = False
        radSortByName.Enabled = False
        radSortByRoom.Enabled = False
        cmdCancel.Visible = True
        pbStatus.Visible = True
        pbStatus.Minimum = 0
        pbStatus.Value = 0
    End Sub

    Private Sub LeaveBatchUI()
        '*******************************************************************************
        'Purpose:   This routine will enable the Form's UI when a long batch process is
        '           finished, has error-ed, or was canceled.
        'Inputs:    None
        'Outputs:   None
        '*******************************************************************************

        cmdPreview.Enabled = True
        cmdPrint.Enabled = True
        cmdClose.Enabled = True
        cmdExport.Enabled = True
        ' Restores the send button by the same single-patient rule Load uses. In all-patients mode
        ' it is only enabled here, and its visibility as set by Load still applies.
        If BatchType = clsBatchNoteReports.BatchTypeEnum.CurPatientMultiDays Then
            If CBool(NNMConfig.NNMConfigItem("MDMBatchSendAtDischarge")) Then
                If Not Admit.DischargeDate.HasValue Then
                    cmdInterface.Enabled = False
                Else
                    cmdInterface.Enabled = True
                End If
            Else
                cmdInterface.Enabled = True
            End If
        Else
            cmdInterface.Enabled = True
        End If
        dtStartDate.Enabled = True
        dtEndDate.Enabled = True
        txtStaffID.Enabled = True
        cmdFindPhyID.Enabled = True
        radSortByName.Enabled = True
        radSortByRoom.Enabled = True
        cmdCancel.Visible = False
        pbStatus.Visible = False

        lblStatusMessage.Text = ""

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub tmrBatch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBatch.Tick
        ' The timer is disabled before any work so no further tick fires while this note is being
        ' written. It is re-armed only if more notes remain.
        tmrBatch.Enabled = False

        If BatchShouldEnd() = True Then
            EndBatch()
            Exit Sub
        Else
            ' The position is clamped to the bar's maximum. The label shows position + 1: position
            ' 0 of 3 reads "Completed note 1 of 3".
            pbStatus.Value = Math.Min(BatchNotes.CurrentBatchPosition, Me.pbStatus.Maximum)
            Select Case BatchType
                Case Is = clsBatchNoteReports.BatchTypeEnum.CurPatientMultiDays
                    lblStatusMessage.Text = "Completed note " & BatchNotes.CurrentBatchPosition + 1 & " of " & BatchNotes.NoteCount & ".  "
                Case Is = clsBatchNoteReports.BatchTypeEnum.AllPatientsOneDay
                    ' In all-patients mode each step is counted as a patient, and the current
                    ' row's patient name is appended when present.
                    lblStatusMessage.Text = "Completed patient " & BatchNotes.CurrentBatchPosition + 1 & " of " & BatchNotes.NoteCount & ".  "
                    Dim PatientName As String = GenericADO.DbStr(BatchNotes.drNote.Item("CurrPtFullName"))
                    If Not String.IsNullOrEmpty(PatientName) Then
                        lblStatusMessage.Text &= "(" & PatientName & ")"

                    End If

            End Select
            BatchNotes.WriteNote()

            BatchNotes.MoveNext()

            ' Checked again after MoveNext so the batch ends as soon as the last note is written,
            ' with no extra one-second wait.
            If BatchShouldEnd() = True Then
                EndBatch()
            Else
                tmrBatch.Interval = 1000
                tmrBatch.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Nothing test comes first so the later property reads cannot hit a null object. This
    ''' makes a call after EndBatch report True.
    ''' </summary>
    Private Function BatchShouldEnd() As Boolean
        '*******************************************************************************
        'Purpose:   This function determines if we need to end our processing.
        'Inputs:    None
        'Outputs:   BatchShouldEnd  - Returns TRUE if we should end processing.
        'Behavior:  This function will return True if we have been canceled, or we are at
        '           the EOF, or we experienced an error.
        '*******************************************************************************

        If (BatchNotes Is Nothing) Then Return True
        If (BatchNotes.CancelRequested = True) Then Return True

        If (BatchNotes.EOF() = True) Then Return True

        If (BatchNotes.ErrorFound = True) Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Reports cancellation first, then an error, then the result of FinalizeBatch. FinalizeBatch
    ''' runs only when the batch ended without either. SkipErrorMessage suppresses the generic error
    ''' texts.
    ''' </summary>
    Private Sub EndBatch()
        '*******************************************************************************
        'Purpose:   This routine prompts the user on how the batch ended, either
        '           because the user canceled us, or everything completed.
        'Inputs:    None
        'Outputs:   None
        'Behavior:  This routine will enable the Form's UI again.
        '*******************************************************************************

        tmrBatch.Enabled = False

        If Not BatchNotes Is Nothing Then
            If BatchNotes.CancelRequested Then
                MsgBox("The user has canceled the note generation batch.", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
            Else
                If BatchNotes.ErrorFound Then
                    If BatchNotes.SkipErrorMessage = False Then
                        MsgBox("There was an error during the batch process. This should not have happened.  Please contact Garvefen for support.", , "Error Message")
                    End If
                Else
                    If BatchNotes.FinalizeBatch() = True Then
                        MsgBox("The batch process has completed.", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
                    Else
                        If Not BatchNotes.SkipErrorMessage Then
                            MsgBox("There was an error during the finalization of the batch process. This should not have happened.  Please contact Garvefen for support.", , "Error Message")
                        End If
                    End If
                End If
            End If

        End If

        ' Cleared before the UI is re-enabled, so BatchShouldEnd sees no running batch from here
        ' on.
        BatchNotes = Nothing

        LeaveBatchUI()
    End Sub

    Private Sub cmdFindPhyID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindPhyID.Click
        Dim FindStaff As New frmNNMMedStaffFindID(New frmNNMMedStaffFindID.MedStaffFindSettings("", "", False))
        If FindStaff.ShowDialog() = DialogResult.OK Then
            txtStaffID.Text = FindStaff.FoundUserID
            ' Setting Text does not raise LostFocus, so the handler is called directly to refresh
            ' the doctor name label.
            txtStaffID_LostFocus(Nothing, Nothing)
        End If
    End Sub

    Private Sub txtStaffID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStaffID.LostFocus
        If String.IsNullOrEmpty(txtStaffID.Text) Then
            lblDoctorName.Text = ""
        Else
            UpdateDoctorLabel(txtStaffID.Text)
        End If
    End Sub

    ''' <summary>
    ''' Shows "Dr. First [Middle] Last" for an active staff record. An ID containing an apostrophe
    ''' clears the label without querying. A missing or inactive record also clears it.
    ''' </summary>
    Private Sub UpdateDoctorLabel(ByVal DoctorID As String)
        If InStr(DoctorID, "'") <> 0 Then
            lblDoctorName.Text = ""

            Exit Sub
        End If

        Dim LocalQ As String = "Select FirstName, MiddleName, LastName, MedicalGroupID, Active from MedicalStaff where MedicalStaffID = " & GenericADO.SQLStr(DoctorID)
        Dim DT As DataTable = Nothing
        ICLADO.CreateAndFillDt(LocalQ, DT, Nothing)
        If DT.Rows.Count = 0 Then
            lblDoctorName.Text = ""
            Exit Sub
        End If

        Dim Dr As DataRow = DT.Rows(0)

        If Not GenericADO.DbBool(Dr.Item("Active")) Then
            lblDoctorName.Text = ""
            Exit Sub
        End If

        Dim DoctorName As String = "Dr. " + GenericADO.DbStr(Dr.Item("Firstname")) + " "
        ' The middle name and its trailing space are added only when the column is not DBNull.
        If Not (IsDBNull(Dr.Item("MiddleName"))) Then
            DoctorName &= GenericADO.DbStr(Dr.Item("MiddleName")) & " "
        End If
        DoctorName &= GenericADO.DbStr(Dr.Item("LastName"))

        lblDoctorName.Text = DoctorName

    End Sub

    ''' <summary>
    ''' In single-patient mode the log is limited to this infant and admission; otherwise it covers
    ''' all patients over the picked range. It opens preset to unsigned notes only and is modal, so
    ''' CheckForSigned re-queries only after it closes.
    ''' </summary>
    Private Sub ShowUnsignedNotes()
        '****************************************************************************************************
        'Purpose - This routine will show the list of unsigned notes in the special unsigned notes using the 
        '          current range.

        Dim LimitToPatientAndAdmit As Boolean
        LimitToPatientAndAdmit = BatchType = clsBatchNoteReports.BatchTypeEnum.CurPatientMultiDays

        Dim frm As New frmPatientDocumentLog(Not LimitToPatientAndAdmit, Not LimitToPatientAndAdmit, Me.dtStartDate.ValueAsDateTime, Me.dtEndDate.ValueAsDateTime, LimitToPatientAndAdmit)
        If LimitToPatientAndAdmit Then
            frm.Infant = Me.Infant
            frm.Admit = Me.Admit
        End If
        frm.InitialDocType = "Only Notes"
        frm.InitialSignStatus = "Unsigned"
        frm.AllPtsSelected = Not LimitToPatientAndAdmit
        frm.UseAdmitDischForServiceStay = True
        frm.ShowDialog()
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Returns False at once unless configuration asks for this check. It looks for pending
    ''' outbound documents of this stay whose doc type is enabled and is a note type, and whose
    ''' DocumentDateTime falls outside the picked range.
    ''' </summary>
    Function Find_Unsent_Documents() As Boolean
        '****************************************************************************************************
        'Purpose - This function checks for unsent notes of the current stay whose DocumentDateTime is
        '          outside the selected range.

        If GenericADO.DbBool(NNMConfig.NNMConfigItem("MDMCheckForUnsentAtBatch")) = False Then Return False

        Dim LocalQ As String = " SELECT TOP 1 1 " & ControlChars.CrLf
        LocalQ &= "           FROM   ListOutboundDocuments " & ControlChars.CrLf
        LocalQ &= "              INNER JOIN InterfaceDocTypes " & ControlChars.CrLf
        LocalQ &= "                      ON InterfaceDocTypes.NoteTypeId = ListOutboundDocuments.DocTypeId " & ControlChars.CrLf
        LocalQ &= "                     AND InterfaceDocTypes.Enabled = 1 " & ControlChars.CrLf
        LocalQ &= "           WHERE  MDMInterfaceState = " & GenericADO.SQLInt(MDMInterfaceStateEnum.misPending) & ControlChars.CrLf
        LocalQ &= "          AND InterfaceDocTypes.NoteTypeId IN (SELECT NoteTypeid FROM NoteTypes) " & ControlChars.CrLf
        LocalQ &= "              AND ListOutboundDocuments.PatientId = " & GenericADO.SQLInt(Infant.PatientID) & ControlChars.CrLf
        LocalQ &= "              AND ListOutboundDocuments.Admitid = " & GenericADO.SQLInt(Admit.AdmitID) & ControlChars.CrLf
        Dim EndDateM1 As Date = Me.dtEndDate.ValueAsDateTime
        ' The end bound is one minute before the next day. If the end picker holds midnight, the
        ' range runs through 23:59 of the end date.
        EndDateM1 = EndDateM1.AddDays(1)

        Dim EndDateM2 As Date = EndDateM1.AddMinutes(-1)

        LocalQ &= "          AND NOT (DocumentDateTime BETWEEN " & GenericADO.SQLDateTime(Me.dtStartDate.ValueAsDateTime, True) &
            " AND " & GenericADO.SQLDateTime(EndDateM2, True) & ")" & ControlChars.CrLf

        ' With a staff ID, only documents whose primary signer is that user are considered.
        If Not String.IsNullOrEmpty(Me.txtStaffID.Text) Then
            LocalQ &= "        AND ListOutboundDocuments.PrimarySignerUserID = " & GenericADO.SQLStr(Me.txtStaffID.Text)
        End If

        Dim UnsentDt As DataTable = Nothing
        ICLADO.CreateAndFillDt(LocalQ, UnsentDt, Nothing)

        Return UnsentDt.Rows.Count > 0
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The cancel flag is set before EndBatch so EndBatch reports a cancellation. The timer is
        ' stopped so no tick writes another note.
        BatchNotes.CancelRequested = True

        tmrBatch.Enabled = False
        EndBatch()
    End Sub

    ''' <summary>
    ''' In all-patients mode the hidden end picker follows the start date. In single-patient mode
    ''' the start is clamped to the calendar limits. A start after the end is rejected and reset to
    ''' the end date.
    ''' </summary>
    Private Sub dtStartDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtStartDate.ValueChanged
        Select Case BatchType
            Case clsBatchNoteReports.BatchTypeEnum.AllPatientsOneDay
                If Not dtStartDate.ValueIsDbNull Then
                    dtEndDate.Value = dtStartDate.Value
                End If
            Case clsBatchNoteReports.BatchTypeEnum.CurPatientMultiDays
                If Not dtStartDate.ValueIsDbNull Then
                    If dtStartDate.ValueAsDateTime < dtStartDate.Calendar.MinDate Then
                        dtStartDate.Value = dtStartDate.Calendar.MinDate
                    End If
                    If dtStartDate.ValueAsDateTime > dtStartDate.Calendar.MaxDate Then
                        dtStartDate.Value = dtStartDate.Calendar.MaxDate
                    End If
                End If
                If Not dtStartDate.ValueIsDbNull AndAlso Not dtEndDate.ValueIsDbNull Then
                    If dtStartDate.ValueAsDateTime > dtEndDate.ValueAsDateTime Then
                        MsgBox("The Start Date can not be greater than the End Date in the range.", MsgBoxStyle.OkOnly, "Error Message")
                        dtStartDate.Value = dtEndDate.Value
                        dtStartDate.Select()
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Single-patient mode only: the end is clamped to the calendar limits. An end before the start
    ''' is rejected and reset to the start date.
    ''' </summary>
    Private Sub dtEndDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtEndDate.ValueChanged
        If BatchType = clsBatchNoteReports.BatchTypeEnum.CurPatientMultiDays Then
            If Not dtEndDate.ValueIsDbNull Then
                If dtEndDate.ValueAsDateTime < dtEndDate.Calendar.MinDate Then
                    dtEndDate.Value = dtEndDate.Calendar.MinDate
                End If
                If dtEndDate.ValueAsDateTime > dtEndDate.Calendar.MaxDate Then
                    dtEndDate.Value = dtEndDate.Calendar.MaxDate
                End If
                If dtStartDate.ValueAsDateTime > dtEndDate.ValueAsDateTime Then
                    MsgBox("The Start Date can not be greater than the End Date in the range.", MsgBoxStyle.OkOnly, "Error Message")
                    dtEndDate.Value = dtStartDate.Value
                    dtEndDate.Select()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 or 0 from a single scalar query. It counts only enabled InterfaceDocTypes rows
    ''' whose NoteTypeID also exists in NoteTypes.
    ''' </summary>
    Public Function AnyNoteTypeCanSend() As Boolean
        '****************************************************************************************************
        'Purpose - This function looks in the InterfaceDocTypes table to see if any note type is enabled.

        Return GenericADO.DbBool(ICLADO.ExecScalar("IF EXISTS(SELECT Enabled FROM InterfaceDocTypes Where NoteTypeID IN (SELECT NoteTypeid FROM NoteTypes) AND Enabled = 1)SELECT 1 AS FOUND ELSE SELECT 0 AS FOUND", Nothing, False))
    End Function

    ''' <summary>
    ''' Returns False unless configuration enables the check. A note counts as unsigned when its
    ''' signer is null or empty, and notes marked not sendable are ignored. Single-patient mode also
    ''' restricts to this infant and admission.
    ''' </summary>
    Function FindUnsignedNotes() As Boolean
        '****************************************************************************************************
        'Purpose - This function will create a query and select the unsigned notes for selected date.

        If GenericADO.DbBool(NNMConfig.NNMConfigItem("CheckUnsignedAtBatch")) = False Then Return False

        Dim LocalQ As String = ""

        LocalQ &= " SELECT TOP 1 1 " & ControlChars.CrLf
        LocalQ &= "           FROM   PatientNotes " & ControlChars.CrLf
        LocalQ &= "           WHERE  (SignedByUserID is null or SignedByUserID = '')" & ControlChars.CrLf
        LocalQ &= "              AND MDMInterfaceState <> " & GenericADO.SQLInt(MDMInterfaceStateEnum.misNotSendable) & ControlChars.CrLf
        If BatchType = clsBatchNoteReports.BatchTypeEnum.CurPatientMultiDays Then
            LocalQ &= "              AND PatientNotes.PatientId = " & GenericADO.SQLInt(Infant.PatientID) & ControlChars.CrLf
            LocalQ &= "              AND PatientNotes.AdmitID = " & GenericADO.SQLInt(Admit.AdmitID) & ControlChars.CrLf
        End If
        If Not dtStartDate.ValueIsDbNull AndAlso Not dtEndDate.ValueIsDbNull Then
            ' Equal dates compare NoteDate alone. Different dates compare the note date plus note
            ' time from the start value up to the end of the end date's day.
            If dtStartDate.ValueAsDateTime = dtEndDate.ValueAsDateTime Then
                LocalQ &= "          AND  NoteDate = " & GenericADO.SQLDate(dtStartDate.ValueAsDateTime, True) & ControlChars.CrLf
            Else
                ' For example, a start at midnight of day D and an end on day D+2 match notes from
                ' D 00:00 up to, but not including, D+3 00:00.
                LocalQ &= "          AND  (NoteDate + NoteTime >= " & GenericADO.SQLDateTime(dtStartDate.ValueAsDateTime, True) & " AND NoteDate + NoteTime < " & GenericADO.SQLDateTime(dtEndDate.ValueAsDateTime.Date.AddDays(1), True) & ")" & ControlChars.CrLf
            End If
        ElseIf Not dtStartDate.ValueIsDbNull Then
            LocalQ &= "          AND  NoteDate >= " & GenericADO.SQLDate(dtStartDate.ValueAsDateTime, True) & ControlChars.CrLf
        Else
            LocalQ &= "          AND  NoteDate <= " & GenericADO.SQLDate(dtEndDate.ValueAsDateTime, True) & ControlChars.CrLf
        End If

        Dim UnsignedDt As DataTable = Nothing
        ICLADO.CreateAndFillDt(LocalQ, UnsignedDt, Nothing)

        Return UnsignedDt.Rows.Count > 0
    End Function

End Class
End Namespace
