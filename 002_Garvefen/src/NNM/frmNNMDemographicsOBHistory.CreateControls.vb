Imports System.ComponentModel
Imports C1.Win.C1Input
Imports C1.Win.C1TrueDBGrid
Imports Ralnedor.Utility.ISOUtility

Namespace NNM
Partial Public Class frmNNMDemographicsOBHistory
    Inherits frmNNMPtBase

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNNMDemographicsOBHistory))
        Me.tcMain = New ISOTabControl()
        Me.tpKey = New ISOTabPage()
        Me.cmdGrowthChart = New ISOButton()
        Me.IsoLabel25 = New ISOLabel()
        Me.cmbSizeVsGA = New ISOComboBox()
        Me.IsoLabel24 = New ISOLabel()
        Me.cmbDBBirthHospital = New ISOComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.IsoLabel23 = New ISOLabel()
        Me.cmbBasisOfGestationalAge = New ISOComboBox()
        Me.IsoLabel22 = New ISOLabel()
        Me.txtGA = New ISOTextBox()
        Me.cmdBallard = New ISOButton()
        Me.gbString = New System.Windows.Forms.GroupBox()
        Me.IsoLabel21 = New ISOLabel()
        Me.txtBirthWeightOz = New ISONumericTextBox()
        Me.IsoLabel20 = New ISOLabel()
        Me.txtBirthWeightLbs = New ISONumericTextBox()
        Me.txtBirthWeight = New ISONumericTextBox()
        Me.IsoLabel19 = New ISOLabel()
        Me.rbBirthWeightOpt2 = New ISORadioButton()
        Me.rbBirthWeightOpt1 = New ISORadioButton()
        Me.txtOutOfTotalBirths = New ISONumericTextBox()
        Me.IsoLabel17 = New ISOLabel()
        Me.IsoLabel15 = New ISOLabel()
        Me.txtBirthOrder = New ISONumericTextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtSSN = New frmNNMDemographicsOBHistory.ISOTextBoxSSN()
        Me.IsoLabel6 = New ISOLabel()
        Me.lblAlternateID = New ISOLabel()
        Me.txtAlternateID = New ISOTextBox()
        Me.txtBandNumber = New ISOTextBox()
        Me.lblBandNumber = New ISOLabel()
        Me.txtMedicalRecordNumber = New ISOTextBox()
        Me.IsoLabel8 = New ISOLabel()
        Me.Label10 = New ISOLabel()
        Me.cmbDBGender = New ISOComboBox()
        Me.cmdNext = New ISOButton()
        Me.tmBirthTime = New ISOTimeEdit()
        Me.dtBirthDate = New ISODateEdit()
        Me.Label2 = New ISOLabel()
        Me.Label3 = New ISOLabel()
        Me.gbName = New System.Windows.Forms.GroupBox()
        Me.txtAlsKnownAs = New ISOTextBox()
        Me.IsoLabel3 = New ISOLabel()
        Me.txtFirstName = New ISOComboBox()
        Me.Label5 = New ISOLabel()
        Me.txtMiddleName = New ISOTextBox()
        Me.IsoLabel1 = New ISOLabel()
        Me.txtLastName = New ISOTextBox()
        Me.IsoLabel10 = New ISOLabel()
        Me.tpInfant = New ISOTabPage()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.IsoLabel91 = New ISOLabel()
        Me.IsoLabel92 = New ISOLabel()
        Me.txtBirthChestCircIN = New ISONumericTextBox()
        Me.txtBirthChestCircCM = New ISONumericTextBox()
        Me.IsoLabel93 = New ISOLabel()
        Me.rbBirthChestCircOpt2 = New ISORadioButton()
        Me.rbBirthChestCircOpt1 = New ISORadioButton()
        Me.IsoLabel90 = New ISOLabel()
        Me.txtNumCordVessels = New ISONumericTextBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.IsoLabel78 = New ISOLabel()
        Me.IsoLabel88 = New ISOLabel()
        Me.txtBirthAbGirthIN = New ISONumericTextBox()
        Me.txtBirthAbGirthCM = New ISONumericTextBox()
        Me.IsoLabel89 = New ISOLabel()
        Me.rbBirthAbGirthOpt2 = New ISORadioButton()
        Me.rbBirthAbGirthOpt1 = New ISORadioButton()
        Me.grdResuscitations = New ISOGrid()
        Me.grdRaces = New ISOGrid()
        Me.tmMembraneRuptureTime = New ISOTimeEdit()
        Me.dtMembraneRuptureDate = New ISODateEdit()
        Me.IsoLabel35 = New ISOLabel()
        Me.IsoLabel36 = New ISOLabel()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.chkFluidMeconium = New ISOCheckbox()
        Me.chkFluidBlood = New ISOCheckbox()
        Me.chkFluidClear = New ISOCheckbox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.IsoLabel34 = New ISOLabel()
        Me.txtApgar10Min = New ISONumericTextBox()
        Me.IsoLabel33 = New ISOLabel()
        Me.txtApgar5Min = New ISONumericTextBox()
        Me.IsoLabel32 = New ISOLabel()
        Me.txtApgar1Min = New ISONumericTextBox()
        Me.grpDeliveryMethod = New System.Windows.Forms.GroupBox()
        Me.rbNotYetSpecified = New ISORadioButton()
        Me.rbEmergCsect = New ISORadioButton()
        Me.rbCsection = New ISORadioButton()
        Me.rvVaginal = New ISORadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.IsoLabel29 = New ISOLabel()
        Me.IsoLabel30 = New ISOLabel()
        Me.txtBirthHeadCircIN = New ISONumericTextBox()
        Me.txtBirthHeadCircCM = New ISONumericTextBox()
        Me.IsoLabel31 = New ISOLabel()
        Me.rbBirthHeadCircOpt2 = New ISORadioButton()
        Me.rbBirthHeadCircOpt1 = New ISORadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.IsoLabel26 = New ISOLabel()
        Me.IsoLabel27 = New ISOLabel()
        Me.txtBirthLengthIN = New ISONumericTextBox()
        Me.txtBirthLengthCM = New ISONumericTextBox()
        Me.IsoLabel28 = New ISOLabel()
        Me.rbBirthLengthOpt2 = New ISORadioButton()
        Me.rbBirthLengthOpt1 = New ISORadioButton()
        Me.IsoLabel14 = New ISOLabel()
        Me.cmbDBLanguage = New ISOComboBox()
        Me.IsoLabel13 = New ISOLabel()
        Me.cmbDBEthnicity = New ISOComboBox()
        Me.cmbBloodRh = New ISOComboBox()
        Me.IsoLabel12 = New ISOLabel()
        Me.IsoLabel11 = New ISOLabel()
        Me.cmbBloodType = New ISOComboBox()
        Me.IsoLabel9 = New ISOLabel()
        Me.cmdNext2 = New ISOButton()
        Me.tpMother = New ISOTabPage()
        Me.IsoLabel97 = New ISOLabel()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.lblCalcEDC = New ISOLabel()
        Me.cmbAssignedEDCBasedOn = New ISOComboBox()
        Me.dtAssignedEDC = New ISODateEdit()
        Me.IsoLabel62 = New ISOLabel()
        Me.IsoLabel63 = New ISOLabel()
        Me.IsoLabel64 = New ISOLabel()
        Me.IsoLabel61 = New ISOLabel()
        Me.tmFirstBreastPump = New ISOTimeEdit()
        Me.dtFirstBreastPump = New ISODateEdit()
        Me.IsoLabel59 = New ISOLabel()
        Me.cmbDBFeedingPreference = New ISOComboBox()
        Me.IsoLabel58 = New ISOLabel()
        Me.cmbDBMotherTransportedFrom = New ISOComboBox()
        Me.IsoLabel57 = New ISOLabel()
        Me.cmbDBMaritalStatus = New ISOComboBox()
        Me.chkVBACattempted = New ISOCheckbox()
        Me.chkPriorCsection = New ISOCheckbox()
        Me.chkPrenatalCare = New ISOCheckbox()
        Me.IsoLabel56 = New ISOLabel()
        Me.IsoLabel55 = New ISOLabel()
        Me.tmLaborOnsetTime = New ISOTimeEdit()
        Me.dtLaborOnsetDate = New ISODateEdit()
        Me.dtLMP = New ISODateEdit()
        Me.IsoLabel53 = New ISOLabel()
        Me.IsoLabel54 = New ISOLabel()
        Me.txtMotherAgeAtDelivery = New ISONumericTextBox()
        Me.IsoLabel51 = New ISOLabel()
        Me.txtLiving = New ISONumericTextBox()
        Me.IsoLabel52 = New ISOLabel()
        Me.txtAbortions = New ISONumericTextBox()
        Me.IsoLabel50 = New ISOLabel()
        Me.IsoLabel47 = New ISOLabel()
        Me.txtPrematures = New ISONumericTextBox()
        Me.IsoLabel48 = New ISOLabel()
        Me.txtFullTerms = New ISONumericTextBox()
        Me.IsoLabel49 = New ISOLabel()
        Me.txtGravida = New ISONumericTextBox()
        Me.cmbMotherBloodRh = New ISOComboBox()
        Me.IsoLabel44 = New ISOLabel()
        Me.IsoLabel45 = New ISOLabel()
        Me.cmbMotherBloodType = New ISOComboBox()
        Me.IsoLabel46 = New ISOLabel()
        Me.txtMotherSSN = New frmNNMDemographicsOBHistory.ISOTextBoxSSN()
        Me.IsoLabel42 = New ISOLabel()
        Me.txtMotherMRN = New ISOTextBox()
        Me.IsoLabel43 = New ISOLabel()
        Me.dtMotherBirthDate = New ISODateEdit()
        Me.IsoLabel41 = New ISOLabel()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.txtMotherFirstName = New ISOTextBox()
        Me.txtMotherMaidenName = New ISOTextBox()
        Me.IsoLabel37 = New ISOLabel()
        Me.IsoLabel38 = New ISOLabel()
        Me.txtMotherMiddleName = New ISOTextBox()
        Me.IsoLabel39 = New ISOLabel()
        Me.txtMotherLastName = New ISOTextBox()
        Me.IsoLabel40 = New ISOLabel()
        Me.cmdNext3 = New ISOButton()
        Me.cmdFindPrimaryOB = New ISOButton()
        Me.lblPrimaryOB = New ISOLabel()
        Me.IsoLabel4 = New ISOLabel()
        Me.txtPrimaryOBID = New ISOTextBox()
        Me.tpPerinatal = New C1.Win.C1Command.C1DockingTabPage()
        Me.grdMaternalRisks = New ISOGrid()
        Me.grdMaternalScreens = New ISOGrid()
        Me.grdMaternalMedications = New ISOGrid()
        Me.grdMaternalComplications = New ISOGrid()
        Me.cmdTextTemplate = New ISOButton()
        Me.txtPregnancyComments = New ISOTextBox()
        Me.IsoLabel60 = New ISOLabel()
        Me.cmdNext4 = New ISOButton()
        Me.tpDemog = New C1.Win.C1Command.C1DockingTabPage()
        Me.IsoLabel85 = New ISOLabel()
        Me.IsoLabel84 = New ISOLabel()
        Me.IsoLabel83 = New ISOLabel()
        Me.IsoLabel82 = New ISOLabel()
        Me.IsoLabel81 = New ISOLabel()
        Me.IsoLabel80 = New ISOLabel()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.IsoLabel87 = New ISOLabel()
        Me.IsoLabel86 = New ISOLabel()
        Me.cmbDBsecondarypayor = New ISOComboBox()
        Me.cmbDBprimarypayor = New ISOComboBox()
        Me.txtEmployer = New ISOTextBox()
        Me.cmbDBindustry = New ISOComboBox()
        Me.cmbDBSecondaryLanguage = New ISOComboBox()
        Me.cmbDBPrimaryLanguage = New ISOComboBox()
        Me.cmbDBreligion = New ISOComboBox()
        Me.cmbDBoccupation = New ISOComboBox()
        Me.IsoLabel72 = New ISOLabel()
        Me.txtYearsEducation = New ISONumericTextBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.IsoLabel96 = New ISOLabel()
        Me.txtMotherHospRoomPhone = New ISOTextBox()
        Me.IsoLabel71 = New ISOLabel()
        Me.IsoLabel70 = New ISOLabel()
        Me.IsoLabel69 = New ISOLabel()
        Me.IsoLabel68 = New ISOLabel()
        Me.txtWebSite = New ISOTextBox()
        Me.txtEmail = New ISOTextBox()
        Me.txtCellPhone = New ISOTextBox()
        Me.txtFax = New ISOTextBox()
        Me.txtHomePhone = New ISOTextBox()
        Me.IsoLabel66 = New ISOLabel()
        Me.txtAltPhone = New ISOTextBox()
        Me.IsoLabel67 = New ISOLabel()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.IsoLabel79 = New ISOLabel()
        Me.IsoLabel77 = New ISOLabel()
        Me.IsoLabel76 = New ISOLabel()
        Me.IsoLabel75 = New ISOLabel()
        Me.IsoLabel74 = New ISOLabel()
        Me.IsoLabel73 = New ISOLabel()
        Me.chkInsideCity = New ISOCheckbox()
        Me.cmbDBcounty = New ISOComboBox()
        Me.cmbDBcountry = New ISOComboBox()
        Me.txtZip4 = New ISOTextBox()
        Me.txtApmtNumber = New ISOTextBox()
        Me.cmbDBstate = New ISOComboBox()
        Me.txtZip5 = New ISOTextBox()
        Me.txtCity = New ISOTextBox()
        Me.txtStreetAddress = New ISOTextBox()
        Me.IsoLabel65 = New ISOLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtFatherEmail = New ISOTextBox()
        Me.IsoLabel95 = New ISOLabel()
        Me.txtFatherPhone = New ISOTextBox()
        Me.IsoLabel94 = New ISOLabel()
        Me.txtFatherFirstName = New ISOTextBox()
        Me.IsoLabel16 = New ISOLabel()
        Me.txtFatherLastName = New ISOTextBox()
        Me.IsoLabel18 = New ISOLabel()
        Me.cmdNext5 = New ISOButton()
        Me.tpVerify = New C1.Win.C1Command.C1DockingTabPage()
        Me.cmdDataVerifications = New ISOButton()
        Me.grdDataVerifications = New ISOGrid()
        Me.IsoButton5 = New ISOButton()
        Me.tpSettings = New C1.Win.C1Command.C1DockingTabPage()
        Me.chkShowMonitorsInterface = New ISOCheckbox()
        Me.lblUpdatedOn = New ISOLabel()
        Me.lblUpdatedBy = New ISOLabel()
        Me.lblUpdatedOnLbl = New ISOLabel()
        Me.lblUpdatedByLbl = New ISOLabel()
        Me.cmdSave = New ISOButton()
        Me.cmdClose = New ISOButton()
        Me.cmdSaveAndClose = New ISOButton()
        Me.cmdHelp = New ISOButton()
        Me.IsoLabel2 = New ISOLabel()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.tpKey.SuspendLayout()
        CType(Me.cmdGrowthChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSizeVsGA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBBirthHospital, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.IsoLabel23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBasisOfGestationalAge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdBallard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbString.SuspendLayout()
        CType(Me.IsoLabel21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthWeightOz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthWeightLbs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOutOfTotalBirths, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAlternateID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAlternateID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBandNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBandNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMedicalRecordNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBGender, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmBirthTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbName.SuspendLayout()
        CType(Me.txtAlsKnownAs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFirstName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMiddleName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLastName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpInfant.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        CType(Me.IsoLabel91, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel92, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthChestCircIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthChestCircCM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel93, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNumCordVessels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        CType(Me.IsoLabel78, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel88, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthAbGirthIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthAbGirthCM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdResuscitations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRaces, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmMembraneRuptureTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtMembraneRuptureDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel36, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.chkFluidMeconium, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFluidBlood, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFluidClear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.IsoLabel34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtApgar10Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtApgar5Min, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtApgar1Min, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDeliveryMethod.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.IsoLabel29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthHeadCircIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthHeadCircCM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel31, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.IsoLabel26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthLengthIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtBirthLengthCM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBEthnicity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBloodRh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBloodType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNext2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpMother.SuspendLayout()
        CType(Me.IsoLabel97, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        CType(Me.lblCalcEDC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAssignedEDCBasedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtAssignedEDC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel62, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel63, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel64, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmFirstBreastPump, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtFirstBreastPump, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel59, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBFeedingPreference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel58, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBMotherTransportedFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBMaritalStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkVBACattempted, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPriorCsection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrenatalCare, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmLaborOnsetTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtLaborOnsetDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtLMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMotherAgeAtDelivery, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLiving, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAbortions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrematures, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFullTerms, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGravida, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMotherBloodRh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMotherBloodType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMotherSSN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMotherMRN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtMotherBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel41, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.txtMotherFirstName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMotherMaidenName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMotherMiddleName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMotherLastName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNext3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFindPrimaryOB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrimaryOB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrimaryOBID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPerinatal.SuspendLayout()
        CType(Me.grdMaternalRisks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMaternalScreens, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMaternalMedications, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMaternalComplications, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdTextTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPregnancyComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNext4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDemog.SuspendLayout()
        CType(Me.IsoLabel85, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel84, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel83, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel82, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel80, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        CType(Me.IsoLabel87, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel86, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBsecondarypayor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBprimarypayor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmployer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBindustry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBSecondaryLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBPrimaryLanguage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBreligion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBoccupation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel72, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtYearsEducation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        CType(Me.IsoLabel96, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMotherHospRoomPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel70, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel69, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel68, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWebSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCellPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHomePhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel66, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAltPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel67, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.IsoLabel79, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel73, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInsideCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBcounty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBcountry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZip4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtApmtNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBstate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZip5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStreetAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel65, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtFatherEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel95, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFatherPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel94, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFatherFirstName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFatherLastName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNext5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpVerify.SuspendLayout()
        CType(Me.cmdDataVerifications, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDataVerifications, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoButton5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSettings.SuspendLayout()
        CType(Me.chkShowMonitorsInterface, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpKey)
        Me.tcMain.Controls.Add(Me.tpInfant)
        Me.tcMain.Controls.Add(Me.tpMother)
        Me.tcMain.Controls.Add(Me.tpPerinatal)
        Me.tcMain.Controls.Add(Me.tpDemog)
        Me.tcMain.Controls.Add(Me.tpVerify)
        Me.tcMain.Controls.Add(Me.tpSettings)
        Me.tcMain.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcMain.HotTrack = True
        Me.tcMain.Indent = 2
        Me.tcMain.ItemSize = New System.Drawing.Size(150, 0)
        Me.tcMain.Location = New System.Drawing.Point(12, 55)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.Padding = New System.Drawing.Point(6, 1)
        Me.tcMain.SelectedTabBold = True
        Me.tcMain.Size = New System.Drawing.Size(976, 513)
        Me.tcMain.TabAreaSpacing = 1
        Me.tcMain.TabIndex = 0
        Me.tcMain.TabLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tcMain.TabsCanFocus = False
        Me.tcMain.TabSizeMode = C1.Win.C1Command.TabSizeModeEnum.Fit
        Me.tcMain.TabsSpacing = 2
        Me.tcMain.TabStyle = C1.Win.C1Command.TabStyleEnum.Rounded
        Me.tcMain.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Silver
        Me.tcMain.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Silver
        '
        'tpKey
        '
        Me.tpKey.CaptionText = "Key Data"
        Me.tpKey.Controls.Add(Me.cmdGrowthChart)
        Me.tpKey.Controls.Add(Me.IsoLabel25)
        Me.tpKey.Controls.Add(Me.cmbSizeVsGA)
        Me.tpKey.Controls.Add(Me.IsoLabel24)
        Me.tpKey.Controls.Add(Me.cmbDBBirthHospital)
        Me.tpKey.Controls.Add(Me.GroupBox3)
        Me.tpKey.Controls.Add(Me.gbString)
        Me.tpKey.Controls.Add(Me.txtOutOfTotalBirths)
        Me.tpKey.Controls.Add(Me.IsoLabel17)
        Me.tpKey.Controls.Add(Me.IsoLabel15)
        Me.tpKey.Controls.Add(Me.txtBirthOrder)
        Me.tpKey.Controls.Add(Me.GroupBox1)
        Me.tpKey.Controls.Add(Me.Label10)
        Me.tpKey.Controls.Add(Me.cmbDBGender)
        Me.tpKey.Controls.Add(Me.cmdNext)
        Me.tpKey.Controls.Add(Me.tmBirthTime)
        Me.tpKey.Controls.Add(Me.dtBirthDate)
        Me.tpKey.Controls.Add(Me.Label2)
        Me.tpKey.Controls.Add(Me.Label3)
        Me.tpKey.Controls.Add(Me.gbName)
        Me.tpKey.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpKey.Location = New System.Drawing.Point(2, 23)
        Me.tpKey.Name = "tpKey"
        Me.tpKey.Padding = New System.Windows.Forms.Padding(3)
        Me.tpKey.Size = New System.Drawing.Size(970, 486)
        Me.tpKey.TabIndex = 0
        Me.tpKey.Text = "Key Data"
        '
        'cmdGrowthChart
        '
        Me.cmdGrowthChart.Location = New System.Drawing.Point(861, 153)
        Me.cmdGrowthChart.Name = "cmdGrowthChart"
        Me.cmdGrowthChart.Size = New System.Drawing.Size(51, 31)
        Me.cmdGrowthChart.TabIndex = 137
        Me.cmdGrowthChart.Text = "Growth Chart"
        Me.cmdGrowthChart.UseVisualStyleBackColor = True
        Me.cmdGrowthChart.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdGrowthChart.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel25
        '
        Me.IsoLabel25.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel25.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel25.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel25.Location = New System.Drawing.Point(703, 136)
        Me.IsoLabel25.Name = "IsoLabel25"
        Me.IsoLabel25.Size = New System.Drawing.Size(152, 15)
        Me.IsoLabel25.TabIndex = 136
        Me.IsoLabel25.Tag = Nothing
        Me.IsoLabel25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel25.Value = "Size vs. Gestational Age:"
        Me.IsoLabel25.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel25.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbSizeVsGA
        '
        Me.cmbSizeVsGA.AllowSpinLoop = False
        Me.cmbSizeVsGA.BackColor = System.Drawing.Color.Cyan
        Me.cmbSizeVsGA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbSizeVsGA.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbSizeVsGA.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbSizeVsGA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSizeVsGA.GapHeight = 0
        Me.cmbSizeVsGA.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbSizeVsGA.Items.Add("Appropriate")
        Me.cmbSizeVsGA.Items.Add("Small")
        Me.cmbSizeVsGA.Items.Add("Large")
        Me.cmbSizeVsGA.Items.Add("Not Yet Specified")
        Me.cmbSizeVsGA.ItemsDisplayMember = ""
        Me.cmbSizeVsGA.ItemsValueMember = ""
        Me.cmbSizeVsGA.Location = New System.Drawing.Point(703, 160)
        Me.cmbSizeVsGA.Name = "cmbSizeVsGA"
        Me.cmbSizeVsGA.Size = New System.Drawing.Size(152, 18)
        Me.cmbSizeVsGA.TabIndex = 8
        Me.cmbSizeVsGA.Tag = Nothing
        Me.cmbSizeVsGA.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel24
        '
        Me.IsoLabel24.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel24.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel24.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel24.Location = New System.Drawing.Point(464, 336)
        Me.IsoLabel24.Name = "IsoLabel24"
        Me.IsoLabel24.Size = New System.Drawing.Size(109, 15)
        Me.IsoLabel24.TabIndex = 131
        Me.IsoLabel24.Tag = Nothing
        Me.IsoLabel24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel24.Value = "Birth Hospital:"
        Me.IsoLabel24.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel24.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDBBirthHospital
        '
        Me.cmbDBBirthHospital.AllowSpinLoop = False
        Me.cmbDBBirthHospital.BackColor = System.Drawing.Color.Cyan
        Me.cmbDBBirthHospital.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBBirthHospital.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDBBirthHospital.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBBirthHospital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBBirthHospital.GapHeight = 0
        Me.cmbDBBirthHospital.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBBirthHospital.ItemsDisplayMember = ""
        Me.cmbDBBirthHospital.ItemsValueMember = ""
        Me.cmbDBBirthHospital.Location = New System.Drawing.Point(574, 334)
        Me.cmbDBBirthHospital.Name = "cmbDBBirthHospital"
        Me.cmbDBBirthHospital.Size = New System.Drawing.Size(324, 18)
        Me.cmbDBBirthHospital.TabIndex = 10
        Me.cmbDBBirthHospital.Tag = Nothing
        Me.cmbDBBirthHospital.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.IsoLabel23)
        Me.GroupBox3.Controls.Add(Me.cmbBasisOfGestationalAge)
        Me.GroupBox3.Controls.Add(Me.IsoLabel22)
        Me.GroupBox3.Controls.Add(Me.txtGA)
        Me.GroupBox3.Controls.Add(Me.cmdBallard)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(484, 138)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(198, 144)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Gestational Age"
        '
        'IsoLabel23
        '
        Me.IsoLabel23.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel23.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel23.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel23.Location = New System.Drawing.Point(27, 62)
        Me.IsoLabel23.Name = "IsoLabel23"
        Me.IsoLabel23.Size = New System.Drawing.Size(39, 15)
        Me.IsoLabel23.TabIndex = 134
        Me.IsoLabel23.Tag = Nothing
        Me.IsoLabel23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel23.Value = "Basis:"
        Me.IsoLabel23.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel23.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbBasisOfGestationalAge
        '
        Me.cmbBasisOfGestationalAge.AllowSpinLoop = False
        Me.cmbBasisOfGestationalAge.BackColor = System.Drawing.Color.Aqua
        Me.cmbBasisOfGestationalAge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbBasisOfGestationalAge.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbBasisOfGestationalAge.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbBasisOfGestationalAge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBasisOfGestationalAge.GapHeight = 0
        Me.cmbBasisOfGestationalAge.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbBasisOfGestationalAge.Items.Add("LMP")
        Me.cmbBasisOfGestationalAge.Items.Add("Ultrasound")
        Me.cmbBasisOfGestationalAge.Items.Add("OB Exam")
        Me.cmbBasisOfGestationalAge.Items.Add("Neo Exam")
        Me.cmbBasisOfGestationalAge.Items.Add("Not Yet Specified")
        Me.cmbBasisOfGestationalAge.ItemsDisplayMember = ""
        Me.cmbBasisOfGestationalAge.ItemsValueMember = ""
        Me.cmbBasisOfGestationalAge.Location = New System.Drawing.Point(67, 62)
        Me.cmbBasisOfGestationalAge.Name = "cmbBasisOfGestationalAge"
        Me.cmbBasisOfGestationalAge.Size = New System.Drawing.Size(118, 18)
        Me.cmbBasisOfGestationalAge.TabIndex = 1
        Me.cmbBasisOfGestationalAge.Tag = Nothing
        Me.cmbBasisOfGestationalAge.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel22
        '
        Me.IsoLabel22.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel22.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel22.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel22.Location = New System.Drawing.Point(113, 29)
        Me.IsoLabel22.Name = "IsoLabel22"
        Me.IsoLabel22.Size = New System.Drawing.Size(49, 14)
        Me.IsoLabel22.TabIndex = 9000
        Me.IsoLabel22.Tag = Nothing
        Me.IsoLabel22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel22.Value = "weeks"
        Me.IsoLabel22.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel22.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtGA
        '
        Me.txtGA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGA.BackColor = System.Drawing.Color.Cyan
        Me.txtGA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGA.EmptyAsNull = True
        Me.txtGA.ErrorInfo.ShowErrorMessage = False
        Me.txtGA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGA.Location = New System.Drawing.Point(67, 29)
        Me.txtGA.MaxLength = 6
        Me.txtGA.Name = "txtGA"
        Me.txtGA.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtGA.Size = New System.Drawing.Size(43, 18)
        Me.txtGA.TabIndex = 0
        Me.txtGA.Tag = Nothing
        Me.txtGA.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdBallard
        '
        Me.cmdBallard.Enabled = False
        Me.cmdBallard.Location = New System.Drawing.Point(67, 96)
        Me.cmdBallard.Name = "cmdBallard"
        Me.cmdBallard.Size = New System.Drawing.Size(83, 31)
        Me.cmdBallard.TabIndex = 87
        Me.cmdBallard.Text = "New Ballard Tool"
        Me.cmdBallard.UseVisualStyleBackColor = True
        Me.cmdBallard.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdBallard.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'gbString
        '
        Me.gbString.BackColor = System.Drawing.Color.Transparent
        Me.gbString.Controls.Add(Me.IsoLabel21)
        Me.gbString.Controls.Add(Me.txtBirthWeightOz)
        Me.gbString.Controls.Add(Me.IsoLabel20)
        Me.gbString.Controls.Add(Me.txtBirthWeightLbs)
        Me.gbString.Controls.Add(Me.txtBirthWeight)
        Me.gbString.Controls.Add(Me.IsoLabel19)
        Me.gbString.Controls.Add(Me.rbBirthWeightOpt2)
        Me.gbString.Controls.Add(Me.rbBirthWeightOpt1)
        Me.gbString.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbString.Location = New System.Drawing.Point(270, 134)
        Me.gbString.Name = "gbString"
        Me.gbString.Size = New System.Drawing.Size(180, 92)
        Me.gbString.TabIndex = 6
        Me.gbString.TabStop = False
        Me.gbString.Text = "Birth Weight"
        '
        'IsoLabel21
        '
        Me.IsoLabel21.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel21.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel21.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel21.Location = New System.Drawing.Point(157, 64)
        Me.IsoLabel21.Name = "IsoLabel21"
        Me.IsoLabel21.Size = New System.Drawing.Size(23, 14)
        Me.IsoLabel21.TabIndex = 132
        Me.IsoLabel21.Tag = Nothing
        Me.IsoLabel21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel21.Value = "oz"
        Me.IsoLabel21.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel21.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtBirthWeightOz
        '
        Me.txtBirthWeightOz.BackColor = System.Drawing.Color.White
        Me.txtBirthWeightOz.DecimalPlaces = 1
        Me.txtBirthWeightOz.FieldBoundTo = Nothing
        Me.txtBirthWeightOz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthWeightOz.Location = New System.Drawing.Point(107, 61)
        Me.txtBirthWeightOz.MaxValue = New Decimal(New Integer() {159, 0, 0, 65536})
        Me.txtBirthWeightOz.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthWeightOz.Name = "txtBirthWeightOz"
        Me.txtBirthWeightOz.ReadOnly = False
        Me.txtBirthWeightOz.ShowSpinnerButtons = True
        Me.txtBirthWeightOz.Size = New System.Drawing.Size(49, 18)
        Me.txtBirthWeightOz.TabIndex = 901
        Me.txtBirthWeightOz.Value = resources.GetObject("txtBirthWeightOz.Value")
        '
        'IsoLabel20
        '
        Me.IsoLabel20.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel20.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel20.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel20.Location = New System.Drawing.Point(80, 66)
        Me.IsoLabel20.Name = "IsoLabel20"
        Me.IsoLabel20.Size = New System.Drawing.Size(20, 14)
        Me.IsoLabel20.TabIndex = 131
        Me.IsoLabel20.Tag = Nothing
        Me.IsoLabel20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel20.Value = "lbs"
        Me.IsoLabel20.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel20.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtBirthWeightLbs
        '
        Me.txtBirthWeightLbs.BackColor = System.Drawing.Color.White
        Me.txtBirthWeightLbs.DecimalPlaces = 0
        Me.txtBirthWeightLbs.FieldBoundTo = Nothing
        Me.txtBirthWeightLbs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthWeightLbs.Location = New System.Drawing.Point(37, 62)
        Me.txtBirthWeightLbs.MaxValue = New Decimal(New Integer() {22, 0, 0, 0})
        Me.txtBirthWeightLbs.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthWeightLbs.Name = "txtBirthWeightLbs"
        Me.txtBirthWeightLbs.ReadOnly = False
        Me.txtBirthWeightLbs.ShowSpinnerButtons = True
        Me.txtBirthWeightLbs.Size = New System.Drawing.Size(41, 18)
        Me.txtBirthWeightLbs.TabIndex = 9000
        Me.txtBirthWeightLbs.Value = resources.GetObject("txtBirthWeightLbs.Value")
        '
        'txtBirthWeight
        '
        Me.txtBirthWeight.BackColor = System.Drawing.Color.Cyan
        Me.txtBirthWeight.DecimalPlaces = 0
        Me.txtBirthWeight.FieldBoundTo = Nothing
        Me.txtBirthWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthWeight.Location = New System.Drawing.Point(37, 24)
        Me.txtBirthWeight.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtBirthWeight.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthWeight.Name = "txtBirthWeight"
        Me.txtBirthWeight.ReadOnly = False
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
        InitializeComponentPart7()
        InitializeComponentPart8()
    End Sub
End Class
End Namespace
