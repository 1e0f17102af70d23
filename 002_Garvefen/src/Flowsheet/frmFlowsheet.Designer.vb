Namespace Flowsheet
Partial Class frmFlowsheet
    Inherits Garvefen.NNM.frmNNMPtBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabFSTabs = New C1.Win.C1Command.C1DockingTab()
        Me.tabNrsIVEntries = New C1.Win.C1Command.C1DockingTabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblNoWorkingWeight = New Garvefen.ISOLabel()
        Me.lblPreviousWeightDate = New Garvefen.ISOLabel()
        Me.lblCurrentWeightDate = New Garvefen.ISOLabel()
        Me.cmdNutritionCalculator = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdWeight = New Garvefen.Flowsheet.ISOFSButton()
        Me.IsoLabel16 = New Garvefen.ISOLabel()
        Me.IsoLabel15 = New Garvefen.ISOLabel()
        Me.IsoLabel14 = New Garvefen.ISOLabel()
        Me.txtCalKg24hr = New Garvefen.ISOTextBox()
        Me.IsoLabel13 = New Garvefen.ISOLabel()
        Me.txtMLKg24Hr = New Garvefen.ISOTextBox()
        Me.IsoLabel12 = New Garvefen.ISOLabel()
        Me.txtGIR = New Garvefen.ISOTextBox()
        Me.lblGIR = New Garvefen.ISOLabel()
        Me.txtWeightWorking = New Garvefen.ISOTextBox()
        Me.IsoLabel10 = New Garvefen.ISOLabel()
        Me.txtWeightPrevious = New Garvefen.ISOTextBox()
        Me.IsoLabel9 = New Garvefen.ISOLabel()
        Me.txtWeightCurrent = New Garvefen.ISOTextBox()
        Me.IsoLabel8 = New Garvefen.ISOLabel()
        Me.grpTodayFluids = New System.Windows.Forms.GroupBox()
        Me.lblNoWorkingWeight2 = New Garvefen.ISOLabel()
        Me.lblFluidTargetAsOf = New Garvefen.ISOLabel()
        Me.lblFluidTarget = New Garvefen.ISOLabel()
        Me.cmdRecordTarget = New Garvefen.Flowsheet.ISOFSButton()
        Me.txtFluidsTotal = New Garvefen.ISOTextBox()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.txtFluidsOral = New Garvefen.ISOTextBox()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.txtFluidsBloodProduct = New Garvefen.ISOTextBox()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.txtFluidsLipids = New Garvefen.ISOTextBox()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.txtFluidsIVs = New Garvefen.ISOTextBox()
        Me.IsoLabel7 = New Garvefen.ISOLabel()
        Me.grpNrsIVEntries = New System.Windows.Forms.GroupBox()
        Me.grdDropDown = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.lblNrsIVEntriesComments = New Garvefen.ISOLabel()
        Me.cmdViewCommentsNrsIVEntries = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsIVEntries = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdCancelNrsIVEntries = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsIVEntries = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsIVEntries = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsIVEntries = New Garvefen.Flowsheet.ISOFSButton()
        Me.txtCommentsNrsIVEntries = New System.Windows.Forms.TextBox()
        Me.grpNrsIVs = New System.Windows.Forms.GroupBox()
        Me.cmdViewCommentsNrsIVs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsIVs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsIVs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdCancelNrsIVs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdStopIV = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsIVs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsIVs = New Garvefen.Flowsheet.ISOFSButton()
        Me.txtCommentsNrsIVs = New System.Windows.Forms.TextBox()
        Me.lblNrsIVsComments = New Garvefen.ISOLabel()
        Me.tabNrsVitals1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpNrsVitals1 = New System.Windows.Forms.GroupBox()
        Me.CmdScorSum = New Garvefen.ISOButton()
        Me.lblNrsVitals1Comments = New Garvefen.ISOLabel()
        Me.txtCommentsNrsVitals1 = New System.Windows.Forms.TextBox()
        Me.cmdCancelNrsVitals1 = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsVitals1 = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsVitals1 = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsVitals1 = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsVitals1 = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdViewCommentsNrsVitals1 = New Garvefen.Flowsheet.ISOFSButton()
        Me.tabNrsVitals = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpNrsVitals = New System.Windows.Forms.GroupBox()
        Me.cmdBloodGases = New Garvefen.Flowsheet.ISOFSButton()
        Me.lblNrsVitalsComments = New Garvefen.ISOLabel()
        Me.cmdViewCommentsNrsVitals = New Garvefen.Flowsheet.ISOFSButton()
        Me.txtCommentsNrsVitals = New System.Windows.Forms.TextBox()
        Me.cmdCancelNrsVitals = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsVitals = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsVitals = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsVitals = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsVitals = New Garvefen.Flowsheet.ISOFSButton()
        Me.tabNrsMonitors = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpNrsMonitors = New System.Windows.Forms.GroupBox()
        Me.lblNrsMonitorsComments = New Garvefen.ISOLabel()
        Me.txtCommentsNrsMonitors = New System.Windows.Forms.TextBox()
        Me.cmdCancelNrsMonitors = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsMonitors = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsMonitors = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsMonitors = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsMonitors = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdViewCommentsNrsMonitors = New Garvefen.Flowsheet.ISOFSButton()
        Me.tabO2View = New C1.Win.C1Command.C1DockingTabPage()
        Me.lblOI = New Garvefen.ISOLabel()
        Me.lblAaDO2 = New Garvefen.ISOLabel()
        Me.grpO2View = New System.Windows.Forms.GroupBox()
        Me.cmdBloodGasesO2View = New Garvefen.Flowsheet.ISOFSButton()
        Me.tabNrsIntakes = New C1.Win.C1Command.C1DockingTabPage()
        Me.lblFeedingPreference = New Garvefen.ISOLabel()
        Me.grpIntakeTotals = New System.Windows.Forms.GroupBox()
        Me.grpNrsIntakes = New System.Windows.Forms.GroupBox()
        Me.cmdNutritionCalculatorIntakes = New Garvefen.Flowsheet.ISOFSButton()
        Me.lblNrsIntakesComments = New Garvefen.ISOLabel()
        Me.txtCommentsNrsIntakes = New System.Windows.Forms.TextBox()
        Me.cmdCancelNrsIntakes = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsIntakes = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsIntakes = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsIntakes = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsIntakes = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdViewCommentsNrsIntakes = New Garvefen.Flowsheet.ISOFSButton()
        Me.tabNrsOutputs = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpOutputTotals = New System.Windows.Forms.GroupBox()
        Me.lblOutputNoWorkingWeight = New Garvefen.ISOLabel()
        Me.txtTubesCalcTotal = New Garvefen.ISOTextBox()
        Me.IsoLabel23 = New Garvefen.ISOLabel()
        Me.dtEndTubes = New Garvefen.NNM.ISOTimeEdit()
        Me.IsoLabel22 = New Garvefen.ISOLabel()
        Me.Label10 = New Garvefen.ISOLabel()
        Me.dtStartTubes = New Garvefen.NNM.ISOTimeEdit()
        Me.txtOtherTubes = New Garvefen.ISOTextBox()
        Me.IsoLabel21 = New Garvefen.ISOLabel()
        Me.txtChestTubeL = New Garvefen.ISOTextBox()
        Me.IsoLabel20 = New Garvefen.ISOLabel()
        Me.txtChestTubeR = New Garvefen.ISOTextBox()
        Me.IsoLabel18 = New Garvefen.ISOLabel()
        Me.lblUrineAsOf = New Garvefen.ISOLabel()
        Me.txtUrinePerHour = New Garvefen.ISOTextBox()
        Me.IsoLabel19 = New Garvefen.ISOLabel()
        Me.txtUrine24 = New Garvefen.ISOTextBox()
        Me.IsoLabel17 = New Garvefen.ISOLabel()
        Me.grpNrsOutputs = New System.Windows.Forms.GroupBox()
        Me.cmdNutritionCalculatorOutputs = New Garvefen.Flowsheet.ISOFSButton()
        Me.lblNrsOutputsComments = New Garvefen.ISOLabel()
        Me.cmdViewCommentsNrsOutputs = New Garvefen.Flowsheet.ISOFSButton()
        Me.txtCommentsNrsOutputs = New System.Windows.Forms.TextBox()
        Me.cmdCancelNrsOutputs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsOutputs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsOutputs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsOutputs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsOutputs = New Garvefen.Flowsheet.ISOFSButton()
        Me.tabNrsAssessCVResps = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpNrsAssessCVResps = New System.Windows.Forms.GroupBox()
        Me.lblNrsAssessCVRespsComments = New Garvefen.ISOLabel()
        Me.cmdViewCommentsNrsAssessCVResps = New Garvefen.Flowsheet.ISOFSButton()
        Me.txtCommentsNrsAssessCVResps = New System.Windows.Forms.TextBox()
        Me.cmdCancelNrsAssessCVResps = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsAssessCVResps = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsAssessCVResps = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsAssessCVResps = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsAssessCVResps = New Garvefen.Flowsheet.ISOFSButton()
        Me.tabNrsAssessments = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpNrsAssessments = New System.Windows.Forms.GroupBox()
        Me.lblNrsAssessmentsComments = New Garvefen.ISOLabel()
        Me.cmdViewCommentsNrsAssessments = New Garvefen.Flowsheet.ISOFSButton()
        Me.txtCommentsNrsAssessments = New System.Windows.Forms.TextBox()
        Me.cmdCancelNrsAssessments = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsAssessments = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsAssessments = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsAssessments = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsAssessments = New Garvefen.Flowsheet.ISOFSButton()
        Me.tabNrsNursingCares = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpNrsWounds = New System.Windows.Forms.GroupBox()
        Me.lblNrsWounds1Comments = New Garvefen.ISOLabel()
        Me.cmdViewCommentsNrsWounds = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsWounds = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdCancelNrsWounds = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsWounds = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsWounds = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsWounds = New Garvefen.Flowsheet.ISOFSButton()
        Me.txtCommentsNrsWounds = New System.Windows.Forms.TextBox()
        Me.grpNrsNursingCares = New System.Windows.Forms.GroupBox()
        Me.lblNrsNursingCaresComments = New Garvefen.ISOLabel()
        Me.txtCommentsNrsNursingCares = New System.Windows.Forms.TextBox()
        Me.cmdCancelNrsNursingCares = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsNursingCares = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsNursingCares = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsNursingCares = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsNursingCares = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdViewCommentsNrsNursingCares = New Garvefen.Flowsheet.ISOFSButton()
        Me.tabNrsEnvironments = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpNrsEnvironments = New System.Windows.Forms.GroupBox()
        Me.lblNrsEnvironmentsComments = New Garvefen.ISOLabel()
        Me.txtCommentsNrsEnvironments = New System.Windows.Forms.TextBox()
        Me.cmdCancelNrsEnvironments = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsEnvironments = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsEnvironments = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsEnvironments = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsEnvironments = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdViewCommentsNrsEnvironments = New Garvefen.Flowsheet.ISOFSButton()
        Me.tabNrsParentCares = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpNrsParentCares = New System.Windows.Forms.GroupBox()
        Me.lblNrsParentInteractionsComments = New Garvefen.ISOLabel()
        Me.txtCommentsNrsParentCares = New System.Windows.Forms.TextBox()
        Me.cmdCancelNrsParentCares = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsParentCares = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsParentCares = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsParentCares = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsParentCares = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdViewCommentsNrsParentCares = New Garvefen.Flowsheet.ISOFSButton()
        Me.tabNrsABs = New C1.Win.C1Command.C1DockingTabPage()
        Me.grpNrsABs = New System.Windows.Forms.GroupBox()
        Me.grdDropDownFeedingMethod = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.lblNrsABsComments = New Garvefen.ISOLabel()
        Me.txtCommentsNrsABs = New System.Windows.Forms.TextBox()
        Me.cmdCancelNrsABs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSaveNrsABs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReviseNrsABs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNewNrsABs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevisedNrsABs = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdViewCommentsNrsABs = New Garvefen.Flowsheet.ISOFSButton()
        Me.hoverBar = New C1.Win.C1Command.C1ToolBar()
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.cmdhoverbarSave = New C1.Win.C1Command.C1Command()
        Me.cmdhoverbarClearAll = New C1.Win.C1Command.C1Command()
        Me.cmdHBarSave = New C1.Win.C1Command.C1Command()
        Me.cmdHBarCut = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink4 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink()
        Me.C1StatusBar1 = New C1.Win.C1Ribbon.C1StatusBar()
        Me.fsDatePicker = New C1.Win.C1Ribbon.RibbonDatePicker()
        Me.RibbonMenu1 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.lblCurrentZoom = New C1.Win.C1Ribbon.RibbonLabel()
        Me.zoomBar = New C1.Win.C1Ribbon.RibbonTrackBar()
        Me.tip = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.Label2 = New Garvefen.ISOLabel()
        Me.Label1 = New Garvefen.ISOLabel()
        Me.lblTimeframe = New Garvefen.ISOLabel()
        Me.lblMRN = New Garvefen.ISOLabel()
        Me.lblPatientName = New Garvefen.ISOLabel()
        Me.cmdPreviousDay = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNextDay = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdHelp = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdReferences = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdInterface = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdPrint = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdLockScreen = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdClose = New Garvefen.Flowsheet.ISOFSButton()
        CType(Me.tabFSTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFSTabs.SuspendLayout()
        Me.tabNrsIVEntries.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.lblNoWorkingWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPreviousWeightDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCurrentWeightDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNutritionCalculator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCalKg24hr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMLKg24Hr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGIR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGIR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeightWorking, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeightPrevious, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeightCurrent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTodayFluids.SuspendLayout()
        CType(Me.lblNoWorkingWeight2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFluidTargetAsOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFluidTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdRecordTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFluidsTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFluidsOral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFluidsBloodProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFluidsLipids, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFluidsIVs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNrsIVEntries.SuspendLayout()
        CType(Me.grdDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNrsIVEntriesComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewCommentsNrsIVEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsIVEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsIVEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsIVEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsIVEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsIVEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNrsIVs.SuspendLayout()
        CType(Me.cmdViewCommentsNrsIVs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsIVs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsIVs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsIVs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdStopIV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsIVs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsIVs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNrsIVsComments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNrsVitals1.SuspendLayout()
        Me.grpNrsVitals1.SuspendLayout()
        CType(Me.CmdScorSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNrsVitals1Comments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsVitals1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsVitals1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsVitals1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsVitals1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsVitals1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewCommentsNrsVitals1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNrsVitals.SuspendLayout()
        Me.grpNrsVitals.SuspendLayout()
        CType(Me.cmdBloodGases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNrsVitalsComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewCommentsNrsVitals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsVitals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsVitals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsVitals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsVitals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsVitals, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNrsMonitors.SuspendLayout()
        Me.grpNrsMonitors.SuspendLayout()
        CType(Me.lblNrsMonitorsComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsMonitors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsMonitors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsMonitors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsMonitors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsMonitors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewCommentsNrsMonitors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabO2View.SuspendLayout()
        CType(Me.lblOI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAaDO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdBloodGasesO2View, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNrsIntakes.SuspendLayout()
        CType(Me.lblFeedingPreference, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNrsIntakes.SuspendLayout()
        CType(Me.cmdNutritionCalculatorIntakes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNrsIntakesComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsIntakes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsIntakes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsIntakes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsIntakes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsIntakes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewCommentsNrsIntakes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNrsOutputs.SuspendLayout()
        Me.grpOutputTotals.SuspendLayout()
        CType(Me.lblOutputNoWorkingWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTubesCalcTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtEndTubes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtStartTubes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOtherTubes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChestTubeL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChestTubeR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUrineAsOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUrinePerHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUrine24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNrsOutputs.SuspendLayout()
        CType(Me.cmdNutritionCalculatorOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNrsOutputsComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewCommentsNrsOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNrsAssessCVResps.SuspendLayout()
        Me.grpNrsAssessCVResps.SuspendLayout()
        CType(Me.lblNrsAssessCVRespsComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewCommentsNrsAssessCVResps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsAssessCVResps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsAssessCVResps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsAssessCVResps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsAssessCVResps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsAssessCVResps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNrsAssessments.SuspendLayout()
        Me.grpNrsAssessments.SuspendLayout()
        CType(Me.lblNrsAssessmentsComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewCommentsNrsAssessments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsAssessments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsAssessments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsAssessments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsAssessments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsAssessments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNrsNursingCares.SuspendLayout()
        Me.grpNrsWounds.SuspendLayout()
        CType(Me.lblNrsWounds1Comments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewCommentsNrsWounds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsWounds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsWounds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsWounds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsWounds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsWounds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNrsNursingCares.SuspendLayout()
        CType(Me.lblNrsNursingCaresComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsNursingCares, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsNursingCares, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsNursingCares, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsNursingCares, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsNursingCares, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewCommentsNrsNursingCares, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNrsEnvironments.SuspendLayout()
        Me.grpNrsEnvironments.SuspendLayout()
        CType(Me.lblNrsEnvironmentsComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsEnvironments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsEnvironments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsEnvironments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsEnvironments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsEnvironments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewCommentsNrsEnvironments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNrsParentCares.SuspendLayout()
        Me.grpNrsParentCares.SuspendLayout()
        CType(Me.lblNrsParentInteractionsComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsParentCares, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsParentCares, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsParentCares, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsParentCares, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsParentCares, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewCommentsNrsParentCares, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNrsABs.SuspendLayout()
        Me.grpNrsABs.SuspendLayout()
        CType(Me.grdDropDownFeedingMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNrsABsComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelNrsABs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveNrsABs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReviseNrsABs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNewNrsABs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevisedNrsABs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewCommentsNrsABs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimeframe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMRN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPreviousDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNextDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReferences, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdInterface, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdLockScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabFSTabs
        '
        Me.tabFSTabs.AlignTabs = System.Drawing.StringAlignment.Center
        Me.tabFSTabs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabFSTabs.Controls.Add(Me.tabNrsIVEntries)
        Me.tabFSTabs.Controls.Add(Me.tabNrsVitals1)
        Me.tabFSTabs.Controls.Add(Me.tabNrsVitals)
        Me.tabFSTabs.Controls.Add(Me.tabNrsMonitors)
        Me.tabFSTabs.Controls.Add(Me.tabO2View)
        Me.tabFSTabs.Controls.Add(Me.tabNrsIntakes)
        Me.tabFSTabs.Controls.Add(Me.tabNrsOutputs)
        Me.tabFSTabs.Controls.Add(Me.tabNrsAssessCVResps)
        Me.tabFSTabs.Controls.Add(Me.tabNrsAssessments)
        Me.tabFSTabs.Controls.Add(Me.tabNrsNursingCares)
        Me.tabFSTabs.Controls.Add(Me.tabNrsEnvironments)
        Me.tabFSTabs.Controls.Add(Me.tabNrsParentCares)
        Me.tabFSTabs.Controls.Add(Me.tabNrsABs)
        Me.tabFSTabs.Font = New System.Drawing.Font("Arial", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabFSTabs.HotTrack = True
        Me.tabFSTabs.Indent = 2
        Me.tabFSTabs.ItemSize = New System.Drawing.Size(140, 0)
        Me.tabFSTabs.Location = New System.Drawing.Point(5, 36)
        Me.tabFSTabs.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.tabFSTabs.MultiLine = True
        Me.tabFSTabs.Name = "tabFSTabs"
        Me.tabFSTabs.Padding = New System.Drawing.Point(2, 1)
        Me.tabFSTabs.SelectedIndex = 13
        Me.tabFSTabs.SelectedTabBold = True
        Me.tabFSTabs.Size = New System.Drawing.Size(995, 573)
        Me.tabFSTabs.TabAreaSpacing = 0
        Me.tabFSTabs.TabIndex = 14
        Me.tabFSTabs.TabLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tabFSTabs.TabsSpacing = 1
        Me.tabFSTabs.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2007
        Me.tabFSTabs.Tag = "8"
        Me.tabFSTabs.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Black
        Me.tabFSTabs.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tabNrsIVEntries
        '
        Me.tabNrsIVEntries.Controls.Add(Me.GroupBox2)
        Me.tabNrsIVEntries.Controls.Add(Me.grpTodayFluids)
        Me.tabNrsIVEntries.Controls.Add(Me.grpNrsIVEntries)
        Me.tabNrsIVEntries.Controls.Add(Me.grpNrsIVs)
        Me.tabNrsIVEntries.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabNrsIVEntries.Location = New System.Drawing.Point(2, 40)
        Me.tabNrsIVEntries.Name = "tabNrsIVEntries"
        Me.tabNrsIVEntries.Size = New System.Drawing.Size(989, 529)
        Me.tabNrsIVEntries.TabIndex = 0
        Me.tabNrsIVEntries.Tag = "0"
        Me.tabNrsIVEntries.Text = "IVs"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.lblNoWorkingWeight)
        Me.GroupBox2.Controls.Add(Me.lblPreviousWeightDate)
        Me.GroupBox2.Controls.Add(Me.lblCurrentWeightDate)
        Me.GroupBox2.Controls.Add(Me.cmdNutritionCalculator)
        Me.GroupBox2.Controls.Add(Me.cmdWeight)
        Me.GroupBox2.Controls.Add(Me.IsoLabel16)
        Me.GroupBox2.Controls.Add(Me.IsoLabel15)
        Me.GroupBox2.Controls.Add(Me.IsoLabel14)
        Me.GroupBox2.Controls.Add(Me.txtCalKg24hr)
        Me.GroupBox2.Controls.Add(Me.IsoLabel13)
        Me.GroupBox2.Controls.Add(Me.txtMLKg24Hr)
        Me.GroupBox2.Controls.Add(Me.IsoLabel12)
        Me.GroupBox2.Controls.Add(Me.txtGIR)
        Me.GroupBox2.Controls.Add(Me.lblGIR)
        Me.GroupBox2.Controls.Add(Me.txtWeightWorking)
        Me.GroupBox2.Controls.Add(Me.IsoLabel10)
        Me.GroupBox2.Controls.Add(Me.txtWeightPrevious)
        Me.GroupBox2.Controls.Add(Me.IsoLabel9)
        Me.GroupBox2.Controls.Add(Me.txtWeightCurrent)
        Me.GroupBox2.Controls.Add(Me.IsoLabel8)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(205, 340)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(318, 182)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Weight Statistics"
        '
        'lblNoWorkingWeight
        '
        Me.lblNoWorkingWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNoWorkingWeight.BackColor = System.Drawing.Color.Transparent
        Me.lblNoWorkingWeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNoWorkingWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoWorkingWeight.ForeColor = System.Drawing.Color.Red
        Me.lblNoWorkingWeight.Location = New System.Drawing.Point(0, 160)
        Me.lblNoWorkingWeight.Name = "lblNoWorkingWeight"
        Me.lblNoWorkingWeight.Size = New System.Drawing.Size(314, 15)
        Me.lblNoWorkingWeight.TabIndex = 121
        Me.lblNoWorkingWeight.Tag = Nothing
        Me.lblNoWorkingWeight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNoWorkingWeight.Value = "Since there is no working weight fluid totals will not be calculated"
        Me.lblNoWorkingWeight.Visible = False
        Me.lblNoWorkingWeight.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblPreviousWeightDate
        '
        Me.lblPreviousWeightDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPreviousWeightDate.BackColor = System.Drawing.Color.Transparent
        Me.lblPreviousWeightDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPreviousWeightDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreviousWeightDate.ForeColor = System.Drawing.Color.Blue
        Me.lblPreviousWeightDate.Location = New System.Drawing.Point(169, 53)
        Me.lblPreviousWeightDate.Name = "lblPreviousWeightDate"
        Me.lblPreviousWeightDate.Size = New System.Drawing.Size(117, 15)
        Me.lblPreviousWeightDate.TabIndex = 120
        Me.lblPreviousWeightDate.Tag = Nothing
        Me.lblPreviousWeightDate.Value = "08/29/15 14:30"
        Me.lblPreviousWeightDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblCurrentWeightDate
        '
        Me.lblCurrentWeightDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentWeightDate.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentWeightDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCurrentWeightDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentWeightDate.ForeColor = System.Drawing.Color.Blue
        Me.lblCurrentWeightDate.Location = New System.Drawing.Point(169, 33)
        Me.lblCurrentWeightDate.Name = "lblCurrentWeightDate"
        Me.lblCurrentWeightDate.Size = New System.Drawing.Size(117, 15)
        Me.lblCurrentWeightDate.TabIndex = 119
        Me.lblCurrentWeightDate.Tag = Nothing
        Me.lblCurrentWeightDate.Value = "08/29/15 14:30"
        Me.lblCurrentWeightDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'cmdNutritionCalculator
        '
        Me.cmdNutritionCalculator.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNutritionCalculator.AssociatedGrid = Nothing
        Me.cmdNutritionCalculator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNutritionCalculator.Location = New System.Drawing.Point(189, 128)
        Me.cmdNutritionCalculator.Name = "cmdNutritionCalculator"
        Me.cmdNutritionCalculator.Size = New System.Drawing.Size(114, 16)
        Me.cmdNutritionCalculator.TabIndex = 118
        Me.cmdNutritionCalculator.Text = "Nutrition Calculator"
        Me.cmdNutritionCalculator.UseVisualStyleBackColor = True
        Me.cmdNutritionCalculator.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.cmdNutritionCalculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'cmdWeight
        '
        Me.cmdWeight.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdWeight.AssociatedGrid = Nothing
        Me.cmdWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdWeight.Location = New System.Drawing.Point(46, 128)
        Me.cmdWeight.Name = "cmdWeight"
        Me.cmdWeight.Size = New System.Drawing.Size(99, 16)
        Me.cmdWeight.TabIndex = 117
        Me.cmdWeight.Text = "Record Weight"
        Me.cmdWeight.UseVisualStyleBackColor = True
        Me.cmdWeight.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.cmdWeight.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'IsoLabel16
        '
        Me.IsoLabel16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel16.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel16.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel16.Location = New System.Drawing.Point(156, 76)
        Me.IsoLabel16.Name = "IsoLabel16"
        Me.IsoLabel16.Size = New System.Drawing.Size(14, 14)
        Me.IsoLabel16.TabIndex = 116
        Me.IsoLabel16.Tag = Nothing
        Me.IsoLabel16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel16.Value = "g"
        Me.IsoLabel16.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.IsoLabel16.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'IsoLabel15
        '
        Me.IsoLabel15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel15.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel15.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel15.Location = New System.Drawing.Point(156, 52)
        Me.IsoLabel15.Name = "IsoLabel15"
        Me.IsoLabel15.Size = New System.Drawing.Size(14, 14)
        Me.IsoLabel15.TabIndex = 115
        Me.IsoLabel15.Tag = Nothing
        Me.IsoLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel15.Value = "g"
        Me.IsoLabel15.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.IsoLabel15.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'IsoLabel14
        '
        Me.IsoLabel14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel14.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel14.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel14.Location = New System.Drawing.Point(156, 31)
        Me.IsoLabel14.Name = "IsoLabel14"
        Me.IsoLabel14.Size = New System.Drawing.Size(14, 14)
        Me.IsoLabel14.TabIndex = 114
        Me.IsoLabel14.Tag = Nothing
        Me.IsoLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel14.Value = "g"
        Me.IsoLabel14.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.IsoLabel14.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'txtCalKg24hr
        '
        Me.txtCalKg24hr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCalKg24hr.BackColor = System.Drawing.Color.White
        Me.txtCalKg24hr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCalKg24hr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalKg24hr.Location = New System.Drawing.Point(253, 97)
        Me.txtCalKg24hr.Name = "txtCalKg24hr"
        Me.txtCalKg24hr.ReadOnly = True
        Me.txtCalKg24hr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCalKg24hr.Size = New System.Drawing.Size(50, 18)
        Me.txtCalKg24hr.TabIndex = 112
        Me.txtCalKg24hr.Tag = Nothing
        Me.txtCalKg24hr.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'IsoLabel13
        '
        Me.IsoLabel13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel13.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel13.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel13.Location = New System.Drawing.Point(184, 99)
        Me.IsoLabel13.Name = "IsoLabel13"
        Me.IsoLabel13.Size = New System.Drawing.Size(68, 14)
        Me.IsoLabel13.TabIndex = 113
        Me.IsoLabel13.Tag = Nothing
        Me.IsoLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel13.Value = "cal./kg/24*"
        Me.IsoLabel13.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.IsoLabel13.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'txtMLKg24Hr
        '
        Me.txtMLKg24Hr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMLKg24Hr.BackColor = System.Drawing.Color.White
        Me.txtMLKg24Hr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMLKg24Hr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMLKg24Hr.Location = New System.Drawing.Point(253, 75)
        Me.txtMLKg24Hr.Name = "txtMLKg24Hr"
        Me.txtMLKg24Hr.ReadOnly = True
        Me.txtMLKg24Hr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMLKg24Hr.Size = New System.Drawing.Size(50, 18)
        Me.txtMLKg24Hr.TabIndex = 110
        Me.txtMLKg24Hr.Tag = Nothing
        Me.txtMLKg24Hr.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'IsoLabel12
        '
        Me.IsoLabel12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel12.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel12.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel12.Location = New System.Drawing.Point(184, 77)
        Me.IsoLabel12.Name = "IsoLabel12"
        Me.IsoLabel12.Size = New System.Drawing.Size(68, 14)
        Me.IsoLabel12.TabIndex = 111
        Me.IsoLabel12.Tag = Nothing
        Me.IsoLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel12.Value = "ml/kg/24*"
        Me.IsoLabel12.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.IsoLabel12.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'txtGIR
        '
        Me.txtGIR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGIR.BackColor = System.Drawing.Color.White
        Me.txtGIR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGIR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGIR.Location = New System.Drawing.Point(103, 99)
        Me.txtGIR.Name = "txtGIR"
        Me.txtGIR.ReadOnly = True
        Me.txtGIR.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtGIR.Size = New System.Drawing.Size(50, 18)
        Me.txtGIR.TabIndex = 108
        Me.txtGIR.Tag = Nothing
        Me.txtGIR.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblGIR
        '
        Me.lblGIR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGIR.BackColor = System.Drawing.Color.Transparent
        Me.lblGIR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblGIR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGIR.ForeColor = System.Drawing.Color.Black
        Me.lblGIR.Location = New System.Drawing.Point(6, 101)
        Me.lblGIR.Name = "lblGIR"
        Me.lblGIR.Size = New System.Drawing.Size(96, 14)
        Me.lblGIR.TabIndex = 109
        Me.lblGIR.Tag = Nothing
        Me.lblGIR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblGIR.Value = "GIR (mg/kg/min)"
        Me.lblGIR.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.lblGIR.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'txtWeightWorking
        '
        Me.txtWeightWorking.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWeightWorking.BackColor = System.Drawing.Color.White
        Me.txtWeightWorking.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWeightWorking.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightWorking.Location = New System.Drawing.Point(103, 75)
        Me.txtWeightWorking.Name = "txtWeightWorking"
        Me.txtWeightWorking.ReadOnly = True
        Me.txtWeightWorking.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWeightWorking.Size = New System.Drawing.Size(50, 18)
        Me.txtWeightWorking.TabIndex = 106
        Me.txtWeightWorking.Tag = Nothing
        Me.txtWeightWorking.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'IsoLabel10
        '
        Me.IsoLabel10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel10.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel10.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel10.Location = New System.Drawing.Point(17, 77)
        Me.IsoLabel10.Name = "IsoLabel10"
        Me.IsoLabel10.Size = New System.Drawing.Size(85, 16)
        Me.IsoLabel10.TabIndex = 107
        Me.IsoLabel10.Tag = Nothing
        Me.IsoLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel10.Value = "Working Weight"
        Me.IsoLabel10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.IsoLabel10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'txtWeightPrevious
        '
        Me.txtWeightPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWeightPrevious.BackColor = System.Drawing.Color.White
        Me.txtWeightPrevious.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWeightPrevious.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightPrevious.Location = New System.Drawing.Point(103, 52)
        Me.txtWeightPrevious.Name = "txtWeightPrevious"
        Me.txtWeightPrevious.ReadOnly = True
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub

End Class
End Namespace
