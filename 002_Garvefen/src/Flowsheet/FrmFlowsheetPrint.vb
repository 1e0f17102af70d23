' Runs one window that prints, previews, exports or sends flowsheets over the HL7/MDM interface in
' one of three batch modes, fixed by the constructor used: one patient for one day, one patient
' over a date range, or all patients for one date. Load hides the option groups that the mode and
' config do not use, then slides the groups below them upward. Each output button validates the
' inputs, builds a FlowsheetDocEngine from the checked tabs and options, and StartBatch then
' drives that engine one item per timer tick until it reaches the end, is canceled or stops on an
' error. The tab table is shared state: Load fills it, the grid and the select buttons toggle it,
' and validation and engine creation read it.
Option Explicit On
Imports Garvefen.NNM
Imports Garvefen.NNM.UserRoles
Namespace Flowsheet
Public Class FrmFlowsheetPrint
    Inherits frmNNMPtBase
#Region "Supporting Objects"
    ''' <summary>
    ''' A new engine is built on every output click by CreateDocEngine, replacing the previous one;
    ''' the tick, end, cancel and error routines all work on whichever engine was built last.
    ''' </summary>
    Private Property _docEngine As FlowsheetDocEngine
    ''' <summary>
    ''' Set once by the constructor and never changed; it drives the layout, the date picker rules,
    ''' the validation steps, the engine factory and the progress text.
    ''' </summary>
    Private Property _batchType As DocumentBatchTypeEnum
    ''' <summary>
    ''' Rows from TabDefinitions plus an added Boolean "Active" column that the grid edits; the
    ''' TabIDs of checked rows become the section list handed to the engine.
    ''' </summary>
    Private Property _dtTabDefinitions As DataTable
    ''' <summary>
    ''' StartBatch resets this to True. Only BatchShouldEnd sets it to False, when the user declines
    ''' a MustExit error, so that EndBatch skips its closing message.
    ''' </summary>
    Private Property _showBatchEndMsgBox As Boolean = True
    ''' <summary>
    ''' Only the one-patient-one-day constructor sets this; otherwise it keeps the default Date.
    ''' Fill_grdSections uses it only when tab pruning is on, and pruning is on only in that same
    ''' mode.
    ''' </summary>
    Private Property fsStartDateTime As Date
    ''' <summary>
    ''' Cached copy of the privilege level, filled on the first read of SecurityLevel.
    ''' </summary>
    Private _securityLevel As NNMPrivilegeSecuirtyLevel
    Private _securityLevelFound As Boolean = False
    ''' <summary>
    ''' Guards the view audit in SetVisibleCore so it is written once per form instance even if
    ''' visibility is set several times.
    ''' </summary>
    Private _viewAuditDone As Boolean = False
    ''' <summary>
    ''' Read from config on each access; Validate_Inputs passes it to TimeSpan.Parse, so it must be
    ''' text that TimeSpan accepts (for example "07:00" gives seven hours).
    ''' </summary>
    Public ReadOnly Property FlowsheetStartTime As String
        Get
            Return NNMConfig.NNMConfigItem("FlowSheetStartTime")
        End Get
    End Property

    ''' <summary>
    ''' Looks the privilege up once by PermissionID and caches it. Later changes to PermissionID,
    ''' such as the blanking in SetVisibleCore, do not change the value already cached.
    ''' </summary>
    Public Overrides ReadOnly Property SecurityLevel As NNMPrivilegeSecuirtyLevel
        Get
            If Not _securityLevelFound Then
                _securityLevel = NNMPrivileges.GetNNMPrivilegeLevel(Me.PermissionID)
                _securityLevelFound = True
            End If
            Return _securityLevel
        End Get
    End Property

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Single-day mode. The start date is stored before InitializeComponent, but the picker can
    ''' only be set after InitializeComponent creates it, and it gets only the date part.
    ''' </summary>
    Public Sub New(ByVal Infant As NNMInfant,
             flowsheetStartDateTime As DateTime)
        MyBase.New(Infant, "rptAllFlowsheet")
        Me.fsStartDateTime = flowsheetStartDateTime
        InitializeComponent()
        _batchType = DocumentBatchTypeEnum.OnePatientOneDay
        Me.dtStartDate.Value = flowsheetStartDateTime.Date
    End Sub
    ''' <summary>
    ''' Date-range mode for one patient; Init_DatePickers sets the start and end dates from the
    ''' admission during Load.
    ''' </summary>
    Public Sub New(ByVal Infant As NNMInfant)
        MyBase.New(Infant, "rptAllFlowsheet")

        InitializeComponent()
        _batchType = DocumentBatchTypeEnum.OnePatientMultiDays
    End Sub
    ''' <summary>
    ''' All-patients mode with no infant, so the code paths that read Infant or its admission are
    ''' not taken in this mode.
    ''' </summary>
    Public Sub New()
        MyBase.New(CType(Nothing, NNMInfant), "rptAllflowsheet")
        InitializeComponent()
        _batchType = DocumentBatchTypeEnum.AllPatientsOneDay
    End Sub

#End Region

#Region "Load Screen"

    ''' <summary>
    ''' Each hidden group moves every control below it upward by its own height, and the groups are
    ''' handled from top to bottom, so the shifts add up. The form height is then cut to end at the
    ''' button panel.
    ''' </summary>
    Private Sub FrmFlowsheetPrint_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Not Infant Is Nothing Then
            Me.Text = "Print/Transmit Flowsheets  -  " & Infant.FullName & "   -  LOGGED IN USERID: " & UserID
        End If

        Me.SuspendLayout()

        '*********************************************************
        '******* Solution for conditioning display of items
        '*******************************************************
        'Pieces are effectively hidden if we have specific groupboxes
        'turned off (need resizing, resequencing and then the visible bit)
        '*******************************************************
        Dim DoTabsSelection As Boolean = True
        Dim DoNameVsRoomSelection As Boolean = True
        Dim DoRevisionVisibility As Boolean = True
        Dim DoDateRange As Boolean = True
        Dim DoFilters As Boolean = True
        Dim DoStatus As Boolean = True
        ' Net result per mode: one-patient-one-day keeps only the tab grid and the revision
        ' choice; one-patient-multi-day keeps the date range, revisions, print order and status;
        ' all-patients keeps a single date, the filters, revisions, print order and status.
        Select Case _batchType
            Case DocumentBatchTypeEnum.OnePatientOneDay
                DoDateRange = False
                DoNameVsRoomSelection = False
                DoStatus = False
                DoFilters = False
            Case DocumentBatchTypeEnum.OnePatientMultiDays
                DoTabsSelection = False
                DoNameVsRoomSelection = False
                DoFilters = False

            Case DocumentBatchTypeEnum.AllPatientsOneDay
                DoTabsSelection = False
                ' Only the start picker is used for a single date, so the end label and the end
                ' picker are hidden while the date group stays visible.
                Me.lblEndDate.Visible = False
                Me.dtEndDate.Visible = False
        End Select
        '********************************************************

        '***************************************
        '*** Visible/Invisible Config Selection
        Dim FlowsheetDefaultRevisionType As String
        ' Lowercasing makes "Hide" and "HIDE" match. "hide" and "show" fix the radio choice and
        ' hide the revision group; "pop" or any other value, empty included, leaves the group for
        ' the user to choose.
        FlowsheetDefaultRevisionType = LCase(NNMConfig.NNMConfigItem("NursingDefaultPrintRev"))
        Select Case FlowsheetDefaultRevisionType
            Case "hide"
                DoRevisionVisibility = False
                rbHideRev.Checked = True
            Case "show"
                DoRevisionVisibility = False
                rbShowRev.Checked = True
            Case "pop"
                DoRevisionVisibility = True
            Case Else
                DoRevisionVisibility = True
        End Select


        If DoDateRange Then
            ' Do Nothing
        Else
            ' With a 60 px date group, the tab panel, filters, revisions, print order, status and
            ' button panel all move up 60 px before the next group is considered.
            Me.gbDateRange.Visible = False
            Me.pnlSelectTabs.Top -= Me.gbDateRange.Height
            Me.gbFilters.Top -= Me.gbDateRange.Height
            Me.gbRevisions.Top -= Me.gbDateRange.Height
            Me.gbPrintOrder.Top -= Me.gbDateRange.Height
            Me.gbStatus.Top -= Me.gbDateRange.Height
            Me.pnlButtons.Top -= Me.gbDateRange.Height
        End If
        If _batchType = DocumentBatchTypeEnum.OnePatientMultiDays Then
            ' Do nothing
        Else
            ' In all-patients mode the range group holds just one date, so its captions are
            ' renamed to match.
            If _batchType = DocumentBatchTypeEnum.AllPatientsOneDay Then
                Me.gbDateRange.Text = "Select Date"
                Me.lblStartDate.Text = "Date:"
            End If
        End If


        ' Tab selection stays visible only in one-patient-one-day mode; in the other modes the
        ' panel is hidden and the groups below move up by its height.
        If DoTabsSelection Then
            ' Do Nothing
        Else
            Me.pnlSelectTabs.Visible = False
            Me.gbFilters.Top -= Me.pnlSelectTabs.Height
            Me.gbRevisions.Top -= Me.pnlSelectTabs.Height
            Me.gbPrintOrder.Top -= Me.pnlSelectTabs.Height
            Me.gbStatus.Top -= Me.pnlSelectTabs.Height
            Me.pnlButtons.Top -= Me.pnlSelectTabs.Height
        End If

        ' Pruning inactive tabs is tied to the tab grid being shown, which happens only in
        ' single-day mode, where fsStartDateTime has been set.
        Fill_grdSections(DoTabsSelection)

        If DoFilters Then
            lblDept.Text = Garvefen.NNM.NNMConfig.NNMConfigItem("DeptLabel") & ":"
            ' The department list is limited to the current user's organisation and to active
            ' departments flagged OurService, sorted by name; its value later becomes the engine's
            ' department filter.
            Dim SQLStr = "select DepartmentID, DeptName from Departments where OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) & " and Active = 1 and OurService = 1 ORDER BY DeptName"
            FillComboBoxSQL(cmbDeptID, SQLStr, "DeptName", "DepartmentID")

        Else
            Me.gbFilters.Visible = False
            Me.gbRevisions.Top -= Me.gbFilters.Height
            Me.gbPrintOrder.Top -= Me.gbFilters.Height
            Me.gbStatus.Top -= Me.gbFilters.Height
            Me.pnlButtons.Top -= Me.gbFilters.Height
        End If

        If DoRevisionVisibility Then
            ' do nothing
        Else
            Me.gbRevisions.Visible = False
            Me.gbPrintOrder.Top -= Me.gbRevisions.Height
            Me.gbStatus.Top -= Me.gbRevisions.Height
            Me.pnlButtons.Top -= Me.gbRevisions.Height
        End If
        If DoNameVsRoomSelection Then
            ' Do nothing
        Else
            Me.gbPrintOrder.Visible = False
            Me.gbStatus.Top -= Me.gbPrintOrder.Height
            Me.pnlButtons.Top -= Me.gbPrintOrder.Height
        End If
        If DoStatus Then
            ' Do nothing
        Else
            Me.gbStatus.Visible = False
            Me.pnlButtons.Top -= Me.gbStatus.Height
        End If

        ' The height is the button panel's bottom edge plus the non-client height (title bar and
        ' borders), so the client area ends where the panel ends.
        Me.Height = Me.pnlButtons.Top + Me.pnlButtons.Height + (Me.Height - Me.ClientSize.Height)

        cmdPrint.Enabled = True
        CmdPreview.Enabled = True
        CmdExport.Enabled = True
        CmdClose.Enabled = True
        cmdCancel.Enabled = False
        Me.dtStartDate.Enabled = True
        Me.dtEndDate.Enabled = True
        ' "And" evaluates all three conditions even when the first one is false. The interface
        ' button is offered only when both interface settings are on and the "FS" document type
        ' can be sent.
        If CBool(NNMConfig.NNMConfigItem("UseGarvefenInterface")) _
            And CBool(NNMConfig.NNMConfigItem("GarvefenMDM")) _
            And modFlowsheetMisc.Doc_Type_Can_Send("FS") Then
            Select Case _batchType
                Case DocumentBatchTypeEnum.OnePatientOneDay
                    Me.cmdInterface.Visible = False
                Case DocumentBatchTypeEnum.OnePatientMultiDays
                    Me.cmdInterface.Visible = True
                    Me.cmdInterface.Text = NNMConfig.NNMConfigItem("MDMMenuText")
                    ' When sending only at discharge is configured, the button stays visible but
                    ' disabled until the active admission has a discharge date; LeaveBatchUI
                    ' applies the same rule again after each batch.
                    If CBool(NNMConfig.NNMConfigItem("MDMBatchSendAtDischarge")) _
                          And Not Me.Infant.ActiveAdmission.DischargeDate.HasValue Then
                        Me.cmdInterface.Enabled = False
                    Else
                        Me.cmdInterface.Enabled = True
                    End If
                Case DocumentBatchTypeEnum.AllPatientsOneDay
                    ' For all patients, send-at-discharge hides the button entirely instead of
                    ' disabling it.
                    If CBool(NNMConfig.NNMConfigItem("MDMBatchSendAtDischarge")) Then
                        Me.cmdInterface.Visible = False
                    Else
                        Me.cmdInterface.Visible = True
                        Me.cmdInterface.Enabled = True
                        Me.cmdInterface.Text = NNMConfig.NNMConfigItem("MDMMenuText")
                    End If
            End Select
        Else
            Me.cmdInterface.Visible = False
        End If

        ' The config string is converted implicitly to Boolean.
        CmdExport.Visible = NNMConfig.NNMConfigItem("FlowsheetExportEnabled")

        ' The pickers are set after the layout work; in single-day mode Init_DatePickers changes
        ' nothing, so the constructor's date stays.
        Init_DatePickers()
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' The buttons are laid out once the form is shown, when the visibility of Export and Interface
    ''' set in Load and the final form width are both settled.
    ''' </summary>
    Private Sub FrmFlowsheetPrint_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        RelayoutButtons()
    End Sub

    ''' <summary>
    ''' Showing the form is refused for a no-access level: the permission-denied notice appears,
    ''' DialogResult becomes Abort and the base call is skipped, so the window never appears. Hiding
    ''' still goes through. Any other level writes one view audit, tied to the patient when there is
    ''' one.
    ''' </summary>
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        Dim PermID As String
        If Not Me.DesignMode Then
            If Me.SecurityLevel <> NNMPrivilegeSecuirtyLevel.NoAccessLevel Then
                'Only do view audit for non designer, AFTER security level is determined and non-Permission, only audit one time in screen life (Possible for
                'Set Visible to be called multiple times)
                If Not _viewAuditDone Then
                    PermID = NNMPrivilegeCollection.FindPermissionName(Me.PermissionID)
                    If Not Me.Infant Is Nothing Then
                        clsNNMAudit.AuditNNMCreateViewRecord(Me.Infant.PatientID, PermID)
                    Else
                        clsNNMAudit.AuditNNMCreateViewRecord(PermID)
                    End If
                    _viewAuditDone = True
                End If
            End If
            If Me.SecurityLevel = NNMPrivilegeSecuirtyLevel.NoAccessLevel Then
                If value Then
                    NNMPrivileges.DisplayPermissionDenied(Me.PermissionID)

                    'The Abort here puts the form in an Aborted state where only Dispose can be called.
                    Me.DialogResult = System.Windows.Forms.DialogResult.Abort
                    Exit Sub
                End If
            End If
        End If

        ' The base call runs with an empty PermissionID, and the ID is restored afterward; this
        ' happens on every call, design mode included.
        Me.PermissionID = ""
        MyBase.SetVisibleCore(value)
        Me.PermissionID = "rptAllflowsheet"
    End Sub

#End Region

#Region "Display Settings"
    ''' <summary>
    ''' Centres the visible buttons in the order Preview, Print, Interface, Export, Close, with 10
    ''' px between them. Every button is assumed to be as wide as cmdPrint.
    ''' </summary>
    Private Sub RelayoutButtons()
        Dim visibleButtons As Integer = 0
        Dim LeftOffSet As Integer = 0
        Dim hSpacer As Integer = 10

        If CmdPreview.Visible Then visibleButtons += 1
        If cmdPrint.Visible Then visibleButtons += 1
        If CmdExport.Visible Then visibleButtons += 1
        If cmdInterface.Visible Then visibleButtons += 1
        If CmdClose.Visible Then visibleButtons += 1

        ' Example: a 500 px form with four 75 px buttons gives (500 - 85*4 - 10) / 2 = 75, so the
        ' buttons start at 75, 160, 245 and 330. CInt rounds halves to even.
        LeftOffSet = CInt((Me.Width - (cmdPrint.Width + hSpacer) * visibleButtons - hSpacer) / 2)

        If CmdPreview.Visible Then
            CmdPreview.Left = LeftOffSet
            LeftOffSet = CmdPreview.Left + CmdPreview.Width + hSpacer
        End If

        If cmdPrint.Visible Then
            cmdPrint.Left = LeftOffSet
            LeftOffSet = cmdPrint.Left + cmdPrint.Width + hSpacer
        End If

        If cmdInterface.Visible Then
            cmdInterface.Left = LeftOffSet
            LeftOffSet = cmdInterface.Left + cmdInterface.Width + hSpacer
        End If

        If CmdExport.Visible Then
            CmdExport.Left = LeftOffSet
            LeftOffSet = CmdExport.Left + CmdExport.Width + hSpacer
        End If

        If CmdClose.Visible Then
            CmdClose.Left = LeftOffSet
            LeftOffSet = CmdClose.Left + CmdClose.Width + hSpacer
        End If
    End Sub

    ''' <summary>
    ''' Gives the flowsheet day on which the admission starts. An admission whose time of day is
    ''' before the configured flowsheet start time belongs to the previous day. With a 07:00 start,
    ''' admission at 03:00 on the 10th gives the 9th, and admission at 08:00 gives the 10th. It
    ''' needs an active admission with both AdmitDate and AdmitDateTime set, since .Value is read on
    ''' each.
    ''' </summary>
    Private ReadOnly Property EffectiveAdmitDate As Date
        Get
            Dim FSCutOff = NNMConfig.NNMConfigItem("FlowSheetStartTime")
            ' Only the time of day of the converted cutoff is used.
            Dim startTime As Date = GenericADO.DbDate(FSCutOff, True)
            Dim ea = Me.Infant.ActiveAdmission.AdmitDate.Value
            If Me.Infant.ActiveAdmission.AdmitDateTime.Value.TimeOfDay < startTime.TimeOfDay Then ea = ea.AddDays(-1)
            Return ea
        End Get
    End Property

    Private Sub Init_DatePickers()
        ' The server clock is used, not the local one, so the defaults and limits follow the
        ' database date.
        Dim dtD As Date = SQLServerDateTime()  'Do the dates before the current date/time while loading, otherwise the default date is current date.

        Select Case _batchType
            Case DocumentBatchTypeEnum.OnePatientMultiDays
                ' The range is restricted from the effective admit date to either the discharge
                ' date or yesterday, both ends included, and the end picker starts at that upper
                ' limit.
                Dim SD As Date = EffectiveAdmitDate
                dtStartDate.Value = SD
                Me.dtStartDate.PostValidation.Intervals.Clear()
                Me.dtEndDate.PostValidation.Intervals.Clear()
                Dim PickerRestrictions As C1.Win.C1Input.ValueInterval
                If Me.Infant.ActiveAdmission.DischargeDate.HasValue Then
                    PickerRestrictions = New C1.Win.C1Input.ValueInterval(SD,
                                                                          Me.Infant.ActiveAdmission.DischargeDate.Value,
                                                                          True,
                                                                          True)
                    dtEndDate.Value = Me.Infant.ActiveAdmission.DischargeDate.Value
                Else
                    ' Yesterday keeps the current time of day. If the patient was admitted today,
                    ' yesterday falls before SD, so the range collapses to the single day SD.
                    ' Example: SD is the 10th and the server time is the 10th at 14:00, so CD
                    ' would be the 9th at 14:00, which is less than SD, and CD becomes the 10th.
                    Dim CD As Date = dtD.AddDays(-1D)
                    If CD >= SD Then
                    Else
                        CD = SD
                    End If
                    PickerRestrictions = New C1.Win.C1Input.ValueInterval(SD,
                                                                          CD,
                                                                          True,
                                                                          True)
                    dtEndDate.Value = CD
                End If
                dtStartDate.PostValidation.Intervals.Add(PickerRestrictions)
                dtEndDate.PostValidation.Intervals.Add(PickerRestrictions)
            Case DocumentBatchTypeEnum.AllPatientsOneDay
                ' The single date defaults to the previous server calendar day and may be anywhere
                ' from 100 years ago up to now.
                dtStartDate.Value = dtD.Date.AddDays(-1)
                dtStartDate.PostValidation.Intervals.Clear()
                dtStartDate.PostValidation.Intervals.Add(New C1.Win.C1Input.ValueInterval(dtD.AddYears(-100), dtD, True, True))
        End Select
    End Sub
#End Region

#Region "Control Flowsheet Visibility and Control"
    ''' <summary>
    ''' The grid is unbound while the table is reloaded and reshaped, and it is bound again once the
    ''' rows are final. Only tabs flagged IncludeOnPrint are listed, in caption order.
    ''' </summary>
    Private Sub Fill_grdSections(ByVal DoTabPrune As Boolean)
        grdSections.SetDataBinding(Nothing, "", True)
        CreateAndFillDt("SELECT TabID, Caption, ActiveDateHistory FROM TabDefinitions WHERE IncludeOnPrint=1 ORDER BY Caption", _dtTabDefinitions, Nothing)

        _dtTabDefinitions.Columns.Add("Active", GetType(Boolean))
        If DoTabPrune Then
            ' The loop runs backward so that RemoveAt does not shift rows that have not been
            ' checked yet.
            For i = _dtTabDefinitions.Rows.Count - 1 To 0 Step -1
                ' A tab is kept only when its ActiveDateHistory marks it active at the flowsheet
                ' start date and time.
                If Not FlowsheetFunctions.FlowsheetFunctions.IsActive(DbStr(_dtTabDefinitions.Rows(i).Item("ActiveDateHistory")), fsStartDateTime) Then
                    _dtTabDefinitions.Rows.RemoveAt(i)
                End If
            Next
        End If

        ' Every remaining tab starts out checked.
        For Each drRow As DataRow In _dtTabDefinitions.Rows
            drRow.Item("active") = True
        Next

        grdSections.SetDataBinding(_dtTabDefinitions, "", True)
        grdSections.AllowUpdate = True
    End Sub

#End Region
#Region " DocEngine Driven Batch Process "
    ''' <summary>
    ''' Collects the TabIDs of the checked rows into SecSpec through CCM with a comma separator,
    ''' then calls the factory for the current mode. Name or room order and the department filter
    ''' apply only to all-patients mode; every mode receives the show-revisions choice.
    ''' </summary>
    Private Sub CreateDocEngine(ByVal OutputType As DocumentOutputTypeEnum)
        Dim SecSpec As String = ""
        For Each drRow As DataRow In _dtTabDefinitions.Rows
            If DbBool(drRow.Item("Active")) Then
                SecSpec = CCM(SecSpec, DbStr(drRow.Item("TabID")), ",")
            End If
        Next
        Select Case _batchType
            Case DocumentBatchTypeEnum.AllPatientsOneDay
                _docEngine = FlowsheetDocEngine.CreateEng_AllPtsOneDay(Me.dtStartDate.ValueAsDateTime, OutputType, Me.rbNameOrder.Checked, Me.rbShowRev.Checked, SecSpec)
                ' The filter is set right after creation, before StartBatch calls
                ' Initialize_Batch.
                _docEngine.Filters.DeptID = DbStr(Me.cmbDeptID.Value)
            Case DocumentBatchTypeEnum.OnePatientMultiDays
                _docEngine = FlowsheetDocEngine.CreateEng_OnePtMultiDay(Infant, Me.dtStartDate.ValueAsDateTime, Me.dtEndDate.ValueAsDateTime, OutputType, Me.rbShowRev.Checked, SecSpec)

            Case DocumentBatchTypeEnum.OnePatientOneDay
                _docEngine = FlowsheetDocEngine.CreateEng_SingleDoc(Infant,
                                                                    Me.dtStartDate.ValueAsDateTime,
                                                                    OutputType,
                                                                    Me.rbShowRev.Checked,
                                                                    SecSpec,
                                                                    False)
        End Select
    End Sub

    ''' <summary>
    ''' Locks the UI, then initialises the engine. On failure, the error is shown: a Warning, or a
    ''' "Yes" to an AskToContinue error, clears the error and the batch goes on; any other answer
    ''' restores the UI and stops.
    ''' </summary>
    Private Sub StartBatch()
        _showBatchEndMsgBox = True
        StartBatchUI()
        Dim bContinue As Boolean = True
        If Not _docEngine.Initialize_Batch Then
            ShowError(bContinue)
            If Not bContinue Then
                LeaveBatchUI()
                Exit Sub
            End If
            _docEngine.ClearError()
        End If
        ' Positions run from 0 to Count-1, so a 5-item batch gives a maximum of 4. An empty batch
        ' is clamped to 0.
        pbStatus.Maximum = Math.Max(_docEngine.Count - 1, 0)
        Me.Cursor = Cursors.WaitCursor
        ' Calling the handler directly runs the first item at once; every later item waits for a
        ' 1000 ms tick.
        tmrBatch_Tick(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Handles one item per call: it checks for the end, shows progress, creates the flowsheet and
    ''' advances. The timer is turned off first so a slow Create_Flowsheet cannot be re-entered by
    ''' another tick, and it is turned back on only when more work remains.
    ''' </summary>
    Private Sub tmrBatch_Tick(sender As Object, e As EventArgs) Handles tmrBatch.Tick
        tmrBatch.Enabled = False
        If BatchShouldEnd() Then
            EndBatch()
        Else
            pbStatus.Value = _docEngine.CurrentBatchPosition
            Select Case _batchType
                Case DocumentBatchTypeEnum.OnePatientMultiDays
                    ' The label uses position+1 before the item is built, so position 0 of 5 reads
                    ' "Completed day 1 of 5". Single-day mode shows no progress text.
                    lblDescription.Text = "Completed day " & ToStrISO(_docEngine.CurrentBatchPosition + 1) & " of " & ToStrISO(_docEngine.Count) & ".  (" & ToStrISODateFmt(_docEngine.WorkingDate) & ")"
                Case DocumentBatchTypeEnum.AllPatientsOneDay
                    lblDescription.Text = "Completed patient " & ToStrISO(_docEngine.CurrentBatchPosition + 1) & " of " & ToStrISO(_docEngine.Count) & ".  (" & _docEngine.WorkingInfant.FullName & ")"
            End Select


            ' A failed item ends the run only if BatchShouldEnd says so; a continued error or a
            ' failure with no error moves on to the next item.
            If Not _docEngine.Create_Flowsheet() Then
                If BatchShouldEnd() Then
                    EndBatch()
                    Exit Sub
                End If
            End If
            _docEngine.Move_Next()
            If Not BatchShouldEnd() Then
                tmrBatch.Interval = 1000
                tmrBatch.Enabled = True
            Else
                EndBatch()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the UI, then reports the result according to the output type. A canceled batch says
    ''' so, except for a single document. Success is reported for batches, and for a single document
    ''' only after Export or Print; preview and interface stay silent.
    ''' </summary>
    Private Sub EndBatch()
        LeaveBatchUI()
        If _showBatchEndMsgBox Then
            Dim sV As String = ""
            Select Case _docEngine.OutputType
                Case DocumentOutputTypeEnum.Export : sV = "flowsheet export"
                Case DocumentOutputTypeEnum.HL7Interface : sV = "flowsheet interface transmission"
                Case DocumentOutputTypeEnum.Preview : sV = "print preview"
                Case DocumentOutputTypeEnum.Print : sV = "flowsheet print"
            End Select

            If _docEngine.CancelRequested Then
                ' Let Canceled Single doc pass back to user.
                If _batchType <> DocumentBatchTypeEnum.OnePatientOneDay Then
                    MsgBox("The user has canceled the " & sV & " batch.", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
                End If
            Else
                ' An error still set on the engine is shown here; the literal passed ByRef goes
                ' through a temporary, so the continue flag is discarded.
                If _docEngine.GetError Is Nothing Then
                    If _batchType <> DocumentBatchTypeEnum.OnePatientOneDay Then
                        MsgBox("The " & sV & " batch process has completed.", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
                    Else
                        Select Case _docEngine.OutputType
                            Case DocumentOutputTypeEnum.Export,
                                DocumentOutputTypeEnum.Print
                                MsgBox("The " & sV & " was completed.", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
                        End Select
                    End If
                Else
                    ShowError(False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The run ends when there is no engine, a cancel was requested, or the engine is at EOF.
    ''' Otherwise a pending error is shown and then cleared so it appears once. Declining an
    ''' AskToContinue cancels the engine, so EndBatch reports a cancel; declining a MustExit
    ''' suppresses the closing message. A MustExit error always stops the run, and a Warning always
    ''' lets it continue.
    ''' </summary>
    Private Function BatchShouldEnd() As Boolean
        If _docEngine Is Nothing OrElse (_docEngine.CancelRequested Or _docEngine.EOF) Then
            Return True
        Else
            If Not _docEngine.HasError Then
                Return False
            Else
                Dim bContinue As Boolean
                ShowError(bContinue)
                If Not bContinue Then
                    ' The error type has to be read before ClearError below removes it.
                    Select Case _docEngine.GetError.ErrType
                        Case DocEngineErrType.AskToContinue : _docEngine.Cancel()
                        Case DocEngineErrType.MustExit : _showBatchEndMsgBox = False
                    End Select
                End If
                _docEngine.ClearError()
                Return Not bContinue
            End If

        End If
    End Function

    ''' <summary>
    ''' Locks every input and action except Cancel for the length of the batch and resets the
    ''' progress bar; StartBatch sets its maximum afterward.
    ''' </summary>
    Private Sub StartBatchUI()
        Me.CmdPreview.Enabled = False
        Me.cmdPrint.Enabled = False
        Me.CmdClose.Enabled = False
        Me.CmdExport.Enabled = False
        Me.cmdInterface.Enabled = False
        Me.dtStartDate.Enabled = False
        Me.dtEndDate.Enabled = False
        Me.rbHideRev.Enabled = False
        Me.rbShowRev.Enabled = False
        Me.rbNameOrder.Enabled = False
        Me.rbRoomOrder.Enabled = False
        grdSections.AllowUpdate = False
        Me.cmdSelectAll.Enabled = False
        Me.cmdSelectNone.Enabled = False
        Me.cmbDeptID.Enabled = False
        cmdCancel.Enabled = True
        pbStatus.Enabled = True
        pbStatus.Minimum = 0
        pbStatus.Value = 0
    End Sub

    ''' <summary>
    ''' Undoes StartBatchUI. The interface button follows the same discharge rule as Load for the
    ''' multi-day mode and is enabled in the other modes; its visibility, set in Load, is unchanged.
    ''' </summary>
    Private Sub LeaveBatchUI()
        CmdPreview.Enabled = True
        cmdPrint.Enabled = True
        CmdClose.Enabled = True
        CmdExport.Enabled = True
        If _batchType = DocumentBatchTypeEnum.OnePatientMultiDays Then
            If CBool(NNMConfig.NNMConfigItem("MDMBatchSendAtDischarge")) Then
                If Not Me.Infant.ActiveAdmission.DischargeDate.HasValue Then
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
        Me.dtStartDate.Enabled = True
        Me.dtEndDate.Enabled = True
        Me.rbHideRev.Enabled = True
        Me.rbShowRev.Enabled = True
        Me.rbNameOrder.Enabled = True
        Me.rbRoomOrder.Enabled = True
        grdSections.AllowUpdate = True
        Me.cmdSelectAll.Enabled = True
        Me.cmdSelectNone.Enabled = True
        Me.cmbDeptID.Enabled = True
        cmdCancel.Enabled = False
        pbStatus.Enabled = False
        pbStatus.Value = 0
        lblDescription.Text = ""
        Me.Cursor = Cursors.Default
    End Sub

#End Region
#Region "Error Management"
    ''' <summary>
    ''' Turns the engine's current error into a message box and a continue flag. With no engine the
    ''' flag is False; with no error it is True. A Warning continues, an AskToContinue follows the
    ''' Yes/No answer, a MustExit stops, and an unknown type stops without a message.
    ''' </summary>
    Private Sub ShowError(ByRef ShouldContinue As Boolean)
        If _docEngine Is Nothing Then
            ShouldContinue = False
            Exit Sub
        End If
        Dim eCur = _docEngine.GetError
        If eCur Is Nothing Then
            ShouldContinue = True
            Exit Sub
        End If
        Select Case eCur.ErrType
            Case DocEngineErrType.Warning
                MsgBox(eCur.Text, MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
                ShouldContinue = True
            Case DocEngineErrType.AskToContinue
                If MsgBox(eCur.Text, MsgBoxStyle.YesNo, "Neonatal Notes Manager") = MsgBoxResult.Yes Then
                    ShouldContinue = True
                Else
                    ShouldContinue = False
                End If
            Case DocEngineErrType.MustExit
                MsgBox(eCur.Text, MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
                ShouldContinue = False
            Case Else
                ShouldContinue = False
        End Select
    End Sub
#End Region

#Region "Interaction with other Handlers elsewhere on the form"
    ''' <summary>
    ''' Every output button follows the same sequence: validate for that output type, build a new
    ''' engine, then start the batch.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        If Validate_Inputs(DocumentOutputTypeEnum.Print) Then
            CreateDocEngine(DocumentOutputTypeEnum.Print)
            StartBatch()
        End If
    End Sub
    Private Sub CmdPreview_Click(sender As Object, e As EventArgs) Handles CmdPreview.Click
        If Validate_Inputs(DocumentOutputTypeEnum.Preview) Then
            CreateDocEngine(DocumentOutputTypeEnum.Preview)
            StartBatch()
        End If
    End Sub

    Private Sub CmdExport_Click(sender As Object, e As EventArgs) Handles CmdExport.Click
        If Validate_Inputs(DocumentOutputTypeEnum.Export) Then
            CreateDocEngine(DocumentOutputTypeEnum.Export)
            StartBatch()
        End If

    End Sub

    ''' <summary>
    ''' The HL7 path goes through the extra checks in Validate_Inputs for pending, unsent and
    ''' out-of-range flowsheets.
    ''' </summary>
    Private Sub cmdInterface_Click(sender As Object, e As EventArgs) Handles cmdInterface.Click
        If Validate_Inputs(DocumentOutputTypeEnum.HL7Interface) Then
            CreateDocEngine(DocumentOutputTypeEnum.HL7Interface)
            StartBatch()
        End If
    End Sub
    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves both buttons, and the sender decides whether every row becomes checked or
    ''' unchecked. The grid is refreshed because the rows are changed in the table directly.
    ''' </summary>
    Private Sub Select_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click, cmdSelectNone.Click
        For Each drDup As DataRow In _dtTabDefinitions.Rows
            drDup.Item("active") = sender Is cmdSelectAll
        Next
        grdSections.Refresh()
    End Sub
    ''' <summary>
    ''' Checks in a fixed order and stops at the first failure, focusing the picker at fault: start
    ''' date present and not in the future, then the multi-day end date, then at least one tab, then
    ''' the interface checks, and last the multi-day start against the effective admit date. The
    ''' interface prompts can therefore appear before an admit-date rejection.
    ''' </summary>
    Private Function Validate_Inputs(ByVal OutputType As DocumentOutputTypeEnum) As Boolean
        Dim sDateSource As String = "Date"
        If _batchType = DocumentBatchTypeEnum.OnePatientMultiDays Then sDateSource = "Start Date"
        If dtStartDate.ValueIsDbNull Then
            MsgBox(sDateSource & " cannot be empty.", MsgBoxStyle.OkOnly, "Error Message") : dtStartDate.Focus() : Return False
        Else
            ' The comparison is against server midnight, so today passes and tomorrow is rejected.
            If dtStartDate.ValueAsDateTime > SQLServerDateTime.Date Then
                MsgBox(sDateSource & " cannot be in the future.", MsgBoxStyle.OkOnly, "Error Message") : dtStartDate.Focus() : Return False
            Else
                If _batchType = DocumentBatchTypeEnum.OnePatientMultiDays Then
                    If dtEndDate.ValueIsDbNull Then
                        MsgBox("End date cannot be empty.", MsgBoxStyle.OkOnly, "Error Message") : dtEndDate.Focus() : Return False
                    Else
                        If dtEndDate.ValueAsDateTime > SQLServerDateTime.Date Then
                            MsgBox("End date cannot be in the future.", MsgBoxStyle.OkOnly, "Error Message") : dtEndDate.Focus() : Return False
                        Else
                            If dtEndDate.ValueAsDateTime < dtStartDate.ValueAsDateTime Then
                                MsgBox("End date cannot be earlier than the start date.", MsgBoxStyle.OkOnly, "Error Message") : dtEndDate.Focus() : Return False
                            End If
                        End If
                    End If
                End If
                Dim tmpBool As Boolean = False
                For Each drDup As DataRow In _dtTabDefinitions.Rows
                    If DbBool(drDup.Item("Active")) Then
                        tmpBool = True
                        Exit For
                    End If
                Next
                If tmpBool = False Then
                    MsgBox("At least one tab must be selected.", MsgBoxStyle.OkOnly, "Error Message") : Return False
                Else
                    ' The interface sends every tab regardless of the grid, so the user is warned
                    ' when any tab is unchecked. Pending, sendable flowsheets in the selection are
                    ' then checked for.
                    If OutputType = DocumentOutputTypeEnum.HL7Interface Then
                        tmpBool = False
                        For Each drDup As DataRow In _dtTabDefinitions.Rows
                            If Not DbBool(drDup.Item("Active")) Then
                                tmpBool = True
                                Exit For
                            End If
                        Next
                        If tmpBool Then
                            If MsgBox("At least one tab is deactivated. The HL7 interface will send all tabs, regardless of the selection.  Do you want to continue?", MsgBoxStyle.YesNo, "Error Message") = MsgBoxResult.No Then Return False
                        End If
                        Dim bAskToContinue As Boolean = True
                        Dim bFound As Boolean = Check_For_Flowsheets(True)
                        If Me._batchType = DocumentBatchTypeEnum.OnePatientMultiDays Then
                            ' The unsent search window runs from the start date plus the flowsheet
                            ' start time to the end date plus that time plus 23:59. With 07:00 and
                            ' the range 10th to 12th, the window is the 10th 07:00 to the 12th
                            ' 30:59, which is the 13th 06:59.
                            Dim tsFS As TimeSpan = TimeSpan.Parse(Me.FlowsheetStartTime)
                            Dim bMoreFound As Boolean
                            Do
                                bMoreFound = Find_Unsent_Documents(OutboundDocTypeEnum.Flowsheet,
                                                                   Me.Infant,
                                                                   Me.dtStartDate.ValueAsDateTime + tsFS,
                                                                   Me.dtEndDate.ValueAsDateTime + tsFS + New TimeSpan(23, 59, 0),
                                                                   "",
                                                                   True)
                                If bMoreFound Then
                                    ' When sendable flowsheets exist, Cancel stops, and Continue
                                    ' or Show proceeds with the send; Show opens the list first.
                                    If bFound Then
                                        Select Case frmCustomMsgBox.Prompt("There are UNSENT Flowsheets that are OUTSIDE the range provided." & Chr(13) & Chr(10) &
                                                                           "Do you want to continue sending only the flowsheets in the selected range?",
                                                                           "Unsent Flowsheets Found",
                                                                           {"C&ancel Sending", "&Continue Sending", "&Show Flowsheets Found"})
                                            Case 1 ' Cancel
                                                bAskToContinue = False
                                                Exit Do
                                            Case 2 ' Continue
                                                bAskToContinue = True
                                                Exit Do
                                            Case 3 ' Show Flowsheets

                                                Show_Unsent_Documents(OutboundDocTypeEnum.Flowsheet,
                                                                      True,
                                                                      Me.dtStartDate.ValueAsDateTime,
                                                                      Me.dtEndDate.ValueAsDateTime,
                                                                      "",
                                                                      True,
                                                                      Me.Infant,
                                                                      Me.Infant.ActiveAdmission)
                                        End Select
                                        Exit Do
                                    Else
                                        ' When nothing in range can be sent, the answer is always
                                        ' no send. Reviewing the list re-runs both checks and
                                        ' loops while more unsent documents are reported;
                                        ' declining the review leaves the loop.
                                        bAskToContinue = False
                                        If MsgBox("No flowsheets found that meet the filter are eligible to be sent. However, there are UNSENT Flowsheets that are OUTSIDE the range provided." & Chr(13) & Chr(10) & "Do you want to review these flowsheets?",
                                                  MsgBoxStyle.YesNo,
                                                  "Unsent Flowsheets Found") = MsgBoxResult.Yes Then
                                            Show_Unsent_Documents(OutboundDocTypeEnum.Flowsheet,
                                                                  True,
                                                                  Me.dtStartDate.ValueAsDateTime,
                                                                  Me.dtEndDate.ValueAsDateTime,
                                                                  "",
                                                                  True,
                                                                  Me.Infant,
                                                                  Me.Infant.ActiveAdmission)
                                        Else
                                            Exit Do
                                        End If
                                    End If
                                End If
                                bFound = Check_For_Flowsheets(True)
                            Loop While bMoreFound
                        End If
                        ' An agreed send with nothing sendable gets a message; a declined send
                        ' returns quietly.
                        If bAskToContinue And Not bFound Then
                            MsgBox("No flowsheets found that meet the filter are eligible to be sent.", MsgBoxStyle.OkOnly, "Error Message")
                            Return False
                        ElseIf Not bAskToContinue Then
                            Return False
                        End If
                    End If
                    If _batchType = DocumentBatchTypeEnum.OnePatientMultiDays Then
                        ' The check uses the effective admit date but the message shows the
                        ' recorded admission date. Admitted at 03:00 on the 10th with a 07:00
                        ' start, the 9th passes and the 8th fails with "10th" in the text.
                        If Me.dtStartDate.ValueAsDateTime < EffectiveAdmitDate Then
                            MsgBox(sDateSource & " cannot be before the current admission date of " & ToStrISODateFmt(Me.Infant.ActiveAdmission.AdmitDate.Value) & ".", MsgBoxStyle.OkOnly, "Error Message")
                            dtStartDate.Focus()
                            Return False
                        End If
                    End If
                    Return True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds an existence query (TOP 1) for unrevised flowsheets of the current mode's patient,
    ''' admission and date or range. With IsInterface it also requires a pending MDM state and an
    ''' enabled doc type, plus a discharge date when sending at discharge is configured. It returns
    ''' True when a row is found.
    ''' </summary>
    Public Function Check_For_Flowsheets(ByVal IsInterface As Boolean) As Boolean
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine(" SELECT TOP 1 1 ")
        sb.AppendLine(" FROM   Flowsheets ")
        sb.AppendLine("        INNER JOIN InterfaceDocTypes ")
        ' This join matches on a constant only, so each flowsheet row pairs with the FS document
        ' type rows and is not tied to a per-row note type.
        sb.AppendLine("                ON InterfaceDocTypes.NoteTypeID = 'FS' ")
        sb.AppendLine("        LEFT JOIN InfantDischarges ")
        ' A left join keeps flowsheets for admissions without a discharge row; those fail only
        ' when the DischargeDate filter is added.
        sb.AppendLine("               ON InfantDischarges.OrgID = Flowsheets.OrgID ")
        sb.AppendLine("                  AND InfantDischarges.PatientID = Flowsheets.PatientID ")
        sb.AppendLine("                  AND InfantDischarges.AdmitID = Flowsheets.AdmitID  ")
        Select Case _batchType
            Case DocumentBatchTypeEnum.OnePatientOneDay
                sb.AppendLine("WHERE Flowsheets.PatientID = " & Me.Infant.PatientID)
                sb.AppendLine("  AND Flowsheets.AdmitID = " & Me.Infant.ActiveAdmission.AdmitID)
                sb.AppendLine("  AND Flowsheets.FlowsheetDate = " & GenericADO.SQLDate(Me.dtStartDate.ValueAsDateTime, True))
                sb.AppendLine("  AND Flowsheets.Revised = 0 ")

            Case DocumentBatchTypeEnum.OnePatientMultiDays
                sb.AppendLine("WHERE Flowsheets.PatientID = " & Me.Infant.PatientID)
                sb.AppendLine("  AND Flowsheets.AdmitID = " & Me.Infant.ActiveAdmission.AdmitID)
                sb.AppendLine("  AND Flowsheets.FlowsheetDate BETWEEN " & GenericADO.SQLDate(Me.dtStartDate.ValueAsDateTime, True) & " AND " & GenericADO.SQLDate(Me.dtEndDate.ValueAsDateTime, True))
                sb.AppendLine("  AND Flowsheets.Revised = 0 ")

            Case DocumentBatchTypeEnum.AllPatientsOneDay
                sb.AppendLine("WHERE Flowsheets.FlowsheetDate = " & GenericADO.SQLDate(Me.dtStartDate.ValueAsDateTime, True))
                sb.AppendLine("  AND Flowsheets.Revised = 0 ")
        End Select
        If IsInterface Then
            sb.AppendLine(" AND Flowsheets.MDMInterfaceState = " & GenericADO.SQLInt(MDMInterfaceStateEnum.misPending))
            sb.AppendLine(" AND InterfaceDocTypes.Enabled = 1")
            If CBool(NNMConfig.NNMConfigItem("MDMBatchSendAtDischarge")) Then
                sb.AppendLine(" AND InfantDischarges.DischargeDate IS NOT NULL")
            End If
        End If
        Dim dt As DataTable = Nothing
        CreateAndFillDt(sb.ToString, dt, Nothing)
        Return dt.Rows.Count > 0
    End Function

    ''' <summary>
    ''' Requests the cancel, stops the timer so no further tick runs, then ends the batch, which
    ''' reports the cancel except for a single document.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        _docEngine.Cancel() : tmrBatch.Enabled = False : EndBatch()
    End Sub

    ''' <summary>
    ''' Multi-day only: a start date later than the end date is pulled back to the end date, so
    ''' start 15th with end 12th becomes 12th to 12th.
    ''' </summary>
    Private Sub dtStartDate_LostFocus(sender As Object, e As EventArgs) Handles dtStartDate.LostFocus
        If _batchType = DocumentBatchTypeEnum.OnePatientMultiDays Then
            If Not Me.dtStartDate.ValueIsDbNull AndAlso Not Me.dtEndDate.ValueIsDbNull AndAlso Me.dtStartDate.ValueAsDateTime > Me.dtEndDate.ValueAsDateTime Then
                MsgBox("The Start Date can not be greater than the End Date in the range.", MsgBoxStyle.OkOnly, "")
                Me.dtStartDate.Value = Me.dtEndDate.Value
                Me.dtStartDate.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same rule as the start-date check, the other way round: an end date earlier than the
    ''' start date is pushed up to the start date.
    ''' </summary>
    Private Sub dtEndDate_LostFocus(sender As Object, e As EventArgs) Handles dtEndDate.LostFocus
        If _batchType = DocumentBatchTypeEnum.OnePatientMultiDays Then
            If Not Me.dtStartDate.ValueIsDbNull AndAlso Not Me.dtEndDate.ValueIsDbNull AndAlso Me.dtStartDate.ValueAsDateTime > Me.dtEndDate.ValueAsDateTime Then
                MsgBox("The Start Date can not be greater than the End Date in the range.", MsgBoxStyle.OkOnly, "")
                Me.dtEndDate.Value = Me.dtStartDate.Value
                Me.dtEndDate.Focus()
            End If
        End If
    End Sub

    Private Sub CmdHelp_Click(sender As Object, e As EventArgs) Handles CmdHelp.Click
        ShowNNMHelp(Me, "Print_Group_of_Flowsheets_Screen.htm")
    End Sub

#End Region



End Class
End Namespace
