' Turns saved flowsheet data into documents for one patient on one day, one patient over a range
' of days, or every on-service patient for one day, and sends each to print, preview, a disk
' export or the HL7 outbound document tables. An engine comes from one of the shared CreateEng_
' factories. Initialize_Batch must run first, because Create_Flowsheet reads the report, patient
' list and flowsheet tables it sets up. Move_Next then advances the date or patient index until
' EOF. The cursor lives in _workingDate and _workingInfantInx, and errors share the single _err
' slot, which stops Create_Flowsheet and Move_Next until ClearError is called.
Imports System.Data.Common
Imports Garvefen.NNM
Imports Garvefen.HL7.HL7Enumerations
Imports Garvefen.ISIData
Imports System.Text
Imports Garvefen.GarvefenObjects


Namespace Flowsheet


''' <summary>
''' Both constructors are private, so instances come only from the shared factories, which fix the
''' batch type and validate the infant argument.
''' </summary>
Public Class FlowsheetDocEngine

#Region "Private Fields"

    ''' <summary>
    ''' Created in Initialize_Batch only when the output is not HL7Interface, so on HL7 paths it
    ''' stays Nothing and the code guards every use with an output type check.
    ''' </summary>
    Private _report As CrystalReport
    ''' <summary>
    ''' Last error set through SetError; while it is not Nothing, Create_Flowsheet and Move_Next
    ''' both return False at once.
    ''' </summary>
    Private _err As DocEngineErr

    ''' <summary>
    ''' Fixed at construction; Count, EOF, CurrentBatchPosition and Move_Next all branch on it.
    ''' </summary>
    Private _batchType As DocumentBatchTypeEnum
    Private _outputType As DocumentOutputTypeEnum

    ''' <summary>
    ''' Chooses the patient ordering in GetPatientList: by last name, first name and ID when True,
    ''' by department first when False. Only AllPatientsOneDay batches build a list, so the value
    ''' passed by the single-patient factories has no effect.
    ''' </summary>
    Private _orderMultiPtByName As Boolean = True

    ''' <summary>
    ''' Inclusive bounds of the batch's flowsheet dates; single-day batches hold the same date in
    ''' both.
    ''' </summary>
    Private _startBatchDate As Date
    Private _endBatchDate As Date

    ''' <summary>
    ''' Passed unchanged to FormatFlowsheet together with _printTabs for every document.
    ''' </summary>
    Private _showRevised As Boolean
    Private _printTabs As String

    ''' <summary>
    ''' Cursor for multi-day batches: starts at _startBatchDate and Move_Next adds one day; the
    ''' single-day kinds never change it.
    ''' </summary>
    Private _workingDate As Date
    ''' <summary>
    ''' Zero-based index into _infantList for the patient being processed; Move_Next increments it
    ''' for the one-day kinds, and EOF compares it with Count.
    ''' </summary>
    Private _workingInfantInx As Integer

    ''' <summary>
    ''' Set by Cancel and cleared only at the start of Initialize_Batch.
    ''' </summary>
    Private _cancelRequested As Boolean

    ''' <summary>
    ''' Holds the one infant passed to the constructor, or the list GetPatientList builds in
    ''' Initialize_Batch for AllPatientsOneDay; WorkingInfant reads it, so it must be filled before
    ''' any call that uses the working patient.
    ''' </summary>
    Private _infantList() As NNMInfant

    ''' <summary>
    ''' HL7 only: the batch's flowsheet rows, loaded twice in InitForHL7; the second load goes
    ''' through _daFlowsheets so SendToHIS can write the changed rows back inside its transaction.
    ''' </summary>
    Private _dtFlowsheets As DataTable = Nothing
    Private _daFlowsheets As DbDataAdapter = Nothing

    ''' <summary>
    ''' Set by InitForExport and used by SetupFlowsheetForExport as the folder part of every export
    ''' path.
    ''' </summary>
    Private _exportFolder As String = Nothing

    'Private Fields used by the Interface
    Private _dtDenormAdmitData As DataTable = Nothing
    ''' <summary>
    ''' Admission-level and per-day staff and demographic rows loaded by InitForHL7;
    ''' DenormalizeFSRecord filters them for the working patient and date and copies their columns
    ''' into the flowsheet row.
    ''' </summary>
    Private _dtDenormDailyData As DataTable = Nothing

    ''' <summary>
    ''' Header and footer templates from InterfaceDocTypes, left empty when the matching Enabled
    ''' flag is off so InsertFSMDMTemplate writes nothing for them; _interfaceDocType is the
    ''' DocTypeCode stored on each outbound document.
    ''' </summary>
    Private _interfaceHeaderTemplate As String = ""
    Private _interfaceFooterTemplate As String = ""
    Private _interfaceDocType As String = ""

    ''' <summary>
    ''' Text of the last HL7 preview, one generated document line per CR LF; rebuilt by SendToHIS
    ''' only when HL7Preview is True.
    ''' </summary>
    Private _contentPreview As String = ""

#End Region



    ''' <summary>
    ''' Builds an engine for one patient and one date. HL7Preview is applied only for HL7Interface
    ''' output, so for other outputs Preview is ignored and HL7Preview keeps its default of False.
    ''' </summary>
    Public Shared Function CreateEng_SingleDoc( _
        ByVal Infant As NNMInfant, _
        ByVal ForDate As Date, _
        ByVal OutputType As DocumentOutputTypeEnum, _
        ByVal ShowRevised As Boolean, _
        ByVal PrintTabs As String, _
        ByVal Preview As Boolean _
    ) As FlowsheetDocEngine
        ' Start and end are both ForDate, so Count is 1 and the cursor moves only by the patient
        ' index.
        Dim tmpEng As New FlowsheetDocEngine(Infant, ForDate, ForDate, DocumentBatchTypeEnum.OnePatientOneDay, OutputType, True, ShowRevised, PrintTabs)
        If OutputType = DocumentOutputTypeEnum.HL7Interface Then
            tmpEng.HL7Preview = Preview
        End If
        Return tmpEng
    End Function

    ''' <summary>
    ''' Builds an engine for one patient from StartDate to EndDate inclusive; Count becomes the day
    ''' difference plus one.
    ''' </summary>
    Public Shared Function CreateEng_OnePtMultiDay( _
        ByVal Infant As NNMInfant, _
        ByVal StartDate As Date, _
        ByVal EndDate As Date, _
        ByVal OutputType As DocumentOutputTypeEnum, _
        ByVal ShowRevised As Boolean, _
        ByVal PrintTabs As String _
    ) As FlowsheetDocEngine
        Return New FlowsheetDocEngine(Infant, StartDate, EndDate, DocumentBatchTypeEnum.OnePatientMultiDays, OutputType, True, ShowRevised, PrintTabs)
    End Function

    ''' <summary>
    ''' Builds an engine for every patient GetPatientList finds for ForDate; no infant is passed
    ''' because the constructor rejects one for this batch type.
    ''' </summary>
    Public Shared Function CreateEng_AllPtsOneDay( _
        ByVal ForDate As Date, _
        ByVal OutputType As DocumentOutputTypeEnum, _
        ByVal OrderByName As Boolean, _
        ByVal ShowRevised As Boolean, _
        ByVal PrintTabs As String _
    ) As FlowsheetDocEngine
        Return New FlowsheetDocEngine(Nothing, ForDate, ForDate, DocumentBatchTypeEnum.AllPatientsOneDay, OutputType, OrderByName, ShowRevised, PrintTabs)
    End Function


    ''' <summary>
    ''' Width in characters of one generated text line, read from the MDMLineWidth setting on every
    ''' access and converted with CInt; it drives wrapping in Print_Long_Line and the width of the
    ''' dashed and dotted separator lines.
    ''' </summary>
    Private ReadOnly Property MaxCommentLineLength() As Integer
        Get
            Return CInt(NNMConfig.NNMConfigItem("MDMLineWidth"))
        End Get
    End Property


#Region "Public Properties"

    ''' <summary>
    ''' Patient at _workingInfantInx; it can only be read once _infantList is filled and while the
    ''' index is below Count, which Move_Next can push it to.
    ''' </summary>
    Public ReadOnly Property WorkingInfant() As NNMInfant
        Get
            Return _infantList(_workingInfantInx)
        End Get
    End Property

    Public ReadOnly Property WorkingDate() As Date
        Get
            Return _workingDate
        End Get
    End Property

    ''' <summary>
    ''' Start of the working flowsheet day: the working date joined with the FlowSheetStartTime
    ''' setting, so a 07:00 start makes the day begin at 07:00 on that date.
    ''' </summary>
    Public ReadOnly Property WorkingFlowsheetStartDateTime() As Date
        Get
            Return GenericADO.DbDateTimeCombine(_workingDate, FlowsheetStartTime)
        End Get
    End Property

    ''' <summary>
    ''' Last minute of the working flowsheet day, 1439 minutes after the start since a day has 1440.
    ''' With a 07:00 start this is 06:59 on the next date, and this inclusive end is what the
    ''' working weight, calculations and formatting receive.
    ''' </summary>
    Public ReadOnly Property WorkingFlowsheetEndDateTime() As Date
        Get
            Return DateAdd(DateInterval.Minute, 1440 - 1, WorkingFlowsheetStartDateTime)
        End Get
    End Property

    Public ReadOnly Property BatchType() As DocumentBatchTypeEnum
        Get
            Return _batchType
        End Get
    End Property

    Public ReadOnly Property OutputType() As DocumentOutputTypeEnum
        Get
            Return _outputType
        End Get
    End Property

    ''' <summary>
    ''' Organization of the signed-in user; every query in this class filters on it.
    ''' </summary>
    Public ReadOnly Property OrgID() As String
        Get
            Return NNMGlobals.CurrentUser.OrgID
        End Get
    End Property

    Public ReadOnly Property FlowsheetStartTime() As String
        Get
            Return NNMConfig.NNMConfigItem("FlowSheetStartTime")
        End Get
    End Property

    ''' <summary>
    ''' Number of documents in the batch. A multi-day batch from the 3rd to the 5th gives DateDiff
    ''' 2, so Count is 3; for all patients it is the length of the list from GetPatientList.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            Select Case _batchType
                Case Is = DocumentBatchTypeEnum.OnePatientOneDay
                    Return 1

                Case Is = DocumentBatchTypeEnum.OnePatientMultiDays
                    Return DateDiff(DateInterval.Day, _startBatchDate, _endBatchDate) + 1

                Case Is = DocumentBatchTypeEnum.AllPatientsOneDay
                    Return _infantList.Count()
            End Select
            Return 0
        End Get
    End Property

    Public ReadOnly Property ContentPreview() As String
        Get
            Return _contentPreview
        End Get
    End Property

    ''' <summary>
    ''' Zero-based progress in the same units as Count: the patient index, or for multi-day batches
    ''' the days since the start, so working on the 4th in a batch starting on the 3rd gives 1.
    ''' </summary>
    Public ReadOnly Property CurrentBatchPosition() As Integer
        Get
            Select Case _batchType
                Case Is = DocumentBatchTypeEnum.OnePatientOneDay
                    Return _workingInfantInx

                Case Is = DocumentBatchTypeEnum.OnePatientMultiDays
                    Return DateDiff(DateInterval.Day, _startBatchDate, _workingDate)

                Case Is = DocumentBatchTypeEnum.AllPatientsOneDay
                    Return _workingInfantInx
            End Select
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' True once the cursor has passed the last document. A one-day batch is at EOF when the index
    ''' reaches Count; a multi-day batch once _workingDate is after _endBatchDate, e.g. working date
    ''' 6th against end 5th gives -1. An unlisted batch type counts as EOF.
    ''' </summary>
    Public ReadOnly Property EOF() As Boolean
        Get
            Select Case _batchType
                Case Is = DocumentBatchTypeEnum.OnePatientOneDay
                    If _workingInfantInx >= Me.Count() Then
                        Return True
                    Else
                        Return False
                    End If

                Case Is = DocumentBatchTypeEnum.OnePatientMultiDays
                    If DateDiff(DateInterval.Day, _workingDate, _endBatchDate) < 0 Then
                        Return True
                    Else
                        Return False
                    End If

                Case Is = DocumentBatchTypeEnum.AllPatientsOneDay
                    If _workingInfantInx >= Me.Count() Then
                        Return True
                    Else
                        Return False
                    End If
            End Select
            Return True
        End Get
    End Property

    Public ReadOnly Property CancelRequested() As Boolean
        Get
            Return _cancelRequested
        End Get
    End Property

    ''' <summary>
    ''' Only read for HL7Interface output: when True the document text goes to ContentPreview
    ''' instead of being saved, the send privilege check and the pending and day-ended filters are
    ''' skipped, and DenormalizeFSRecord does nothing.
    ''' </summary>
    Public Property HL7Preview As Boolean

    ''' <summary>
    ''' Only DeptID is read here: a non-empty DeptID limits GetPatientList to that department and is
    ''' named in the empty-batch messages.
    ''' </summary>
    Public Property Filters As DocEngineFilters


#End Region



    Private Sub New()
        Me.Filters = New DocEngineFilters()
    End Sub

    ''' <summary>
    ''' Checks that an infant is given exactly when the batch is not AllPatientsOneDay, stores the
    ''' settings, and places the cursor at the first date and, when an infant is given, at index 0
    ''' of a one-element list.
    ''' </summary>
    Private Sub New(ByVal Infant As NNMInfant, ByVal StartDate As Date, ByVal EndDate As Date, ByVal BatchType As DocumentBatchTypeEnum, ByVal OutputType As DocumentOutputTypeEnum, ByVal OrderByName As Boolean, ByVal ShowRevised As Boolean, ByVal PrintTabs As String)
        Me.Filters = New DocEngineFilters()

        ' Both checks throw ArgumentNullException; the first rejects a missing infant for
        ' single-patient batches, the second an infant passed for the all-patients batch, whose
        ' list comes from GetPatientList instead.
        If (BatchType <> DocumentBatchTypeEnum.AllPatientsOneDay) And Infant Is Nothing Then
            Throw New System.ArgumentNullException("Infant can not be nothing if BatchType is not AllPatientsOneDay.")
        End If

        If BatchType = DocumentBatchTypeEnum.AllPatientsOneDay And Infant IsNot Nothing Then
            Throw New System.ArgumentNullException("Infant must be nothing if BatchType is AllPatientsOneDay.")
        End If

        _startBatchDate = StartDate
        _endBatchDate = EndDate
        _batchType = BatchType
        _outputType = OutputType

        _orderMultiPtByName = OrderByName
        _showRevised = ShowRevised
        _printTabs = PrintTabs

        ' Multi-day batches start here; EOF and CurrentBatchPosition measure from this date.
        _workingDate = StartDate


        ' WorkingPatient MUST be set to Infant
        If Infant IsNot Nothing Then
            ReDim _infantList(0)
            _infantList(0) = Infant
            _workingInfantInx = 0
        End If
    End Sub


    ''' <summary>
    ''' Prepares the batch and returns False when it cannot go on, usually with a MustExit error
    ''' set. Steps run in order: the privilege check for real HL7 sends, the patient list for
    ''' all-patients batches, the report load for non-HL7 outputs, then output-specific setup.
    ''' </summary>
    Public Function Initialize_Batch() As Boolean
        ' Clears an earlier Cancel so the engine can run again; a pending _err is left as it is.
        _cancelRequested = False


        ' Previews skip the privilege check, since nothing is written to the outbound tables in
        ' preview.
        If _outputType = DocumentOutputTypeEnum.HL7Interface AndAlso Not Me.HL7Preview Then
            ' Any level below FullAccessLevel stops the batch before any data is read.
            If NNMPrivileges.GetNNMPrivilegeLevel("SendOutboundDocument") < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
                ' Cant send a note anyway, no need to check for permanent note
                Me.SetError("You are not authorized to use the Send Outbound Documents feature." & vbNewLine & vbNewLine & _
                    "Please contact your administrator for assistance.", DocEngineErrType.MustExit)
                Return False
            End If
        End If

        ' The all-patients list is built here rather than in the constructor because it depends on
        ' Filters, a public property that can be set after construction.
        If _batchType = DocumentBatchTypeEnum.AllPatientsOneDay Then
            Me.GetPatientList()

            ' An empty list ends the batch with a message that depends on the output type and on
            ' whether the batch date is today's date on the database server.
            If _infantList.Count() = 0 Then
                If Me._outputType <> DocumentOutputTypeEnum.HL7Interface Then
                    Dim errStr As String

                    ' For a past date the message says nobody was on service in that flowsheet
                    ' day; for today GetPatientList only returns stays that ended after today's
                    ' start time, so the message explains that rule instead.
                    If Me._endBatchDate <> ICLADO.SQLServerDateTime.Date Then
                        errStr = "No patients were on service during the flowsheet day starting on " & GenericADO.DbDateTimeCombine(Me._startBatchDate, Me.FlowsheetStartTime).ToStrISODateTimeFmt

                        If Me.Filters.DeptID <> "" Then
                            Dim DeptName As String = DbStr(ICLADO.ExecScalar("select DeptName from departments where OrgID = " & GenericADO.SQLStr(Me.OrgID) & " and DepartmentID = " & GenericADO.SQLStr(Me.Filters.DeptID)))
                            errStr = errStr & " assigned to the " & NNMConfig.NNMConfigItem("DeptLabel") & " of " & GenericADO.SQLStr(DeptName)
                        End If

                        errStr = errStr & "."
                    Else
                        errStr = "Flowsheets for today can only be created for patients"

                        If Me.Filters.DeptID <> "" Then
                            Dim DeptName As String = DbStr(ICLADO.ExecScalar("select DeptName from departments where OrgID = " & GenericADO.SQLStr(Me.OrgID) & " and DepartmentID = " & GenericADO.SQLStr(Me.Filters.DeptID)))
                            errStr = errStr & " assigned to the " & NNMConfig.NNMConfigItem("DeptLabel") & " of " & GenericADO.SQLStr(DeptName)
                        End If

                        errStr = errStr & " that have been discharged today.  No flowsheets are eligible to be created for today."
                    End If

                    Me.SetError(errStr, DocEngineErrType.MustExit)
                Else
                    ' For HL7 output the list is already limited to patients with unrevised,
                    ' unsent flowsheets for the date, so an empty list means nothing is left to
                    ' send.
                    Dim errStr As String = "No flowsheets eligible to be sent for any patient"

                    If Me.Filters.DeptID <> "" Then
                        Dim DeptName As String = DbStr(ICLADO.ExecScalar("select DeptName from departments where OrgID = " & GenericADO.SQLStr(Me.OrgID) & " and DepartmentID = " & GenericADO.SQLStr(Me.Filters.DeptID)))
                        errStr = errStr & " assigned to the " & NNMConfig.NNMConfigItem("DeptLabel") & " of " & GenericADO.SQLStr(DeptName)
                    End If

                    ' The flowsheet day is named by its start, the batch date joined with
                    ' FlowsheetStartTime.
                    errStr = errStr & " for the flowsheet day starting on " & GenericADO.DbDateTimeCombine(Me._startBatchDate, Me.FlowsheetStartTime).ToStrISODateTimeFmt & "."

                    Me.SetError(errStr, DocEngineErrType.MustExit)
                End If
                Return False
            End If
        End If

        ' HL7 output builds its own text lines and never uses the Crystal report, so the layout
        ' named by FlowsheetFileName is loaded only for the other outputs.
        If _outputType <> DocumentOutputTypeEnum.HL7Interface Then
            _report = New CrystalReport

            If _report.Load(NNMConfig.NNMConfigItem("FlowsheetFileName")) = False Then
                If _report.ErrorMsg IsNot Nothing Then Me.SetError(_report.ErrorMsg, DocEngineErrType.MustExit)
                Return False
            End If
        End If

        Select Case _outputType
            Case Is = DocumentOutputTypeEnum.Export
                Return Me.InitForExport()

            Case Is = DocumentOutputTypeEnum.Print
                ' The dialog is told whether the batch is a single document; a False result,
                ' including a user cancel, also calls Cancel so later Create_Flowsheet calls stop.
                If _report.ShowPrintDialog(_batchType = DocumentBatchTypeEnum.OnePatientOneDay) = False Then
                    If _report.ErrorMsg IsNot Nothing Then Me.SetError(_report.ErrorMsg, DocEngineErrType.MustExit)
                    Me.Cancel()
                    Return False
                End If

            Case Is = DocumentOutputTypeEnum.HL7Interface
                ' InitForHL7 sets its own error text, so nothing is added here.
                If Me.InitForHL7 = False Then
                    Return False
                End If

        End Select
        ' Preview output has no case above; it needs only the loaded report.
        Return True
    End Function

    ''' <summary>
    ''' Checks that the FlowsheetExportFolder setting names an existing folder and keeps it in
    ''' _exportFolder for SetupFlowsheetForExport; a blank or missing folder sets a MustExit error
    ''' and cancels the batch.
    ''' </summary>
    Private Function InitForExport() As Boolean
        Dim ServerNow As Date

        ServerNow = ICLADO.SQLServerDateTime
        _exportFolder = NNMConfig.NNMConfigItem("FlowsheetExportFolder").ToString

        If String.IsNullOrEmpty(_exportFolder) Then
            Me.SetError("The electronic version of this report cannot be saved." & _
                "  The folder name is blank. Please contact your system administrator with this information.", DocEngineErrType.MustExit)
            Me.Cancel()
            Return False
        End If

        ' The existence check runs once per batch; the per-file check happens later in
        ' SetupFlowsheetForExport.
        If Not System.IO.Directory.Exists(_exportFolder) Then
            Me.SetError("The electronic version of this report cannot be saved." & _
                "  The folder name is invalid or cannot be not found.  The folder name is " & _
                _exportFolder & ".  " & _
                "Please contact your system administrator with this information.", DocEngineErrType.MustExit)
            Me.Cancel()
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Sets up an HL7 batch in four steps: read the flowsheet document type and templates, find the
    ''' flowsheet rows eligible for the batch, reload those rows through an updatable adapter, and
    ''' load the admission and daily staff rows. Each empty result returns False.
    ''' </summary>
    Private Function InitForHL7() As Boolean
        Dim dtInterfaceDocTypes As DataTable = Nothing
        ' Only one row for NoteTypeID 'FS' is read; it supplies the document type code and both
        ' templates.
        ICLADO.CreateAndFillDt("SELECT TOP 1 Enabled, DocTypeCode, HeaderEnabled, HeaderTemplate, FooterEnabled, FooterTemplate FROM InterfaceDocTypes Where NoteTypeID = 'FS'", dtInterfaceDocTypes)

        If dtInterfaceDocTypes.Rows.Count = 0 Then
            Me.SetError("Could not find the Interface Document Type for flowsheets.  " & _
            "This should not have happened.  Please Contact Garvefen for support.", DocEngineErrType.MustExit)
            Return False
        End If

        ' A disabled header or footer is stored as an empty template, which InsertFSMDMTemplate
        ' skips.
        With dtInterfaceDocTypes.Rows(0)
            _interfaceDocType = DbStr(.Item("DocTypeCode"))
            If DbBool(.Item("HeaderEnabled")) Then
                _interfaceHeaderTemplate = DbStr(.Item("HeaderTemplate"))
            Else
                _interfaceHeaderTemplate = ""
            End If
            If DbBool(.Item("FooterEnabled")) Then
                _interfaceFooterTemplate = DbStr(.Item("FooterTemplate"))
            Else
                _interfaceFooterTemplate = ""
            End If
        End With

        ' Fill Flowsheets Dataset 
        Dim SqlFlowsheets As New StringBuilder
        SqlFlowsheets.AppendLine()
        ' The LEFT JOIN keeps flowsheets of patients not yet discharged, with a NULL DischargeDate
        ' that the eligibility filter below tests.
        SqlFlowsheets.AppendLine(" SELECT Flowsheets.*, ")
        SqlFlowsheets.AppendLine("        InfantDischarges.DischargeDate ")
        SqlFlowsheets.AppendLine(" FROM   Flowsheets    ")
        SqlFlowsheets.AppendLine("        LEFT JOIN InfantDischarges ")
        SqlFlowsheets.AppendLine("               ON Flowsheets.AdmitID = InfantDischarges.AdmitID  ")
        SqlFlowsheets.AppendLine("              AND Flowsheets.PatientID = InfantDischarges.PatientID  ")
        SqlFlowsheets.AppendLine("              AND Flowsheets.OrgID = InfantDischarges.OrgID  ")
        SqlFlowsheets.AppendLine(" WHERE  Flowsheets.OrgID = " & GenericADO.SQLStr(OrgID))
        SqlFlowsheets.AppendLine("        AND Flowsheets.FlowsheetDate >= " & GenericADO.SQLDate(_startBatchDate))
        SqlFlowsheets.AppendLine("        AND Flowsheets.FlowsheetDate <= " & GenericADO.SQLDate(_endBatchDate))
        ' Only current rows (Revised = 0) are taken; single-patient batches are further limited to
        ' the working infant's active admission.
        SqlFlowsheets.AppendLine("        AND Flowsheets.Revised = 0 ")
        If _batchType = DocumentBatchTypeEnum.OnePatientMultiDays Or _batchType = DocumentBatchTypeEnum.OnePatientOneDay Then
            SqlFlowsheets.AppendLine("        AND Flowsheets.PatientID = " & Me.WorkingInfant.PatientID)
            SqlFlowsheets.AppendLine("        AND Flowsheets.AdmitID = " & Me.WorkingInfant.ActiveAdmission.AdmitID)
        End If
        ' Real sends take only rows still pending whose flowsheet day is over or whose patient is
        ' discharged. The day ends one day after FlowsheetDate plus FlowsheetStartTime: with a
        ' 07:00 start, the flowsheet for day D becomes eligible at 07:00 on D+1 by server time.
        If Not Me.HL7Preview Then
            SqlFlowsheets.AppendLine(" AND Flowsheets.MDMInterfaceState = " & GenericADO.SQLInt(MDMInterfaceStateEnum.misPending))
            SqlFlowsheets.AppendLine(" AND (DATEADD(day,1, Flowsheets.FlowsheetDate + '" & FlowsheetStartTime & "') <= " & GenericADO.SQLDateTime(ICLADO.SQLServerDateTime))
            SqlFlowsheets.AppendLine("      OR InfantDischarges.DischargeDate IS NOT NULL)")
            ' With MDMBatchSendAtDischarge on, all-patients batches also require a discharge here;
            ' single-patient batches check the same setting after the query so they get a specific
            ' message.
            If NNMConfig.NNMConfigItem("MDMBatchSendAtDischarge") And (Me.BatchType = DocumentBatchTypeEnum.AllPatientsOneDay) Then
                ' Dont send flowsheet to batch until patient has been discharged.
                SqlFlowsheets.AppendLine(" AND InfantDischarges.DischargeDate IS NOT NULL")
            End If
        End If

        Me._dtFlowsheets = Nothing
        ' CreateAndFillDt is given a Nothing table here and its filled table is read right after.
        ICLADO.CreateAndFillDt(SqlFlowsheets.ToString(), Me._dtFlowsheets)

        ' A single-day batch with no row is reported as already submitted; the other kinds report
        ' no unsent records for the date or range.
        If Me._dtFlowsheets.Rows.Count = 0 Then

            If _batchType = DocumentBatchTypeEnum.OnePatientOneDay Then
                Me.SetError("This flowsheet was already submitted to the interface.  You can resend this flowsheet from the Documents Log screen.", DocEngineErrType.MustExit)
            Else
                Dim errorMsg As String = "There are no unsent flowsheet records"

                If _batchType = DocumentBatchTypeEnum.OnePatientMultiDays Then
                    errorMsg = CC(errorMsg, "for the date range starting with " & Me._startBatchDate.ToStrISODateFmt() & " and ending on " & Me._endBatchDate.ToStrISODateFmt())
                Else
                    errorMsg = CC(errorMsg, "for " & Me._startBatchDate.ToStrISODateFmt)
                End If
                Me.SetError(errorMsg, DocEngineErrType.MustExit)
            End If

            Return False
        End If

        ' Uses the active admission's DischargeDate, so an undischarged patient is stopped even
        ' though rows were found above.
        If (Me._batchType <> DocumentBatchTypeEnum.AllPatientsOneDay) And NNMConfig.NNMConfigItem("MDMBatchSendAtDischarge") And (Me.WorkingInfant().ActiveAdmission.DischargeDate Is Nothing) Then
            ' Dont send flowsheet to batch until patient has been discharged.
            Me.SetError("This patient must be discharged before you can send flowsheets through the interface.", DocEngineErrType.MustExit)
            Return False
        End If

        ' Setup Conditional search criteria for daily AND admit data
        Dim SqlAdmitDaily As New StringBuilder
        ' Builds an OR list of the found FlowsheetIDs, e.g. IDs 5, 8 and 9 give FlowsheetID = 5 OR
        ' FlowsheetID = 8 OR FlowsheetID = 9; the first ID is written before the loop, which
        ' starts at index 1.
        SqlAdmitDaily.AppendLine("SELECT * FROM Flowsheets")
        SqlAdmitDaily.AppendLine("  WHERE FlowsheetID = " & GenericADO.DbInt(Me._dtFlowsheets.Rows(0)("FlowsheetID")))
        For i As Integer = 1 To Me._dtFlowsheets.Rows.Count - 1
            SqlAdmitDaily.AppendLine("  OR FlowsheetID = " & GenericADO.DbInt(Me._dtFlowsheets.Rows(i)("FlowsheetID")))
        Next

        Me._dtFlowsheets = Nothing
        ' Reloads exactly those rows, without the join, through _daFlowsheets built with update
        ' commands, so SendToHIS can save them later.
        ICLADO.CreateDaAndFillDs(Me._daFlowsheets, SqlAdmitDaily.ToString, GenericADO.DaCommands.dacUpdate, False, Me._dtFlowsheets)

        SqlAdmitDaily.Clear()
        ' Admission-level data per flowsheet row: names and IDs, account and admit date, and the
        ' admit, primary and discharge attendings from MedicalStaff. Every join is LEFT, so a
        ' missing staff record gives NULL columns rather than dropping the flowsheet.
        SqlAdmitDaily.AppendLine(" SELECT          flowsheets.OrgID                     AS OrgID,                        ")
        SqlAdmitDaily.AppendLine("                 Flowsheets.PatientID                 AS PatientID,                    ")
        SqlAdmitDaily.AppendLine("                 Flowsheets.AdmitID                   AS AdmitID,                      ")
        SqlAdmitDaily.AppendLine("                 Infants.FirstName                    AS FirstName,                    ")
        SqlAdmitDaily.AppendLine("                 Infants.MiddleName                   AS MiddleName,                   ")
        SqlAdmitDaily.AppendLine("                 Infants.LastName                     AS LastName,                     ")
        SqlAdmitDaily.AppendLine("                 RTRIM(Infants.LastName + ', ' + Infants.FirstName + ' ' + Infants.MiddleName)    AS FullName, ")
        SqlAdmitDaily.AppendLine("                 Infants.GenderCodeID                 AS Sex,                          ")
        SqlAdmitDaily.AppendLine("                 InfantLiveBirths.BirthDate           AS BirthDate,                    ")
        SqlAdmitDaily.AppendLine("                 Infants.MedicalRecordNumber          AS MedRecID,                     ")
        SqlAdmitDaily.AppendLine("                 Infants.AlternateID                  AS SecondaryID,                  ")
        SqlAdmitDaily.AppendLine("                 InfantAdmits.AccountNumber           AS AccountNum,                   ")
        SqlAdmitDaily.AppendLine("                 InfantAdmits.AdmitDate               AS AdmitDate,                    ")
        SqlAdmitDaily.AppendLine("                 AdmitAttendingDetails.MedicalStaffID AS AdmitAttendingUserID,         ")
        SqlAdmitDaily.AppendLine("                 AdmitAttendingDetails.FirstName      AS AdmitAttendingFirstName,      ")
        SqlAdmitDaily.AppendLine("                 AdmitAttendingDetails.LastName       AS AdmitAttendingLastName,       ")
        SqlAdmitDaily.AppendLine("                 AdmitAttendingDetails.NPI            AS AdmitAttendingNPI,            ")
        SqlAdmitDaily.AppendLine("                 AdmitAttendingDetails.DictationCode  AS AdmitAttendingDictationCode,  ")
        SqlAdmitDaily.AppendLine("                 PrimAttendingDetails.MedicalStaffID  AS PrimAttendingUserID,          ")
        SqlAdmitDaily.AppendLine("                 PrimAttendingDetails.FirstName       AS PrimAttendingFirstName,       ")
        SqlAdmitDaily.AppendLine("                 PrimAttendingDetails.LastName        AS PrimAttendingLastName,        ")
        SqlAdmitDaily.AppendLine("                 PrimAttendingDetails.NPI             AS PrimAttendingNPI,             ")
        SqlAdmitDaily.AppendLine("                 PrimAttendingDetails.DictationCode   AS PrimAttendingDictationCode,   ")
        SqlAdmitDaily.AppendLine("                 DischAttendingDetails.MedicalStaffID AS DischAttendingUserID,         ")
        SqlAdmitDaily.AppendLine("                 DischAttendingDetails.FirstName      AS DischAttendingFirstName,      ")
        SqlAdmitDaily.AppendLine("                 DischAttendingDetails.LastName       AS DischAttendingLastName,       ")
        SqlAdmitDaily.AppendLine("                 DischAttendingDetails.NPI            AS DischAttendingNPI,            ")
        SqlAdmitDaily.AppendLine("                 DischAttendingDetails.DictationCode  AS DischAttendingDictationCode   ")
        SqlAdmitDaily.AppendLine(" FROM   Flowsheets                                                                     ")
        SqlAdmitDaily.AppendLine("        LEFT JOIN Infants                                                              ")
        SqlAdmitDaily.AppendLine("          ON infants.PatientID = Flowsheets.PatientID                                  ")
        SqlAdmitDaily.AppendLine("             AND infants.OrgID = Flowsheets.OrgID                                      ")
        SqlAdmitDaily.AppendLine("        LEFT JOIN InfantAdmits                                                         ")
        SqlAdmitDaily.AppendLine("          ON InfantAdmits.PatientID = Flowsheets.PatientID                             ")
        SqlAdmitDaily.AppendLine("             AND InfantAdmits.AdmitID = Flowsheets.AdmitID                             ")
        SqlAdmitDaily.AppendLine("             AND InfantAdmits.OrgID = Flowsheets.OrgID                                 ")
        SqlAdmitDaily.AppendLine("        LEFT JOIN InfantLiveBirths                                                     ")
        SqlAdmitDaily.AppendLine("          ON InfantLiveBirths.PatientID = Flowsheets.PatientID                         ")
        SqlAdmitDaily.AppendLine("             AND InfantLiveBirths.OrgID = Flowsheets.OrgID                             ")
        SqlAdmitDaily.AppendLine("        LEFT JOIN InfantDischarges                                                     ")
        SqlAdmitDaily.AppendLine("          ON InfantDischarges.patientid = Flowsheets.patientid                         ")
        SqlAdmitDaily.AppendLine("             AND InfantDischarges.AdmitID = Flowsheets.AdmitID                         ")
        SqlAdmitDaily.AppendLine("             AND InfantDischarges.orgid = Flowsheets.orgid                             ")
        SqlAdmitDaily.AppendLine("        LEFT JOIN MedicalStaff AS AdmitAttendingDetails                                ")
        SqlAdmitDaily.AppendLine("          ON AdmitAttendingDetails.MedicalStaffID = InfantAdmits.DoctorIDAdmit         ")
        SqlAdmitDaily.AppendLine("        LEFT JOIN MedicalStaff AS PrimAttendingDetails                                 ")
        SqlAdmitDaily.AppendLine("          ON PrimAttendingDetails.MedicalStaffID = InfantAdmits.DoctorIDPrimary        ")
        SqlAdmitDaily.AppendLine("        LEFT JOIN MedicalStaff AS DischAttendingDetails                                ")
        SqlAdmitDaily.AppendLine("          ON DischAttendingDetails.MedicalStaffID = InfantDischarges.DoctorIDDischarge ")
        ' Same date, revision and patient filters as the eligibility query but without the pending
        ' and day-ended filters; DenormalizeFSRecord later picks the row for the working patient
        ' and admission.
        SqlAdmitDaily.AppendLine("                WHERE Flowsheets.OrgID = " & GenericADO.SQLStr(OrgID))
        SqlAdmitDaily.AppendLine("        AND Flowsheets.FlowsheetDate >= " & GenericADO.SQLDate(_startBatchDate))
        SqlAdmitDaily.AppendLine("        AND Flowsheets.FlowsheetDate <= " & GenericADO.SQLDate(_endBatchDate))
        SqlAdmitDaily.AppendLine("        AND Flowsheets.Revised = 0 ")
        If BatchType = DocumentBatchTypeEnum.OnePatientMultiDays Or BatchType = DocumentBatchTypeEnum.OnePatientOneDay Then
            SqlAdmitDaily.AppendLine(" AND Flowsheets.PatientID = " & WorkingInfant.PatientID)
            SqlAdmitDaily.AppendLine(" AND Flowsheets.AdmitID = " & WorkingInfant.ActiveAdmission.AdmitID)
        End If
        ICLADO.CreateAndFillDt(SqlAdmitDaily.ToString, _dtDenormAdmitData)

        SqlAdmitDaily.Clear()
        ' Per-flowsheet-day data: the daily attending and the last user who updated the flowsheet.
        SqlAdmitDaily.AppendLine(" SELECT Flowsheets.OrgID                    AS orgid, ")
        SqlAdmitDaily.AppendLine("        Flowsheets.PatientID                AS patientid, ")
        SqlAdmitDaily.AppendLine("        Flowsheets.AdmitID                  AS Admitid, ")
        SqlAdmitDaily.AppendLine("        Flowsheets.FlowsheetDate            AS flowsheetdate, ")
        SqlAdmitDaily.AppendLine("        CurrAttendingDetails.MedicalStaffID AS CurrAttendingUserID, ")
        SqlAdmitDaily.AppendLine("        CurrAttendingDetails.FirstName      AS CurrAttendingFirstName, ")
        SqlAdmitDaily.AppendLine("        CurrAttendingDetails.LastName       AS CurrAttendingLastName, ")
        SqlAdmitDaily.AppendLine("        CurrAttendingDetails.NPI            AS CurrAttendingNPI, ")
        SqlAdmitDaily.AppendLine("        CurrAttendingDetails.DictationCode  AS CurrAttendingDictationCode, ")
        SqlAdmitDaily.AppendLine("        LastUserDetails.FirstName           AS LastUserFirstName, ")
        SqlAdmitDaily.AppendLine("        LastUserDetails.LastName            AS LastUserLastName, ")
        SqlAdmitDaily.AppendLine("        LastUserDetails.NPI                 AS LastUserNPI, ")
        SqlAdmitDaily.AppendLine("        LastUserDetails.DictationCode       AS LastUserDictationCode ")
        SqlAdmitDaily.AppendLine(" FROM   Flowsheets ")
        SqlAdmitDaily.AppendLine("        LEFT JOIN AdmissionDataForDate AS AdmitDataForFSDate ")
        SqlAdmitDaily.AppendLine("               ON AdmitDataForFSDate.DataDate = Flowsheets.FlowsheetDate ")
        SqlAdmitDaily.AppendLine("                  AND AdmitDataForFSDate.PatientID = Flowsheets.PatientID ")
        SqlAdmitDaily.AppendLine("                  AND AdmitDataForFSDate.AdmitID = Flowsheets.AdmitID ")
        SqlAdmitDaily.AppendLine("                  AND AdmitDataForFSDate.OrgID = Flowsheets.OrgID ")
        SqlAdmitDaily.AppendLine("        LEFT JOIN InfantAdmits ")
        SqlAdmitDaily.AppendLine("               ON InfantAdmits.orgid = Flowsheets.OrgID ")
        SqlAdmitDaily.AppendLine("                  AND InfantAdmits.PatientID = Flowsheets.PatientID ")
        SqlAdmitDaily.AppendLine("                  AND infantadmits.admitid = Flowsheets.AdmitID ")
        SqlAdmitDaily.AppendLine("        LEFT JOIN AdmissionDataForDate AS AdmitDataForAdmitDate ")
        SqlAdmitDaily.AppendLine("               ON AdmitDataForAdmitDate.DataDate = InfantAdmits.AdmitDate ")
        SqlAdmitDaily.AppendLine("                  AND AdmitDataForAdmitDate.PatientID = Flowsheets.PatientID ")
        SqlAdmitDaily.AppendLine("                  AND AdmitDataForAdmitDate.AdmitID = Flowsheets.AdmitID ")
        SqlAdmitDaily.AppendLine("                  AND AdmitDataForAdmitDate.OrgID = Flowsheets.OrgID ")
        SqlAdmitDaily.AppendLine("        LEFT JOIN MedicalStaff AS CurrAttendingDetails ")
        ' The daily attending is the primary doctor recorded for the flowsheet date, falling back
        ' to the one recorded for the admission date when the flowsheet date has none.
        SqlAdmitDaily.AppendLine("               ON CurrAttendingDetails.MedicalStaffID = ISNULL(AdmitDataForFSDate.DoctorIDPrimary, AdmitDataForAdmitDate.DoctorIDPrimary) ")
        SqlAdmitDaily.AppendLine("        LEFT JOIN MedicalStaff AS LastUserDetails ")
        ' The flowsheet's UpdatedBy gives the LastUser columns used by the LAST option in
        ' ValidateStaffCodes and DenormalizeStaffCodes.
        SqlAdmitDaily.AppendLine("               ON LastUserDetails.MedicalStaffID = Flowsheets.UpdatedBy ")
        SqlAdmitDaily.AppendLine(" WHERE  Flowsheets.OrgID = " & GenericADO.SQLStr(OrgID))
        SqlAdmitDaily.AppendLine("        AND Flowsheets.FlowsheetDate >= " & GenericADO.SQLDate(_startBatchDate))
        SqlAdmitDaily.AppendLine("        AND Flowsheets.FlowsheetDate <= " & GenericADO.SQLDate(_endBatchDate))
        SqlAdmitDaily.AppendLine("        AND Flowsheets.Revised = 0 ")
        If BatchType = DocumentBatchTypeEnum.OnePatientMultiDays Or BatchType = DocumentBatchTypeEnum.OnePatientOneDay Then
            SqlAdmitDaily.AppendLine("    AND Flowsheets.PatientID = " & WorkingInfant.PatientID)
            SqlAdmitDaily.AppendLine("    AND Flowsheets.AdmitID = " & WorkingInfant.ActiveAdmission.AdmitID)
        End If
        ICLADO.CreateAndFillDt(SqlAdmitDaily.ToString, _dtDenormDailyData)

        ' Both tables must have at least one row; this failure is shown through modMsgBox at once
        ' and sets no _err.
        If _dtDenormDailyData.Rows.Count = 0 OrElse _dtDenormAdmitData.Rows.Count = 0 Then
            modMsgBox.MsgBox("Failed to initialize the Outbound Flowsheet records.  This should not have happened.  Please contact Garvefen for support.", MsgBoxStyle.Critical, "Error")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Fills _infantList with one NNMInfant per on-service department stay row for the batch date,
    ''' each with ActiveAdmission set to that row's admission. For HL7 output the stays are also
    ''' joined to that date's unrevised flowsheets, and real sends leave out those already sent.
    ''' </summary>
    Private Sub GetPatientList()
        Dim SelectStr As StringBuilder = New StringBuilder
        Dim dtPatients As DataTable = Nothing
        Dim newInfant As NNMInfant
        Dim row As DataRow
        Dim sqlLastDateTime As Date
        Dim sqlEndDateTime As Date

        ' Both bounds are the batch dates joined with the flowsheet start time; for this one-day
        ' batch they fall on the same date.
        sqlLastDateTime = GenericADO.DbDateTimeCombine(Me._startBatchDate, Me.FlowsheetStartTime)
        sqlEndDateTime = GenericADO.DbDateTimeCombine(Me._endBatchDate, Me.FlowsheetStartTime)

        If Me._outputType <> DocumentOutputTypeEnum.HL7Interface Then
            SelectStr.AppendLine(" SELECT DISTINCT PatientID, ")
            SelectStr.AppendLine("                 AdmitID, ")
            SelectStr.AppendLine(" ListInfantDepartmentStays.DepartmentId, ListInfantDepartmentStays.LastName, ListInfantDepartmentStays.FirstName ")
            SelectStr.AppendLine(" FROM   ListInfantDepartmentStays ")
            SelectStr.AppendLine(" WHERE  OurService <> 0 ")
            SelectStr.AppendLine("        AND OrgID = " & GenericADO.SQLStr(OrgID))
            ' The stay must have started by the end of the flowsheet day; with a 07:00 start on
            ' day D the cut-off is 06:59 on D+1, so a stay starting at 23:00 on D is included.
            SelectStr.AppendLine("        AND DateStarted + TimeStarted <= " & GenericADO.SQLDateTime(sqlLastDateTime.AddMinutes(1439)))
        Else
            SelectStr.AppendLine(" SELECT DISTINCT ListInfantDepartmentStays.PatientID, ")
            SelectStr.AppendLine("                 ListInfantDepartmentStays.AdmitID, ")
            SelectStr.AppendLine(" ListInfantDepartmentStays.DepartmentId, ListInfantDepartmentStays.LastName, ListInfantDepartmentStays.FirstName ")
            SelectStr.AppendLine(" FROM   ListInfantDepartmentStays ")
            SelectStr.AppendLine("        INNER JOIN Flowsheets ")
            SelectStr.AppendLine("               ON Flowsheets.PatientID = ListInfantDepartmentStays.PatientID ")
            SelectStr.AppendLine("                  AND Flowsheets.OrgID = ListInfantDepartmentStays.OrgID ")
            SelectStr.AppendLine("                  AND Flowsheets.AdmitID = ListInfantDepartmentStays.AdmitID ")
            ' Only patients with a flowsheet row for the batch date are listed for HL7.
            SelectStr.AppendLine("                  AND Flowsheets.FlowsheetDate = " & GenericADO.SQLDate(Me._startBatchDate))
            SelectStr.AppendLine(" WHERE  OurService <> 0 ")
            SelectStr.AppendLine("        AND ListInfantDepartmentStays.OrgID = " & GenericADO.SQLStr(OrgID))
            'Scenario:  Patient is on service on 5/29 , Resend on LAST of that day..  L7 is discharged / No Longer in DEpt List.  That last day is shud be include in Loop.
            SelectStr.AppendLine("        AND DateStarted + TimeStarted <= " & GenericADO.SQLDateTime(sqlLastDateTime.AddMinutes(1439)))
            If Not Me.HL7Preview Then
                ' Here the test is only 'not sent', while InitForHL7 takes 'pending' rows, so a
                ' listed patient can still have no row in _dtFlowsheets; Create_Flowsheet handles
                ' that case per patient.
                SelectStr.AppendLine("        AND Flowsheets.MDMInterfaceState <> " & CInt(MDMInterfaceStateEnum.misSent))
            End If
            SelectStr.AppendLine("        AND Flowsheets.Revised = 0 ")
        End If
        ' We will not allow anyone to setup any batch for Service period start today since today batch will be shown after it gets discharged.
        If Me._endBatchDate <> ICLADO.SQLServerDateTime.Date Then
            SelectStr.AppendLine("    AND ( DateEnded IS NULL ")
            SelectStr.AppendLine("          OR ( DateEnded + TimeEnded > " & GenericADO.SQLDateTime(sqlEndDateTime) & "))")
        Else
            SelectStr.AppendLine("    AND DateEnded + TimeEnded > " & GenericADO.SQLDateTime(sqlEndDateTime))
        End If
        ' The department filter applies to both query shapes since it is appended after them.
        If Me.Filters.DeptID <> "" Then
            SelectStr.AppendLine(" AND ListInfantDepartmentStays.DepartmentId = " & GenericADO.SQLStr(Me.Filters.DeptID))
        End If

        ' Department order groups patients by DepartmentId before the name; PatientID is the last
        ' key so rows with equal names keep a fixed order.
        If _orderMultiPtByName Then
            SelectStr.AppendLine(" ORDER  BY ListInfantDepartmentStays.LastName, ListInfantDepartmentStays.FirstName, ListInfantDepartmentStays.PatientID")
        Else
            SelectStr.AppendLine(" ORDER  BY ListInfantDepartmentStays.DepartmentId, ListInfantDepartmentStays.LastName, ListInfantDepartmentStays.FirstName, ListInfantDepartmentStays.PatientID")
        End If

        ICLADO.CreateAndFillDt(SelectStr.ToString, dtPatients)

        ' An empty result gives ReDim an upper bound of -1, an empty array, which Initialize_Batch
        ' treats as no patients.
        ReDim _infantList(dtPatients.Rows.Count - 1)
        For i = 0 To dtPatients.Rows.Count - 1
            row = dtPatients.Rows(i)
            With row
                newInfant = New NNMInfant(Me.OrgID, GenericADO.DbInt(.Item("PatientID")), "flowsheetdocengine.getpatientlist")
                ' The row's AdmitID picks the admission; later queries use
                ' ActiveAdmission.AdmitID, so each patient is processed for the admission found on
                ' service.
                newInfant.ActiveAdmission = newInfant.Admissions.AdmissionById(GenericADO.DbInt(.Item("AdmitID")))
                _infantList(i) = newInfant
            End With
        Next
    End Sub

    ''' <summary>
    ''' Produces the document for the working patient and date and returns True on success. It
    ''' returns False at once when cancelled or when an error is pending, and otherwise after
    ''' setting _err on a failure; a Warning or AskToContinue error must be cleared by the caller
    ''' before the next Create_Flowsheet or Move_Next will run.
    ''' </summary>
    Public Function Create_Flowsheet() As Boolean
        Dim admitID As Integer
        Dim minFlowsheetID As Integer
        Dim maxFlowsheetID As Integer
        Dim fsRevision As Integer
        Dim ww As WorkingWeight
        Dim fn As FNCalcs
        Dim show_works As Boolean

        If _cancelRequested Or GetError() IsNot Nothing Then Return False

        ' Reading the admission here means a working infant without an ActiveAdmission fails
        ' before any output.
        admitID = Me.WorkingInfant.ActiveAdmission.AdmitID


        Select Case _batchType
            Case Is = DocumentBatchTypeEnum.OnePatientMultiDays, DocumentBatchTypeEnum.OnePatientOneDay
                ' In single-patient HL7 batches the working date needs a preloaded row. Without
                ' one the day produces no document and False is returned either way; the
                ' AskToContinue error is raised only when Get_Latest_Flowsheet_IDs returns False.
                If _outputType = DocumentOutputTypeEnum.HL7Interface AndAlso _dtFlowsheets.Select("FlowsheetDate = " & GenericADO.SQLDate(Me.WorkingDate)).Count = 0 Then
                    If Get_Latest_Flowsheet_IDs(Me.OrgID, Me.WorkingInfant.PatientID, Me.WorkingInfant.ActiveAdmission.AdmitID, Me.WorkingDate, maxFlowsheetID, fsRevision, minFlowsheetID) = False Then
                        Me.SetError("There is no outbound flowsheet record for the date of " & Me.WorkingDate.ToString("MM/dd/yyyy") & "." & vbNewLine & vbNewLine & _
                        "This could be because a flowsheet entry was not created for this date or that the Documents Interface was not enabled on this date." & vbNewLine & _
                        "Do you wish to continue?", DocEngineErrType.AskToContinue)
                    End If
                    Return False
                End If
            Case Is = DocumentBatchTypeEnum.AllPatientsOneDay
                If _outputType = DocumentOutputTypeEnum.HL7Interface Then
                    Dim DV As DataView
                    DV = New DataView(_dtFlowsheets)
                    ' All-patients batches hold one date, so the preloaded rows are matched on
                    ' AdmitID only.
                    DV.RowFilter = "AdmitID = " & Me.WorkingInfant.ActiveAdmission.AdmitID
                    If DV.Count = 0 Then
                        If Get_Latest_Flowsheet_IDs(Me.OrgID, Me.WorkingInfant.PatientID, Me.WorkingInfant.ActiveAdmission.AdmitID, Me.WorkingDate, minFlowsheetID, fsRevision, maxFlowsheetID) = False Then
                            Me.SetError("There is no Outbound Flowsheet record for the date of " & Me.WorkingDate.ToString("MM/dd/yyyy") & vbNewLine & _
                            "for the patient " & WorkingInfant.FullName & " (MRN: " & GenericADO.SQLStr(Me.WorkingInfant.MedicalRecordNumber) & ")" & vbNewLine & vbNewLine & _
                            "This could be because a flowsheet entry was not created for this date, or that the Documents Interface was not enabled on this date." & vbNewLine & _
                            "Do you wish to continue?", DocEngineErrType.AskToContinue)
                        End If
                        Return False
                    End If
                End If
            Case Else
                ' Any other batch type throws rather than producing a document.
                Throw New System.InvalidOperationException("Invalid Batch Type.  BatchType Must be Set to a Valid DocumentBatchTypeEnum value")

        End Select


        If _outputType <> DocumentOutputTypeEnum.HL7Interface Then
            _report.SetAuditingParams(CrystalReportAuditTypeEnum.SingleInfant, Me.WorkingInfant, "Flowsheet")
        End If

        ' The working weight is looked up for the day ending at WorkingFlowsheetEndDateTime;
        ' without one no document is produced.
        ww = New WorkingWeight(WorkingWeight.WorkWeightType.Flowsheet, Me.WorkingInfant, Me.WorkingFlowsheetEndDateTime)
        If Not ww.fo.WeightFound Then
            Dim extraMsg As String
            ' The extra text names the output that cannot be produced, with preview and send told
            ' apart for HL7.
            Select Case Me.OutputType
                Case Is = DocumentOutputTypeEnum.Export
                    extraMsg = "Cannot generate export file for the flowsheet."
                Case Is = DocumentOutputTypeEnum.HL7Interface
                    If Me.HL7Preview Then
                        extraMsg = "Cannot create an Interface View."
                    Else
                        extraMsg = "Cannot send the flowsheet through the HL7 Interface."
                    End If
                Case Is = DocumentOutputTypeEnum.Preview
                    extraMsg = "Cannot create print preview of the flowsheet."
                Case Is = DocumentOutputTypeEnum.Print
                    extraMsg = "Cannot print the flowsheet."
                Case Else
                    extraMsg = "Cannot continue with operation."
            End Select

            ' Severity lets all-patients and multi-day batches go on to the next document after
            ' ClearError (Warning), while a single document must stop (MustExit).
            Select Case _batchType
                Case Is = DocumentBatchTypeEnum.AllPatientsOneDay
                    Me.SetError("Working Weight not found for the patient " & Me.WorkingInfant.FullName & _
                        " for the timeframe between " & ww.StartDateTime.Value.ToStrISODateTimeFmt & " and " & ww.EndDateTime.ToStrISODateTimeFmt & "." & _
                        "  " & extraMsg, DocEngineErrType.Warning)


                Case Is = DocumentBatchTypeEnum.OnePatientMultiDays
                    Me.SetError("Working Weight not found for the patient for the timeframe between " & ww.StartDateTime.Value.ToStrISODateTimeFmt & " and " & ww.EndDateTime.ToStrISODateTimeFmt & "." & _
                        "  " & extraMsg, DocEngineErrType.Warning)

                Case Is = DocumentBatchTypeEnum.OnePatientOneDay
                    Me.SetError("Working Weight not found for the patient for the timeframe between " & ww.StartDateTime.Value.ToStrISODateTimeFmt & " and " & ww.EndDateTime.ToStrISODateTimeFmt & "." & _
                        "  " & extraMsg, DocEngineErrType.MustExit)

            End Select

            Return False
        End If

        ' FNCalcs receives the working weight found above and the same day window that
        ' FormatFlowsheet gets.
        fn = New FNCalcs(Me.WorkingInfant, Me.WorkingFlowsheetStartDateTime, Me.WorkingFlowsheetEndDateTime, True, ww.fo.Value)

        ' _report is passed as it is, which for HL7 output is Nothing.
        Dim fmfs As New FormatFlowsheet(Me.WorkingInfant, Me.WorkingFlowsheetStartDateTime, Me.WorkingFlowsheetEndDateTime, _showRevised, _printTabs, fn, _report)

        ' Runs for every output type, HL7 included, before the output-specific step below.
        fmfs.Format_Flowsheet()

        If _outputType <> DocumentOutputTypeEnum.HL7Interface Then
            ' Each tab's print caption goes to the matching subreport formula; the HL7 text uses
            ' the same captions in GenNursingCaresSubreport, GenIntakesSubreport and
            ' GenIVsSubreport.
            _report.SetOptionalFormulaFieldForSubreport("IVs", "IVTabName", GenericADO.SQLStr(FlowsheetTabDefinitions.TabDefinitions("NrsIVEntries").FieldStr("TabPrintCaption")))
            _report.SetOptionalFormulaFieldForSubreport("NursingCares", "NursingCareTabPrintName", GenericADO.SQLStr(FlowsheetTabDefinitions.TabDefinitions("NrsNursingCares").FieldStr("TabPrintCaption")))
            _report.SetOptionalFormulaFieldForSubreport("Intakes", "IntakesPrintTab", GenericADO.SQLStr(FlowsheetTabDefinitions.TabDefinitions("NrsIntakes").FieldStr("TabPrintCaption")))
        End If

        ' Multi-day batches pass False to Export and Print; single-day and all-patients batches
        ' pass True.
        show_works = _batchType <> DocumentBatchTypeEnum.OnePatientMultiDays

        Select Case Me.OutputType
            Case Is = DocumentOutputTypeEnum.Export
                ' The file name is checked before exporting, so an existing file stops this
                ' document with a MustExit error.
                If Me.SetupFlowsheetForExport = False Then
                    Return False
                End If

                If _report.Export(show_works) = False Then
                    Me.SetError(_report.ErrorMsg, DocEngineErrType.MustExit)
                    Return False
                End If

            Case Is = DocumentOutputTypeEnum.HL7Interface
                Dim DV As DataView = New DataView(_dtFlowsheets)
                ' Finds this document's row in the reloaded _dtFlowsheets by organization, date,
                ' patient and admission; that row is then filled and saved by SendToHIS.
                DV.RowFilter = "OrgID = " & GenericADO.SQLStr(OrgID) & " AND FlowsheetDate = " & GenericADO.SQLDate(Me.WorkingDate) & " AND PatientID = " & Me.WorkingInfant.PatientID & " AND AdmitID = " & Me.WorkingInfant.ActiveAdmission.AdmitID
                If DV.Count = 0 Then
                    Me.SetError("Could not find the Flowsheet Data for the flowsheet record.  This should not have happened.  Please contact Garvefen for support.", DocEngineErrType.MustExit)
                    Return False
                End If

                Dim drFlowsheet As DataRow = DV.Item(0).Row
                ' DenormalizeFSRecord writes staff and demographic columns into the row first, so
                ' SendToHIS saves it with them.
                If Me.DenormalizeFSRecord(drFlowsheet) = False Then Return False
                If Me.SendToHIS(drFlowsheet) = False Then Return False

            Case Is = DocumentOutputTypeEnum.Preview
                ' Preview has no failure path here; the FlowsheetExportEnabled setting is passed
                ' on to the preview.
                _report.ShowPrintPreview(Me.WorkingInfant, True, NNMConfig.NNMConfigItem("FlowsheetExportEnabled"))

            Case Is = DocumentOutputTypeEnum.Print
                If _report.Print(show_works) = False Then
                    Me.SetError(_report.ErrorMsg, DocEngineErrType.MustExit)
                    Return False
                End If

        End Select

        Return True
    End Function

    ''' <summary>
    ''' Builds the export path from the export folder, a backslash, the name made from
    ''' FlowsheetExportFileNameFormat (file-name safe) and the FlowsheetExportFileFormat extension,
    ''' then points the report's export at that disk file. An existing file stops the export with a
    ''' MustExit error, so no file is overwritten.
    ''' </summary>
    Private Function SetupFlowsheetForExport() As Boolean
        Dim fileType As String
        Dim fileName As String

        fileType = NNMConfig.NNMConfigItem("FlowsheetExportFileFormat")
        fileName = _exportFolder & "\"
        ' The name depends on the working date, patient and admission, so each document in a batch
        ' gets its own file.
        fileName = fileName & GenTextFromFormatFlowsheet(NNMConfig.NNMConfigItem("FlowsheetExportFileNameFormat"), Me.WorkingDate, Me.WorkingInfant.PatientID, Me.WorkingInfant.ActiveAdmission.AdmitID, True)
        fileName = fileName & "." & fileType

        Dim f As New System.IO.FileInfo(fileName)
        If f.Exists Then
            Me.SetError("The electronic version of this report cannot be saved." & _
                "  The file name that would be used, " & fileName & ", already exists. " & _
                "Please contact your system administrator with this information.  ", DocEngineErrType.MustExit)
            Return False
        End If

        ' A new ExportOptions is set for every document, replacing the previous document's file
        ' name.
        _report.ExportOptions = New CrystalDecisions.Shared.ExportOptions
        _report.ExportOptions.ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile

        Dim dfDo As New CrystalDecisions.Shared.DiskFileDestinationOptions
        dfDo.DiskFileName = fileName

        _report.ExportOptions.ExportDestinationOptions = dfDo
        ' The format is picked from the extension in lower case, so 'PDF' and 'pdf' both give
        ' PortableDocFormat; only these four extensions are mapped.
        Select Case fileType.ToLower
            Case Is = "pdf" : _report.ExportOptions.ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
            Case Is = "doc" : _report.ExportOptions.ExportFormatType = CrystalDecisions.Shared.ExportFormatType.WordForWindows
            Case Is = "rtf" : _report.ExportOptions.ExportFormatType = CrystalDecisions.Shared.ExportFormatType.RichText
            Case Is = "txt" : _report.ExportOptions.ExportFormatType = CrystalDecisions.Shared.ExportFormatType.Text
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Copies admission and daily columns into the flowsheet row by column caption, then fills the
    ''' signer and preparer fields. Each copied column name must also exist in _dtFlowsheets.
    ''' Missing admission or daily rows, or missing required staff codes, set a MustExit error and
    ''' return False.
    ''' </summary>
    Private Function DenormalizeFSRecord(ByVal drFlowsheet As DataRow) As Boolean

        'Don't need to denomalize data for preview, so skip to save execution time
        If Me.HL7Preview Then
            Return True
        End If

        Dim DVAdmit As DataView = New DataView(_dtDenormAdmitData)
        ' Matches on organization, patient and admission only, because admission data is the same
        ' for every day of that admission.
        DVAdmit.RowFilter = "OrgID = " & GenericADO.SQLStr(OrgID) & " AND PatientID = " & Me.WorkingInfant.PatientID & " AND AdmitID = " & Me.WorkingInfant.ActiveAdmission.AdmitID

        If DVAdmit.Count = 0 Then
            Me.SetError("Could not find the Admission Data for the flowsheet record.  This should not have happened.  Please contact Garvefen for support.", DocEngineErrType.MustExit)
            Return False
        End If

        Dim DVDaily As DataView = New DataView(_dtDenormDailyData)
        ' Daily data adds the flowsheet date, since the daily attending can differ from day to
        ' day.
        DVDaily.RowFilter = "OrgID = " & GenericADO.SQLStr(OrgID) & " AND FlowsheetDate = " & GenericADO.SQLDate(Me.WorkingDate) & " AND PatientID = " & Me.WorkingInfant.PatientID & " AND AdmitID = " & Me.WorkingInfant.ActiveAdmission.AdmitID
        If DVDaily.Count = 0 Then
            Me.SetError("Could not find the Daily Data for the flowsheet record.  This should not have happened.  Please contact Garvefen for support.", DocEngineErrType.MustExit)
            Return False
        End If

        ' Validation runs before any column is copied, so a failure leaves the row unchanged.
        If Not Me.ValidateStaffCodes(DVAdmit.Item(0), DVDaily.Item(0)) Then
            Return False
        End If

        Dim drAdmit As DataRow = DVAdmit.Item(0).Row
        Dim drDaily As DataRow = DVDaily.Item(0).Row

        Dim humanName As String
        Dim lcHuman As String

        ' Key and bookkeeping columns are skipped so the flowsheet's own IDs, revision, update
        ' stamp and interface state are kept; every other column, such as FirstName or
        ' PrimAttendingNPI, overwrites the same-named column of drFlowsheet.
        For Each dc As DataColumn In _dtDenormAdmitData.Columns
            humanName = dc.Caption
            lcHuman = LCase(humanName)
            Select Case lcHuman
                Case Is = "flowsheetid" ' Do nothing 
                Case Is = "orgid" ' Do nothing 
                Case Is = "flowsheetdate" ' Do nothing
                Case Is = "patientid" ' Do nothing 
                Case Is = "admitid" ' Do nothing 
                Case Is = "admitdate" ' Do nothing             
                Case Is = "interfaceid" ' Do nothing Interface Id is selected from Flowsheet Table. It is not needed from Admit Data.
                Case Is = "revision" ' Do nothing
                Case Is = "revised" ' Do nothing
                Case Is = "updatedby" ' Do nothing
                Case Is = "updatedon" ' Do nothing
                Case Is = "mdminterfacestate" ' Do nothing  ' Handled  on HL7 Module services when they sets the Interface State to Incomplete.
                Case Else
                    drFlowsheet(humanName) = drAdmit(humanName)
            End Select
        Next

        ' The daily table is copied after the admission table, so a column present in both would
        ' end with the daily value.
        For Each dc As DataColumn In _dtDenormDailyData.Columns
            humanName = dc.Caption
            lcHuman = LCase(humanName)
            Select Case lcHuman
                Case Is = "flowsheetid" ' Do nothing 
                Case Is = "orgid" ' Do nothing 
                Case Is = "flowsheetdate" ' Do nothing
                Case Is = "patientid" ' Do nothing 
                Case Is = "admitid" ' Do nothing 
                Case Is = "interfaceid" ' Do nothing Interface Id is selected from Flowsheet Table. It is not needed from Admit Data.
                Case Is = "revision" ' Do nothing
                Case Is = "revised" ' Do nothing
                Case Is = "updatedby" ' Do nothing
                Case Is = "updatedon" ' Do nothing
                Case Is = "mdminterfacestate" ' Do nothing  ' Handled  on HL7 Module services when they sets the Interface State to Incomplete.
                Case Else
                    drFlowsheet(humanName) = drDaily(humanName)
            End Select
        Next

        ' Runs after the copies so the signer and preparer columns are set from the configured
        ' roles.
        Me.DenormalizeStaffCodes(drFlowsheet, drAdmit, drDaily)

        Return True
    End Function

    ''' <summary>
    ''' Resolves the signer (MDMFSSignerAs) and preparer (MDMFSPreparerAs) from the admission or
    ''' daily row and checks the dictation code and NPI that each site setting requires. Values are
    ''' compared in upper case; NOONE fills N/A so no requirement can fail, and an unlisted value
    ''' leaves every field blank.
    ''' </summary>
    Private Function ValidateStaffCodes(ByVal drvAdmit As DataRowView, ByVal drvDaily As DataRowView) As Boolean
        Dim currentDesc As String = ""
        Dim currentName As String = ""
        Dim currentDict As String = ""
        Dim currentNPI As String = ""
        Dim currentMissingData As Boolean = False
        Dim currentMissingStr As String = ""

        Dim prepDesc As String = ""
        Dim prepName As String = ""
        Dim prepDict As String = ""
        Dim prepNPI As String = ""
        Dim prepMissingData As Boolean = False
        Dim prepMissingStr As String = ""

        ' DAILY and LAST read the daily row; PRIM, ADMIT and DISCH read the admission row.
        Select Case UCase(NNMConfig.NNMConfigItem("MDMFSSignerAs"))
            Case Is = "DAILY"
                currentDesc = "Daily Attending"
                currentName = CC(DbStr(drvDaily.Item("CurrAttendingFirstName")), DbStr(drvDaily.Item("CurrAttendingLastName")))
                currentDict = DbStr(drvDaily.Item("CurrAttendingDictationCode"))
                currentNPI = DbStr(drvDaily.Item("CurrAttendingNPI"))
            Case Is = "LAST"
                currentDesc = "Last User on Flowsheet"
                currentName = CC(DbStr(drvDaily.Item("LastUserFirstName")), DbStr(drvDaily.Item("LastUserLastName")))
                currentDict = DbStr(drvDaily.Item("LastUserDictationCode"))
                currentNPI = DbStr(drvDaily.Item("LastUserNPI"))
            Case Is = "PRIM"
                currentDesc = "Primary Attending"
                currentName = CC(DbStr(drvAdmit.Item("PrimAttendingFirstName")), DbStr(drvAdmit.Item("PrimAttendingLastName")))
                currentDict = DbStr(drvAdmit.Item("PrimAttendingDictationCode"))
                currentNPI = DbStr(drvAdmit.Item("PrimAttendingNPI"))
            Case Is = "ADMIT"
                currentDesc = "Admit Attending"
                currentName = CC(DbStr(drvAdmit.Item("AdmitAttendingFirstName")), DbStr(drvAdmit.Item("AdmitAttendingLastName")))
                currentDict = DbStr(drvAdmit.Item("AdmitAttendingDictationCode"))
                currentNPI = DbStr(drvAdmit.Item("AdmitAttendingNPI"))
            Case Is = "DISCH"
                currentDesc = "Discharge Attending"
                currentName = CC(DbStr(drvAdmit.Item("DischAttendingFirstName")), DbStr(drvAdmit.Item("DischAttendingLastName")))
                currentDict = DbStr(drvAdmit.Item("DischAttendingDictationCode"))
                currentNPI = DbStr(drvAdmit.Item("DischAttendingNPI"))
            Case Is = "NOONE"
                currentDict = "N/A"
                currentNPI = "N/A"
        End Select

        ' The preparer uses the same role names and sources as the signer, chosen independently.
        Select Case UCase(NNMConfig.NNMConfigItem("MDMFSPreparerAs"))
            Case Is = "DAILY"
                prepDesc = "Daily Attending"
                prepName = CC(DbStr(drvDaily.Item("CurrAttendingFirstName")), DbStr(drvDaily.Item("CurrAttendingLastName")))
                prepDict = DbStr(drvDaily.Item("CurrAttendingDictationCode"))
                prepNPI = DbStr(drvDaily.Item("CurrAttendingNPI"))
            Case Is = "LAST"
                prepDesc = "Last User on Flowsheet"
                prepName = CC(DbStr(drvDaily.Item("LastUserFirstName")), DbStr(drvDaily.Item("LastUserLastName")))
                prepDict = DbStr(drvDaily.Item("LastUserDictationCode"))
                prepNPI = DbStr(drvDaily.Item("LastUserNPI"))
            Case Is = "PRIM"
                prepDesc = "Primary Attending"
                prepName = CC(DbStr(drvAdmit.Item("PrimAttendingFirstName")), DbStr(drvAdmit.Item("PrimAttendingLastName")))
                prepDict = DbStr(drvAdmit.Item("PrimAttendingDictationCode"))
                prepNPI = DbStr(drvAdmit.Item("PrimAttendingNPI"))
            Case Is = "ADMIT"
                prepDesc = "Admit Attending"
                prepName = CC(DbStr(drvAdmit.Item("AdmitAttendingFirstName")), DbStr(drvAdmit.Item("AdmitAttendingLastName")))
                prepDict = DbStr(drvAdmit.Item("AdmitAttendingDictationCode"))
                prepNPI = DbStr(drvAdmit.Item("AdmitAttendingNPI"))
            Case Is = "DISCH"
                prepDesc = "Discharge Attending"
                prepName = CC(DbStr(drvAdmit.Item("DischAttendingFirstName")), DbStr(drvAdmit.Item("DischAttendingLastName")))
                prepDict = DbStr(drvAdmit.Item("DischAttendingDictationCode"))
                prepNPI = DbStr(drvAdmit.Item("DischAttendingNPI"))
            Case Is = "NOONE"
                prepDict = "N/A"
                prepNPI = "N/A"
        End Select


        ' Each flag adds its label, so a signer missing both values gets 'Dictation Code' followed
        ' by 'NPI Number' in currentMissingStr.
        If NNMConfig.NNMConfigItem("MDMRequireSignerDict") And currentDict = "" Then
            currentMissingData = True
            currentMissingStr = "Dictation Code"
        End If

        If NNMConfig.NNMConfigItem("MDMRequireSignerNPI") And currentNPI = "" Then
            currentMissingData = True
            currentMissingStr = CCM(currentMissingStr, "NPI Number", " and ")
        End If

        If NNMConfig.NNMConfigItem("MDMRequirePreparerDict") And prepDict = "" Then
            prepMissingData = True
            prepMissingStr = "Dictation Code"
        End If

        If NNMConfig.NNMConfigItem("MDMRequirePreparerNPI") And prepNPI = "" Then
            prepMissingData = True
            prepMissingStr = CCM(prepMissingStr, "NPI Number", " and ")
        End If

        If currentMissingData OrElse prepMissingData Then
            Dim errStr As String = ""
            If currentMissingData Then
                errStr = currentName & " (" & currentDesc & ") is missing a value for their " & currentMissingStr & vbNewLine & vbNewLine
            End If
            ' When the same person fills both roles and both are missing data, the preparer line
            ' is left out; e.g. PRIM for both with a blank NPI gives one line, not two.
            If prepMissingData And (prepName <> currentName Or Not currentMissingData) Then
                errStr = CCM(errStr, prepName & " (" & prepDesc & ") is missing a value for their " & prepMissingStr & vbNewLine & vbNewLine, "Also, ")
            End If


            ' A single MustExit error covers both roles, so the send stops until the staff record
            ' is completed.
            Me.SetError(errStr & vbNewLine & "Your site's configuration disallows the sending of any Flowsheet until the missing value(s) are correctly filled. " & vbNewLine & vbNewLine & _
                          "You can enter the missing information through the Medical Staff Setup Screen from the Main Window", DocEngineErrType.MustExit)
            Return False
        End If
        Return True


    End Function

    ''' <summary>
    ''' Writes the chosen signer into the Signer and SignedByUserID columns and the preparer into
    ''' the Preparer and createdbyuserid columns, using the same role names as ValidateStaffCodes.
    ''' LAST takes the user ID from the flowsheet's own UpdatedBy; NOONE clears the columns; an
    ''' unlisted value leaves them as copied.
    ''' </summary>
    Private Sub DenormalizeStaffCodes(ByVal drFlowsheet As DataRow, ByVal drAdmit As DataRow, ByVal drDaily As DataRow)
        Select Case UCase(NNMConfig.NNMConfigItem("MDMFSSignerAs"))
            Case Is = "DAILY"
                drFlowsheet.Item("SignedByUserID") = DbStr(drDaily.Item("CurrAttendingUserID"))
                drFlowsheet.Item("SignerNPI") = DbStr(drDaily.Item("CurrAttendingNPI"))
                drFlowsheet.Item("SignerDictationCode") = DbStr(drDaily.Item("CurrAttendingDictationCode"))
                drFlowsheet.Item("SignerFirstName") = DbStr(drDaily.Item("CurrAttendingFirstName"))
                drFlowsheet.Item("SignerLastName") = DbStr(drDaily.Item("CurrAttendingLastName"))
            Case Is = "LAST"
                drFlowsheet.Item("SignedByUserID") = DbStr(drFlowsheet.Item("UpdatedBy"))
                drFlowsheet.Item("SignerNPI") = DbStr(drDaily.Item("LastUserNPI"))
                drFlowsheet.Item("SignerDictationCode") = DbStr(drDaily.Item("LastUserDictationCode"))
                drFlowsheet.Item("SignerFirstName") = DbStr(drDaily.Item("LastUserFirstName"))
                drFlowsheet.Item("SignerLastName") = DbStr(drDaily.Item("LastUserLastName"))
            Case Is = "PRIM"
                drFlowsheet.Item("SignedByUserID") = DbStr(drAdmit.Item("PrimAttendingUserID"))
                drFlowsheet.Item("SignerNPI") = DbStr(drAdmit.Item("PrimAttendingNPI"))
                drFlowsheet.Item("SignerDictationCode") = DbStr(drAdmit.Item("PrimAttendingDictationCode"))
                drFlowsheet.Item("SignerFirstName") = DbStr(drAdmit.Item("PrimAttendingFirstName"))
                drFlowsheet.Item("SignerLastName") = DbStr(drAdmit.Item("PrimAttendingLastName"))
            Case Is = "ADMIT"
                drFlowsheet.Item("SignedByUserID") = DbStr(drAdmit.Item("AdmitAttendingUserID"))
                drFlowsheet.Item("SignerNPI") = DbStr(drAdmit.Item("AdmitAttendingNPI"))
                drFlowsheet.Item("SignerDictationCode") = DbStr(drAdmit.Item("AdmitAttendingDictationCode"))
                drFlowsheet.Item("SignerFirstName") = DbStr(drAdmit.Item("AdmitAttendingFirstName"))
                drFlowsheet.Item("SignerLastName") = DbStr(drAdmit.Item("AdmitAttendingLastName"))
            Case Is = "DISCH"
                drFlowsheet.Item("SignedByUserID") = DbStr(drAdmit.Item("DischAttendingUserID"))
                drFlowsheet.Item("SignerNPI") = DbStr(drAdmit.Item("DischAttendingNPI"))
                drFlowsheet.Item("SignerDictationCode") = DbStr(drAdmit.Item("DischAttendingDictationCode"))
                drFlowsheet.Item("SignerFirstName") = DbStr(drAdmit.Item("DischAttendingFirstName"))
                drFlowsheet.Item("SignerLastName") = DbStr(drAdmit.Item("DischAttendingLastName"))
            Case Is = "NOONE"
                drFlowsheet.Item("SignedByUserID") = Nothing
                drFlowsheet.Item("SignerNPI") = Nothing
                drFlowsheet.Item("SignerDictationCode") = Nothing
                drFlowsheet.Item("SignerFirstName") = Nothing
                drFlowsheet.Item("SignerLastName") = Nothing
        End Select

        Select Case UCase(NNMConfig.NNMConfigItem("MDMFSPreparerAs"))
            Case Is = "DAILY"
                drFlowsheet.Item("createdbyuserid") = DbStr(drDaily.Item("CurrAttendingUserID"))
                drFlowsheet.Item("PreparerNPI") = DbStr(drDaily.Item("CurrAttendingNPI"))
                drFlowsheet.Item("PreparerDictationCode") = DbStr(drDaily.Item("CurrAttendingDictationCode"))
                drFlowsheet.Item("PreparerFirstName") = DbStr(drDaily.Item("CurrAttendingFirstName"))
                drFlowsheet.Item("PreparerLastName") = DbStr(drDaily.Item("CurrAttendingLastName"))
            Case Is = "LAST"
                drFlowsheet.Item("createdbyuserid") = DbStr(drFlowsheet.Item("UpdatedBy"))
                drFlowsheet.Item("PreparerNPI") = DbStr(drDaily.Item("LastUserNPI"))
                drFlowsheet.Item("PreparerDictationCode") = DbStr(drDaily.Item("LastUserDictationCode"))
                drFlowsheet.Item("PreparerFirstName") = DbStr(drDaily.Item("LastUserFirstName"))
                drFlowsheet.Item("PreparerLastName") = DbStr(drDaily.Item("LastUserLastName"))
            Case Is = "PRIM"
                drFlowsheet.Item("createdbyuserid") = DbStr(drAdmit.Item("PrimAttendingUserID"))
                drFlowsheet.Item("PreparerNPI") = DbStr(drAdmit.Item("PrimAttendingNPI"))
                drFlowsheet.Item("PreparerDictationCode") = DbStr(drAdmit.Item("PrimAttendingDictationCode"))
                drFlowsheet.Item("PreparerFirstName") = DbStr(drAdmit.Item("PrimAttendingFirstName"))
                drFlowsheet.Item("PreparerLastName") = DbStr(drAdmit.Item("PrimAttendingLastName"))
            Case Is = "ADMIT"
                drFlowsheet.Item("createdbyuserid") = DbStr(drAdmit.Item("AdmitAttendingUserID"))
                drFlowsheet.Item("PreparerNPI") = DbStr(drAdmit.Item("AdmitAttendingNPI"))
                drFlowsheet.Item("PreparerDictationCode") = DbStr(drAdmit.Item("AdmitAttendingDictationCode"))
                drFlowsheet.Item("PreparerFirstName") = DbStr(drAdmit.Item("AdmitAttendingFirstName"))
                drFlowsheet.Item("PreparerLastName") = DbStr(drAdmit.Item("AdmitAttendingLastName"))
            Case Is = "DISCH"
                drFlowsheet.Item("createdbyuserid") = DbStr(drAdmit.Item("DischAttendingUserID"))
                drFlowsheet.Item("PreparerNPI") = DbStr(drAdmit.Item("DischAttendingNPI"))
                drFlowsheet.Item("PreparerDictationCode") = DbStr(drAdmit.Item("DischAttendingDictationCode"))
                drFlowsheet.Item("PreparerFirstName") = DbStr(drAdmit.Item("DischAttendingFirstName"))
                drFlowsheet.Item("PreparerLastName") = DbStr(drAdmit.Item("DischAttendingLastName"))
            Case Is = "NOONE"
                drFlowsheet.Item("createdbyuserid") = Nothing
                drFlowsheet.Item("PreparerNPI") = Nothing
                drFlowsheet.Item("PreparerDictationCode") = Nothing
                drFlowsheet.Item("PreparerFirstName") = Nothing
                drFlowsheet.Item("PreparerLastName") = Nothing
        End Select

    End Sub

    ''' <summary>
    ''' Renders the working flowsheet as numbered text lines: header template, plain-text report,
    ''' footer template. In preview the lines only become ContentPreview; otherwise an outbound
    ''' document row is added and, in one transaction, the flowsheet row (now marked sent), the
    ''' document and its lines are saved.
    ''' </summary>
    Private Function SendToHIS(ByVal drFlowsheet As DataRow) As Boolean
        Dim daInterfaceOutboundDocumentLines As DbDataAdapter = Nothing
        Dim dtInterfaceOutboundDocumentLines As DataTable = Nothing
        Dim daInterfaceOutboundDocuments As DbDataAdapter = Nothing
        Dim dtInterfaceOutboundDocuments As DataTable = Nothing
        Dim drInterfaceOutboundDocuments As DataRow
        Dim workingDeptID As String = ""

        ' The table is loaded with a filter on line ID 0 so new lines can be added to it and
        ' inserted by the adapter.
        ICLADO.CreateDaAndFillDs(daInterfaceOutboundDocumentLines, "SELECT * FROM InterfaceOutboundDocumentLines WHERE OutboundDocumentLineID = 0", _
                                 GenericADO.DaCommands.dacInsert, False, dtInterfaceOutboundDocumentLines)

        InsertFSMDMTemplate(_interfaceHeaderTemplate, dtInterfaceOutboundDocumentLines, drFlowsheet)

        ' GenASCIIReport ends every part with CR, so splitting leaves an empty last element, which
        ' becomes a blank line because this overload of Print_Long_Line does not suppress blanks.
        Dim report() As String = GenASCIIReport.Split(vbCr)
        For Each lineText As String In report
            Print_Long_Line(lineText, dtInterfaceOutboundDocumentLines, drFlowsheet)
        Next

        InsertFSMDMTemplate(_interfaceFooterTemplate, dtInterfaceOutboundDocumentLines, drFlowsheet)

        If Me.HL7Preview Then
            _contentPreview = ""

            ' Lines are joined in table order, the same order as their SortOrder values.
            For i As Integer = 0 To dtInterfaceOutboundDocumentLines.Rows.Count - 1
                _contentPreview &= DbStr(dtInterfaceOutboundDocumentLines.Rows(i).Item("LineText")) & vbCrLf
            Next
        Else

            ' Loaded with a filter on ID 0 in the same way, to hold the single new document row.
            ICLADO.CreateDaAndFillDs(daInterfaceOutboundDocuments, "SELECT * FROM InterfaceOutboundDocuments WHERE InterfaceOutboundDocumentID = 0", _
                                     GenericADO.DaCommands.dacInsert, False, dtInterfaceOutboundDocuments)

            drInterfaceOutboundDocuments = dtInterfaceOutboundDocuments.NewRow
            dtInterfaceOutboundDocuments.Rows.Add(drInterfaceOutboundDocuments)
            drInterfaceOutboundDocuments!PatientID = Me.WorkingInfant.PatientID
            ' The document is keyed by the flowsheet's InterfaceID and Revision, the same values
            ' GenLine puts on every line.
            drInterfaceOutboundDocuments!DocumentID = drFlowsheet!InterfaceID
            drInterfaceOutboundDocuments!Revision = drFlowsheet!Revision
            drInterfaceOutboundDocuments!DocumentType = _interfaceDocType
            drInterfaceOutboundDocuments!DocumentTypeInternal = "FS"
            ' Revision 0 is the first send and uses MDMOrgDocCode; any later revision uses
            ' MDMCorrDocCode.
            If DbInt(drFlowsheet!Revision) = 0 Then
                drInterfaceOutboundDocuments.Item("DocumentCompletionStatus") = NNMConfig.NNMConfigItem("MDMOrgDocCode")
            Else
                drInterfaceOutboundDocuments.Item("DocumentCompletionStatus") = NNMConfig.NNMConfigItem("MDMCorrDocCode")
            End If
            drInterfaceOutboundDocuments!LastTransmittedByUserName = NNMGlobals.CurrentUser.MedicalStaffID
            drInterfaceOutboundDocuments.Item("LastTransmittedByUserNameDateTime") = ICLADO.SQLServerDateTime
            drInterfaceOutboundDocuments.Item("TranscriptionistID") = NNMConfig.NNMConfigItem("MDMTranscriptionistID")
            ' Setup unknown fields and Save the Data Set for Flowsheet Record and Document Record.

            If Get_DeptID(Me.WorkingInfant.PatientID, Me.WorkingInfant.ActiveAdmission.AdmitID, Me.WorkingDate, Me.WorkingFlowsheetStartDateTime, Me.WorkingFlowsheetEndDateTime, workingDeptID) = False Then
                Me.SetError("Failed to finalize the Flowsheet for the interface.", DocEngineErrType.MustExit)
                Return False
            End If
            ' DepartmentID comes from Get_DeptID; a failure there sets a MustExit error and
            ' returns before anything is saved.
            drInterfaceOutboundDocuments.Item("DepartmentID") = workingDeptID

            ' Service and dictation times are both the start of the flowsheet day; transcription
            ' time is the server's current time.
            drInterfaceOutboundDocuments!ServiceDateTime = Me.WorkingFlowsheetStartDateTime
            drInterfaceOutboundDocuments!TranscriptionDateTime = ICLADO.SQLServerDateTime
            drInterfaceOutboundDocuments!DictationDateTime = Me.WorkingFlowsheetStartDateTime
            drInterfaceOutboundDocuments!InterfaceStatus = OutboundStatusEnum.osReadyToSubmit
            ' Once saved, this state keeps the row out of later InitForHL7 and GetPatientList
            ' queries for real sends.
            drFlowsheet.Item("MDMInterfaceState") = MDMInterfaceStateEnum.misSent

            ' All three adapters share one transaction, so the flowsheet state, document and lines
            ' are saved together or not at all; the flowsheet rows are saved first.
            Dim trx As IDbTransaction = ICLADO.CnBeginTransaction
            Try
                ICLADO.SetDataAdapterTransaction(_daFlowsheets, trx)
                ICLADO.SetDataAdapterTransaction(daInterfaceOutboundDocuments, trx)
                ICLADO.SetDataAdapterTransaction(daInterfaceOutboundDocumentLines, trx)
                _daFlowsheets.Update(_dtFlowsheets)
                daInterfaceOutboundDocuments.Update(dtInterfaceOutboundDocuments)
                daInterfaceOutboundDocumentLines.Update(dtInterfaceOutboundDocumentLines)
                trx.Commit()
            Catch ex As DBConcurrencyException
                trx.Rollback()
                Dim errMsg As String = "Another user made changes to a flowsheet that you attempted to send through the interface.  Please verify {0} and try sending through the interface again." & vbNewLine & vbNewLine & _
                    "Please contact Garvefen support if this problem continues to happen."

                ' The wording names one flowsheet for a single-document batch and all flowsheets
                ' otherwise.
                errMsg = String.Format(errMsg, IIf(_batchType = DocumentBatchTypeEnum.OnePatientOneDay, "the flowsheet is complete", "all flowsheets are complete"))
                Me.SetError(errMsg, DocEngineErrType.MustExit)
                Return False
            Catch ex As Exception
                trx.Rollback()
                Throw
            Finally
                ' Adapters are detached from the transaction in every case, since _daFlowsheets is
                ' a field reused for later documents in the batch.
                ICLADO.SetDataAdapterTransaction(_daFlowsheets, Nothing)
                ICLADO.SetDataAdapterTransaction(daInterfaceOutboundDocuments, Nothing)
                ICLADO.SetDataAdapterTransaction(daInterfaceOutboundDocumentLines, Nothing)
                trx.Dispose()
            End Try
        End If

        Return True
    End Function

    ''' <summary>
    ''' Expands a header or footer template for the working patient and date and writes its
    ''' CR-separated lines; an empty template writes nothing, but blank lines inside a template are
    ''' kept because suppressIfBlank is False.
    ''' </summary>
    Private Sub InsertFSMDMTemplate(ByVal template As String, ByVal dtDocLines As DataTable, ByVal drFlowsheet As DataRow)
        If Trim(template) <> "" Then

            Dim report() As String = GenTextFromFormatFlowsheet(template, Me.WorkingDate, Me.WorkingInfant.PatientID, Me.WorkingInfant.ActiveAdmission.AdmitID, False).Split(vbCr)
            For Each lineText As String In report
                Print_Long_Line(lineText, False, dtDocLines, drFlowsheet)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Drops a blank line only when suppressIfBlank is True; otherwise splits on CR and hands each
    ''' part to the wrapping overload.
    ''' </summary>
    Private Sub Print_Long_Line(ByVal lineText As String, ByVal suppressIfBlank As Boolean, ByVal dtDocLines As DataTable, ByVal drFlowsheet As DataRow)
        Dim LineParts() As String

        If lineText.Trim() <> "" OrElse (lineText.Trim() = "" AndAlso suppressIfBlank = False) Then
            ' Must split on CR because Rtb inside subreport cause an Array of elements.
            LineParts = lineText.Split(vbCr)
            For Each linePart As String In LineParts
                Print_Long_Line(linePart, dtDocLines, drFlowsheet)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Wraps one line, breaking at the last blank within each window and indenting continuation
    ''' lines by the line's own leading blanks (OffSet). Example, width 80, a 100-character line
    ''' starting with 4 blanks: if the last blank before position 81 is at 75, characters 1 to 75
    ''' are written, the rest shifts right by 4, positions 75 to 79 become blanks, LineLen becomes
    ''' 104, and the second line is four blanks followed by the original characters 76 to 100.
    ''' </summary>
    Private Sub Print_Long_Line(ByVal MyLine As String, ByVal dtDocLines As DataTable, ByVal drFlowsheet As DataRow)
        ' This code will break the line into several document lines if it is over the rpt printing line width size.
        ' The MaxCommentLineLength property contains the number of chars that can be printed on a single line.

        Dim chars() As String
        Dim i As Integer
        Dim j As Integer
        Dim p As Integer
        Dim OffSet As Integer
        Dim q As Integer
        Dim LineLen As Integer
        Dim outline As String

        ReDim chars(40000)
        ' A line that already fits is written unchanged, leading blanks included.
        If Len(MyLine) <= MaxCommentLineLength Then  ' Line will fit within a soft CR line or less.
            outline = MyLine
            GenLine(outline, dtDocLines, drFlowsheet)
            Exit Sub
        End If

        i = 1
        j = 0
        ' OffSet is the count of leading blanks; a long line made only of blanks is written as a
        ' single blank.
        OffSet = Len(MyLine) - Len(LTrim(MyLine))
        LineLen = Len(MyLine)
        If LineLen = OffSet Then
            outline = " "
            GenLine(outline, dtDocLines, drFlowsheet)
            Exit Sub
        End If

        ' Characters are stored one per slot from index 1 to match Mid.
        For k = 1 To Len(MyLine)
            chars(k) = Mid(MyLine, k, 1)
        Next
        Do While j < LineLen  ' loop thru all chars

            i = j + 1  ' start new print line with 1st char after last Print END at period , comma
            ' Each window runs from i to i + MaxCommentLineLength; a CR inside it ends the window
            ' there and becomes a blank, and LF characters in the window are removed.
            j = i + MaxCommentLineLength

            For p = i To j ' Look for anything that might indicate where to print a line End
                If chars(p) = Chr(13) Then  ' Imb CR char insert by inserting here counts as "soft CR"
                    chars(p) = " "
                    j = p
                    Exit For
                End If
                If chars(p) = Chr(10) Then ' Soft CR inserted as a Non-Print char for line break 
                    chars(p) = ""
                End If
            Next p
            ' When the window passes the end, the rest of the line is written as the last piece.
            If j > LineLen Then
                j = LineLen
                outline = ""
                For p = i To j
                    outline = outline & chars(p)
                Next p
                GenLine(outline, dtDocLines, drFlowsheet)
                Exit Do
            End If
            q = j
            ' Backs up from the window end to the last blank; if none is found beyond the indent,
            ' the break falls at the window end instead, cutting through a word.
            Do
                If (chars(j) = " ") Or (j < i) Then Exit Do  ' found 1st blank in line to break at 
                j = j - 1 '  Back up 1 char
            Loop

            If j < i + OffSet Then j = q ' i.e. no blank found backing up past offset - break at max printable length

            outline = ""
            For p = i To j
                outline = outline & chars(p)
            Next p
            GenLine(outline, dtDocLines, drFlowsheet)

            ' shift the rest of the line right by OffSet and indent it with blanks
            For p = LineLen To j Step -1
                chars(p + OffSet) = chars(p)
            Next p

            ' Position j, where the break blank was, and the next OffSet positions become blanks,
            ' forming the indent of the next piece.
            For p = j To j + OffSet
                chars(p) = " "
            Next p
            ' The line grew by OffSet characters, so the loop bound grows with it.
            LineLen = LineLen + OffSet
        Loop
    End Sub

    ''' <summary>
    ''' Appends one document line tied to the flowsheet's InterfaceID and Revision; SortOrder is the
    ''' row count before the add, so lines are numbered 0, 1, 2 in the order written.
    ''' </summary>
    Private Sub GenLine(ByVal Line As String, ByVal dtDocLines As DataTable, ByVal drFlowsheet As DataRow)
        Dim drNewDocLine As DataRow

        drNewDocLine = dtDocLines.NewRow
        drNewDocLine("DocumentID") = drFlowsheet("InterfaceID")
        drNewDocLine("Revision") = drFlowsheet("Revision")
        drNewDocLine("SortOrder") = dtDocLines.Rows.Count
        drNewDocLine("LineText") = Line
        dtDocLines.Rows.Add(drNewDocLine)
    End Sub

    ''' <summary>
    ''' Finds the department for the outbound document. First it looks for a stay overlapping the
    ''' flowsheet day window: started by FSEndDateTime and ended after FSStartDateTime or still
    ''' open. Failing that it compares dates only against FsDate and takes the earliest stay by
    ''' start.
    ''' </summary>
    Private Function Get_DeptID(ByVal PatientID As Long, ByVal AdmitID As Long,
                                ByVal FsDate As Date, ByVal FSStartDateTime As Date, ByVal FSEndDateTime As Date,
                                ByRef OUTDeptID As String) As Boolean
        Dim FindDeptStayFor_EndTime As New StringBuilder

        FindDeptStayFor_EndTime.AppendLine(" SELECT TOP 1 DepartmentID ")
        FindDeptStayFor_EndTime.AppendLine(" FROM   InfantDepartmentStays ")
        FindDeptStayFor_EndTime.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.OrgID))
        FindDeptStayFor_EndTime.AppendLine("        AND PatientID = " & GenericADO.SQLInt(PatientID))
        FindDeptStayFor_EndTime.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(AdmitID))
        FindDeptStayFor_EndTime.AppendLine("        AND DateStarted + TimeStarted <= " & GenericADO.SQLDateTime(FSEndDateTime))
        FindDeptStayFor_EndTime.AppendLine("        AND ( DateEnded + TimeEnded > " & GenericADO.SQLDateTime(FSStartDateTime))
        FindDeptStayFor_EndTime.AppendLine("               OR DateEnded IS NULL )  ")

        Dim DtStays As DataTable = Nothing
        ICLADO.CreateAndFillDt(FindDeptStayFor_EndTime.ToString, DtStays)

        If DtStays.Rows.Count > 0 Then ' Admitted on FS End when Date End is blank, 
            OUTDeptID = GenericADO.DbStr(DtStays.Rows(0).Item("DepartmentID"))
            Return True
        Else
            FindDeptStayFor_EndTime.Clear()
            FindDeptStayFor_EndTime.AppendLine(" SELECT TOP 1 DepartmentID ")
            FindDeptStayFor_EndTime.AppendLine(" FROM   InfantDepartmentStays ")
            FindDeptStayFor_EndTime.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.OrgID))
            FindDeptStayFor_EndTime.AppendLine("        AND PatientID = " & GenericADO.SQLInt(PatientID))
            FindDeptStayFor_EndTime.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(AdmitID))
            FindDeptStayFor_EndTime.AppendLine("        AND DateStarted <= " & GenericADO.SQLDate(FsDate))
            FindDeptStayFor_EndTime.AppendLine("        AND ( DateEnded  >= " & GenericADO.SQLDate(FsDate))
            FindDeptStayFor_EndTime.AppendLine("               OR DateEnded IS NULL )  ")
            ' Ordering by start makes the date-only fallback pick the first stay of that date.
            FindDeptStayFor_EndTime.AppendLine(" Order BY DateStarted + TimeStarted ASC  ")

            DtStays = Nothing
            ICLADO.CreateAndFillDt(FindDeptStayFor_EndTime.ToString, DtStays)

            If DtStays.Rows.Count > 0 Then ' Admitted on FS End when Date End is blank, 
                OUTDeptID = GenericADO.DbStr(DtStays.Rows(0).Item("DepartmentID"))
                Return True
            Else
                ' When neither query matches, a MustExit error names the date, patient and
                ' admission.
                Me.SetError("Error processing finalizing the outbound document.  Could not find the department ID for flowsheet date " & Format(FsDate, "yyyy-MM-dd") & " for patientid " & PatientID & ", admitid " & AdmitID, DocEngineErrType.MustExit)
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Only sets the flag; Create_Flowsheet and Move_Next check it on their next call.
    ''' </summary>
    Public Sub Cancel()
        _cancelRequested = True
    End Sub

    ''' <summary>
    ''' Advances the cursor and returns True even when the step moves it past the last document, so
    ''' EOF must be tested before the next Create_Flowsheet. Returns False without moving when
    ''' cancelled, when an error is pending or when already at EOF. Example: a one-patient-one-day
    ''' batch starts at index 0; one Move_Next returns True and sets it to 1, making EOF True.
    ''' </summary>
    Public Function Move_Next() As Boolean
        If _cancelRequested Or GetError() IsNot Nothing Then Return False
        If Me.EOF() Then Return False

        Select Case _batchType
            Case Is = DocumentBatchTypeEnum.OnePatientOneDay, DocumentBatchTypeEnum.AllPatientsOneDay
                _workingInfantInx += 1
            Case Is = DocumentBatchTypeEnum.OnePatientMultiDays
                _workingDate = _workingDate.AddDays(1)
        End Select
        Return True
    End Function

#Region "Error Handlers"

    ''' <summary>
    ''' Returns the pending error or Nothing; it stays until ClearError or a later SetError replaces
    ''' it.
    ''' </summary>
    Public Function GetError() As DocEngineErr
        Return _err
    End Function

    ''' <summary>
    ''' Only the most recent error is kept; each call replaces the previous one.
    ''' </summary>
    Public Sub SetError(ByVal Text As String, ByVal ErrType As DocEngineErrType)
        _err = New DocEngineErr(Text, ErrType)
    End Sub

    Public Sub ClearError()
        _err = Nothing
    End Sub

    Public Function HasError() As Boolean
        Return _err IsNot Nothing
    End Function

#End Region

#Region " Generate ASCII Report "

    ''' <summary>
    ''' Delegates to modFormatParameters.FormatTextParametersForFlowsheet with the flowsheet date,
    ''' patient and admission; FileNameSafe True is used for export file names and False for
    ''' interface templates.
    ''' </summary>
    Friend Shared Function GenTextFromFormatFlowsheet(ByVal FormatText As String, ByVal FsDate As Date, ByVal PatientID As Integer, ByVal AdmitID As Integer, ByVal FileNameSafe As Boolean) As String
        Return modFormatParameters.FormatTextParametersForFlowsheet(FormatText, FsDate, PatientID, AdmitID, FileNameSafe)
    End Function

    ''' <summary>
    ''' Builds the plain-text body of an HL7 flowsheet from five sections in a fixed order: tab
    ''' entries, nursing cares, intakes, IVs and fluid totals. Each section reads rows keyed to the
    ''' current user's MedicalStaffID from its FlowsheetReportRecords table as they stand when
    ''' SendToHIS runs, and appends CR-terminated lines.
    ''' </summary>
    Private Function GenASCIIReport() As String
        Dim ReportText As String = ""

        GenTabSubreport(ReportText)
        GenNursingCaresSubreport(ReportText)
        GenIntakesSubreport(ReportText)
        GenIVsSubreport(ReportText)
        GenFluidTotalsSubreport(ReportText)

        Return ReportText
    End Function

    ''' <summary>
    ''' Writes the tab entry section. Rows come ordered by EntryType, EntityDateTime and Revision;
    ''' each new EntryType gets an upper-case heading and a dashed rule, each new EntityDateTime
    ''' inside a type gets a dotted line, and every row prints date, author, revision, data and
    ''' comments.
    ''' </summary>
    Private Sub GenTabSubreport(ByRef reportText As String)
        '  Note:  Records already figured Last Graph, latest Rev, etc.

        Dim dtRecords As DataTable = Nothing
        Dim prefix As String = Space(0)      ' section prefix
        Dim i As String = Space(0)           ' data Indent Level i
        Dim j As String = Space(5)           ' data Indent Level j
        Dim cmtIndent As String = Space(5)   ' comment indent

        Dim SectionLongHeader As String

        ' Rows for other users are excluded by GeneratedByUserID.
        ICLADO.CreateAndFillDt("SELECT * FROM FlowsheetReportRecords" & _
                               " WHERE GeneratedByUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & _
                               " ORDER BY EntryType, EntityDateTime, Revision", dtRecords)

        Dim curEntryType As String = ""
        ' Nothing for a Date is its minimum value, so the first EntityDateTime of each type never
        ' matches and no dotted line is drawn before it.
        Dim curEntityDateTime As Date = Nothing
        Dim baseText As String = ""

        For Each dr As DataRow In dtRecords.Rows

            ' data Level i
            With dr
                Dim EntityDateTime As Date = DbDateTime(.Item("EntityDateTime"))
                Dim EntryType As String = DbStr(.Item("EntryType"))
                Dim IsRevised As String = IfStr(DbBool(.Item("Revised")), "  REVISED  ", "")
                Dim CmtStr As String = IfStr(DbStr(.Item("CommentText")) <> "", "COMMENTS: " & DbStr(.Item("CommentText")), "")

                If EntryType <> curEntryType Then

                    If curEntryType <> "" Then

                        AddToReportStr(reportText, DottedLine(MaxCommentLineLength, i.Length), False)
                        If baseText <> "" Then
                            ' Only these markup pieces are converted: &nbsp; to a blank, bold tags
                            ' removed and <br> to CR, which AddToReportStr then splits into lines.
                            baseText = baseText.Replace("&nbsp;", " ")
                            baseText = baseText.Replace("<b>", "")
                            baseText = baseText.Replace("</b>", "")
                            baseText = baseText.Replace("<br>", vbCr) '  Others left alone
                            AddToReportStr(reportText, baseText, True)
                        End If
                    End If

                    SectionLongHeader = EntryType
                    AddToReportStr(reportText, vbCr & vbCr & vbCr & prefix & UCase(SectionLongHeader), False)
                    AddToReportStr(reportText, StrDup(MaxCommentLineLength, "-"), False)

                    curEntryType = EntryType
                    curEntityDateTime = Nothing
                    ' The DataText2 of a type's first row is held in baseText and printed after
                    ' that type's last row, once the next type starts or the rows run out.
                    baseText = DbStr(.Item("DataText2"))
                End If

                If EntityDateTime <> curEntityDateTime Then
                    If curEntityDateTime <> Nothing Then
                        AddToReportStr(reportText, i & DottedLine(MaxCommentLineLength, i.Length), False)
                    End If
                    curEntityDateTime = EntityDateTime
                End If

                Dim tmp As String = i & DbDateTimeCombineStr(.Item("DataDate"), .Item("DataTime")) & " by " & DbStr(.Item("EntryByUserName")) & _
                    "  Rev#: " & DbInt(.Item("Revision")) & IsRevised
                ' Blank results are suppressed, so a row with no comment adds no COMMENTS line
                ' because the indent alone trims to blank.
                AddToReportStr(reportText, tmp, True)
                tmp = j & DbStr(.Item("DataText"))
                AddToReportStr(reportText, tmp, True)
                tmp = cmtIndent & CmtStr
                AddToReportStr(reportText, tmp, True)

            End With
        Next
        ' Closes the last type the same way a type change does, so its dotted line and baseText
        ' are still written.
        If dtRecords.Rows.Count > 0 Then
            AddToReportStr(reportText, i & DottedLine(MaxCommentLineLength, i.Length), False)
            If baseText <> "" Then
                baseText = baseText.Replace("&nbsp;", " ")
                baseText = baseText.Replace("<b>", "")
                baseText = baseText.Replace("</b>", "")
                baseText = baseText.Replace("<br>", vbCr) '  Others left alone
                AddToReportStr(reportText, baseText, True)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the nursing cares section with three grouping levels from the sort order:
    ''' EntityDateTime, then Revision, then WndEntityID. A new time draws a dotted line and resets
    ''' the lower levels; a new revision prints the care's header, data and comment; each row with a
    ''' Wnd author prints its own lines under an indented dashed rule.
    ''' </summary>
    Private Sub GenNursingCaresSubreport(ByRef reportText As String)

        Dim dtRecords As DataTable = Nothing

        Const i As String = "     "   ' data Indent Level i

        Const j As String = "        " ' data Indent Level j

        Dim SectionLongHeader As String

        dtRecords = Nothing
        ICLADO.CreateAndFillDt("SELECT * FROM FlowsheetReportRecordsNursingCares" & _
                               " WHERE GeneratedByUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & _
                               " ORDER BY  EntityDateTime, Revision, WndEntityID, WndRevision", dtRecords)

        ' The heading is written only when rows exist, so an empty section adds nothing.
        If dtRecords.Rows.Count > 0 Then
            SectionLongHeader = FlowsheetTabDefinitions.TabDefinitions("NrsNursingCares").FieldStr("TabPrintCaption")
            AddToReportStr(reportText, vbCr & vbCr & vbCr & i & UCase(SectionLongHeader), False)
            AddToReportStr(reportText, StrDup(MaxCommentLineLength, "-"), False)
        End If

        Dim curEntityDateTime As Date = Nothing
        ' -1 stands for no current revision or Wnd entity, so the first row of each time always
        ' starts new groups.
        Dim curRevision As Integer = -1
        Dim curWndEntityID As Long = -1

        For Each dr As DataRow In dtRecords.Rows
            With dr
                Dim EntityDateTime As Date = DbDateTime(.Item("EntityDateTime"))
                Dim IsRevised As String = IfStr(DbBool(.Item("Revised")), "  REVISED  ", "")
                Dim IsWndRevised As String = IfStr(DbBool(.Item("WndRevised")), "  REVISED  ", "")
                Dim CmtStr As String = IfStr(DbStr(.Item("CommentText")) <> "", "COMMENTS: " & DbStr(.Item("CommentText")), "")
                Dim WndCmtStr As String = IfStr(DbStr(.Item("WndCommentText")) <> "", "COMMENTS: " & DbStr(.Item("WndCommentText")), "")

                Dim Revision As Integer = DbInt(.Item("Revision"))
                Dim WndEntityID As Long = DbDbl(.Item("WndEntityID"))

                If EntityDateTime <> curEntityDateTime Then
                    If curEntityDateTime <> Nothing Then
                        AddToReportStr(reportText, DottedLine(MaxCommentLineLength, i.Length), False)
                    End If
                    curEntityDateTime = EntityDateTime
                    curRevision = -1
                    curWndEntityID = -1
                End If

                If Revision <> curRevision Then
                    If curRevision <> -1 Then
                        AddToReportStr(reportText, " ", False)
                    End If
                    Dim tmp As String = DbDateTimeCombineStr(.Item("DataDate"), .Item("DataTime")) & " by " & DbStr(.Item("EntryByUserName")) & _
                        "  Rev#: " & DbInt(.Item("Revision")) & IsRevised
                    AddToReportStr(reportText, tmp, True)

                    ' Data Text 
                    tmp = i & DbStr(.Item("DataText"))
                    AddToReportStr(reportText, tmp, True)
                    tmp = i & CmtStr
                    AddToReportStr(reportText, tmp, True)
                    curRevision = Revision
                    curWndEntityID = -1
                End If

                If WndEntityID <> curWndEntityID Then   ' Note if IVs, entity could be IvEntry pointer
                    If DbStr(.Item("WndEntryByUserName")) <> "" Then
                        ' With Join's default blank separator each '-  ' piece takes four
                        ' characters, hence the division by 4: width 80 and an 8-blank indent give
                        ' 18 pieces, 71 characters, ending at column 79.
                        Dim tmp As String = j & Join(Enumerable.Repeat(Of String)("-  ", (MaxCommentLineLength - j.Length) / 4).ToArray)
                        AddToReportStr(reportText, tmp, False)
                    End If
                    curWndEntityID = WndEntityID
                End If

                ' Rows without a Wnd author print only their care lines above.
                If DbStr(.Item("WndEntryByUserName")) <> "" Then
                    Dim tmp As String = j & "By: " & DbStr(.Item("WndEntryByUserName")) & "  Revision: " & _
                        DbInt(.Item("WndRevision")) & IsWndRevised
                    AddToReportStr(reportText, tmp, True)
                    tmp = j & DbStr(.Item("WndDataText"))
                    AddToReportStr(reportText, tmp, True)
                    tmp = j & WndCmtStr
                    AddToReportStr(reportText, tmp, True)
                End If
            End With
        Next

        If dtRecords.Rows.Count > 0 Then
            AddToReportStr(reportText, DottedLine(MaxCommentLineLength, i.Length), False)
        End If
    End Sub

    ''' <summary>
    ''' Writes the intakes section grouped by EntityDateTime, each group headed by its date and time
    ''' and the word Feedings. A new EntityID draws an indented dashed rule, and every row prints
    ''' author, revision, data and comments.
    ''' </summary>
    Private Sub GenIntakesSubreport(ByRef reportText As String)

        Dim dtRecords As DataTable = Nothing
        Const i As String = "     "   ' data Indent Level i
        Const j As String = "        " ' data Indent Level j

        Dim SectionLongHeader As String

        dtRecords = Nothing
        ICLADO.CreateAndFillDt("SELECT * FROM FlowsheetReportRecordsIntakes" & _
                               " WHERE GeneratedByUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & _
                               " ORDER BY EntityDateTime, EntityID, Revision", dtRecords)
        Dim curEntityDateTime As Date = Nothing
        Dim curRevision As Integer = -1
        Dim curEntityID As Long = -1
        ' A group's TextLine2, taken from its first row, is printed when the group closes, at the
        ' next time or after the last row.
        Dim curSectionTextLine2 As String = ""

        If dtRecords.Rows.Count > 0 Then
            SectionLongHeader = FlowsheetTabDefinitions.TabDefinitions("NrsIntakes").FieldStr("TabPrintCaption")
            AddToReportStr(reportText, vbCr & vbCr & vbCr & i & UCase(SectionLongHeader), False)
            AddToReportStr(reportText, StrDup(MaxCommentLineLength, "-"), False)
        End If

        For Each dr As DataRow In dtRecords.Rows
            With dr
                Dim EntityDateTime As Date = DbDateTime(.Item("EntityDateTime"))
                Dim IsRevised As String = IfStr(DbBool(.Item("Revised")), "  REVISED  ", "")
                Dim CmtStr As String = IfStr(DbStr(.Item("CommentText")) <> "", "COMMENTS: " & DbStr(.Item("CommentText")), "")
                Dim EntityID As Long = DbDbl(.Item("EntityID"))

                ' start of new ent 
                If EntityDateTime <> curEntityDateTime Then
                    If curEntityDateTime <> Nothing Then
                        If curSectionTextLine2 <> "" Then
                            AddToReportStr(reportText, curSectionTextLine2, True)
                        End If
                        AddToReportStr(reportText, i & DottedLine(MaxCommentLineLength, i.Length), False)
                        AddToReportStr(reportText, " ", False)
                    End If
                    ' Every new time, the first included, starts with this heading line.
                    AddToReportStr(reportText, DbDateTimeCombineStr(.Item("DataDate"), .Item("DataTime")) & " Feedings", False)
                    curEntityDateTime = EntityDateTime
                    curRevision = -1
                    curEntityID = -1
                    curSectionTextLine2 = DbStr(.Item("TextLine2"))
                End If

                If EntityID <> curEntityID Then
                    Dim tmp As String = j & Join(Enumerable.Repeat(Of String)("-  ", (MaxCommentLineLength - j.Length) / 4).ToArray)
                    AddToReportStr(reportText, tmp, False)
                    curEntityID = EntityID
                End If

                Dim MiscText = DbDateTimeCombineStr(.Item("DataDate"), .Item("DataTime")) & " by " & DbStr(.Item("EntryByUserName")) & _
                    "  Rev#: " & DbInt(.Item("Revision")) & IsRevised
                MiscText = i & MiscText
                AddToReportStr(reportText, MiscText, True)

                MiscText = j & DbStr(.Item("DataText"))
                AddToReportStr(reportText, MiscText, True)

                MiscText = j & CmtStr
                AddToReportStr(reportText, MiscText, True)
            End With
        Next

        If dtRecords.Rows.Count > 0 Then
            If curSectionTextLine2 <> "" Then
                AddToReportStr(reportText, curSectionTextLine2, True)
            End If
            AddToReportStr(reportText, i & DottedLine(MaxCommentLineLength, i.Length), False)
        End If
    End Sub

    ''' <summary>
    ''' Writes the IVs section grouped by EntityIVIDUserAssigned, then Revision, then the entry time
    ''' EntrEntityDateTime. Each new revision prints the IV ID, author and data; rows whose
    ''' EntrDataDate is not NULL also print the entry's lines, with a dashed rule between entries of
    ''' different times.
    ''' </summary>
    Private Sub GenIVsSubreport(ByRef reportText As String)
        Dim dtRecords As DataTable = Nothing

        Const i As String = "     "   ' data Indent Level i
        Const j As String = "        " ' data Indent Level j

        Dim SectionLongHeader As String

        dtRecords = Nothing
        ICLADO.CreateAndFillDt("SELECT * FROM FlowsheetReportRecordsIVs" & _
                               " WHERE GeneratedByUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & _
                               " ORDER BY EntityIVIDUserAssigned, Revision, EntrEntityDateTime, EntrRevision", dtRecords)

        ' Starting from an empty string means the first IV ID opens a group without a preceding
        ' dotted line.
        Dim curEntityIVIDUserAssigned As String = ""
        Dim curRevision As Integer = -1
        Dim curEntrEntityDateTime As Date = Nothing

        If dtRecords.Rows.Count > 0 Then
            SectionLongHeader = FlowsheetTabDefinitions.TabDefinitions("NrsIVEntries").FieldStr("TabPrintCaption")
            AddToReportStr(reportText, vbCr & vbCr & vbCr & i & UCase(SectionLongHeader), False)
            AddToReportStr(reportText, StrDup(MaxCommentLineLength, "-"), False)
        End If

        For Each dr As DataRow In dtRecords.Rows

            With dr
                Dim EntrEntityDateTime As Date = DbDateTime(.Item("EntrEntityDateTime"))
                Dim IsRevised As String = IfStr(DbBool(.Item("Revised")), "  REVISED  ", "")
                Dim EntrIsRevised As String = IfStr(DbBool(.Item("EntrRevised")), "  REVISED  ", "")
                Dim CmtStr As String = IfStr(DbStr(.Item("CommentText")) <> "", "COMMENTS: " & DbStr(.Item("CommentText")), "")
                Dim EntrCmtStr As String = IfStr(DbStr(.Item("EntrCommentText")) <> "", "COMMENTS: " & DbStr(.Item("EntrCommentText")), "")
                Dim Revision As Integer = DbInt(.Item("Revision"))
                Dim EntityIVIDUserAssigned As String = DbStr(.Item("EntityIVIDUserAssigned"))

                If EntityIVIDUserAssigned <> curEntityIVIDUserAssigned Then
                    If curEntityIVIDUserAssigned <> "" Then
                        AddToReportStr(reportText, i & DottedLine(MaxCommentLineLength, i.Length), False)
                    End If
                    curEntityIVIDUserAssigned = EntityIVIDUserAssigned
                    curRevision = -1
                    curEntrEntityDateTime = Nothing
                End If

                ' The revision header is printed without suppression, so it appears even when
                ' parts of it are empty.
                If Revision <> curRevision Then
                    Dim tmp As String = "IV ID: " & DbStr(.Item("IVIDUserAssigned")) & " by " & DbStr(.Item("EntryByUserName")) & "  Rev#: " & _
                        DbInt(.Item("Revision")) & IsRevised
                    AddToReportStr(reportText, tmp, False)
                    tmp = i & DbStr(.Item("DataText"))
                    AddToReportStr(reportText, tmp, True)
                    tmp = i & CmtStr
                    AddToReportStr(reportText, tmp, True)
                    curRevision = Revision
                    curEntrEntityDateTime = Nothing
                End If

                If EntrEntityDateTime <> curEntrEntityDateTime Then
                    If curEntrEntityDateTime <> Nothing Then
                        ' Rows without an entry date draw no dashed rule and print no entry lines.
                        If Not IsDBNull(.Item("EntrDataDate")) Then
                            Dim tmp As String = j & Join(Enumerable.Repeat(Of String)("-  ", (MaxCommentLineLength - j.Length) / 4).ToArray)
                            AddToReportStr(reportText, tmp, False)
                        End If
                    End If
                    curEntrEntityDateTime = EntrEntityDateTime
                End If

                If Not IsDBNull(.Item("EntrDataDate")) Then
                    Dim tmp As String = j & DbDateTimeCombineStr(.Item("EntrDataDate"), .Item("EntrDataTime")) & " by " & _
                        DbStr(.Item("EntrEntryByUserName")) & "  Rev#: " & DbInt(.Item("EntrRevision")) & EntrIsRevised
                    AddToReportStr(reportText, tmp, True)
                    tmp = j & DbStr(.Item("EntrDataText"))
                    AddToReportStr(reportText, tmp, True)
                    tmp = j & EntrCmtStr
                    AddToReportStr(reportText, tmp, True)
                End If
            End With
        Next

        If dtRecords.Rows.Count > 0 Then
            AddToReportStr(reportText, i & DottedLine(MaxCommentLineLength, i.Length), False)
        End If
    End Sub


    ''' <summary>
    ''' Writes the fluid totals section from SectionNum 1 and 2, each in SortOrder, cleaning the
    ''' same markup as GenTabSubreport. The heading appears only when section 1 has rows.
    ''' </summary>
    Private Sub GenFluidTotalsSubreport(ByRef reportText As String)

        Dim dtRecords As DataTable = Nothing

        Dim prefix As String = Space(0)   ' section prefix
        Dim j As String = Space(5)        ' data Indent Level j

        dtRecords = Nothing
        ICLADO.CreateAndFillDt("SELECT * FROM FlowsheetReportRecordsFluidTotals" & _
                               " WHERE GeneratedByUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & _
                               " AND SectionNum = 1" & _
                               " ORDER BY SortOrder", dtRecords)


        Dim SectionLongHeader As String

        If dtRecords.Rows.Count > 0 Then
            SectionLongHeader = "Fluid Totals"
            AddToReportStr(reportText, vbCr & vbCr & vbCr & prefix & UCase(SectionLongHeader), False)
        End If

        For Each drRec As DataRow In dtRecords.Rows
            Dim PrintString As String = DbStr(drRec.Item("DataText"))
            If PrintString <> "" Then
                PrintString = PrintString.Replace("&nbsp;", " ")
                ' Remove bolding
                PrintString = PrintString.Replace("<b>", "")
                PrintString = PrintString.Replace("</b>", "")
                PrintString = PrintString.Replace("<br>", vbCr) '  Others left alone
            End If

            AddToReportStr(reportText, j & PrintString, True)
        Next

        dtRecords = Nothing
        ICLADO.CreateAndFillDt("SELECT * FROM FlowsheetReportRecordsFluidTotals" & _
                               " WHERE GeneratedByUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & _
                               " AND SectionNum = 2" & _
                               " ORDER BY SortOrder", dtRecords)
        If dtRecords.Rows.Count > 0 Then
            ' An empty line with suppressIfBlank False still adds one CR, giving a blank line
            ' between the two sections when section 2 has rows.
            AddToReportStr(reportText, "", False)
        End If

        For Each drRec As DataRow In dtRecords.Rows
            Dim PrintString As String = DbStr(drRec.Item("DataText"))

            If PrintString <> "" Then
                PrintString = PrintString.Replace("&nbsp;", " ")
                ' Remove bolding
                PrintString = PrintString.Replace("<b>", "")
                PrintString = PrintString.Replace("</b>", "")
                PrintString = PrintString.Replace("<br>", vbCr) '  Others left alone
            End If

            AddToReportStr(reportText, j & PrintString, True)
        Next

    End Sub

    ''' <summary>
    ''' Appends each CR-separated part of lineText to report followed by CR. Blank text is dropped
    ''' only when suppressIfBlank is True; for example 'a' CR 'b' appends 'a' CR 'b' CR, and blank
    ''' text with suppressIfBlank False appends a lone CR.
    ''' </summary>
    Private Sub AddToReportStr(ByRef report As String, ByVal lineText As String, ByVal suppressIfBlank As Boolean)
        If lineText.Trim() <> "" _
        OrElse (lineText.Trim() = "" AndAlso suppressIfBlank = False) Then
            'Must split on CR because RTb inside subreport cause an Array of elements.
            Dim LineParts() As String = lineText.Split(vbCr)
            For Each linePart As String In LineParts
                report = report & linePart & vbCr
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns a '- ' pattern over the width left after the indent, using (LineLength -
    ''' IndentLength) / 2 pairs; width 80 with no indent gives 40 pairs, 80 characters.
    ''' </summary>
    Private Function DottedLine(ByVal LineLength As Integer, ByVal IndentLength As Integer) As String
        'Used to draw a dotted line for a report or section of a report
        Dim line As String = ""
        line = Join(Enumerable.Repeat(Of String)("- ", (LineLength - IndentLength) / 2).ToArray, "")
        ' Shrink down the DL by 1 char if it goes across the full width
        If IndentLength + line.Length = MaxCommentLineLength - 1 Then line = line & "-"
        Return line
    End Function

#End Region

End Class

End Namespace
