' Builds and drives the patient central screen's menus, toolbar buttons and startup. The
' constructor runs the designer setup, sets the working date and time and lays out the screen. The
' Load handler then refreshes the data and logs the access. Resize and later handlers rely on that
' flag being set. Most menu handlers open other forms through ClinicalDataMenu.CallFormByName,
' passing the infant and WorkingDateTime, which comes from the date and time pickers.
' Configuration items decide which menus, buttons and optional report fields appear, and several
' handlers call the refresh handler again after a dialog closes so the screen shows edits made
' there.
Imports System.Data.SqlClient
Imports Garvefen.NNM.FormWrapperOnly
Imports Garvefen.NNM.GenericBlocksClass


Namespace NNM
Partial Public Class FrmPatientCentral
    Inherits frmNNMPtBase
    Implements ISupportsClinicalDataMenu

    ''' <summary>
    ''' Declared WithEvents so Handles clauses can bind to it; the constructor moves it onto the
    ''' same position as cmdDeleteNote.
    ''' </summary>
    Public WithEvents cmdReviseNote As ISOButton

    ''' <summary>
    ''' These two submenus may be Nothing, so SetClinicalDataMenuItemVisiblity tests them before
    ''' looking up any item in them.
    ''' </summary>
    Private Property LabsSubmenu As ToolStripMenuItem
    Private Property ExamsSubmenu As ToolStripMenuItem
    Private Property dtPatientNotes As DataTable
    Private Property gdPatientNotes As Flowsheet.mdlGridDefinition
    ''' <summary>
    ''' Stays False until the Load handler has run its first refresh, so Resize events raised while
    ''' the form is still being built do not call BuildGrid early.
    ''' </summary>
    Private Property FormLoadComplete As Boolean = False
    Private Property ShowRevisedNotes As Boolean = False
    Private Property ShowVoidedNotes As Boolean = False
    ''' <summary>
    ''' The Tick handler is attached and the one-second interval set in the constructor; nothing in
    ''' this file starts the timer.
    ''' </summary>
    Private Property BlinkTimer As New Timer
    ''' <summary>
    ''' Captured from cmdReminders after InitializeComponent has applied the designer colour; before
    ''' that it holds Color.Empty.
    ''' </summary>
    Private Property RemindersButtonStandardColor As Color
    Private Property RemindersButtonAlertColor As Color = Color.Red

    ''' <summary>
    ''' Recomputed on every read from dtDate and tmTime, so it reflects whatever the two pickers
    ''' show at the moment it is used.
    ''' </summary>
    Public ReadOnly Property WorkingDateTime() As DateTime
        Get
            Return NDDateTime.DateAndTime(dtDate.ValueAsDateTime, tmTime.ValueAsDateTime)
        End Get
    End Property

    Private Property IsReadmit As Boolean = False


    ''' <summary>
    ''' Order matters here: InitializeComponent must run before any control is touched, and the date
    ''' must be set before the working time is derived from it.
    ''' </summary>
    Public Sub New(ByVal infant As NNMInfant, ByVal workingDate As Date, ByVal isReadmit As Boolean)
        MyBase.New(infant, "frmInitialEntry")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.IsReadmit = isReadmit
        AddHandler BlinkTimer.Tick, AddressOf BlinkTimer_Tick
        ' One tick per second once the timer is started.
        BlinkTimer.Interval = 1000
        RemindersButtonStandardColor = cmdReminders.BackColor
        ' Add any initialization after the InitializeComponent() call.
        dtDate.Value = workingDate.Date
        SetWorkingTimeBasedOnDate()
        Me.SetLabelsAndMenusBasedOnConfiguration()
        Me.InitGrid()
        ' Puts the revise button exactly over the delete button, so both share one spot on the
        ' screen.
        cmdReviseNote.Top = cmdDeleteNote.Top
        cmdReviseNote.Left = cmdDeleteNote.Left

        Const BoolCorrectSignedNotes As String = "allowcorrectionstosignednotes"
        ' The configuration value is used directly as a Boolean: True gives the "Show Revisions"
        ' caption and anything else gives "Show Voided".
        If NNMConfig.NNMConfigItem(BoolCorrectSignedNotes) Then
            cmdShowRevision.Text = "Show Revisions"
        Else
            cmdShowRevision.Text = "Show Voided"
        End If
    End Sub

    ''' <summary>
    ''' Clears the cached grid definitions before the first refresh so the grids are rebuilt from
    ''' scratch, then logs the access and only then marks loading as complete.
    ''' </summary>
    Private Sub FrmPatientCentral_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Clear grid defs from UI grid type so these are rebuilt upon grid control creation
        Flowsheet.FlowsheetGridDefinitions.ClearUIGrids()
        ' Reuses the Refresh button's handler to fill the screen on first display.
        Me.cmdRefresh_Click(sender, e)
        LogPatientAccess()
        CenterToParent()
        FormLoadComplete = True
    End Sub

    Private Sub FrmPatientCentral_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Every resize after loading rebuilds the grid so it fits the new size.
        If FormLoadComplete Then BuildGrid(False)
    End Sub

    Private Sub FrmPatientCentral_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the infant that modFormWrapper holds once this screen closes.
        FormWrapperOnly.modFormWrapper.ClearInfant()
    End Sub

    Private Sub mnuHelpThisScreen(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThisScreenToolStripMenuItem.Click
        CmdHelp.PerformClick()
    End Sub

    Private Sub mnuNursingFlowsheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNursingFlowsheet.Click
        ' The flowsheet is named by its full type name; after the call returns, the last-nurse and
        ' weight labels are read again because they may have changed.
        ClinicalDataMenu.CallFormByName(Me, "Garvefen.Flowsheet.frmFlowsheet", New Object() {Infant, WorkingDateTime}, True, False)
        SetLastNurseLabel()
        SetWeightLabel()
    End Sub

    Private Sub mnuQuickView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuickView.Click
        ClinicalDataMenu.CallFormByName(Me, "frmQuickView", New Object() {Infant, WorkingDateTime}, False, False)
    End Sub

    Private Sub mnuInformationControlEvents(ByVal sender As Object, ByVal e As EventArgs) Handles mnuInformationEvents.Click
        ClinicalDataMenu.CallFormByName(Me, "frmInfoControlEvents", New Object() {Infant, WorkingDateTime}, False, False)
    End Sub

    ''' <summary>
    ''' Builds the user buttons and the clinical data menus first, because the visibility changes
    ''' below look items up by key in those menus; an item that is not there is simply skipped.
    ''' </summary>
    Private Sub SetupButtonsAndMenusBasedOnConfiguration()
        Me.SetupUserButtons()
        Me.BuildClinicalDataMenus()

        ' The blood-draw entries stay visible when either configuration item is on.
        If NNMConfig.NNMConfigItem("GarvefenLabs") OrElse NNMConfig.NNMConfigItem("BloodDrawScreen") Then
            SetClinicalDataMenuItemVisiblity("frmBloodDraws", True)
        Else
            SetClinicalDataMenuItemVisiblity("frmBloodDraws", False)
        End If


        ' And, unlike AndAlso, evaluates both configuration items; the interface menu is enabled
        ' only when both are True.
        If NNMConfig.NNMConfigItem("GarvefenMDM") = True And NNMConfig.NNMConfigItem("UseGarvefenInterface") = True Then
            mnuInterface.Enabled = True
        Else
            mnuInterface.Enabled = False
        End If
        ' Handling for NeoData menu options
        If NNMConfig.NNMConfigItem("NeoDataEnabled") Then
            Me.mnuNeoDataDiagnoses.Visible = True
            Me.mnuNeoDataNotes.Visible = True
        Else
            Me.mnuNeoDataDiagnoses.Visible = False
            Me.mnuNeoDataNotes.Visible = False
        End If
        ' Menu text for nursing flowsheet and discharge planning comes from configuration.
        Me.mnuNursingFlowsheet.Text = NNMConfig.NNMConfigItem("NursingFlowsheetTitle")
        Me.mnuDischargePlanning.Text = NNMConfig.NNMConfigItem("DischargePlanningTitle")
        Me.LoadReferencesMenu()
    End Sub
    ''' <summary>
    ''' For every menu row tied to formName, sets Visible on the item keyed by its
    ''' ClinicalDataMenuID in each of the five menus that contain it. A form with two rows has both
    ''' items toggled wherever they appear, and menus without that key are left as they are.
    ''' </summary>
    Private Sub SetClinicalDataMenuItemVisiblity(ByVal formName As String, ByVal visible As Boolean)
        Dim dv As DataView = ClinicalDataMenu.GetItems(formName)
        For Each drv As DataRowView In dv
            If Me.mnuAllClinicalData.DropDownItems.ContainsKey(DbStr(drv("ClinicalDataMenuID"))) Then _
                Me.mnuAllClinicalData.DropDownItems(DbStr(drv("ClinicalDataMenuID"))).Visible = visible

            If Me.mnuLabs.DropDownItems.ContainsKey(DbStr(drv("ClinicalDataMenuID"))) Then _
                Me.mnuLabs.DropDownItems(DbStr(drv("ClinicalDataMenuID"))).Visible = visible

            If Me.mnuExams.DropDownItems.ContainsKey(DbStr(drv("ClinicalDataMenuID"))) Then _
                Me.mnuExams.DropDownItems(DbStr(drv("ClinicalDataMenuID"))).Visible = visible

            If LabsSubmenu IsNot Nothing AndAlso LabsSubmenu.DropDownItems.ContainsKey(DbStr(drv("ClinicalDataMenuID"))) Then _
                LabsSubmenu.DropDownItems(DbStr(drv("ClinicalDataMenuID"))).Visible = visible

            If ExamsSubmenu IsNot Nothing AndAlso ExamsSubmenu.DropDownItems.ContainsKey(DbStr(drv("ClinicalDataMenuID"))) Then _
                ExamsSubmenu.DropDownItems(DbStr(drv("ClinicalDataMenuID"))).Visible = visible
        Next drv
    End Sub

    Private Sub LoadReferencesMenu()
        ' Rows are ordered by ReferenceDescription, so the menu lists the references in that
        ' order.
        Dim cmdText As String = "SELECT * FROM ReferenceSources WHERE OrgID = " & SQLStr(Infant.OrgID) & " ORDER BY ReferenceDescription "
        Dim refsTable As DataTable = Nothing
        CreateAndFillDt(cmdText, refsTable)

        ' Clearing first means a repeated call replaces the entries instead of adding duplicates.
        mnuReferences.DropDownItems.Clear()
        For Each r As DataRow In refsTable.Rows
            Dim refItem As New ToolStripMenuItem(DbStr(r("ReferenceDescription")))
            ' The location string is kept in Tag and read back by ReferenceItemClicked.
            refItem.Tag = DbStr(r("ReferenceLocation"))
            AddHandler refItem.Click, AddressOf ReferenceItemClicked
            mnuReferences.DropDownItems.Add(refItem)
        Next r
    End Sub

    Private Sub ReferenceItemClicked(ByVal sender As Object, ByVal e As EventArgs)
        ' The sender is the clicked menu item, whose Tag was set when the menu was loaded.
        Dim url As String = CType(sender, ToolStripMenuItem).Tag.ToString
        DisplayFileWithIE(url)
    End Sub

    Private Sub mnuSignoutSheetComments(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SignoutSheetCommentsToolStripMenuItem.Click
        ' The Using block disposes the dialog; only the date part of the working time is passed.
        Using frm1 As New frmSignoutSheetComments(Infant, WorkingDateTime.Date)
            frm1.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Fills the buttons cmdUserButton1 to cmdUserButtonN in order from the sort-order view and
    ''' hides any button that has no row. With six buttons and four rows, buttons 1 to 4 are set up
    ''' and 5 and 6 are hidden. A missing button shows a message and stops, leaving every later
    ''' button unconfigured.
    ''' </summary>
    Private Sub SetupUserButtons()
        Dim dv As DataView = ClinicalDataMenu.GetMenuBySortOrderName("PatientCentralScreenButtonsSortOrder")
        ' 8 - separating out a button to the left
        Dim maxButton As Integer = NUM_USER_DEFINED_BUTTONS_AVAILABLE_PATIENT_CENTRAL_SCREEN
        Dim itemCount As Integer = dv.Count
        For i As Integer = 1 To maxButton
            ' The True argument searches nested containers too, so buttons inside panels are
            ' found.
            Dim btn As Control() = Me.Controls.Find("cmdUserButton" & CStr(i), True)
            If btn.Length = 0 Then
                MsgBox("Could not set up user buttons because button #" & CStr(i) & " could not be found.   This should not have happened.  Please contact Garvefen Technical Support and report this error.", MsgBoxStyle.OkOnly, "Error")
                Exit Sub
            End If
            If i > itemCount Then
                btn(0).Visible = False
                Continue For
            End If
            ' Button numbers start at 1, while the DataView index starts at 0.
            Dim senderDRV As DataRowView = dv(i - 1)
            Dim senderItem As mdlClinicalDataMenuItem = CType(ClinicalDataMenu.MenuItemsModelset.FindByKeys(senderDRV.Item("ClinicalDataMenuID")), mdlClinicalDataMenuItem)
            Dim senderTag As New ClinicalDataMenuTag(Me, senderItem)
            Dim cmd As Button = CType(btn(0), Button)
            cmd.Tag = senderTag
            cmd.Enabled = True
            cmd.Text = DbStr(senderDRV.Item("DisplayName"))
            ' Removing the handler first keeps repeated setup from attaching it twice, which would
            ' open the form twice per click; removing a handler that is not attached does nothing.
            RemoveHandler cmd.Click, AddressOf ClinicalDataMenu.CallFormFromUIElement
            AddHandler cmd.Click, AddressOf ClinicalDataMenu.CallFormFromUIElement
        Next i
    End Sub

    Private Sub mnuServiceStays_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServiceStays.Click
        Using frm As New frmInfantDepartmentStaysView(Infant)
            frm.ShowDialog()
            ' A VB date literal with only a time means midnight on the minimum date, the default
            ' Date value, so this branch runs only when the dialog set a new date and time.
            If frm.NewDateTime <> #12:00:00 AM# Then
                dtDate.Value = frm.NewDateTime.Date
                tmTime.Value = frm.NewDateTime.TimeOfDay
            End If
        End Using
        ' The infant's admissions are cleared before the refresh whether or not a new time was
        ' chosen.
        Infant.ClearAdmissions()
        cmdRefresh_Click(sender, e)
    End Sub

    Private Sub mnuo2TherapyView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuo2TherapyView.Click
        ClinicalDataMenu.CallFormByName(Me, "Garvefen.Flowsheet.frmO2TherapyView", New Object() {Infant, WorkingDateTime}, False, False)
    End Sub

    Private Sub mnuNeoDataNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNeoDataNotes.Click
        NeoDataIntegration.LaunchNeoData(Me.Infant, Me.WorkingDateTime)
    End Sub

    Private Sub mnuNeoDataDiagnoses_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNeoDataDiagnoses.Click
        NeoDataIntegration.ShowNDDiags(Me.Infant, Me.WorkingDateTime)
    End Sub

    Private Sub mnuLabsView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLabsView.Click
        ClinicalDataMenu.CallFormByName(Me, "frmLabs", New Object() {Infant, WorkingDateTime}, False, False)
    End Sub

    Private Sub GrowthChartToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GrowthChartToolStripMenuItem.Click
        Dim gc As New frmGrowthChart(Infant, GrowthChartEnum.Weight)
        gc.ShowDialog()
        gc.Dispose()
    End Sub

    Private Sub HeadCircumferenceChartToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HeadCircumferenceChartToolStripMenuItem.Click
        Dim gc As New frmGrowthChart(Infant, GrowthChartEnum.HeadCirc)
        gc.ShowDialog()
        gc.Dispose()
    End Sub

    Private Sub LengthChartToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LengthChartToolStripMenuItem.Click
        Dim gc As New frmGrowthChart(Infant, GrowthChartEnum.Length)
        gc.ShowDialog()
        gc.Dispose()
    End Sub

    Private Sub EventFlowsheetsReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EventFlowsheetsReportToolStripMenuItem.Click
        ClinicalDataMenu.CallFormByName(Me, "Garvefen.NNM.EventFlowsheet.frmEventsReport", New Object() {Infant}, False, False)
    End Sub

    Private Sub mnuClassifications_Click(sender As Object, e As EventArgs) Handles mnuClassifications.Click
        ClinicalDataMenu.CallFormByName(Me, "frmInfantClassifications", New Object() {Infant}, False, False)
    End Sub

    Private Sub PregnancyHistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PregnancyHistoryToolStripMenuItem.Click
        ' The infant is passed with Nothing and True as the other two constructor arguments.
        ClinicalDataMenu.CallFormByName(Me, "frmShowPregs", New Object() {Infant, Nothing, True}, False, False)

    End Sub

    Private Sub mnuDischargePlanning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDischargePlanning.Click
        ' Unlike the other menu calls here, this one passes True for both trailing flags.
        ClinicalDataMenu.CallFormByName(Me, "frmDischargeTasksView", New Object() {Infant, WorkingDateTime}, True, True)
    End Sub

    Private Sub ServiceStaySummaryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ServiceStaySummaryToolStripMenuItem.Click
        ' Any privilege level below read-only denies access and stops before the report is loaded.
        If NNMPrivileges.GetNNMPrivilegeLevel("ServiceStaySummary") < UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            NNMPrivileges.DisplayPermissionDenied("ServiceStaySummary")
            Exit Sub
        End If
        Dim rpt As New CrystalReport
        ' The report file is looked up in the reports folder named by configuration; if the load
        ' fails, the report's own error text is shown.
        If Not rpt.Load(NNMConfig.NNMConfigItem("SQLServerReportsFolder") & "\Patient Service Stay Summary.rpt") Then
            MsgBox(rpt.ErrorMsg, MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If
        rpt.SetAuditingParams(CrystalReportAuditTypeEnum.SingleInfant, Infant, "Service Stay Summary")
        rpt.SetTitle("Service Stay Summary")
        rpt.SetCommonFormulaFields(Infant)
        ' Each optional formula is filled only when the report defines it, so report layouts
        ' without these fields still work.
        If rpt.HasFormulaField("O2TherapySummary") Then
            Dim o2Summary As String = modFNMisc.O2TherapySummary(Infant, True, False)
            rpt.SetOptionalFormulaField("O2TherapySummary", CrystalReport.CRFormulaStr(o2Summary))
        End If
        If rpt.HasFormulaField("RaceList") Then
            rpt.SetOptionalFormulaField("RaceList", CrystalReport.CRFormulaStr(Infant.RaceNameList))
        End If
        If rpt.HasFormulaField("FluidNutritionSummary") Then
            Dim fnSummary As String = FNCalcs.FluidNutritionSummary(Infant)
            rpt.SetOptionalFormulaField("FluidNutritionSummary", CrystalReport.CRFormulaStr(fnSummary))
        End If
        ' The admission-based fields are filled only when there is an active admission that
        ' already has a discharge time, even for the admit temperature.
        If Infant.ActiveAdmission IsNot Nothing AndAlso Infant.ActiveAdmission.DischargeDateTime.HasValue Then
            Dim dischargeDT As Date
            If rpt.HasFormulaField("AdmitTemp") Then
                Dim admitDT As Date = Infant.ActiveAdmission.AdmitDateTime.Value
                ' Takes the earliest temperature in the hour after admission: admitted at 08:00
                ' means 08:00 to 09:00. A value of 36.74 is formatted as "36.7", and no value
                ' gives a single space.
                Dim admitTemp As Object = modFNMisc.TimeframeValue(Infant, "temp", admitDT, admitDT.AddHours(1), "earliest")
                If admitTemp IsNot Nothing Then
                    rpt.SetOptionalFormulaField("AdmitTemp", CrystalReport.CRFormulaStr(DbDec(admitTemp).ToString("###.0")))
                Else
                    rpt.SetOptionalFormulaField("AdmitTemp", CrystalReport.CRFormulaStr(" "))
                End If
            End If
            dischargeDT = Infant.ActiveAdmission.DischargeDateTime.Value
            If rpt.HasFormulaField("DischargeWeight") Then
                ' Takes the latest weight in the 24 hours before discharge; 2345.6 is formatted as
                ' "2,346". When no value is found, the formula is left unset, and the same applies
                ' to length and head circumference.
                Dim dischargeWeight As Object = modFNMisc.TimeframeValue(Infant, "weight", dischargeDT.AddDays(-1), dischargeDT, "latest")
                If dischargeWeight IsNot Nothing Then
                    rpt.SetOptionalFormulaField("DischargeWeight", CrystalReport.CRFormulaStr(DbDec(dischargeWeight).ToString("##,###")))
                End If
            End If
            If rpt.HasFormulaField("DischargeLength") Then
                Dim dischargeLength As Object = modFNMisc.TimeframeValue(Infant, "length", dischargeDT.AddDays(-1), dischargeDT, "latest")
                If dischargeLength IsNot Nothing Then
                    rpt.SetOptionalFormulaField("DischargeLength", CrystalReport.CRFormulaStr(DbDec(dischargeLength).ToString("##,###")))
                End If
            End If
            If rpt.HasFormulaField("DischargeHeadCirc") Then
                Dim dischargeHeadCirc As Object = modFNMisc.TimeframeValue(Infant, "headcirc", dischargeDT.AddDays(-1), dischargeDT, "latest")
                If dischargeHeadCirc IsNot Nothing Then
                    rpt.SetOptionalFormulaField("DischargeHeadCirc", CrystalReport.CRFormulaStr(DbDec(dischargeHeadCirc).ToString("##,###")))
                End If
            End If
        End If
        rpt.ShowPrintPreview(Infant, True, True)

    End Sub

    Private Sub BatchFlowsheetReportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BatchFlowsheetReportsToolStripMenuItem.Click
        ' Batch flowsheet printing needs an active admission.
        If Infant.ActiveAdmission Is Nothing Then
            MsgBox("Must be within an admission", MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If
        Using frm As New Flowsheet.FrmFlowsheetPrint(Me.Infant)
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub mnuEventFlowsheets_Click(sender As Object, e As EventArgs) Handles mnuEventFlowsheets.Click
        ClinicalDataMenu.CallFormByName(Me, "Garvefen.NNM.EventFlowsheet.frmEventFlowsheetLog", New Object() {Me.Infant}, False, False)
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if it is attached elsewhere; it builds the same
    ''' seven-day window as mnuViewGeneralTasks_Click.
    ''' </summary>
    Private Sub mnuGeneralTasksView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fromDate As Date
        Dim toDate As Date
        If Me.Infant.ActiveAdmission.IsDischarged Then
            toDate = Me.Infant.ActiveAdmission.DischargeDateTime.Value
        Else
            toDate = Now
        End If
        If toDate.AddDays(-7) < Me.Infant.ActiveAdmission.AdmitDateTime.Value Then
            fromDate = Me.Infant.ActiveAdmission.AdmitDateTime.Value
        Else
            fromDate = toDate.AddDays(-7)
        End If
        ClinicalDataMenu.CallFormByName(Me, "frmScoringSummary", New Object() {Me.Infant, fromDate, toDate, True}, True, False)
    End Sub

    Private Sub GeneralTasksReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GeneralTasksReportToolStripMenuItem.Click
        ClinicalDataMenu.CallFormByName(Me, "rptGeneralTasks", New Object() {Me.Infant, WorkingDateTime}, False, False)
    End Sub

    Private Sub BatchSignedNotesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BatchSignedNotesToolStripMenuItem.Click
        ClinicalDataMenu.CallFormByName(Me, "frmBatchNotesReport", New Object() {Me.Infant, WorkingDateTime}, False, False)

    End Sub

    Private Sub UserDefinedReportsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserDefinedReportsToolStripMenuItem.Click
        ClinicalDataMenu.CallFormByName(Me, "frmUserReportList", New Object() {Me.Infant, False}, False, False)
    End Sub

    ''' <summary>
    ''' The window ends at discharge or now and covers the previous seven days, clipped to the
    ''' admission. Admitted three days ago, it starts at admission; admitted ten days ago, it starts
    ''' seven days before the end.
    ''' </summary>
    Private Sub mnuViewGeneralTasks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewGeneralTasks.Click
        Dim fromDate As Date
        Dim toDate As Date
        If Me.Infant.ActiveAdmission.IsDischarged Then
            toDate = Me.Infant.ActiveAdmission.DischargeDateTime.Value
        Else
            toDate = Now
        End If

        If toDate.AddDays(-7) < Me.Infant.ActiveAdmission.AdmitDateTime.Value Then
            fromDate = Me.Infant.ActiveAdmission.AdmitDateTime.Value
        Else
            fromDate = toDate.AddDays(-7)
        End If
        ClinicalDataMenu.CallFormByName(Me, "frmScoringSummary", New Object() {Me.Infant, fromDate, toDate, True}, True, False)
    End Sub

    Private Sub mnuNutritionCalculator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNutritionCalculator.Click
        ClinicalDataMenu.CallFormByName(Me, "frmNutritionCalculations", New Object() {Me.Infant, Me.WorkingDateTime.Date}, False, False)
    End Sub

    Private Sub NotesLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotesLogToolStripMenuItem.Click
        Dim sExecuteResult As String = ""
        Dim cnCheck As IDbConnection = ICLADO.GetConnection
        ' The notes report opens only if the version check between NNM and the HL7 interface
        ' passes; otherwise the check's message is shown.
        If Not GenericADO.BidirectionalVersionCheck(cnCheck, GarvefenAppsEnum.appNNM, GarvefenAppsEnum.appHL7Interface, sExecuteResult) Then
            MsgBox("Error: " & vbNewLine & sExecuteResult, vbOKOnly, "Error")
            Exit Sub
        End If
        ClinicalDataMenu.CallFormByName(Me, "frmPatientNoteReport", New Object() {Me.Infant}, False, False)
        ' Refreshes after the report form returns so the screen shows any note changes.
        cmdRefresh_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Starts one day before the admit date when the admit time falls before the configured
    ''' flowsheet start time. With a 07:00 start and a 05:30 admission, the view begins on the
    ''' previous day.
    ''' </summary>
    Private Sub mnuDocumentsLog_Click(sender As Object, e As EventArgs)
        Dim viewFromDate As Date = Me.Infant.ActiveAdmission.AdmitDate.Value
        If CDate(Me.Infant.ActiveAdmission.AdmitTime).TimeOfDay < DbDate(NNMConfig.NNMConfigItem("FlowsheetStartTime")).TimeOfDay Then
            viewFromDate = viewFromDate.AddDays(-1)
        End If


        Dim frm As New frmPatientDocumentLog(False, False, viewFromDate, Me.Infant.ActiveAdmission.DischargeDate, True) With {
            .Infant = Me.Infant,
            .ShowRevisions = True
        }
        frm.ShowDialog()

    End Sub

    Private Sub PatientEducationResourcesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PatientEducationResourcesToolStripMenuItem.Click
        ClinicalDataMenu.CallFormByName(Me, "frmPtResources", New Object() {Me.Infant}, False, False)
    End Sub

    Private Sub DocumentsLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DocumentsLogToolStripMenuItem.Click
        ' If admitted before the flowsheet start time, the first flowsheet day is the previous one
        Dim viewFromDate As Date
        Dim viewToDate As Date?
        Dim dayOffset As Integer = 0

        ' Uses the admission in effect at the working date and time, not the active one, so older
        ' stays can be viewed.
        Dim admit As AdmissionData = Me.Infant.AdmissionAsOf(WorkingDateTime)
        If admit.AdmitDateTime.Value.TimeOfDay < CType(NNMConfig.NNMConfigItem("FlowsheetStartTime"), Date).TimeOfDay _
        Then dayOffset = -1

        viewFromDate = admit.AdmitDate.Value.Date.AddDays(dayOffset)

        ' A discharged stay ends on its discharge date; an undischarged one passes Nothing as the
        ' end date.
        If admit.IsDischarged Then
            viewToDate = admit.DischargeDate.Value.Date
        Else
            viewToDate = Nothing
        End If

        Dim frm As New frmPatientDocumentLog(False, False, viewFromDate, viewToDate, True) With {
            .ShowRevisions = True,
            .Infant = Me.Infant,
            .Admit = admit
        }
        frm.ShowDialog()
        frm.Dispose()
        ' Refreshes after the log closes so changes made there show on this screen.
        cmdRefresh_Click(sender, e)

    End Sub

End Class
End Namespace
