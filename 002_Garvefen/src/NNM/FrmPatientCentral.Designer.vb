Namespace NNM
Partial Class FrmPatientCentral
    Inherits Garvefen.NNM.frmNNMPtBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New ISOLabel()
        Me.Label3 = New ISOLabel()
        Me.mnuMainMenu = New System.Windows.Forms.MenuStrip()
        Me.mnuAllClinicalData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLabs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExams = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGeneralTasksMain = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFlowsheets = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNursingFlowsheet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEventFlowsheets = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQuickView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLabsView = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuo2TherapyView = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrowthChartsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrowthChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeadCircumferenceChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LengthChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDischargePlanning = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuServiceStays = New System.Windows.Forms.ToolStripMenuItem()
        Me.PregnancyHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNeoDataNotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNeoDataDiagnoses = New System.Windows.Forms.ToolStripMenuItem()
        Me.PatientEducationResourcesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewGeneralTasks = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNutritionCalculator = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClassifications = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInformationEvents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReports = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServiceStaySummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SignoutSheetCommentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotesLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BatchSignedNotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BatchFlowsheetReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeneralTasksReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EventFlowsheetsReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.UserDefinedReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuditTrailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInterface = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentsLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ThisScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OurHelpDocumentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReferences = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuLogout = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdNextDay = New ISOButton()
        Me.CmdHelp = New ISOButton()
        Me.CmdClose = New ISOButton()
        Me.cmdPrevDay = New ISOButton()
        Me.lblName = New ISOLabel()
        Me.IsoLabel2 = New ISOLabel()
        Me.lblMRN = New ISOLabel()
        Me.IsoLabel3 = New ISOLabel()
        Me.lblBandNumber = New ISOLabel()
        Me.lblBandLabelLabel = New ISOLabel()
        Me.lblAlternateID = New ISOLabel()
        Me.lblAlternateIDLabel = New ISOLabel()
        Me.tmTime = New ISOTimeEdit()
        Me.dtDate = New ISODateEdit()
        Me.lblCurrentRoom = New ISOLabel()
        Me.lblCurrentDeptLbl = New ISOLabel()
        Me.lblRoomStartDate = New ISOLabel()
        Me.lblDeptStartDeptLabel = New ISOLabel()
        Me.lblRoomEndDate = New ISOLabel()
        Me.lblDeptEndDeptLabel = New ISOLabel()
        Me.lblServiceEndDate = New ISOLabel()
        Me.IsoLabel4 = New ISOLabel()
        Me.lblServiceStartDate = New ISOLabel()
        Me.IsoLabel8 = New ISOLabel()
        Me.lblAccountNumber = New ISOLabel()
        Me.IsoLabel10 = New ISOLabel()
        Me.cmdRefresh = New ISOButton()
        Me.lblAttending = New ISOLabel()
        Me.IsoLabel6 = New ISOLabel()
        Me.lblResident = New ISOLabel()
        Me.IsoLabel9 = New ISOLabel()
        Me.lblPediatrician = New ISOLabel()
        Me.IsoLabel12 = New ISOLabel()
        Me.lblLastNurse = New ISOLabel()
        Me.lblLastNurseCaption = New ISOLabel()
        Me.lblDisposition = New ISOLabel()
        Me.lblDispositionLabel = New ISOLabel()
        Me.cmdNewNote = New ISOButton()
        Me.cmdEditNote = New ISOButton()
        Me.cmdViewNote = New ISOButton()
        Me.cmdCopyNote = New ISOButton()
        Me.cmdDeleteNote = New ISOButton()
        Me.cmdShowRevision = New ISOButton()
        Me.cmdReset = New ISOButton()
        Me.grpPatientNotes = New System.Windows.Forms.Panel()
        Me.cmdUserButton1 = New ISOButton()
        Me.cmdUserButton2 = New ISOButton()
        Me.cmdUserButton3 = New ISOButton()
        Me.cmdUserButton4 = New ISOButton()
        Me.cmdUserButton5 = New ISOButton()
        Me.cmdUserButton6 = New ISOButton()
        Me.cmdUserButton7 = New ISOButton()
        Me.cmdAdmit = New ISOButton()
        Me.cmdReassign = New ISOButton()
        Me.lblDispositionLine2 = New ISOLabel()
        Me.cmdReverseDischarge = New ISOButton()
        Me.cmdDischargePatient = New ISOButton()
        Me.cmdTransfer = New ISOButton()
        Me.cmdMotherPreg = New ISOButton()
        Me.cmdReminders = New ISOButton()
        Me.lblDOL = New ISOLabel()
        Me.lblWeights = New ISOLabel()
        Me.cmdReviseNote = New ISOButton()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuMainMenu.SuspendLayout()
        CType(Me.CmdNextDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrevDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMRN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBandNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBandLabelLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAlternateID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAlternateIDLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCurrentRoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCurrentDeptLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRoomStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDeptStartDeptLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRoomEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDeptEndDeptLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblServiceEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblServiceStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAccountNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAttending, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblResident, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPediatrician, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLastNurse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLastNurseCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDisposition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDispositionLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEditNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCopyNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDeleteNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevision, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdUserButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdUserButton2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdUserButton3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdUserButton4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdUserButton5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdUserButton6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdUserButton7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAdmit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReassign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDispositionLine2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReverseDischarge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDischargePatient, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdTransfer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdMotherPreg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReminders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDOL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWeights, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNote, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(445, 149)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 91
        Me.Label2.Tag = Nothing
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label2.Value = "Working Time:"
        Me.Label2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(244, 148)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 90
        Me.Label3.Tag = Nothing
        Me.Label3.Value = "Working Date:"
        Me.Label3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'mnuMainMenu
        '
        Me.mnuMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAllClinicalData, Me.mnuLabs, Me.mnuExams, Me.mnuGeneralTasksMain, Me.mnuFlowsheets, Me.mnuView, Me.mnuClassifications, Me.mnuInformationEvents, Me.mnuReports, Me.mnuInterface, Me.mnuHelp, Me.MnuLogout})
        Me.mnuMainMenu.Location = New System.Drawing.Point(0, 0)
        Me.mnuMainMenu.Name = "mnuMainMenu"
        Me.mnuMainMenu.Size = New System.Drawing.Size(999, 24)
        Me.mnuMainMenu.TabIndex = 120
        Me.mnuMainMenu.Text = "MenuStrip1"
        '
        'mnuAllClinicalData
        '
        Me.mnuAllClinicalData.Name = "mnuAllClinicalData"
        Me.mnuAllClinicalData.Size = New System.Drawing.Size(102, 20)
        Me.mnuAllClinicalData.Text = "All Clinical Data"
        '
        'mnuLabs
        '
        Me.mnuLabs.Name = "mnuLabs"
        Me.mnuLabs.Size = New System.Drawing.Size(43, 20)
        Me.mnuLabs.Text = "Labs"
        '
        'mnuExams
        '
        Me.mnuExams.Name = "mnuExams"
        Me.mnuExams.Size = New System.Drawing.Size(112, 20)
        Me.mnuExams.Text = "Diagnostic Exams"
        '
        'mnuGeneralTasksMain
        '
        Me.mnuGeneralTasksMain.Name = "mnuGeneralTasksMain"
        Me.mnuGeneralTasksMain.Size = New System.Drawing.Size(89, 20)
        Me.mnuGeneralTasksMain.Text = "General Tasks"
        '
        'mnuFlowsheets
        '
        Me.mnuFlowsheets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNursingFlowsheet, Me.mnuEventFlowsheets})
        Me.mnuFlowsheets.Name = "mnuFlowsheets"
        Me.mnuFlowsheets.Size = New System.Drawing.Size(77, 20)
        Me.mnuFlowsheets.Text = "Flowsheets"
        '
        'mnuNursingFlowsheet
        '
        Me.mnuNursingFlowsheet.Name = "mnuNursingFlowsheet"
        Me.mnuNursingFlowsheet.Size = New System.Drawing.Size(164, 22)
        Me.mnuNursingFlowsheet.Text = "Flowsheet"
        '
        'mnuEventFlowsheets
        '
        Me.mnuEventFlowsheets.Name = "mnuEventFlowsheets"
        Me.mnuEventFlowsheets.Size = New System.Drawing.Size(164, 22)
        Me.mnuEventFlowsheets.Text = "Event Flowsheets"
        '
        'mnuView
        '
        Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuQuickView, Me.mnuLabsView, Me.mnuo2TherapyView, Me.GrowthChartsToolStripMenuItem, Me.mnuDischargePlanning, Me.mnuServiceStays, Me.PregnancyHistoryToolStripMenuItem, Me.mnuNeoDataNotes, Me.mnuNeoDataDiagnoses, Me.PatientEducationResourcesToolStripMenuItem, Me.mnuViewGeneralTasks, Me.mnuNutritionCalculator})
        Me.mnuView.Name = "mnuView"
        Me.mnuView.Size = New System.Drawing.Size(44, 20)
        Me.mnuView.Text = "View"
        '
        'mnuQuickView
        '
        Me.mnuQuickView.Name = "mnuQuickView"
        Me.mnuQuickView.Size = New System.Drawing.Size(243, 22)
        Me.mnuQuickView.Text = "Quick View"
        '
        'mnuLabsView
        '
        Me.mnuLabsView.Name = "mnuLabsView"
        Me.mnuLabsView.Size = New System.Drawing.Size(243, 22)
        Me.mnuLabsView.Text = "Labs"
        '
        'mnuo2TherapyView
        '
        Me.mnuo2TherapyView.Name = "mnuo2TherapyView"
        Me.mnuo2TherapyView.Size = New System.Drawing.Size(243, 22)
        Me.mnuo2TherapyView.Text = "O2 Therapy"
        '
        'GrowthChartsToolStripMenuItem
        '
        Me.GrowthChartsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GrowthChartToolStripMenuItem, Me.HeadCircumferenceChartToolStripMenuItem, Me.LengthChartToolStripMenuItem})
        Me.GrowthChartsToolStripMenuItem.Name = "GrowthChartsToolStripMenuItem"
        Me.GrowthChartsToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.GrowthChartsToolStripMenuItem.Text = "Growth Charts"
        '
        'GrowthChartToolStripMenuItem
        '
        Me.GrowthChartToolStripMenuItem.Name = "GrowthChartToolStripMenuItem"
        Me.GrowthChartToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.GrowthChartToolStripMenuItem.Text = "Weight Chart"
        '
        'HeadCircumferenceChartToolStripMenuItem
        '
        Me.HeadCircumferenceChartToolStripMenuItem.Name = "HeadCircumferenceChartToolStripMenuItem"
        Me.HeadCircumferenceChartToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.HeadCircumferenceChartToolStripMenuItem.Text = "Head Circumference Chart"
        '
        'LengthChartToolStripMenuItem
        '
        Me.LengthChartToolStripMenuItem.Name = "LengthChartToolStripMenuItem"
        Me.LengthChartToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.LengthChartToolStripMenuItem.Text = "Length Chart"
        '
        'mnuDischargePlanning
        '
        Me.mnuDischargePlanning.Name = "mnuDischargePlanning"
        Me.mnuDischargePlanning.Size = New System.Drawing.Size(243, 22)
        Me.mnuDischargePlanning.Text = "Discharge Planning"
        '
        'mnuServiceStays
        '
        Me.mnuServiceStays.Name = "mnuServiceStays"
        Me.mnuServiceStays.Size = New System.Drawing.Size(243, 22)
        Me.mnuServiceStays.Text = "Service / Department Stays"
        '
        'PregnancyHistoryToolStripMenuItem
        '
        Me.PregnancyHistoryToolStripMenuItem.Name = "PregnancyHistoryToolStripMenuItem"
        Me.PregnancyHistoryToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.PregnancyHistoryToolStripMenuItem.Text = "Pregnancy History"
        '
        'mnuNeoDataNotes
        '
        Me.mnuNeoDataNotes.Name = "mnuNeoDataNotes"
        Me.mnuNeoDataNotes.Size = New System.Drawing.Size(243, 22)
        Me.mnuNeoDataNotes.Text = "Physician Notes in NeoData"
        '
        'mnuNeoDataDiagnoses
        '
        Me.mnuNeoDataDiagnoses.Name = "mnuNeoDataDiagnoses"
        Me.mnuNeoDataDiagnoses.Size = New System.Drawing.Size(243, 22)
        Me.mnuNeoDataDiagnoses.Text = "Physician Diagnoses in NeoData"
        '
        'PatientEducationResourcesToolStripMenuItem
        '
        Me.PatientEducationResourcesToolStripMenuItem.Name = "PatientEducationResourcesToolStripMenuItem"
        Me.PatientEducationResourcesToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.PatientEducationResourcesToolStripMenuItem.Text = "Patient Education Resources"
        '
        'mnuViewGeneralTasks
        '
        Me.mnuViewGeneralTasks.Name = "mnuViewGeneralTasks"
        Me.mnuViewGeneralTasks.Size = New System.Drawing.Size(243, 22)
        Me.mnuViewGeneralTasks.Text = "General Tasks"
        '
        'mnuNutritionCalculator
        '
        Me.mnuNutritionCalculator.Name = "mnuNutritionCalculator"
        Me.mnuNutritionCalculator.Size = New System.Drawing.Size(243, 22)
        Me.mnuNutritionCalculator.Text = "Nutrition Calculator"
        '
        'mnuClassifications
        '
        Me.mnuClassifications.Name = "mnuClassifications"
        Me.mnuClassifications.Size = New System.Drawing.Size(94, 20)
        Me.mnuClassifications.Text = "Classifications"
        '
        'mnuInformationEvents
        '
        Me.mnuInformationEvents.Name = "mnuInformationEvents"
        Me.mnuInformationEvents.Size = New System.Drawing.Size(119, 20)
        Me.mnuInformationEvents.Text = "Information Events"
        '
        'mnuReports
        '
        Me.mnuReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ServiceStaySummaryToolStripMenuItem, Me.SignoutSheetCommentsToolStripMenuItem, Me.NotesLogToolStripMenuItem, Me.BatchSignedNotesToolStripMenuItem, Me.BatchFlowsheetReportsToolStripMenuItem, Me.GeneralTasksReportToolStripMenuItem, Me.EventFlowsheetsReportToolStripMenuItem, Me.ToolStripMenuItem2, Me.UserDefinedReportsToolStripMenuItem, Me.AuditTrailToolStripMenuItem})
        Me.mnuReports.Name = "mnuReports"
        Me.mnuReports.Size = New System.Drawing.Size(59, 20)
        Me.mnuReports.Text = "Reports"
        '
        'ServiceStaySummaryToolStripMenuItem
        '
        Me.ServiceStaySummaryToolStripMenuItem.Name = "ServiceStaySummaryToolStripMenuItem"
        Me.ServiceStaySummaryToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ServiceStaySummaryToolStripMenuItem.Text = "Service Stay Summary"
        '
        'SignoutSheetCommentsToolStripMenuItem
        '
        Me.SignoutSheetCommentsToolStripMenuItem.Name = "SignoutSheetCommentsToolStripMenuItem"
        Me.SignoutSheetCommentsToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.SignoutSheetCommentsToolStripMenuItem.Text = "Signout Sheet Comments"
        '
        'NotesLogToolStripMenuItem
        '
        Me.NotesLogToolStripMenuItem.Name = "NotesLogToolStripMenuItem"
        Me.NotesLogToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.NotesLogToolStripMenuItem.Text = "Notes Log"
        '
        'BatchSignedNotesToolStripMenuItem
        '
        Me.BatchSignedNotesToolStripMenuItem.Name = "BatchSignedNotesToolStripMenuItem"
        Me.BatchSignedNotesToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.BatchSignedNotesToolStripMenuItem.Text = "Batch Signed Notes"
        '
        'BatchFlowsheetReportsToolStripMenuItem
        '
        Me.BatchFlowsheetReportsToolStripMenuItem.Name = "BatchFlowsheetReportsToolStripMenuItem"
        Me.BatchFlowsheetReportsToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.BatchFlowsheetReportsToolStripMenuItem.Text = "Batch Flowsheet Reports"
        '
        'GeneralTasksReportToolStripMenuItem
        '
        Me.GeneralTasksReportToolStripMenuItem.Name = "GeneralTasksReportToolStripMenuItem"
        Me.GeneralTasksReportToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.GeneralTasksReportToolStripMenuItem.Text = "General Tasks Report"
        '
        'EventFlowsheetsReportToolStripMenuItem
        '
        Me.EventFlowsheetsReportToolStripMenuItem.Name = "EventFlowsheetsReportToolStripMenuItem"
        Me.EventFlowsheetsReportToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.EventFlowsheetsReportToolStripMenuItem.Text = "Event Flowsheets Report"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(206, 6)
        '
        'UserDefinedReportsToolStripMenuItem
        '
        Me.UserDefinedReportsToolStripMenuItem.Name = "UserDefinedReportsToolStripMenuItem"
        Me.UserDefinedReportsToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.UserDefinedReportsToolStripMenuItem.Text = "User-Defined Reports"
        '
        'AuditTrailToolStripMenuItem
        '
        Me.AuditTrailToolStripMenuItem.Name = "AuditTrailToolStripMenuItem"
        Me.AuditTrailToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.AuditTrailToolStripMenuItem.Text = "Audit Trail"
        '
        'mnuInterface
        '
        Me.mnuInterface.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DocumentsLogToolStripMenuItem})
        Me.mnuInterface.Name = "mnuInterface"
        Me.mnuInterface.Size = New System.Drawing.Size(65, 20)
        Me.mnuInterface.Text = "Interface"
        '
        'DocumentsLogToolStripMenuItem
        '
        Me.DocumentsLogToolStripMenuItem.Name = "DocumentsLogToolStripMenuItem"
        Me.DocumentsLogToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.DocumentsLogToolStripMenuItem.Text = "Documents Log"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ThisScreenToolStripMenuItem, Me.OurHelpDocumentToolStripMenuItem, Me.mnuReferences})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "Help"
        '
        'ThisScreenToolStripMenuItem
        '
        Me.ThisScreenToolStripMenuItem.Name = "ThisScreenToolStripMenuItem"
        Me.ThisScreenToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ThisScreenToolStripMenuItem.Text = "This Screen"
        '
        'OurHelpDocumentToolStripMenuItem
        '
        Me.OurHelpDocumentToolStripMenuItem.Name = "OurHelpDocumentToolStripMenuItem"
        Me.OurHelpDocumentToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.OurHelpDocumentToolStripMenuItem.Text = "Our Help Document"
        '
        'mnuReferences
        '
        Me.mnuReferences.Name = "mnuReferences"
        Me.mnuReferences.Size = New System.Drawing.Size(181, 22)
        Me.mnuReferences.Text = "References"
        '
        'MnuLogout
        '
        Me.MnuLogout.Name = "MnuLogout"
        Me.MnuLogout.Size = New System.Drawing.Size(54, 20)
        Me.MnuLogout.Text = "Logout"
        '
        'CmdNextDay
        '
        Me.CmdNextDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdNextDay.Location = New System.Drawing.Point(866, 665)
        Me.CmdNextDay.Name = "CmdNextDay"
        Me.CmdNextDay.Size = New System.Drawing.Size(107, 23)
        Me.CmdNextDay.TabIndex = 147
        Me.CmdNextDay.Text = "Next Day >>>"
        Me.CmdNextDay.UseVisualStyleBackColor = True
        Me.CmdNextDay.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdNextDay.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdHelp
        '
        Me.CmdHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CmdHelp.Location = New System.Drawing.Point(576, 665)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(31, 23)
        Me.CmdHelp.TabIndex = 146
        Me.CmdHelp.Text = "?"
        Me.CmdHelp.UseVisualStyleBackColor = True
        Me.CmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdClose
        '
        Me.CmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CmdClose.Location = New System.Drawing.Point(464, 665)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(70, 23)
        Me.CmdClose.TabIndex = 145
        Me.CmdClose.Text = "Close"
        Me.CmdClose.UseVisualStyleBackColor = True
        Me.CmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrevDay
        '
        Me.cmdPrevDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPrevDay.Location = New System.Drawing.Point(25, 665)
        Me.cmdPrevDay.Name = "cmdPrevDay"
        Me.cmdPrevDay.Size = New System.Drawing.Size(107, 23)
        Me.cmdPrevDay.TabIndex = 144
        Me.cmdPrevDay.Text = "<<< Previous Day"
        Me.cmdPrevDay.UseVisualStyleBackColor = True
        Me.cmdPrevDay.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrevDay.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblName
        '
        Me.lblName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Red
        Me.lblName.Location = New System.Drawing.Point(334, 35)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(397, 24)
        Me.lblName.TabIndex = 149
        Me.lblName.Tag = Nothing
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblName.Value = "LastName, FirstName"
        Me.lblName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(269, 35)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(69, 24)
        Me.IsoLabel2.TabIndex = 148
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel2.Value = "Name:"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblMRN
        '
        Me.lblMRN.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblMRN.BackColor = System.Drawing.Color.Transparent
        Me.lblMRN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRN.ForeColor = System.Drawing.Color.Red
        Me.lblMRN.Location = New System.Drawing.Point(334, 61)
        Me.lblMRN.Name = "lblMRN"
        Me.lblMRN.Size = New System.Drawing.Size(397, 24)
        Me.lblMRN.TabIndex = 151
        Me.lblMRN.Tag = Nothing
        Me.lblMRN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMRN.Value = "XX MRN XX"
        Me.lblMRN.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(269, 61)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(69, 24)
        Me.IsoLabel3.TabIndex = 150
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "MRN:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblBandNumber
        '
        Me.lblBandNumber.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblBandNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblBandNumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblBandNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBandNumber.ForeColor = System.Drawing.Color.Red
        Me.lblBandNumber.Location = New System.Drawing.Point(334, 89)
        Me.lblBandNumber.Name = "lblBandNumber"
        Me.lblBandNumber.Size = New System.Drawing.Size(397, 24)
        Me.lblBandNumber.TabIndex = 153
        Me.lblBandNumber.Tag = Nothing
        Me.lblBandNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBandNumber.Value = "XX Band Number XX"
        Me.lblBandNumber.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblBandLabelLabel
        '
        Me.lblBandLabelLabel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblBandLabelLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblBandLabelLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblBandLabelLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBandLabelLabel.ForeColor = System.Drawing.Color.Black
        Me.lblBandLabelLabel.Location = New System.Drawing.Point(239, 87)
        Me.lblBandLabelLabel.Name = "IsoLabel5"
        Me.lblBandLabelLabel.Size = New System.Drawing.Size(99, 24)
        Me.lblBandLabelLabel.TabIndex = 152
        Me.lblBandLabelLabel.Tag = Nothing
        Me.lblBandLabelLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBandLabelLabel.Value = "Band Number:"
        Me.lblBandLabelLabel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblBandLabelLabel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblAlternateID
        '
        Me.lblAlternateID.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblAlternateID.BackColor = System.Drawing.Color.Transparent
        Me.lblAlternateID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAlternateID.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlternateID.ForeColor = System.Drawing.Color.Red
        Me.lblAlternateID.Location = New System.Drawing.Point(334, 113)
        Me.lblAlternateID.Name = "lblAlternateID"
        Me.lblAlternateID.Size = New System.Drawing.Size(397, 24)
        Me.lblAlternateID.TabIndex = 155
        Me.lblAlternateID.Tag = Nothing
        Me.lblAlternateID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAlternateID.Value = "XX Alternate ID XX"
        Me.lblAlternateID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblAlternateIDLabel
        '
        Me.lblAlternateIDLabel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblAlternateIDLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblAlternateIDLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAlternateIDLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlternateIDLabel.ForeColor = System.Drawing.Color.Black
        Me.lblAlternateIDLabel.Location = New System.Drawing.Point(239, 113)
        Me.lblAlternateIDLabel.Name = "IsoLabel7"
        Me.lblAlternateIDLabel.Size = New System.Drawing.Size(99, 24)
        Me.lblAlternateIDLabel.TabIndex = 154
        Me.lblAlternateIDLabel.Tag = Nothing
        Me.lblAlternateIDLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAlternateIDLabel.Value = "Alternate ID:"
        Me.lblAlternateIDLabel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblAlternateIDLabel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tmTime
        '
        Me.tmTime.AllowSpinLoop = False
        Me.tmTime.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.tmTime.BackColor = System.Drawing.Color.White
        Me.tmTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.tmTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmTime.CustomFormat = "HH:mm"
        Me.tmTime.DateTimeInput = False
        Me.tmTime.DisplayFormat.EmptyAsNull = False
        Me.tmTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmTime.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmTime.DisplayFormat.NullText = "__:__"
        Me.tmTime.EditFormat.EmptyAsNull = False
        Me.tmTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmTime.EditFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmTime.EditFormat.NullText = "__:__"
        Me.tmTime.EditMask = "Z0:M0"
        Me.tmTime.EmptyAsNull = True
        Me.tmTime.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.tmTime.ErrorInfo.ShowErrorMessage = False
        Me.tmTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmTime.Location = New System.Drawing.Point(537, 147)
        Me.tmTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmTime.Name = "tmTime"
        Me.tmTime.NullText = "__:__"
        Me.tmTime.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmTime.Size = New System.Drawing.Size(56, 18)
        Me.tmTime.TabIndex = 157
        Me.tmTime.Tag = Nothing
        Me.tmTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.tmTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtDate
        '
        Me.dtDate.AllowSpinLoop = False
        Me.dtDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dtDate.BackColor = System.Drawing.Color.White
        Me.dtDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtDate.Calendar.ShowClearButton = False
        Me.dtDate.Calendar.ShowTodayButton = False
        Me.dtDate.Calendar.ShowTodayCircle = False
        Me.dtDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.dtDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDate.CustomFormat = "MM/dd/yy"
        Me.dtDate.DateTimeInput = False
        Me.dtDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDate.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDate.DisplayFormat.NullText = "__/__/__"
        Me.dtDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtDate.EditFormat.EmptyAsNull = False
        Me.dtDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDate.EditFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.TrimStart Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDate.EditFormat.NullText = "__/__/__"
        Me.dtDate.EditMask = "m#/d#/##"
        Me.dtDate.EmptyAsNull = True
        Me.dtDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.dtDate.ErrorInfo.ShowErrorMessage = False
        Me.dtDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtDate.Location = New System.Drawing.Point(335, 146)
        Me.dtDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtDate.Name = "dtDate"
        Me.dtDate.NullText = "__/__/__"
        Me.dtDate.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtDate.Size = New System.Drawing.Size(92, 18)
        Me.dtDate.TabIndex = 156
        Me.dtDate.Tag = Nothing
        Me.dtDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblCurrentRoom
        '
        Me.lblCurrentRoom.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCurrentRoom.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentRoom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCurrentRoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentRoom.ForeColor = System.Drawing.Color.Blue
        Me.lblCurrentRoom.Location = New System.Drawing.Point(261, 178)
        Me.lblCurrentRoom.Name = "lblCurrentRoom"
        Me.lblCurrentRoom.Size = New System.Drawing.Size(390, 13)
        Me.lblCurrentRoom.TabIndex = 159
        Me.lblCurrentRoom.Tag = Nothing
        Me.lblCurrentRoom.Value = "Current Room"
        Me.lblCurrentRoom.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblCurrentDeptLbl
        '
        Me.lblCurrentDeptLbl.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblCurrentDeptLbl.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentDeptLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCurrentDeptLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentDeptLbl.ForeColor = System.Drawing.Color.Black
        Me.lblCurrentDeptLbl.Location = New System.Drawing.Point(9, 178)
        Me.lblCurrentDeptLbl.Name = "lblCurrentDeptLbl"
        Me.lblCurrentDeptLbl.Size = New System.Drawing.Size(255, 13)
        Me.lblCurrentDeptLbl.TabIndex = 158
        Me.lblCurrentDeptLbl.Tag = Nothing
        Me.lblCurrentDeptLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCurrentDeptLbl.Value = "Current Room:"
        Me.lblCurrentDeptLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblCurrentDeptLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblRoomStartDate
        '
        Me.lblRoomStartDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblRoomStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblRoomStartDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblRoomStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoomStartDate.ForeColor = System.Drawing.Color.Blue
        Me.lblRoomStartDate.Location = New System.Drawing.Point(261, 202)
        Me.lblRoomStartDate.Name = "lblRoomStartDate"
        Me.lblRoomStartDate.Size = New System.Drawing.Size(154, 13)
        Me.lblRoomStartDate.TabIndex = 161
        Me.lblRoomStartDate.Tag = Nothing
        Me.lblRoomStartDate.Value = "x01/01/1900 23:59x"
        Me.lblRoomStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblDeptStartDeptLabel
        '
        Me.lblDeptStartDeptLabel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblDeptStartDeptLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblDeptStartDeptLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDeptStartDeptLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeptStartDeptLabel.ForeColor = System.Drawing.Color.Black
        Me.lblDeptStartDeptLabel.Location = New System.Drawing.Point(9, 202)
        Me.lblDeptStartDeptLabel.Name = "lblDeptStartDeptLabel"
        Me.lblDeptStartDeptLabel.Size = New System.Drawing.Size(255, 13)
        Me.lblDeptStartDeptLabel.TabIndex = 160
        Me.lblDeptStartDeptLabel.Tag = Nothing
        Me.lblDeptStartDeptLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDeptStartDeptLabel.Value = "Room Start:"
        Me.lblDeptStartDeptLabel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblDeptStartDeptLabel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblRoomEndDate
        '
        Me.lblRoomEndDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblRoomEndDate.BackColor = System.Drawing.Color.Transparent
        Me.lblRoomEndDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblRoomEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoomEndDate.ForeColor = System.Drawing.Color.Blue
        Me.lblRoomEndDate.Location = New System.Drawing.Point(515, 202)
        Me.lblRoomEndDate.Name = "lblRoomEndDate"
        Me.lblRoomEndDate.Size = New System.Drawing.Size(197, 13)
        Me.lblRoomEndDate.TabIndex = 163
        Me.lblRoomEndDate.Tag = Nothing
        Me.lblRoomEndDate.Value = "x01/01/1900 23:59x"
        Me.lblRoomEndDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblDeptEndDeptLabel
        '
        Me.lblDeptEndDeptLabel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblDeptEndDeptLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblDeptEndDeptLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDeptEndDeptLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeptEndDeptLabel.ForeColor = System.Drawing.Color.Black
        Me.lblDeptEndDeptLabel.Location = New System.Drawing.Point(387, 202)
        Me.lblDeptEndDeptLabel.Name = "lblDeptEndDeptLabel"
        Me.lblDeptEndDeptLabel.Size = New System.Drawing.Size(131, 13)
        Me.lblDeptEndDeptLabel.TabIndex = 162
        Me.lblDeptEndDeptLabel.Tag = Nothing
        Me.lblDeptEndDeptLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDeptEndDeptLabel.Value = "Room End:"
        Me.lblDeptEndDeptLabel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblDeptEndDeptLabel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblServiceEndDate
        '
        Me.lblServiceEndDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblServiceEndDate.BackColor = System.Drawing.Color.Transparent
        Me.lblServiceEndDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblServiceEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServiceEndDate.ForeColor = System.Drawing.Color.Blue
        Me.lblServiceEndDate.Location = New System.Drawing.Point(515, 226)
        Me.lblServiceEndDate.Name = "lblServiceEndDate"
        Me.lblServiceEndDate.Size = New System.Drawing.Size(197, 13)
        Me.lblServiceEndDate.TabIndex = 167
        Me.lblServiceEndDate.Tag = Nothing
        Me.lblServiceEndDate.Value = "x01/01/1900 23:59x"
        Me.lblServiceEndDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(387, 226)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(131, 13)
        Me.IsoLabel4.TabIndex = 166
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Service Discharge:"
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblServiceStartDate
        '
        Me.lblServiceStartDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblServiceStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblServiceStartDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblServiceStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServiceStartDate.ForeColor = System.Drawing.Color.Blue
        Me.lblServiceStartDate.Location = New System.Drawing.Point(261, 226)
        Me.lblServiceStartDate.Name = "lblServiceStartDate"
        Me.lblServiceStartDate.Size = New System.Drawing.Size(154, 13)
        Me.lblServiceStartDate.TabIndex = 165
        Me.lblServiceStartDate.Tag = Nothing
        Me.lblServiceStartDate.Value = "x01/01/1900 23:59x"
        Me.lblServiceStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel8
        '
        Me.IsoLabel8.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.IsoLabel8.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel8.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel8.Location = New System.Drawing.Point(9, 226)
        Me.IsoLabel8.Name = "IsoLabel8"
        Me.IsoLabel8.Size = New System.Drawing.Size(255, 13)
        Me.IsoLabel8.TabIndex = 164
        Me.IsoLabel8.Tag = Nothing
        Me.IsoLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel8.Value = "Service Admit:"
        Me.IsoLabel8.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel8.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblAccountNumber
        '
        Me.lblAccountNumber.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblAccountNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblAccountNumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAccountNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccountNumber.ForeColor = System.Drawing.Color.Blue
        Me.lblAccountNumber.Location = New System.Drawing.Point(261, 249)
        Me.lblAccountNumber.Name = "lblAccountNumber"
        Me.lblAccountNumber.Size = New System.Drawing.Size(154, 13)
        Me.lblAccountNumber.TabIndex = 169
        Me.lblAccountNumber.Tag = Nothing
        Me.lblAccountNumber.Value = "Account Number"
        Me.lblAccountNumber.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel10
        '
        Me.IsoLabel10.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.IsoLabel10.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel10.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel10.Location = New System.Drawing.Point(9, 249)
        Me.IsoLabel10.Name = "IsoLabel10"
        Me.IsoLabel10.Size = New System.Drawing.Size(255, 13)
        Me.IsoLabel10.TabIndex = 168
        Me.IsoLabel10.Tag = Nothing
        Me.IsoLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel10.Value = "Account Number:"
        Me.IsoLabel10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdRefresh.Location = New System.Drawing.Point(617, 145)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(103, 23)
        Me.cmdRefresh.TabIndex = 170
        Me.cmdRefresh.Text = "Refresh View"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        Me.cmdRefresh.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdRefresh.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblAttending
        '
        Me.lblAttending.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblAttending.BackColor = System.Drawing.Color.Transparent
        Me.lblAttending.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAttending.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttending.ForeColor = System.Drawing.Color.Blue
        Me.lblAttending.Location = New System.Drawing.Point(740, 178)
        Me.lblAttending.Name = "lblAttending"
        Me.lblAttending.Size = New System.Drawing.Size(233, 13)
        Me.lblAttending.TabIndex = 173
        Me.lblAttending.Tag = Nothing
        Me.lblAttending.Value = "Attending"
        Me.lblAttending.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel6
        '
        Me.IsoLabel6.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(674, 178)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(69, 13)
        Me.IsoLabel6.TabIndex = 172
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel6.Value = "Attending:"
        Me.IsoLabel6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblResident
        '
        Me.lblResident.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblResident.BackColor = System.Drawing.Color.Transparent
        Me.lblResident.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblResident.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResident.ForeColor = System.Drawing.Color.Blue
        Me.lblResident.Location = New System.Drawing.Point(740, 202)
        Me.lblResident.Name = "lblResident"
        Me.lblResident.Size = New System.Drawing.Size(233, 13)
        Me.lblResident.TabIndex = 175
        Me.lblResident.Tag = Nothing
        Me.lblResident.Value = "Resident"
        Me.lblResident.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel9
        '
        Me.IsoLabel9.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.IsoLabel9.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel9.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel9.Location = New System.Drawing.Point(674, 202)
        Me.IsoLabel9.Name = "IsoLabel9"
        Me.IsoLabel9.Size = New System.Drawing.Size(69, 13)
        Me.IsoLabel9.TabIndex = 174
        Me.IsoLabel9.Tag = Nothing
        Me.IsoLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel9.Value = "Resident:"
        Me.IsoLabel9.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel9.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblPediatrician
        '
        Me.lblPediatrician.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblPediatrician.BackColor = System.Drawing.Color.Transparent
        Me.lblPediatrician.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPediatrician.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPediatrician.ForeColor = System.Drawing.Color.Blue
        Me.lblPediatrician.Location = New System.Drawing.Point(740, 226)
        Me.lblPediatrician.Name = "lblPediatrician"
        Me.lblPediatrician.Size = New System.Drawing.Size(233, 13)
        Me.lblPediatrician.TabIndex = 177
        Me.lblPediatrician.Tag = Nothing
        Me.lblPediatrician.Value = "Pediatrician"
        Me.lblPediatrician.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel12
        '
        Me.IsoLabel12.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.IsoLabel12.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel12.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel12.Location = New System.Drawing.Point(666, 226)
        Me.IsoLabel12.Name = "IsoLabel12"
        Me.IsoLabel12.Size = New System.Drawing.Size(79, 13)
        Me.IsoLabel12.TabIndex = 176
        Me.IsoLabel12.Tag = Nothing
        Me.IsoLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel12.Value = "Pediatrician:"
        Me.IsoLabel12.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel12.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblLastNurse
        '
        Me.lblLastNurse.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblLastNurse.BackColor = System.Drawing.Color.Transparent
        Me.lblLastNurse.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblLastNurse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastNurse.ForeColor = System.Drawing.Color.Blue
        Me.lblLastNurse.Location = New System.Drawing.Point(740, 249)
        Me.lblLastNurse.Name = "lblLastNurse"
        Me.lblLastNurse.Size = New System.Drawing.Size(233, 13)
        Me.lblLastNurse.TabIndex = 179
        Me.lblLastNurse.Tag = Nothing
        Me.lblLastNurse.Value = "Last Nurse"
        Me.lblLastNurse.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblLastNurseCaption
        '
        Me.lblLastNurseCaption.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblLastNurseCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblLastNurseCaption.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblLastNurseCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastNurseCaption.ForeColor = System.Drawing.Color.Black
        Me.lblLastNurseCaption.Location = New System.Drawing.Point(639, 249)
        Me.lblLastNurseCaption.Name = "lblLastNurseCaption"
        Me.lblLastNurseCaption.Size = New System.Drawing.Size(104, 13)
        Me.lblLastNurseCaption.TabIndex = 178
        Me.lblLastNurseCaption.Tag = Nothing
        Me.lblLastNurseCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblLastNurseCaption.Value = "Last Nurse:"
        Me.lblLastNurseCaption.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblLastNurseCaption.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblDisposition
        '
        Me.lblDisposition.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblDisposition.BackColor = System.Drawing.Color.Transparent
        Me.lblDisposition.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDisposition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisposition.ForeColor = System.Drawing.Color.Blue
        Me.lblDisposition.Location = New System.Drawing.Point(740, 272)
        Me.lblDisposition.Name = "lblDisposition"
        Me.lblDisposition.Size = New System.Drawing.Size(233, 13)
        Me.lblDisposition.TabIndex = 181
        Me.lblDisposition.Tag = Nothing
        Me.lblDisposition.Value = "Disposition"
        Me.lblDisposition.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblDispositionLabel
        '
        Me.lblDispositionLabel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblDispositionLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblDispositionLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDispositionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispositionLabel.ForeColor = System.Drawing.Color.Black
        Me.lblDispositionLabel.Location = New System.Drawing.Point(666, 272)
        Me.lblDispositionLabel.Name = "lblDispositionLabel"
        Me.lblDispositionLabel.Size = New System.Drawing.Size(77, 13)
        Me.lblDispositionLabel.TabIndex = 180
        Me.lblDispositionLabel.Tag = Nothing
        Me.lblDispositionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDispositionLabel.Value = "Disposition:"
        Me.lblDispositionLabel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblDispositionLabel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNote
        '
        Me.cmdNewNote.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNote.Location = New System.Drawing.Point(142, 633)
        Me.cmdNewNote.Name = "cmdNewNote"
        Me.cmdNewNote.Size = New System.Drawing.Size(99, 23)
        Me.cmdNewNote.TabIndex = 182
        Me.cmdNewNote.Text = "New Note"
        Me.cmdNewNote.UseVisualStyleBackColor = True
        Me.cmdNewNote.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNote.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdEditNote
        '
        Me.cmdEditNote.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdEditNote.Location = New System.Drawing.Point(245, 633)
        Me.cmdEditNote.Name = "cmdEditNote"
        Me.cmdEditNote.Size = New System.Drawing.Size(99, 23)
        Me.cmdEditNote.TabIndex = 183
        Me.cmdEditNote.Text = "Edit/Sign Note"
        Me.cmdEditNote.UseVisualStyleBackColor = True
        Me.cmdEditNote.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEditNote.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewNote
        '
        Me.cmdViewNote.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewNote.Location = New System.Drawing.Point(348, 633)
        Me.cmdViewNote.Name = "cmdViewNote"
        Me.cmdViewNote.Size = New System.Drawing.Size(99, 23)
        Me.cmdViewNote.TabIndex = 184
        Me.cmdViewNote.Text = "View Note"
        Me.cmdViewNote.UseVisualStyleBackColor = True
        Me.cmdViewNote.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewNote.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCopyNote
        '
        Me.cmdCopyNote.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCopyNote.Location = New System.Drawing.Point(451, 633)
        Me.cmdCopyNote.Name = "cmdCopyNote"
        Me.cmdCopyNote.Size = New System.Drawing.Size(99, 23)
        Me.cmdCopyNote.TabIndex = 185
        Me.cmdCopyNote.Text = "Copy Note"
        Me.cmdCopyNote.UseVisualStyleBackColor = True
        Me.cmdCopyNote.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCopyNote.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDeleteNote
        '
        Me.cmdDeleteNote.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdDeleteNote.Location = New System.Drawing.Point(554, 633)
        Me.cmdDeleteNote.Name = "cmdDeleteNote"
        Me.cmdDeleteNote.Size = New System.Drawing.Size(99, 23)
        Me.cmdDeleteNote.TabIndex = 186
        Me.cmdDeleteNote.Text = "Delete Note"
        Me.cmdDeleteNote.UseVisualStyleBackColor = True
        Me.cmdDeleteNote.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDeleteNote.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevision
        '
        Me.cmdShowRevision.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevision.Location = New System.Drawing.Point(657, 633)
        Me.cmdShowRevision.Name = "cmdShowRevision"
        Me.cmdShowRevision.Size = New System.Drawing.Size(99, 23)
        Me.cmdShowRevision.TabIndex = 187
        Me.cmdShowRevision.Text = "Show Revisions"
        Me.cmdShowRevision.UseVisualStyleBackColor = True
        Me.cmdShowRevision.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevision.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReset
        '
        Me.cmdReset.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReset.Location = New System.Drawing.Point(760, 633)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(99, 23)
        Me.cmdReset.TabIndex = 188
        Me.cmdReset.Text = "Reset Edit Status"
        Me.cmdReset.UseVisualStyleBackColor = True
        Me.cmdReset.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReset.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpPatientNotes
        '
        Me.grpPatientNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPatientNotes.Location = New System.Drawing.Point(117, 335)
        Me.grpPatientNotes.Name = "grpPatientNotes"
        Me.grpPatientNotes.Size = New System.Drawing.Size(763, 292)
        Me.grpPatientNotes.TabIndex = 189
        '
        'cmdUserButton1
        '
        Me.cmdUserButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdUserButton1.Location = New System.Drawing.Point(11, 335)
        Me.cmdUserButton1.Name = "cmdUserButton1"
        Me.cmdUserButton1.Size = New System.Drawing.Size(96, 27)
        Me.cmdUserButton1.TabIndex = 190
        Me.cmdUserButton1.Text = "User Button 1"
        Me.cmdUserButton1.UseVisualStyleBackColor = True
        Me.cmdUserButton1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdUserButton1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdUserButton2
        '
        Me.cmdUserButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdUserButton2.Location = New System.Drawing.Point(11, 376)
        Me.cmdUserButton2.Name = "cmdUserButton2"
        Me.cmdUserButton2.Size = New System.Drawing.Size(96, 27)
        Me.cmdUserButton2.TabIndex = 191
        Me.cmdUserButton2.Text = "User Button 2"
        Me.cmdUserButton2.UseVisualStyleBackColor = True
        Me.cmdUserButton2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdUserButton2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdUserButton3
        '
        Me.cmdUserButton3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdUserButton3.Location = New System.Drawing.Point(11, 417)
        Me.cmdUserButton3.Name = "cmdUserButton3"
        Me.cmdUserButton3.Size = New System.Drawing.Size(96, 27)
        Me.cmdUserButton3.TabIndex = 192
        Me.cmdUserButton3.Text = "User Button 3"
        Me.cmdUserButton3.UseVisualStyleBackColor = True
        Me.cmdUserButton3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdUserButton3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdUserButton4
        '
        Me.cmdUserButton4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdUserButton4.Location = New System.Drawing.Point(11, 458)
        Me.cmdUserButton4.Name = "cmdUserButton4"
        Me.cmdUserButton4.Size = New System.Drawing.Size(96, 27)
        Me.cmdUserButton4.TabIndex = 193
        Me.cmdUserButton4.Text = "User Button 4"
        Me.cmdUserButton4.UseVisualStyleBackColor = True
        Me.cmdUserButton4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdUserButton4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdUserButton5
        '
        Me.cmdUserButton5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdUserButton5.Location = New System.Drawing.Point(11, 499)
        Me.cmdUserButton5.Name = "cmdUserButton5"
        Me.cmdUserButton5.Size = New System.Drawing.Size(96, 27)
        Me.cmdUserButton5.TabIndex = 194
        Me.cmdUserButton5.Text = "User Button 5"
        Me.cmdUserButton5.UseVisualStyleBackColor = True
        Me.cmdUserButton5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdUserButton5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdUserButton6
        '
        Me.cmdUserButton6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdUserButton6.Location = New System.Drawing.Point(11, 540)
        Me.cmdUserButton6.Name = "cmdUserButton6"
        Me.cmdUserButton6.Size = New System.Drawing.Size(96, 27)
        Me.cmdUserButton6.TabIndex = 195
        Me.cmdUserButton6.Text = "User Button 6"
        Me.cmdUserButton6.UseVisualStyleBackColor = True
        Me.cmdUserButton6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdUserButton6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdUserButton7
        '
        Me.cmdUserButton7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdUserButton7.Location = New System.Drawing.Point(11, 581)
        Me.cmdUserButton7.Name = "cmdUserButton7"
        Me.cmdUserButton7.Size = New System.Drawing.Size(96, 27)
        Me.cmdUserButton7.TabIndex = 196
        Me.cmdUserButton7.Text = "User Button 7"
        Me.cmdUserButton7.UseVisualStyleBackColor = True
        Me.cmdUserButton7.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdUserButton7.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdAdmit
        '
        Me.cmdAdmit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdmit.Location = New System.Drawing.Point(889, 384)
        Me.cmdAdmit.Name = "cmdAdmit"
        Me.cmdAdmit.Size = New System.Drawing.Size(98, 27)
        Me.cmdAdmit.TabIndex = 197
        Me.cmdAdmit.Text = "Maintain Admit"
        Me.cmdAdmit.UseVisualStyleBackColor = True
        Me.cmdAdmit.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdAdmit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReassign
        '
        Me.cmdReassign.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReassign.Location = New System.Drawing.Point(889, 433)
        Me.cmdReassign.Name = "cmdReassign"
        Me.cmdReassign.Size = New System.Drawing.Size(98, 27)
        Me.cmdReassign.TabIndex = 198
        Me.cmdReassign.Text = "Reassign"
        Me.cmdReassign.UseVisualStyleBackColor = True
        Me.cmdReassign.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReassign.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblDispositionLine2
        '
        Me.lblDispositionLine2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblDispositionLine2.BackColor = System.Drawing.Color.Transparent
        Me.lblDispositionLine2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDispositionLine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispositionLine2.ForeColor = System.Drawing.Color.Blue
        Me.lblDispositionLine2.Location = New System.Drawing.Point(685, 296)
        Me.lblDispositionLine2.Name = "lblDispositionLine2"
        Me.lblDispositionLine2.Size = New System.Drawing.Size(279, 13)
        Me.lblDispositionLine2.TabIndex = 199
        Me.lblDispositionLine2.Tag = Nothing
        Me.lblDispositionLine2.Value = "Disposition"
        Me.lblDispositionLine2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReverseDischarge
        '
        Me.cmdReverseDischarge.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReverseDischarge.Location = New System.Drawing.Point(889, 580)
        Me.cmdReverseDischarge.Name = "cmdReverseDischarge"
        Me.cmdReverseDischarge.Size = New System.Drawing.Size(98, 27)
        Me.cmdReverseDischarge.TabIndex = 200
        Me.cmdReverseDischarge.Text = "Reverse Patient Discharge"
        Me.cmdReverseDischarge.UseVisualStyleBackColor = True
        Me.cmdReverseDischarge.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReverseDischarge.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDischargePatient
        '
        Me.cmdDischargePatient.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDischargePatient.Location = New System.Drawing.Point(889, 531)
        Me.cmdDischargePatient.Name = "cmdDischargePatient"
        Me.cmdDischargePatient.Size = New System.Drawing.Size(98, 27)
        Me.cmdDischargePatient.TabIndex = 201
        Me.cmdDischargePatient.Text = "Discharge Patient"
        Me.cmdDischargePatient.UseVisualStyleBackColor = True
        Me.cmdDischargePatient.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDischargePatient.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdTransfer
        '
        Me.cmdTransfer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTransfer.Location = New System.Drawing.Point(889, 482)
        Me.cmdTransfer.Name = "cmdTransfer"
        Me.cmdTransfer.Size = New System.Drawing.Size(98, 27)
        Me.cmdTransfer.TabIndex = 202
        Me.cmdTransfer.Text = "Transfer Patient"
        Me.cmdTransfer.UseVisualStyleBackColor = True
        Me.cmdTransfer.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdTransfer.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdMotherPreg
        '
        Me.cmdMotherPreg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMotherPreg.Location = New System.Drawing.Point(889, 335)
        Me.cmdMotherPreg.Name = "cmdMotherPreg"
        Me.cmdMotherPreg.Size = New System.Drawing.Size(98, 27)
        Me.cmdMotherPreg.TabIndex = 203
        Me.cmdMotherPreg.Text = "Mother/Preg Link"
        Me.cmdMotherPreg.UseVisualStyleBackColor = True
        Me.cmdMotherPreg.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdMotherPreg.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReminders
        '
        Me.cmdReminders.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdReminders.Location = New System.Drawing.Point(775, 81)
        Me.cmdReminders.Name = "cmdReminders"
        Me.cmdReminders.Size = New System.Drawing.Size(103, 24)
        Me.cmdReminders.TabIndex = 204
        Me.cmdReminders.Text = "Reminders"
        Me.cmdReminders.UseVisualStyleBackColor = True
        Me.cmdReminders.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.cmdReminders.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'lblDOL
        '
        Me.lblDOL.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblDOL.BackColor = System.Drawing.Color.Transparent
        Me.lblDOL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDOL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDOL.ForeColor = System.Drawing.Color.Blue
        Me.lblDOL.Location = New System.Drawing.Point(158, 272)
        Me.lblDOL.Name = "lblDOL"
        Me.lblDOL.Size = New System.Drawing.Size(493, 13)
        Me.lblDOL.TabIndex = 205
        Me.lblDOL.Tag = Nothing
        Me.lblDOL.Value = "Account Number"
        Me.lblDOL.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblWeights
        '
        Me.lblWeights.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblWeights.BackColor = System.Drawing.Color.Transparent
        Me.lblWeights.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblWeights.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeights.ForeColor = System.Drawing.Color.Blue
        Me.lblWeights.Location = New System.Drawing.Point(158, 296)
        Me.lblWeights.Name = "lblWeights"
        Me.lblWeights.Size = New System.Drawing.Size(493, 28)
        Me.lblWeights.TabIndex = 206
        Me.lblWeights.Tag = Nothing
        Me.lblWeights.Value = "Weights"
        Me.lblWeights.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNote
        '
        Me.cmdReviseNote.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNote.Location = New System.Drawing.Point(293, 665)
        Me.cmdReviseNote.Name = "cmdReviseNote"
        Me.cmdReviseNote.Size = New System.Drawing.Size(99, 23)
        Me.cmdReviseNote.TabIndex = 207
        Me.cmdReviseNote.Text = "Revise Note"
        Me.cmdReviseNote.UseVisualStyleBackColor = True
        Me.cmdReviseNote.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNote.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'FrmPatientCentral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Notes_BG_no_bars
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(999, 696)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdReviseNote)
        Me.Controls.Add(Me.lblWeights)
        Me.Controls.Add(Me.lblDOL)
        Me.Controls.Add(Me.cmdReminders)
        Me.Controls.Add(Me.cmdMotherPreg)
        Me.Controls.Add(Me.cmdTransfer)
        Me.Controls.Add(Me.cmdDischargePatient)
        Me.Controls.Add(Me.cmdReverseDischarge)
        Me.Controls.Add(Me.lblDispositionLine2)
        Me.Controls.Add(Me.cmdReassign)
        Me.Controls.Add(Me.cmdAdmit)
        Me.Controls.Add(Me.cmdUserButton7)
        Me.Controls.Add(Me.cmdUserButton6)
        Me.Controls.Add(Me.cmdUserButton5)
        Me.Controls.Add(Me.cmdUserButton4)
        Me.Controls.Add(Me.cmdUserButton3)
        Me.Controls.Add(Me.cmdUserButton2)
        Me.Controls.Add(Me.cmdUserButton1)
        Me.Controls.Add(Me.grpPatientNotes)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdShowRevision)
        Me.Controls.Add(Me.cmdDeleteNote)
        Me.Controls.Add(Me.cmdCopyNote)
        Me.Controls.Add(Me.cmdViewNote)
        Me.Controls.Add(Me.cmdEditNote)
        Me.Controls.Add(Me.cmdNewNote)
        Me.Controls.Add(Me.lblDisposition)
        Me.Controls.Add(Me.lblDispositionLabel)
        Me.Controls.Add(Me.lblLastNurse)
        Me.Controls.Add(Me.lblLastNurseCaption)
        Me.Controls.Add(Me.lblPediatrician)
        Me.Controls.Add(Me.IsoLabel12)
        Me.Controls.Add(Me.lblResident)
        Me.Controls.Add(Me.IsoLabel9)
        Me.Controls.Add(Me.lblAttending)
        Me.Controls.Add(Me.IsoLabel6)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.lblAccountNumber)
        Me.Controls.Add(Me.IsoLabel10)
        Me.Controls.Add(Me.lblServiceEndDate)
        Me.Controls.Add(Me.IsoLabel4)
        Me.Controls.Add(Me.lblServiceStartDate)
        Me.Controls.Add(Me.IsoLabel8)
        Me.Controls.Add(Me.lblRoomEndDate)
        Me.Controls.Add(Me.lblDeptEndDeptLabel)
        Me.Controls.Add(Me.lblRoomStartDate)
        Me.Controls.Add(Me.lblDeptStartDeptLabel)
        Me.Controls.Add(Me.lblCurrentRoom)
        Me.Controls.Add(Me.lblCurrentDeptLbl)
        Me.Controls.Add(Me.tmTime)
        Me.Controls.Add(Me.dtDate)
        Me.Controls.Add(Me.lblAlternateID)
        Me.Controls.Add(Me.lblAlternateIDLabel)
        Me.Controls.Add(Me.lblBandNumber)
        Me.Controls.Add(Me.lblBandLabelLabel)
        Me.Controls.Add(Me.lblMRN)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.CmdNextDay)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.cmdPrevDay)
        Me.Controls.Add(Me.mnuMainMenu)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FrmPatientCentral"
        Me.Text = "Patient Central Screen"
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuMainMenu.ResumeLayout(False)
        Me.mnuMainMenu.PerformLayout()
        CType(Me.CmdNextDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrevDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMRN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBandNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBandLabelLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAlternateID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAlternateIDLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCurrentRoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCurrentDeptLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRoomStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDeptStartDeptLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRoomEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDeptEndDeptLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblServiceEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblServiceStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAccountNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAttending, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblResident, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPediatrician, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLastNurse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLastNurseCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDisposition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDispositionLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNewNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEditNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdViewNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCopyNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDeleteNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdShowRevision, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdUserButton1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdUserButton2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdUserButton3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdUserButton4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdUserButton5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdUserButton6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdUserButton7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAdmit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReassign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDispositionLine2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReverseDischarge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDischargePatient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdTransfer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdMotherPreg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReminders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDOL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWeights, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReviseNote, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
