Imports Garvefen.HL7.HL7Enumerations
Imports Garvefen.Interfaces.ADOFunctionality
Imports Garvefen.Interfaces.DAAFuncs
Imports Garvefen.Interfaces.Utils
Imports Garvefen.Util.clsMsgBox
Imports Garvefen.Util.Extensions
Imports Garvefen.Flowsheet
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace NNM
Public Class clsBatchNoteReports

#Region "Enums"

    ''' <summary>
    ''' The type of batch to run
    ''' </summary>
    Enum BatchTypeEnum
        CurPatientOneNote                   'Print one note for the current patient
        CurPatientMultiDays                 'Print all notes for the patient for a range of days
        AllPatientsOneDay                   'Print all notes for all patients for one day
    End Enum

#End Region

#Region "Properties"

    ''' <summary>
    ''' Where do we send the report when the batch is run
    ''' </summary>
    Public ReadOnly Property OutputType As BatchNoteReportOutputEnum
        Get
            Return _OutputType
        End Get
    End Property

    ''' <summary>
    ''' The type of batch to run
    ''' </summary>
    Public ReadOnly Property BatchType As BatchTypeEnum
        Get
            Return _BatchType
        End Get
    End Property

    ''' <summary>
    ''' Reference to the current notes record (NOT THE NoteLine Record!)
    ''' </summary>
    Public ReadOnly Property drNote As DataRow
        Get
            Return _drNote
        End Get
    End Property

    ''' <summary>
    ''' Selected noteID can be used for both single or multiple notes
    ''' </summary>
    Public Property PatientNoteID As Integer

    ''' <summary>
    ''' Selected Infant can be used for both single or multiple notes
    ''' </summary>
    Public Property Infant As NNMInfant

    ''' <summary>
    ''' For batch reports only
    ''' </summary>
    Public Property BatchStartDate As Date

    ''' <summary>
    ''' For batch reports of MULTIPLE days only
    ''' </summary>
    Public Property BatchEndDate As Date

    ''' <summary>
    ''' Should the output be saved as a notes logfile (or create the notes log on the fly)
    ''' </summary>
    Public Property CreateAsNotesLog As Boolean = False

    ''' <summary>
    ''' When running a batch, how should the notes be ordered, default "PatientID, PatientNoteDate, PatientNoteTime"
    ''' </summary>
    Public Property OrderBy As String = Nothing

    ''' <summary>
    ''' Output report only for this attending
    ''' </summary>
    Public Property ForOnlyAttendingID As String = Nothing

    ''' <summary>
    ''' Output report only for this department
    ''' </summary>
    Public Property ForOnlyDepartmentID As String = Nothing

    ''' <summary>
    ''' For batch reports of MDM send only.  True if we want a read only preview of the batch.  User will not be able 
    ''' to send the data, but will be able to resent it for non-transmitted notes or notes that had been reset
    ''' </summary>
    Public Property NotePreview As Boolean = False

    ''' <summary>
    ''' For batch reports of MDM send only.  True if we want to cache notes for MDM batching
    ''' </summary>
    Public Property CacheForMDM As Boolean = False

    ''' <summary>
    ''' True if the batch ended due to an error (usually Crystal Error)
    ''' </summary>
    Public Property ErrorFound As Boolean = False

    ''' <summary>
    ''' True if a batch was cancelled by the user.
    ''' </summary>
    Public Property CancelRequested As Boolean = False

    ''' <summary>
    ''' True if during this batch we've already prompted the user with an error
    ''' Used to supress sequential errors
    ''' </summary>
    Public ReadOnly Property SkipErrorMessage As Boolean
        Get
            Return CurrNoteErrorAlreadyPrompted
        End Get
    End Property

    ''' <summary>
    ''' The count of current batch
    ''' </summary>
    Public ReadOnly Property NoteCount As Integer
        Get
            ' Valid only after Initialize has filled dtNotes.
            Return dtNotes.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' The current note position in this batch
    ''' </summary>
    Public Property CurrentBatchPosition As Integer = 0

    ''' <summary>
    ''' Returns the graphical version of the progress note.  Only valid if we previewed the MDM note
    ''' </summary>
    Public ReadOnly Property NotePreviewText As String
        Get
            ' Valid only after WriteContentForMDMNote has run in preview mode; the builder is
            ' Nothing until then.
            Return PreviewNoteContent.ToString
        End Get
    End Property

#End Region

#Region "Member Variables"

    Dim _OutputType As BatchNoteReportOutputEnum

    Dim _BatchType As BatchTypeEnum

    'Class Local Objects
    Dim daNoteContent As System.Data.Common.DbDataAdapter
    Dim dtNoteContent As System.Data.DataTable

    Dim daInterfaceNote As System.Data.Common.DbDataAdapter
    Dim dtInterfaceNote As System.Data.DataTable

    Dim CrysReport As New CrystalReport
    Dim _voidPrompter As VoidedNotePrompter

    '[Optional] interface properties (these only pertain to non-batch reports)

    'This is only valid in Preview Mode.  We'll store this
    'so we can be able to see the results of the Interface Note
    'without loading the DB
    Dim PreviewNoteContent As System.Text.StringBuilder = Nothing

    'Templates for the interface document headers/footers
    Dim InterfaceHeaderTemplate As String = Nothing
    Dim InterfaceFooterTemplate As String = Nothing

    'Variable to check if we already have MDM content
    Dim AlreadyHasMDMContent As Boolean = False

    Dim dtNotes As DataTable = Nothing

    'Reference to the above data table
    Dim _drNote As DataRow = Nothing

    'Members added to support the new batch process
    Dim CurrNoteErrorAlreadyPrompted As Boolean = False 'Have we prompted the user during the current note

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Class constructor
    ''' </summary>
    Public Sub New(BatchType As BatchTypeEnum, OutputType As BatchNoteReportOutputEnum)
        _BatchType = BatchType
        _OutputType = OutputType
    End Sub

    ''' <summary>
    ''' Initialize the current batch process
    ''' </summary>
    Public Function Initialize() As Boolean

        'Don't allow notes log for interface documents
        If Me.CreateAsNotesLog AndAlso OutputType = BatchNoteReportOutputEnum.MDM Then
            modMsgBox.MsgBox("You cannot send a notes log through the interface", vbOKOnly, "Error Message")
            Return False
        End If

        ' The permission check runs before any notes are read. A refusal sets ErrorFound, unlike a
        ' user cancel.
        If CheckSendToHISPermissions() = False Then
            Me.ErrorFound = True
            Return False
        End If

        'Generate correct SQL After analyzing the batch parameters
        Dim sql As String = ""
        Dim errMsg As String = ""
        Select Case OutputType
            Case BatchNoteReportOutputEnum.Export, BatchNoteReportOutputEnum.Preview, BatchNoteReportOutputEnum.Print
                sql = GenerateGraphicalNoteSQL()
                ICLADO.CreateAndFillDt(sql, dtNotes, Nothing)
                errMsg = "There are no signed notes that meet the search criteria."
            Case BatchNoteReportOutputEnum.MDM
                sql = GenerateMDMNoteSQL()
                ICLADO.CreateAndFillDt(sql, dtNotes, Nothing)
                errMsg = "There are no signed notes that meet the search criteria that are ready to be sent."
        End Select

        ' Both query paths share this check; an empty result ends Initialize before any row is
        ' selected.
        If dtNotes.Rows.Count = 0 Then
            modMsgBox.MsgBox(errMsg, vbOKOnly, "No Notes Found")
            Return False
        End If

        Select Case Me.OutputType
            Case BatchNoteReportOutputEnum.Export, BatchNoteReportOutputEnum.Preview, BatchNoteReportOutputEnum.Print

                'Initialize internal variables and the current report
                _drNote = dtNotes.Rows(0)
                ' False here can also mean the user cancelled the print dialog. That case sets
                ' CancelRequested and leaves ErrorFound False.
                If Not InitializeGraphicalNotesBatch() Then Return False
                Me.PatientNoteID = GenericADO.DbInt(Me.drNote("PatientNoteID"))
                UpdateInfant()
                ' The ProgressNoteLines table is cleared and opened once per batch, after the
                ' first note and infant are set.
                InitializeDtNoteContentForGraphicalNote()

            Case BatchNoteReportOutputEnum.MDM

                _drNote = dtNotes.Rows(0)
                Me.PatientNoteID = GenericADO.DbInt(Me.drNote("PatientNoteID"))
                UpdateInfant()

                'Check if the document type is defined in the document tables
                If GetInterfaceDocCode(GenericADO.DbStr(Me.drNote("NoteTypeDescription")), GenericADO.DbStr(Me.drNote("DocumentTypeInternal"))) = False Then
                    Me.ErrorFound = True
                    Return False
                End If

        End Select

        Return True

    End Function

    ''' <summary>
    ''' Create the actual report by writing all the notes.  Note that
    ''' Initialize() must be called before this runs
    ''' </summary>
    Public Function CreateNoteReport() As Boolean

        ' Without CreateAsNotesLog, only the note at position 0 is written here, because MoveNext
        ' is never called. A notes log writes every row.
        If Me.Initialize = False Then Return False
        If Me.WriteNote = False Then Return False
        If Me.FinalizeBatch = False Then Return False

        'And we're done!
        Return True

    End Function

    ''' <summary>
    ''' Writes the selected note
    ''' </summary>
    Public Function WriteNote() As Boolean

        If Me.CreateAsNotesLog Then
            Return WriteNotesLog()
        Else

            Select Case OutputType

                Case BatchNoteReportOutputEnum.Preview, BatchNoteReportOutputEnum.Export, BatchNoteReportOutputEnum.Print
                    If WriteContentForGraphicalNote() = False Then Return False
                    If FinalizeGraphicalNote() = False Then Return False
                Case BatchNoteReportOutputEnum.MDM

                    'If we preview mdm notes, we only do it for signed notes
                    If Me.NotePreview = False AndAlso GenericADO.DbStr(drNote("SignedByUserID")) = "" Then
                        modMsgBox.MsgBox("The note id " & GenericADO.DbInt(Me.drNote("PatientNoteID")) & " is not signed and can not be transmitted through the interface.", vbOKOnly, "Error Message")
                        Return False
                    End If

                    'We only need to generate the interface note once
                    AlreadyHasMDMContent = HasMDMContent()

                    If AlreadyHasMDMContent = False Then
                        If WriteContentForMDMNote() = False Then Return False
                    End If

                    If Me.Finalize_MDM_Note = False Then Return False

            End Select

        End If

        Return True

    End Function

    ''' <summary>
    ''' Called once all notes have been generated and turned into notes lines
    ''' We act upon all the notes lines in a batch when appropriate
    ''' </summary>
    Public Function FinalizeBatch() As Boolean

        Return True

    End Function

    ''' <summary>
    ''' Moves pointer to next position in the batch and updates the current infant
    ''' </summary>
    Public Function MoveNext() As Boolean

        CurrentBatchPosition += 1

        ' The position is advanced first, so a move past the last row leaves _drNote on the last
        ' note. Callers must check EOF, since this always returns True.
        If EOF() = False Then

            Dim dr As DataRow = dtNotes.Rows(CurrentBatchPosition)

            _drNote = dtNotes.Rows.Item(CurrentBatchPosition)
            Me.PatientNoteID = GenericADO.DbInt(dr("PatientNoteID"))
            UpdateInfant()
        End If

        ' The error-prompt flag is per note, so the next note can prompt again.
        CurrNoteErrorAlreadyPrompted = False

        Return True

    End Function

    Private Sub UpdateInfant()

        'Update Current Infant
        Dim PatientID As Integer = GenericADO.DbInt(_drNote("PatientID"))
        ' The infant is reloaded only when the patient changes, so rows grouped by patient avoid
        ' repeated loads. The admission is switched separately when only AdmitID changes.
        If Me.Infant Is Nothing OrElse Me.Infant.PatientID <> PatientID Then
            Me.Infant = New NNMInfant(NNMGlobals.CurrentUser.OrgID, PatientID, "clsBatchNoteReports.UpdateInfant")

        End If

        Dim AdmitID As Integer = GenericADO.DbInt(_drNote("AdmitID"))
        If Me.Infant.ActiveAdmission Is Nothing OrElse Me.Infant.ActiveAdmission.AdmitID <> AdmitID Then
            Me.Infant.ActiveAdmission = Infant.Admissions.AdmissionById(AdmitID)
        End If

    End Sub

    'Returns True if Current Position > than actual number of notes
    Public Function EOF() As Boolean
        ' With 3 notes, positions 0 to 2 are valid and position 3 is EOF.
        Return CurrentBatchPosition >= NoteCount
    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Writes the notes log
    ''' </summary>
    Private Function WriteNotesLog() As Boolean

        Dim InitialNote As Boolean = True

        'Copy each selected note to the output
        For Each _drNote In dtNotes.Rows

            'All notes except for the initial one start on a new page
            If InitialNote = False Then
                ' Splitting these two CR LF pairs on CR gives three rows that separate one note
                ' from the next. OutputLineForCrystalReport resets the level to 3.
                Dim BlankLine As New NoteLine(0, 0, 0, 1, LineTypeEnum.Footer, vbCrLf & vbCrLf)
                OutputLineForCrystalReport(BlankLine)
            End If
            InitialNote = False

            'Load the current note
            Me.PatientNoteID = GenericADO.DbInt(drNote("PatientNoteID"))
            UpdateInfant()
            If WriteContentForGraphicalNote() = False Then Return False

        Next

        ' A notes log is finalized once, so all notes go out as one print, preview or export.
        Return FinalizeGraphicalNote()

    End Function

    Private Function GenerateGraphicalNoteSQL() As String

        ' The department stay join takes stays that started at or before the note time and are
        ' still open or ended at or after it. A note covered by two overlapping stays yields two
        ' rows.
        Dim sql As String =
        " SELECT PatientNotes.PatientNoteID                                                                                 AS PatientNoteID, " &
        "        PatientNotes.PatientID                                                                                     AS PatientID, " &
        "        PatientNotes.AdmitID                                                                                     AS AdmitID, " &
        "        PatientNotes.DailyID                                                                                       AS DailyID, " &
        "        PatientNotes.NoteDate                                                                                      AS PatientNoteDate, " &
        "        PatientNotes.NoteTime                                                                                      AS PatientNoteTime, " &
        "        PatientNotes.InterfaceID                                                                                   AS InterfaceDocumentID, " &
        "        PatientNotes.Revision                                                                                      AS DocumentRevision, " &
        "        PatientNotes.SignedByUserID                                                                                AS SignedByUserID, " &
        "        InterfaceDocTypes.DocTypeDesc                                                                              AS NoteTypeDescription, " &
        "        RTRIM(Infants.LastName + ', ' + Infants.FirstName + ' ' + infants.MiddleName)                              AS CurrPTFullName, " &
        "        Infants.MedicalRecordNumber                                                                                AS CurrPatientMRN, " &
        "        InfantAdmits.AccountNumber                                                                                 AS CurrPatientAdmitID, " &
        "        DailyAttendingDetails.FirstName                                                                            AS CurrDailyAttendingFirstName, " &
        "        DailyAttendingDetails.LastName                                                                             AS CurrDailyAttendingLastName, " &
        "        PrimAttendingDetails.FirstName                                                                             AS CurrPrimAttendingFirstName, " &
        "        PrimAttendingDetails.LastName                                                                              AS CurrPrimAttendingLastName, " &
        "        RTRIM(PatientNotes.LastName + ', ' + PatientNotes.FirstName + ' ' + PatientNotes.MiddleName)               AS SavedPTFullName, " &
        "        PatientNotes.MedRecId                                                                                      AS SavedPatientMRN, " &
        "        PatientNotes.AccountNum                                                                                    AS SavedPatientAdmitID, " &
        "        PatientNotes.CurrAttendingFirstName                                                                        AS SavedDailyAttendingFirstName, " &
        "        PatientNotes.CurrAttendingLastName                                                                         AS SavedDailyAttendingLastName, " &
        "        PatientNotes.PrimAttendingFirstName                                                                        AS SavedPrimAttendingFirstName, " &
        "        PatientNotes.PrimAttendingLastName                                                                         AS SavedPrimAttendingLastName, " &
        "        PatientNotes.VoidUserID, " &
        "        PatientNotes.VoidOn, " &
        "        PatientNotes.VoidReason, " &
        "        PatientNotes.PrintDailyAttending, " &
        "        ListInfantDepartmentStays.DepartmentID                                                            AS DepartmentID " &
        "  FROM   PatientNotes " &
        "         LEFT JOIN Infants " &
        "           ON Patientnotes.PatientID = infants.PatientID " &
        "          AND Patientnotes.orgid = Infants.orgid " &
        "        LEFT JOIN InfantAdmits " &
        "          ON Patientnotes.PatientID = InfantAdmits.PatientID " &
        "          AND Patientnotes.orgid = InfantAdmits.orgid " &
        "          AND Patientnotes.AdmitID = InfantAdmits.AdmitID " &
        "        LEFT JOIN AdmissionDataForDate " &
        "          ON AdmissionDataForDate.DataDate = PatientNotes.NoteDate " &
        "         AND AdmissionDataForDate.PatientID = patientnotes.PatientID " &
        "         AND AdmissionDataForDate.AdmitID = patientnotes.AdmitID " &
        "         AND AdmissionDataForDate.OrgID = patientnotes.OrgID " &
        "        LEFT JOIN MedicalStaff AS DailyAttendingDetails " &
        "          ON DailyAttendingDetails.MedicalStaffID = AdmissionDataForDate.DoctorIDPrimary " &
        "         LEFT JOIN MedicalStaff AS PrimAttendingDetails " &
        "          ON PrimAttendingDetails.MedicalStaffID = InfantAdmits.DoctorIDPrimary " &
        "        LEFT JOIN InterfaceDocTypes " &
        "          ON InterfaceDocTypes.NoteTypeID = PatientNotes.NoteTypeID " &
        "        LEFT JOIN ListInfantDepartmentStays " &
        "          ON ListInfantDepartmentStays.OrgID = PatientNotes.OrgID " &
        "         AND ListInfantDepartmentStays.PatientID = patientnotes.PatientID " &
        "         AND ListInfantDepartmentStays.AdmitID = patientnotes.AdmitID " &
        "         AND ListInfantDepartmentStays.DateStarted + ListInfantDepartmentStays.TimeStarted <= PatientNotes.notedate + PatientNotes.NoteTime " &
        "           AND ( ListInfantDepartmentStays.DateEnded IS NULL " &
        "                 OR ListInfantDepartmentStays.DateEnded + ListInfantDepartmentStays.TimeEnded >= PatientNotes.notedate + PatientNotes.NoteTime ) " &
        BuildWhereOrder()

        Return sql

    End Function

    Private Function GenerateMDMNoteSQL() As String

        Dim sql As String =
        " SELECT PatientNotes.PatientNoteID                                                                    AS PatientNoteID, " &
        "               PatientNotes.PatientID                                                                        AS PatientID, " &
        "               PatientNotes.AdmitID                                                                          AS AdmitID, " &
        "               RTRIM(PatientNotes.LastName + ', ' + PatientNotes.FirstName + ' ' + PatientNotes.MiddleName)  AS SavedPTFullName,  " &
        "               RTRIM(Infants.LastName + ', ' + Infants.FirstName + ' ' + infants.MiddleName)                 AS CurrPTFullName,  " &
        "               PatientNotes.MDMInterfaceState                                                                AS MDMInterfaceState, " &
        "               PatientNotes.InterfaceID                                                                      AS InterfaceDocumentID, " &
        "               PatientNotes.Revision                                                                         AS DocumentRevision, " &
        "               PatientNotes.NoteTypeID                                                                       AS DocumentTypeInternal, " &
        "               PatientNotes.NoteDate + PatientNotes.NoteTime                                                 AS DocumentDateTime, " &
        "               PatientNotes.CreationDate + PatientNotes.CreationTime                                         AS CreationDateTime, " &
        "               InterfaceDocTypes.DocTypeCode                                                                 AS DocumentType, " &
        "               ListInfantDepartmentStays.DepartmentID                                                        AS DepartmentID, " &
        "               NoteTypes.NoteTypeDescription                                                                 AS NoteTypeDescription, " &
        "               PatientNotes.SignedByUserID                                                                   AS SignedByUserID " &
        "        FROM   PatientNotes " &
        "              LEFT JOIN Infants " &
        "                ON Patientnotes.PatientID = infants.PatientID " &
        "               AND Patientnotes.orgid = Infants.orgid " &
        "              LEFT JOIN InterfaceDocTypes " &
        "                ON InterfaceDocTypes.NoteTypeID = PatientNotes.NoteTypeID " &
        "              LEFT JOIN ListInfantDepartmentStays " &
        "                ON ListInfantDepartmentStays.OrgID = PatientNotes.OrgID " &
        "               AND ListInfantDepartmentStays.PatientID = patientnotes.PatientID " &
        "               AND ListInfantDepartmentStays.AdmitID = patientnotes.AdmitID " &
        "               AND ListInfantDepartmentStays.DateStarted + ListInfantDepartmentStays.TimeStarted <= PatientNotes.notedate + PatientNotes.NoteTime " &
        "                 AND ( ListInfantDepartmentStays.DateEnded IS NULL " &
        "                       OR ListInfantDepartmentStays.DateEnded + ListInfantDepartmentStays.TimeEnded >= PatientNotes.notedate + PatientNotes.NoteTime )  " &
        "              LEFT JOIN NoteTypes " &
        "                ON patientnotes.NoteTypeID = NoteTypes.NoteTypeID " &
        BuildWhereOrder()

        Return sql

    End Function

    Private Function BuildWhereOrder() As String

        'Build the where clause based on the values of this object
        Dim sqlFilter As String = ""
        Select Case _BatchType
            Case BatchTypeEnum.CurPatientOneNote
                'Print one note for the current patient
                sqlFilter = "WHERE PatientNotes.PatientNoteID = " & GenericADO.SQLInt(Me.PatientNoteID)
            Case BatchTypeEnum.CurPatientMultiDays
                'Print all notes for the patient for a range of days
                sqlFilter = "WHERE PatientNotes.PatientID = " & Me.Infant.PatientID &
                            "  AND PatientNotes.AdmitID = " & Me.Infant.ActiveAdmission.AdmitID &
                            "  AND PatientNotes.NoteDate BETWEEN " & GenericADO.SQLDate(Me.BatchStartDate, True) & " AND " & GenericADO.SQLDate(Me.BatchEndDate, True) &
                            "  AND PatientNotes.Revised = 0  " &
                            " AND PatientNotes.VoidUserID IS NULL "
            Case BatchTypeEnum.AllPatientsOneDay
                'Print all notes for all patients for one day
                sqlFilter = "WHERE PatientNotes.NoteDate = " & GenericADO.SQLDate(BatchStartDate, True) &
                            "  AND PatientNotes.Revised = 0" &
                            " AND PatientNotes.VoidUserID IS NULL "
        End Select

        'Only attaching physician?
        If String.IsNullOrEmpty(Me.ForOnlyAttendingID) = False Then
            ' Filtering on the signer also excludes unsigned notes. Without it, only the
            ' multi-note batch types add the signed-only condition, so a single unsigned note can
            ' still be printed.
            sqlFilter &= "  AND PatientNotes.SignedByUserID = " & GenericADO.SQLStr(Me.ForOnlyAttendingID)
        ElseIf _BatchType = BatchTypeEnum.CurPatientMultiDays OrElse _BatchType = BatchTypeEnum.AllPatientsOneDay Then
            'Add this check only for multi note and all patients batch
            sqlFilter &= "  AND PatientNotes.SignedByUserID is not null"
        End If

        'Only this department?
        If String.IsNullOrEmpty(Me.ForOnlyDepartmentID) = False Then
            ' The department comes from the stay joined by note date and time, so notes with no
            ' matching stay are dropped when this filter is set.
            sqlFilter &= "  AND ListInfantDepartmentStays.DepartmentID = " & GenericADO.SQLStr(Me.ForOnlyDepartmentID)
        End If

        'For MDM Notes Only
        If Me.OutputType = BatchNoteReportOutputEnum.MDM AndAlso Me.NotePreview = False Then
            'Only get notes pending interface
            sqlFilter &= " AND MDMInterfaceState = " & GenericADO.SQLInt(MDMInterfaceStateEnum.misPending)
            sqlFilter &= " AND PatientNotes.SignedByUserID is not null"

            'if the note is being "cached", then we don't care about the doctype and discharge fields
            If Me.CacheForMDM = False Then

                'Skip doc types w/o the Enable flag set
                sqlFilter &= " AND InterfaceDocTypes.Enabled = 1"

                'Skip notes w/o discharge date (Leaves all notes which are ready to send)
                If GenericADO.DbBool(NNMConfig.NNMConfigItem("MDMBatchSendAtDischarge")) Then
                    ' When MDMBatchSendAtDischarge is on, only notes whose matching department
                    ' stay has a discharge date are sent.
                    sqlFilter &= " AND ListInfantDepartmentStays.DischargeDate IS NOT NULL"
                End If

            End If

        End If

        'Add ORDER BY
        If String.IsNullOrEmpty(Me.OrderBy) = False Then
            sqlFilter &= " ORDER BY " & Me.OrderBy
        End If

        'Return the filter
        Return sqlFilter

    End Function

    Private Function InitializeGraphicalNotesBatch() As Boolean

        'Do all the initialization that is special for a graphical note batch
        CrysReport = New CrystalReport  'We want to renew the entire report to ensure that we have continuous page numbers

        If CrysReport.Load(NNMConfig.NNMConfigItem("NoteFileName")) = False Then
            modMsgBox.MsgBox(CrysReport.ErrorMsg, vbOKOnly, "Error Message")
            Me.ErrorFound = True
            Return False
        End If

        'Prepare the object to verify if the current note being printed is voided
        _voidPrompter = New VoidedNotePrompter(CrysReport, Me)

        'Show the print dialog before we process any notes.  We do NOT want to show the print dialog multiple times for a batch.
        If Me.OutputType = BatchNoteReportOutputEnum.Print Then

            ' Prevent the print dialog from showing after every patient
            ' We can still get NotifyDailyBatchError popup
            If CrysReport.ShowPrintDialog(Me.BatchType = BatchTypeEnum.CurPatientOneNote) = False Then
                ' A cancelled print dialog stops the batch as a user cancel, not as an error.
                CancelRequested = True
                Return False
            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Initialize variables that were written for the note batch process so we 
    '''  can use the pre-existing functionality.
    ''' </summary>
    Private Function InitializeDtNoteContentForGraphicalNote() As Boolean

        'First rid the entire table from this user so we do not have any residue from before
        Call ICLADO.ExecNonQuery("delete from progressnotelines where createdbyuserid = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID), "")

        'Initialize the data table for ProgressNoteLines
        daNoteContent = Nothing
        ' The adapter is built over this user's rows, which are empty after the delete. It then
        ' inserts the lines that OutputLineForCrystalReport adds.
        Call ICLADO.CreateDaAndFillDs(daNoteContent, "Select * from ProgressNoteLines WHERE CreatedByUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID), GenericADO.DaCommands.dacAll, True, dtNoteContent, Nothing, False)

        Return True

    End Function

    Private Function WriteContentForGraphicalNote() As Boolean

        'Create the note content
        Dim fmt As New clsFormatNotes(Me.Infant, _PatientNoteID)

        fmt.Format_Note()

        'Send each line to the output
        'Lines to the CR
        For Each Line In fmt.GetContent()
            OutputLineForCrystalReport(Line)
        Next

        'Save the daily note lines to the DB
        daNoteContent.Update(dtNoteContent)

        'Print some values onto the report
        If Me.CreateAsNotesLog Then

            Dim DateNow As Date = ICLADO.SQLServerDateTime()

            ' A notes log is stamped with the server's current time. A single note is stamped with
            ' its own date and time. The # marks make the value a date literal in the report
            ' formula.
            CrysReport.SetOptionalFormulaField("MyReportDate", "#" & Format(DateNow, "MM/dd/yy") & "#")
            CrysReport.SetOptionalFormulaField("MyReportTime", "#" & Format(DateNow, "HH:mm") & "#")

        Else
            CrysReport.SetOptionalFormulaField("MyReportDate", "#" & Format(drNote("PatientNoteDate"), "MM/dd/yy") & "#")
            CrysReport.SetOptionalFormulaField("MyReportTime", "#" & Format(CDate(drNote("PatientNoteTime")), "HH:mm") & "#")
        End If

        'Handle note the log
        If GenericADO.DbStr(drNote("SignedByUserID")) <> "" Then
            'The following parameters MUST come from the values found in the DB
            'Patient Name
            CrysReport.SetOptionalFormulaField("MyPatientName", """" & Trim(GenericADO.DbStr(drNote("SavedPTFullName"))) & """")
            'MRN
            CrysReport.SetOptionalFormulaField("MyMRN", """" & Trim(GenericADO.DbStr(drNote("SavedPatientMRN"))) & """")
            'Admission ID
            CrysReport.SetOptionalFormulaField("AdmissionID", """" & Trim(GenericADO.DbStr(drNote("SavedPatientAdmitID"))) & """")
        Else
            'The following parameters COULD come from the current infant values
            'Patient Name
            CrysReport.SetOptionalFormulaField("MyPatientName", """" & Trim(GenericADO.DbStr(drNote("CurrPtFullName"))) & """")
            'MRN
            CrysReport.SetOptionalFormulaField("MyMRN", """" & Trim(GenericADO.DbStr(drNote("CurrPatientMRN"))) & """")
            'Admission ID
            CrysReport.SetOptionalFormulaField("AdmissionID", """" & Trim(GenericADO.DbStr(drNote("CurrPatientAdmitID"))) & """")
        End If

        'Note Type
        CrysReport.SetOptionalFormulaField("NoteType", """" & GenericADO.DbStr(drNote("NoteTypeDescription")) & """")

        'Current User (For Tracking Prints)
        CrysReport.SetOptionalFormulaField("CurrentUserID", """" & NNMGlobals.CurrentUser.MedicalStaffID & """")

        'Attending
        Dim AttendingName As String = Nothing
        If GenericADO.DbStr(drNote("SignedByUserID")) <> "" Then
            'The following parameters MUST come from the values found in the DB
            'attending physician

            If GenericADO.DbBool(drNote("PrintDailyAttending")) = False Then
                If IsDBNull(drNote("SavedPrimAttendingLastName")) = False Then
                    If IsDBNull(drNote("SavedPrimAttendingFirstName")) = False Then
                        AttendingName = GenericADO.DbStr(drNote("SavedPrimAttendingLastName")) & ", " &
                                        GenericADO.DbStr(drNote("SavedPrimAttendingFirstName"))
                    Else
                        AttendingName = GenericADO.DbStr(drNote("SavedPrimAttendingLastName"))
                    End If
                End If
            Else
                If IsDBNull(drNote("SavedDailyAttendingLastName")) = False Then
                    If IsDBNull(drNote("SavedDailyAttendingFirstName")) = False Then
                        AttendingName = GenericADO.DbStr(drNote("SavedDailyAttendingLastName")) & ", " &
                                        GenericADO.DbStr(drNote("SavedDailyAttendingFirstName"))
                    Else
                        AttendingName = GenericADO.DbStr(drNote("SavedDailyAttendingLastName"))
                    End If
                End If
            End If
        Else
            'The following parameters COULD come from the current infant values
            'attending physician
            If GenericADO.DbBool(NNMConfig.NNMConfigItem("PrintDailyAttending")) = False Then
                If IsDBNull(drNote("CurrPrimAttendingLastName")) = False Then
                    If IsDBNull(drNote("CurrPrimAttendingFirstName")) = False Then
                        AttendingName = GenericADO.DbStr(drNote("CurrPrimAttendingLastName")) & ", " &
                                        GenericADO.DbStr(drNote("CurrPrimAttendingFirstName"))
                    Else
                        AttendingName = GenericADO.DbStr(drNote("CurrPrimAttendingLastName"))
                    End If
                End If
            Else
                If IsDBNull(drNote("CurrDailyAttendingLastName")) = False Then
                    If IsDBNull(drNote("CurrDailyAttendingFirstName")) = False Then
                        AttendingName = GenericADO.DbStr(drNote("CurrDailyAttendingLastName")) & ", " &
                                        GenericADO.DbStr(drNote("CurrDailyAttendingFirstName"))
                    Else
                        AttendingName = GenericADO.DbStr(drNote("CurrDailyAttendingLastName"))
                    End If
                End If
            End If
        End If
        ' When no attending name is found, the formula gets an empty quoted string.
        CrysReport.SetOptionalFormulaField("MyAttending", """" & AttendingName & """")

        Return True

    End Function

    ''' <summary>
    ''' Sends a line to the CR Object
    ''' </summary>
    Public Sub OutputLineForCrystalReport(Line As NoteLine)

        'Break into lines based on carriage return and line feed combinations
        'Attach the line to the object
        For Each LineOfText As String In Line.LineText.Split(CChar(vbCr))

            Dim dr As DataRow = Me.dtNoteContent.NewRow

            dr("CreatedByUserID") = NNMGlobals.CurrentUser.MedicalStaffID
            dr("PatientNoteID") = Me.PatientNoteID
            dr("LineText") = RTrim(LineOfText)
            dr("LineLevel") = Line.LineLevel
            dr("UpdatedOn") = ICLADO.SQLServerDateTime()

            Select Case Line.LineType
                Case LineTypeEnum.Header
                    dr("FontStyle") = "B"
                    dr("FontSize") = 10
                Case LineTypeEnum.OutlineTopic
                    dr("FontStyle") = "R"
                    dr("FontSize") = 8

                    'Output a comment line
                    Dim NewLine As New NoteLine(0, 0, 0, 3, LineTypeEnum.Comment, " ")
                    ' This recursive call adds its blank comment row before the topic row is added
                    ' at the end of the loop. As a result, the blank line comes ahead of the topic
                    ' in ProgressNoteLines.
                    OutputLineForCrystalReport(NewLine)
                Case LineTypeEnum.Comment, LineTypeEnum.DataLine
                    dr("FontStyle") = "R"
                    dr("FontSize") = 8
                Case LineTypeEnum.Footer
                    ' Only footer pieces containing this exact upper-case text are italic; all
                    ' other footer text is regular.
                    If LineOfText.Contains("SIGNED ELECTRONICALLY ON") Then
                        dr("FontStyle") = "I"
                    Else
                        dr("FontStyle") = "R"
                    End If
                    dr("FontSize") = 8
                    ' Footer rows are always written at level 3, whatever level the NoteLine
                    ' carried.
                    dr("LineLevel") = 3
            End Select

            dtNoteContent.Rows.Add(dr)

        Next

    End Sub

    Private Sub OutputLineToInterfacePreview(Line As NoteLine)

        'Convert the note line to one or more data lines for the interface note
        For Each li As String In MakeLineText(Line)

            ' The separator is added before every line but the first, so the preview has no
            ' leading or trailing blank line.
            If PreviewNoteContent.Length > 0 Then PreviewNoteContent.AppendLine()
            PreviewNoteContent.Append(li)

        Next

    End Sub

    Private Sub OutputLineToInterfaceDB(line As NoteLine)

        'Convert the note line to one or more data lines for the interface note
        For Each li As String In MakeLineText(line)

            Dim dr As DataRow = Me.dtInterfaceNote.NewRow()
            dr("DocumentID") = Me.drNote("InterfaceDocumentID")
            dr("Revision") = Me.drNote("DocumentRevision")
            ' SortOrder follows the order rows were added, starting at 1, so the header template
            ' line comes first and the footer template line last. The third line added gets
            ' SortOrder 3.
            dr("SortOrder") = dtInterfaceNote.Rows.Count + 1

            'Output One Line object
            If li = "" Then
                ' An empty piece is stored as a single space, never as an empty string.
                dr("LineText") = " "
            Else
                dr("LineText") = li
            End If
            dtInterfaceNote.Rows.Add(dr)

        Next

    End Sub

    Private Function MakeLineText(Line As NoteLine) As List(Of String)

        Dim TextToWrite As String = Line.LineText
        Dim LineIndent As Integer
        Dim MaxCharactersInLine As Integer

        Select Case Line.LineType

            Case LineTypeEnum.Header
                LineIndent = 0
                MaxCharactersInLine = GenericADO.DbInt(NNMConfig.NNMConfigItem("MDMLineWidth"))

            Case LineTypeEnum.OutlineTopic
                LineIndent = GenericADO.DbInt(NNMConfig.NNMConfigItem("MDMNoteIndentOutlineTopic"))
                MaxCharactersInLine = GenericADO.DbInt(NNMConfig.NNMConfigItem("MDMLineWidth")) - LineIndent
                ' The CR LF ahead of the topic gives it a break before it in the interface text,
                ' like the blank comment row the graphical output places ahead of each topic.
                TextToWrite = vbCrLf & TextToWrite

            Case LineTypeEnum.Comment, LineTypeEnum.DataLine
                ' Each level above 3 adds four spaces. With MDMNoteIndentComment 6 and LineLevel 5
                ' the indent is 6 + 8 = 14, and with MDMLineWidth 80 each piece holds at most 66
                ' characters.
                LineIndent = GenericADO.DbInt(NNMConfig.NNMConfigItem("MDMNoteIndentComment")) + ((Line.LineLevel - 3) * 4)
                MaxCharactersInLine = GenericADO.DbInt(NNMConfig.NNMConfigItem("MDMLineWidth")) - LineIndent

            Case LineTypeEnum.Footer
                LineIndent = GenericADO.DbInt(NNMConfig.NNMConfigItem("MDMNoteIndentComment")) + ((Line.LineLevel - 3) * 4)
                MaxCharactersInLine = GenericADO.DbInt(NNMConfig.NNMConfigItem("MDMLineWidth")) - LineIndent

        End Select

        'Write the Text
        'Break into lines based on carriage return and line feed combinations
        'Attach the line to the object
        Dim rv As New List(Of String)

        For Each li As String In modFNMisc.SplitLongLine(TextToWrite, MaxCharactersInLine)
            ' Math.Max keeps the padding at zero or more when a level below 3 makes the computed
            ' indent negative.
            rv.Add(New String(" "c, Math.Max(LineIndent, 0)) & li)
        Next

        Return rv

    End Function

    Private Function FinalizeGraphicalNote() As Boolean

        'Let the CR object know that we are doing an audit
        CrysReport.SetAuditingParams(CrystalReportAuditTypeEnum.SingleInfant, Me.Infant, "Patient Note")

        Select Case Me.OutputType
            Case BatchNoteReportOutputEnum.Print
                If CrysReport.Print(True) = False Then
                    ' A print failure ends the batch through ErrorFound. The OK-only prompt offers
                    ' no option to continue.
                    BatchErrorPrompt(CrysReport.ErrorMsg, True)
                    Me.ErrorFound = True
                    Return False
                End If

            Case BatchNoteReportOutputEnum.Preview
                CrysReport.ShowPrintPreview(Me.Infant, True, True)

            Case BatchNoteReportOutputEnum.Export
                ExportGraphicalNote()
        End Select

        'Remove all DB entries from ProgressNoteLines
        Call ICLADO.ExecNonQuery("delete from progressnotelines where createdbyuserid = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID), "")

        Return True

    End Function

    Private Function ExportGraphicalNote() As Boolean

        Dim ExportFolderPath As String = GenericADO.DbStr(NNMConfig.NNMConfigItem("NotesExportFolder"))
        Dim ExportFolder As New System.IO.DirectoryInfo(ExportFolderPath)
        ' The export folder is not created; a missing folder is reported and the note is not
        ' exported.
        If ExportFolder.Exists = False Then
            BatchErrorPrompt("The electronic version of this signed note cannot be saved.  " &
                             "The folder where it is to be saved is invalid or cannot be not found.  " &
                             "The folder name is " & ExportFolderPath & ".  " &
                             "Please contact your system administrator with this information.", True)
            Return False
        End If

        'Create the file name
        'Build a file name and check to see if it already exists.
        Dim ExportFileName As String = Nothing
        ExportFileName = ExportFolderPath & "\" &
                         FormatTextParametersForNote(GenericADO.DbStr(NNMConfig.NNMConfigItem("NotesExportFileNameFormat")), Me.PatientNoteID, True, Nothing) & "." &
                         GenericADO.DbStr(NNMConfig.NNMConfigItem("NotesExportFileFormat"))
        Dim ExportFile As New System.IO.FileInfo(ExportFileName)
        ' An existing file is never overwritten.
        If ExportFile.Exists Then
            BatchErrorPrompt("The electronic version of this signed note cannot be saved.  " &
                             "The file name that would be used already exists.  " &
                             "The file name is " & ExportFileName & ".  " &
                             "Please contact your system administrator with this information.", True)
            Return False
        End If

        'Set the options so that we have a .pdf file
        CrysReport.SetExportOptions(ExportFileName, ExportFormatType.PortableDocFormat)

        If CrysReport.Export(True) = False Then
            BatchErrorPrompt(CrysReport.ErrorMsg, True)
            Return False
        End If

        Return True

    End Function

    Private Function HasMDMContent() As Boolean

        Dim sql As String = " IF EXISTS(SELECT 1 " & vbCrLf &
                "           FROM   InterfaceOutboundDocumentLines " & vbCrLf &
                "           WHERE  DocumentID = " & GenericADO.DbInt(Me.drNote("InterfaceDocumentID")) & vbCrLf &
                "                  AND Revision = " & GenericADO.DbInt(Me.drNote("DocumentRevision")) & ") " & vbCrLf &
                "   SELECT 1 AS FOUND " & vbCrLf &
                " ELSE " & vbCrLf &
                "   SELECT 0 AS FOUND  "

        ' The query returns 1 or 0, read as a Boolean.
        Return GenericADO.DbBool(ICLADO.ExecScalar(sql, Nothing, False))

    End Function

    Private Function GetInterfaceDocCode(DocumentName As String, NoteTypeID As String) As Boolean

        Dim dt As DataTable = Nothing
        Dim dr As DataRow

        'Get the most recent TypeCode for this Document Name
        ICLADO.CreateAndFillDt(
            "SELECT Enabled, HeaderEnabled, HeaderTemplate, " &
            "FooterEnabled, FooterTemplate " &
            "FROM InterfaceDocTypes " &
            "Where NoteTypeID = " & GenericADO.SQLStr(NoteTypeID),
            dt, Nothing)

        If dt.Rows.Count = 0 Then
            modMsgBox.MsgBox("Could not find the Interface Document Type for " & DocumentName & ".  " &
                   "This should not have happened.  Please Contact Garvefen for support.", vbOKOnly, "Error Message")
            Return False
        End If

        dr = dt.Rows(0)

        'Was a header requested?
        If GenericADO.DbBool(dr("HeaderEnabled")) Then
            InterfaceHeaderTemplate = GenericADO.DbStr(dr("HeaderTemplate"))
        End If

        'Was a footer requested?
        If GenericADO.DbBool(dr("FooterEnabled")) Then
            InterfaceFooterTemplate = GenericADO.DbStr(dr("Footertemplate"))
        End If

        Return True

    End Function

    Private Function WriteContentForMDMNote() As Boolean

        'For preview mode there is a special, read-only graphical history
        If Me.NotePreview Then
            PreviewNoteContent = New Text.StringBuilder
        Else
            'Write to the database
            ICLADO.CreateDaAndFillDs(daInterfaceNote, "Select * from InterfaceOutboundDocumentLines WHERE OutboundDocumentLineID = 0", GenericADO.DaCommands.dacAll, True, dtInterfaceNote, Nothing, False)
        End If

        Dim _fmt As New clsFormatNotes(Me.Infant, _PatientNoteID)
        _fmt.Format_Note()
        Dim arrNotes As NoteLine() = _fmt.GetContent()

        'Send the document header
        InsertNoteMDMTemplate(Me.InterfaceHeaderTemplate)

        'Lines to the output note line structure
        For Each Line As NoteLine In arrNotes
            If Me.NotePreview Then
                OutputLineToInterfacePreview(Line)
            Else
                OutputLineToInterfaceDB(Line)
            End If
        Next

        'Send the document footer
        InsertNoteMDMTemplate(Me.InterfaceFooterTemplate)

        Return True

    End Function

    Private Sub InsertNoteMDMTemplate(Template As String)

        'Template might be Nothing
        If String.IsNullOrWhiteSpace(Template) Then Exit Sub

        'Create the document line record
        Dim Line As New NoteLine(0, 0, 0, 1, LineTypeEnum.Header, FormatTextParametersForNote(Template, Me.PatientNoteID, False, Nothing))

        If Me.NotePreview Then
            OutputLineToInterfacePreview(Line)
        Else
            OutputLineToInterfaceDB(Line)
        End If

    End Sub

    Private Function CheckSendToHISPermissions() As Boolean

        'The user must have Department Manager level for "SendOutboundDocument"
        'unless we are running a non-transmittable preview

        If Me.OutputType = BatchNoteReportOutputEnum.MDM AndAlso Me.NotePreview = False Then
            ' Privilege levels ranked below nplDepartmentManager are refused for a real send. A
            ' preview skips the check.
            If NNMPrivileges.GetNNMPrivilegeLevel("SendOutboundDocument") < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
                NNMPrivileges.DisplayPermissionDenied("SendOutboundDocument")
                Return False
            End If
        End If

        Return True

    End Function

    Private Function Finalize_MDM_Note() As Boolean

        'DB related code does not get run in preview mode
        If Me.NotePreview Then Return True

        Dim daOutboundDocs As System.Data.Common.DbDataAdapter = Nothing
        Dim dtOutboundDocs As DataTable = Nothing

        'Notes that are cached for later will not have notes in the documents table
        If Me.CacheForMDM = False Then

            'Add the document
            ICLADO.CreateDaAndFillDs(daOutboundDocs, "SELECT * FROM InterfaceOutboundDocuments WHERE InterfaceOutboundDocumentID = 0", GenericADO.DaCommands.dacInsert, True, dtOutboundDocs, Nothing, False)
            Dim dr As DataRow = dtOutboundDocs.NewRow()

            dr("PatientID") = Me.drNote("PatientID")
            dr("DocumentID") = Me.drNote("InterfaceDocumentID")
            dr("Revision") = Me.drNote("DocumentRevision")
            dr("DocumentType") = Me.drNote("DocumentType")
            dr("DocumentTypeInternal") = Me.drNote("DocumentTypeInternal")
            ' The first send of a document gets the MDMOrgDocCode completion status. If an earlier
            ' revision was already sent, it gets MDMCorrDocCode instead.
            If Has_Earlier_Sent_Revision(GenericADO.DbInt(Me.drNote("InterfaceDocumentID")), GenericADO.DbInt(Me.drNote("DocumentRevision"))) = False Then
                dr("DocumentCompletionStatus") = NNMConfig.NNMConfigItem("MDMOrgDocCode")
            Else
                dr("DocumentCompletionStatus") = NNMConfig.NNMConfigItem("MDMCorrDocCode")
            End If

            'Note that Finalization date and time are not recorded here
            'Since this report is being printed based on the Finalized data
            'through a particular discharge date, it is implied that the user opted
            'to retrieve the most recent finalized record, regardless of when
            'the finalization event actually happened
            Dim DateTimeNow As Date = ICLADO.SQLServerDateTime()
            dr("LastTransmittedByUserName") = NNMGlobals.CurrentUser.MedicalStaffID
            dr("LastTransmittedByUserNameDateTime") = DateTimeNow
            dr("TranscriptionistID") = NNMConfig.NNMConfigItem("MDMTranscriptionistID")
            dr("DepartmentID") = Me.drNote("DepartmentID")
            dr("ServiceDateTime") = Me.drNote("DocumentDateTime")
            dr("TranscriptionDateTime") = DateTimeNow
            dr("DictationDateTime") = Me.drNote("DocumentDateTime")

            'From whose perspective?
            dr("InterfaceStatus") = OutboundStatusEnum.osReadyToSubmit

            dtOutboundDocs.Rows.Add(dr)

        End If

        'Update the document
        ' - Changing the PatientNote interface state will automatically put the note in the outbound queue
        Dim tr As System.Data.Common.DbTransaction = ICLADO.CnBeginTransaction()

        Try
            ' Lines are inserted only when this pass built them. With AlreadyHasMDMContent true,
            ' WriteContentForMDMNote was skipped, so the stored lines for this DocumentID and
            ' Revision are reused rather than inserted a second time.
            If AlreadyHasMDMContent = False Then
                daInterfaceNote.InsertCommand.Transaction = tr
                daInterfaceNote.Update(dtInterfaceNote)
            End If

            ' daOutboundDocs is only filled when CacheForMDM is False, so this block must keep the
            ' same condition as the one that created it.
            If CacheForMDM = False Then
                daOutboundDocs.InsertCommand.Transaction = tr
                daOutboundDocs.Update(dtOutboundDocs)
                ' The line inserts, the outbound document row and this state change share one
                ' transaction. Any failure rolls back all three and rethrows to the caller, so the
                ' note stays pending and nothing is half written.
                Call ICLADO.ExecNonQuery("UPDATE PatientNotes SET MDMInterfaceState = " & MDMInterfaceStateEnum.misPending & " WHERE PatientNoteID = " & GenericADO.DbInt(Me.drNote("PatientNoteID")), tr, "")
            End If

            tr.Commit()

        Catch ex As Exception

            tr.Rollback()
            Throw

        End Try

        Return True

    End Function

    ''' <summary>
    ''' A batch error prompt.  Prompts for cancel if needed.
    ''' If the output type is not "ShowBatch" and the error is considered to be fatal 
    ''' (i.e. - a CrystalReport could not be created), then this procedure prompts the user that a fatal error has occurred
    ''' and the batch process cannot be completed.
    ''' If ShowOKDontSkipCancel then "OK" is the only response and pressing the "X" returns "Cancel".
    ''' </summary>
    Private Sub BatchErrorPrompt(ErrorMessage As String, Optional ShowOKOnly As Boolean = False)

        'Cancelled Already or Prompt Already or Ok to Exit?
        If Me.CancelRequested Then Exit Sub
        ' Only the first error for a note is shown; later ones are skipped until MoveNext resets
        ' the flag.
        If Me.CurrNoteErrorAlreadyPrompted Then Exit Sub

        ' OK/Cancel is offered only in multi-note batches when ShowOKOnly is False. Otherwise the
        ' error is OK-only and marks the batch as failed.
        If Me.BatchType <> BatchTypeEnum.CurPatientOneNote AndAlso ShowOKOnly = False Then
            ' An all-patients batch moves to the next patient; a multi-day batch moves to the next
            ' date.
            ErrorMessage &= vbCrLf & "Press OK to move to the next " & IfStr(Me.BatchType = BatchTypeEnum.AllPatientsOneDay, "patient", "date") & " or press Cancel to stop the process."
            If modMsgBox.MsgBox(ErrorMessage, vbOKCancel, "Note Batch Error") = vbCancel Then Me.CancelRequested = True
        Else
            modMsgBox.MsgBox(ErrorMessage, vbOKOnly, "Note Batch Error")
            ErrorFound = True
        End If

        Me.CurrNoteErrorAlreadyPrompted = True

    End Sub

#End Region

#Region "VoidedNotePrompter Class"

    ' Displays the voided note prompt when necessary:
    ' 1) When voided note print dialog pops up (system dialog), show the prompt when the report is shown
    ' 2) Only show when not the print/export dialog, to the 2 previous events to not cause a double prompt
    Private Class VoidedNotePrompter

        Public Property CR As CrystalReport     'Crystal Report that is being monitored for voided note events
        Public Property Batch As clsBatchNoteReports

        Private _skipExportWarning As Boolean = False
        Private _skipPrintWarning As Boolean = False

        ''' <summary>
        ''' Initializes messages warning the user that the current note has been voided
        ''' </summary>
        Public Sub New(cr As CrystalReport, batch As clsBatchNoteReports)
            Me.CR = cr
            Me.Batch = batch

            AddHandler cr.BeforePrint, AddressOf BeforePrint
            AddHandler cr.BeforePrinterDialog, AddressOf BeforePrintDialog
            AddHandler cr.BeforeExport, AddressOf BeforeExport
            AddHandler cr.BeforeExportDialog, AddressOf BeforeExportDialog
            AddHandler cr.AfterPreviewFormLaunch, AddressOf AfterPreviewFormLaunch
        End Sub

        ''' <summary>
        ''' Determines if the current note is voided (row value is not empty)
        ''' </summary>
        Private Function CurrentNoteVoided() As Boolean

            ' With no current row there is nothing to warn about.
            If Batch.drNote Is Nothing Then Return False

            ' A note counts as voided whenever VoidUserID is not empty.
            If GenericADO.DbStr(Batch.drNote("VoidUserID")).Length > 0 Then Return True

            Return False

        End Function

        ''' <summary>
        ''' Shows the actual warning message relating to the note being voided
        ''' </summary>
        Private Sub ShowWarning()
            modMsgBox.MsgBox("Warning! The current document was voided." & vbCrLf & vbCrLf &
                   "You will be able to continue printing/exporting this document, but it should not be considered as part of the patient's official record. " &
                   "Printing/Exporting this document should only be done for technical troubleshooting or auditing reasons." & vbCrLf & vbCrLf &
                   "Voided By: " & GenericADO.DbStr(Batch.drNote("VoidUserID")) & vbCrLf &
                   "Voided On: " & GenericADO.DbDate(Batch.drNote("VoidOn")).ToStrISODateTimeFmt & vbCrLf & vbCrLf &
                   "Voided Reason:" & vbCrLf &
                   GenericADO.DbStr(Batch.drNote("VoidReason")),
                   MsgBoxStyle.Exclamation, "Warning")
        End Sub

        Private Sub AfterPreviewFormLaunch(ByVal sender As Object, ByVal e As EventArgs)
            If CurrentNoteVoided() Then
                ShowWarning()
            End If
        End Sub

        Private Sub BeforeExportDialog(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            If CurrentNoteVoided() Then
                ShowWarning()
            End If
            ' The export dialog fires before BeforeExport. This flag stops the same export from
            ' showing the warning twice.
            _skipExportWarning = True
        End Sub

        Private Sub BeforePrintDialog(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            If CurrentNoteVoided() Then
                ShowWarning()
            End If
            ' The print dialog fires before BeforePrint. This flag stops the same print from
            ' showing the warning twice.
            _skipPrintWarning = True
        End Sub

        Private Sub BeforeExport(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            If _skipExportWarning = False AndAlso CurrentNoteVoided() Then
                ShowWarning()
            End If
            ' When no dialog came first, BeforeExport shows the warning itself. Resetting here
            ' lets the next export be checked again.
            _skipExportWarning = False ' Reset so the next run will prompt
        End Sub

        Private Sub BeforePrint(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            If _skipPrintWarning = False AndAlso CurrentNoteVoided() Then
                ShowWarning()
            End If
            ' When no dialog came first, BeforePrint shows the warning itself. Resetting here lets
            ' the next print be checked again.
            _skipPrintWarning = False ' Reset so the next run will prompt
        End Sub
    End Class

#End Region

End Class
End Namespace
