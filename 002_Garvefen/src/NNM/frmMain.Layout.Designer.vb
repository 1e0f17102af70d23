Namespace NNM
Partial Class frmMain
    Inherits Garvefen.NNM.frmNNMCfgBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
    Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuLogin = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuPrintSetup = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuDatabaseConnect = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuDatabaseConfigurationSettings = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
    Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuProblemCodes = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuProcedureCodes = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuFlowsheetCodes = New System.Windows.Forms.ToolStripMenuItem
    Me.MedicationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MedicationAllergiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuSpecialExam = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuGeneralTaskCodes = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuToxicologyScreenCodes = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuBloodDrawnReason = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuBloodScreenCodes = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuPathogenCodes = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuBiliRiskCodes = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuImmunizationCodes = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuO2DeliveryModesProd_ = New System.Windows.Forms.ToolStripMenuItem
    Me.FeedingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.FormulasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.FeedingMethodsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.IVLipidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuCodeClassifiers = New System.Windows.Forms.ToolStripMenuItem
    Me.GrowthChartsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.WeightFemaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.WeightMaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.WeightBothToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.HeadCircFemaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.HeadCircMaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.HeadCircBothToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.LengthFemaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.LengthMaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.LengthBothToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.FamilyHealthHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.RelativesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.HistoryStatusesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ProblemCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ProblemStatusesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.EyeExamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.OtherFindingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
    Me.TemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NoteOutlineTopicsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NoteOutlineTopicCommentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NoteOutlineTopicCommentsForMeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NoteOutlineTopicCommentsForAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NoteTemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NoteTemplatesForMeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NoteTemplatesForAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NoteCommentGroupsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NoteCommentGroupsForMeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NoteCommentGroupsForAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NoteTypesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.TextCommentTemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.TextCommentTemplatesForMeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.TextCommentTemplatesForAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.PhysicalExamCommentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.PhysicalExamCommentsForMeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.PhysicalExamCommentsForAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.DataEntryTemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.IVSolutionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
    Me.MaternalHistoryCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MaternalComplicationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MaternalMedicationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MaternalRiskFactorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MaternalScreensToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MaternalScreenResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuResuscitationProcs = New System.Windows.Forms.ToolStripMenuItem
    Me.DemographicCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.OccupationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.IndustriesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ReligionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.LanguagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.CountriesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.EnthnicsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.RacesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.CountiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MaritalStatusesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
    Me.MedicalStaffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.PersonnelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.DoctorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NursesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.TechniciansToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.AncillaryServicesStaffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.UnitSecretariesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MaintainStaffCategoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ResetUserPasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MedicalGroupsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MedicalGroupTypesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.PersonnelAgenciesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.SpecialtiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.SigningAuthoritiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.EmployeeTypesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.EmployeeClassesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.OrganizationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.HospitalsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ReferralOrganizationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.SupportServicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.PayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.PayerTypesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.OtherAgenciesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.DepartmentsLocationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.DepartmentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.Locations1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.Locations2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
    Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuUserPreferences = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuCopyUserSelections = New System.Windows.Forms.ToolStripMenuItem
    Me.RemindersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.PatientDocumentationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.FlowsheetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.UnsignedNotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.SignoutSheetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.RemindersToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
    Me.PatientSummaryReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NICUPatientsOnServiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ProblemsByPatientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ProceduresByPatientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MedicationsByPatientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.CensusStatisticsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.DischargeDispositionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.InfantClassificationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MeaningfulUseMeasuresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.GeneralTasksReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.PrintClassificationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
    Me.AuditTrailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.DeviceUsageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.DeviceUsageReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.PatientsOnLinesReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.UserDefinedReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuInterface = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuInterfaceADT = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuInterfaceLabs = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuPatientDocumentLog = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
    Me.mnuInterfaceLog = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuInterfaceStatus = New System.Windows.Forms.ToolStripMenuItem
    Me.SystemAdministrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ReferenceSourcesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.SystemTaskCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ReminderGenerationRulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.PatientEducationResourceRulesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
    Me.QuickAdmissionSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.FlowsheetTabSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.QuickViewSteupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.O2ViewSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.O2DeliveryModesSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.EventFlowsheetSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ClinicalDataMenuSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
    Me.DataFieldLimitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ResetOutlineTopicSortOrdersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.UserRolesSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ResetLockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MotherPregnancyLinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.QuickAdmissionSetupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
    Me.FlowsheetTabSetupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
    Me.O2ViewSetupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
    Me.QuickViewSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.O2DeliveryModesSetupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
    Me.DemographicsOBhxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.EventFlowsheetSetupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
    Me.ClinicalDataMenuSetupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
    Me.AuditTrailIntegrityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.SecurityToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.GenerateHashForFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.SecureFileTransferToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.EventLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.CriticalErrorLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.MergePatientRecordsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.SystemAccessLogReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.DatabaseUpdateHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
    Me.DataExtractsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.NutritionCalculatorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.UserDefinedReportsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
    Me.ReportDesignerTODOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
    Me.DatabaseServerDateAndTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.VermontOxfordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator
    Me.UtilitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ThisScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuInitiateBreakGlass = New System.Windows.Forms.ToolStripMenuItem
    Me.mnuReferences = New System.Windows.Forms.ToolStripMenuItem
    Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.cmdLogin = New Garvefen.Flowsheet.ISOFSButton
    Me.MenuStrip1.SuspendLayout()
    CType(Me.cmdLogin, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'MenuStrip1
    '
    Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SetupToolStripMenuItem, Me.RemindersToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.mnuInterface, Me.SystemAdministrationToolStripMenuItem, Me.HelpToolStripMenuItem})
    Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
    Me.MenuStrip1.Name = "MenuStrip1"
    Me.MenuStrip1.Size = New System.Drawing.Size(1164, 24)
    Me.MenuStrip1.TabIndex = 0
    Me.MenuStrip1.Text = "MenuStrip1"
    '
    'FileToolStripMenuItem
    '
    Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLogin, Me.mnuPrintSetup, Me.mnuDatabaseConnect, Me.mnuDatabaseConfigurationSettings, Me.mnuExit})
    Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
    Me.FileToolStripMenuItem.ShortcutKeyDisplayString = ""
    Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
    Me.FileToolStripMenuItem.Text = "&File"
    '
    'mnuLogin
    '
    Me.mnuLogin.Name = "mnuLogin"
    Me.mnuLogin.Size = New System.Drawing.Size(244, 22)
    Me.mnuLogin.Text = "&Login"
    '
    'mnuPrintSetup
    '
    Me.mnuPrintSetup.Name = "mnuPrintSetup"
    Me.mnuPrintSetup.Size = New System.Drawing.Size(244, 22)
    Me.mnuPrintSetup.Text = "&Print Setup"
    '
    'mnuDatabaseConnect
    '
    Me.mnuDatabaseConnect.Name = "mnuDatabaseConnect"
    Me.mnuDatabaseConnect.Size = New System.Drawing.Size(244, 22)
    Me.mnuDatabaseConnect.Text = "&Database Connection File"
    '
    'mnuDatabaseConfigurationSettings
    '
    Me.mnuDatabaseConfigurationSettings.Name = "mnuDatabaseConfigurationSettings"
    Me.mnuDatabaseConfigurationSettings.Size = New System.Drawing.Size(244, 22)
    Me.mnuDatabaseConfigurationSettings.Text = "Database Configuration &Settings"
    '
    'mnuExit
    '
    Me.mnuExit.Name = "mnuExit"
    Me.mnuExit.Size = New System.Drawing.Size(244, 22)
    Me.mnuExit.Text = "E&xit"
    '
    'SetupToolStripMenuItem
    '
    Me.SetupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProblemCodes, Me.mnuProcedureCodes, Me.mnuFlowsheetCodes, Me.MedicationsToolStripMenuItem, Me.MedicationAllergiesToolStripMenuItem, Me.mnuSpecialExam, Me.mnuGeneralTaskCodes, Me.mnuToxicologyScreenCodes, Me.mnuBloodDrawnReason, Me.mnuBloodScreenCodes, Me.mnuPathogenCodes, Me.mnuBiliRiskCodes, Me.mnuImmunizationCodes, Me.mnuO2DeliveryModesProd_, Me.FeedingsToolStripMenuItem, Me.mnuCodeClassifiers, Me.GrowthChartsToolStripMenuItem, Me.FamilyHealthHistoryToolStripMenuItem, Me.EyeExamToolStripMenuItem, Me.ToolStripMenuItem1, Me.TemplatesToolStripMenuItem, Me.ToolStripMenuItem2, Me.MaternalHistoryCodesToolStripMenuItem, Me.mnuResuscitationProcs, Me.DemographicCodesToolStripMenuItem, Me.ToolStripMenuItem3, Me.MedicalStaffToolStripMenuItem, Me.OrganizationsToolStripMenuItem, Me.DepartmentsLocationsToolStripMenuItem, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.mnuUserPreferences, Me.mnuCopyUserSelections})
    Me.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
    Me.SetupToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
    Me.SetupToolStripMenuItem.Text = "&Setup"
    '
    'mnuProblemCodes
    '
    Me.mnuProblemCodes.Name = "mnuProblemCodes"
    Me.mnuProblemCodes.Size = New System.Drawing.Size(246, 22)
    Me.mnuProblemCodes.Text = "&Diagnosis Codes"
    '
    'mnuProcedureCodes
    '
    Me.mnuProcedureCodes.Name = "mnuProcedureCodes"
    Me.mnuProcedureCodes.Size = New System.Drawing.Size(246, 22)
    Me.mnuProcedureCodes.Text = "&Procedure Codes"
    '
    'mnuFlowsheetCodes
    '
    Me.mnuFlowsheetCodes.Name = "mnuFlowsheetCodes"
    Me.mnuFlowsheetCodes.Size = New System.Drawing.Size(246, 22)
    Me.mnuFlowsheetCodes.Text = "&Flowsheet Codes"
    '
    'MedicationsToolStripMenuItem
    '
    Me.MedicationsToolStripMenuItem.Name = "MedicationsToolStripMenuItem"
    Me.MedicationsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.MedicationsToolStripMenuItem.Text = "&Medications"
    '
    'MedicationAllergiesToolStripMenuItem
    '
    Me.MedicationAllergiesToolStripMenuItem.Name = "MedicationAllergiesToolStripMenuItem"
    Me.MedicationAllergiesToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.MedicationAllergiesToolStripMenuItem.Text = "Med&ication Allergies"
    '
    'mnuSpecialExam
    '
    Me.mnuSpecialExam.Name = "mnuSpecialExam"
    Me.mnuSpecialExam.Size = New System.Drawing.Size(246, 22)
    Me.mnuSpecialExam.Text = "&Special Labs/Exams"
    '
    'mnuGeneralTaskCodes
    '
    Me.mnuGeneralTaskCodes.Name = "mnuGeneralTaskCodes"
    Me.mnuGeneralTaskCodes.Size = New System.Drawing.Size(246, 22)
    Me.mnuGeneralTaskCodes.Text = "General Tas&ks"
    '
    'mnuToxicologyScreenCodes
    '
    Me.mnuToxicologyScreenCodes.Name = "mnuToxicologyScreenCodes"
    Me.mnuToxicologyScreenCodes.Size = New System.Drawing.Size(246, 22)
    Me.mnuToxicologyScreenCodes.Text = "Toxicolog&y Screen Codes"
    '
    'mnuBloodDrawnReason
    '
    Me.mnuBloodDrawnReason.Name = "mnuBloodDrawnReason"
    Me.mnuBloodDrawnReason.Size = New System.Drawing.Size(246, 22)
    Me.mnuBloodDrawnReason.Text = "Blood Drawn &Reason Codes"
    '
    'mnuBloodScreenCodes
    '
    Me.mnuBloodScreenCodes.Name = "mnuBloodScreenCodes"
    Me.mnuBloodScreenCodes.Size = New System.Drawing.Size(246, 22)
    Me.mnuBloodScreenCodes.Text = "&Blood Screen Codes"
    '
    'mnuPathogenCodes
    '
    Me.mnuPathogenCodes.Name = "mnuPathogenCodes"
    Me.mnuPathogenCodes.Size = New System.Drawing.Size(246, 22)
    Me.mnuPathogenCodes.Text = "&Pathogen Codes"
    '
    'mnuBiliRiskCodes
    '
    Me.mnuBiliRiskCodes.Name = "mnuBiliRiskCodes"
    Me.mnuBiliRiskCodes.Size = New System.Drawing.Size(246, 22)
    Me.mnuBiliRiskCodes.Text = "&TcBili Risk Codes"
    '
    'mnuImmunizationCodes
    '
    Me.mnuImmunizationCodes.Name = "mnuImmunizationCodes"
    Me.mnuImmunizationCodes.Size = New System.Drawing.Size(246, 22)
    Me.mnuImmunizationCodes.Text = "Imm&unization Codes"
    '
    'mnuO2DeliveryModesProd_
    '
    Me.mnuO2DeliveryModesProd_.Name = "mnuO2DeliveryModesProd_"
    Me.mnuO2DeliveryModesProd_.Size = New System.Drawing.Size(246, 22)
    Me.mnuO2DeliveryModesProd_.Text = "&O2 Delivery Mode Classifications"
    '
    'FeedingsToolStripMenuItem
    '
    Me.FeedingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FormulasToolStripMenuItem, Me.FeedingMethodsToolStripMenuItem, Me.IVLipidsToolStripMenuItem})
    Me.FeedingsToolStripMenuItem.Name = "FeedingsToolStripMenuItem"
    Me.FeedingsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.FeedingsToolStripMenuItem.Text = "Feedin&gs"
    '
    'FormulasToolStripMenuItem
    '
    Me.FormulasToolStripMenuItem.Name = "FormulasToolStripMenuItem"
    Me.FormulasToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
    Me.FormulasToolStripMenuItem.Text = "Formulas"
    '
    'FeedingMethodsToolStripMenuItem
    '
    Me.FeedingMethodsToolStripMenuItem.Name = "FeedingMethodsToolStripMenuItem"
    Me.FeedingMethodsToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
    Me.FeedingMethodsToolStripMenuItem.Text = "Feeding Methods"
    '
    'IVLipidsToolStripMenuItem
    '
    Me.IVLipidsToolStripMenuItem.Name = "IVLipidsToolStripMenuItem"
    Me.IVLipidsToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
    Me.IVLipidsToolStripMenuItem.Text = "IV Lipids"
    '
    'mnuCodeClassifiers
    '
    Me.mnuCodeClassifiers.Name = "mnuCodeClassifiers"
    Me.mnuCodeClassifiers.Size = New System.Drawing.Size(246, 22)
    Me.mnuCodeClassifiers.Text = "&Code Classifiers"
    '
    'GrowthChartsToolStripMenuItem
    '
    Me.GrowthChartsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WeightFemaleToolStripMenuItem, Me.WeightMaleToolStripMenuItem, Me.WeightBothToolStripMenuItem, Me.HeadCircFemaleToolStripMenuItem, Me.HeadCircMaleToolStripMenuItem, Me.HeadCircBothToolStripMenuItem, Me.LengthFemaleToolStripMenuItem, Me.LengthMaleToolStripMenuItem, Me.LengthBothToolStripMenuItem})
    Me.GrowthChartsToolStripMenuItem.Name = "GrowthChartsToolStripMenuItem"
    Me.GrowthChartsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.GrowthChartsToolStripMenuItem.Text = "&Growth Charts"
    '
    'WeightFemaleToolStripMenuItem
    '
    Me.WeightFemaleToolStripMenuItem.Name = "WeightFemaleToolStripMenuItem"
    Me.WeightFemaleToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
    Me.WeightFemaleToolStripMenuItem.Text = "Weight - Female"
    '
    'WeightMaleToolStripMenuItem
    '
    Me.WeightMaleToolStripMenuItem.Name = "WeightMaleToolStripMenuItem"
    Me.WeightMaleToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
    Me.WeightMaleToolStripMenuItem.Text = "Weight - Male"
    '
    'WeightBothToolStripMenuItem
    '
    Me.WeightBothToolStripMenuItem.Name = "WeightBothToolStripMenuItem"
    Me.WeightBothToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
    Me.WeightBothToolStripMenuItem.Text = "Weight - Both"
    '
    'HeadCircFemaleToolStripMenuItem
    '
    Me.HeadCircFemaleToolStripMenuItem.Name = "HeadCircFemaleToolStripMenuItem"
    Me.HeadCircFemaleToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
    Me.HeadCircFemaleToolStripMenuItem.Text = "Head Circ - Female"
    '
    'HeadCircMaleToolStripMenuItem
    '
    Me.HeadCircMaleToolStripMenuItem.Name = "HeadCircMaleToolStripMenuItem"
    Me.HeadCircMaleToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
    Me.HeadCircMaleToolStripMenuItem.Text = "Head Circ - Male"
    '
    'HeadCircBothToolStripMenuItem
    '
    Me.HeadCircBothToolStripMenuItem.Name = "HeadCircBothToolStripMenuItem"
    Me.HeadCircBothToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
    Me.HeadCircBothToolStripMenuItem.Text = "Head Circ - Both"
    '
    'LengthFemaleToolStripMenuItem
    '
    Me.LengthFemaleToolStripMenuItem.Name = "LengthFemaleToolStripMenuItem"
    Me.LengthFemaleToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
    Me.LengthFemaleToolStripMenuItem.Text = "Length - Female"
    '
    'LengthMaleToolStripMenuItem
    '
    Me.LengthMaleToolStripMenuItem.Name = "LengthMaleToolStripMenuItem"
    Me.LengthMaleToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
    Me.LengthMaleToolStripMenuItem.Text = "Length - Male"
    '
    'LengthBothToolStripMenuItem
    '
    Me.LengthBothToolStripMenuItem.Name = "LengthBothToolStripMenuItem"
    Me.LengthBothToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
    Me.LengthBothToolStripMenuItem.Text = "Length - Both"
    '
    'FamilyHealthHistoryToolStripMenuItem
    '
    Me.FamilyHealthHistoryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RelativesToolStripMenuItem, Me.HistoryStatusesToolStripMenuItem, Me.ProblemCodesToolStripMenuItem, Me.ProblemStatusesToolStripMenuItem})
    Me.FamilyHealthHistoryToolStripMenuItem.Name = "FamilyHealthHistoryToolStripMenuItem"
    Me.FamilyHealthHistoryToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.FamilyHealthHistoryToolStripMenuItem.Text = "Family &Health History"
    '
    'RelativesToolStripMenuItem
    '
    Me.RelativesToolStripMenuItem.Name = "RelativesToolStripMenuItem"
    Me.RelativesToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
    Me.RelativesToolStripMenuItem.Text = "Relatives"
    '
    'HistoryStatusesToolStripMenuItem
    '
    Me.HistoryStatusesToolStripMenuItem.Name = "HistoryStatusesToolStripMenuItem"
    Me.HistoryStatusesToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
    Me.HistoryStatusesToolStripMenuItem.Text = "History Statuses"
    '
    'ProblemCodesToolStripMenuItem
    '
    Me.ProblemCodesToolStripMenuItem.Name = "ProblemCodesToolStripMenuItem"
    Me.ProblemCodesToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
    Me.ProblemCodesToolStripMenuItem.Text = "Problem Codes"
    '
    'ProblemStatusesToolStripMenuItem
    '
    Me.ProblemStatusesToolStripMenuItem.Name = "ProblemStatusesToolStripMenuItem"
    Me.ProblemStatusesToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
    Me.ProblemStatusesToolStripMenuItem.Text = "Problem Statuses"
    '
    'EyeExamToolStripMenuItem
    '
    Me.EyeExamToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResultsToolStripMenuItem, Me.OtherFindingsToolStripMenuItem})
    Me.EyeExamToolStripMenuItem.Name = "EyeExamToolStripMenuItem"
    Me.EyeExamToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.EyeExamToolStripMenuItem.Text = "E&ye Exam"
    '
    'ResultsToolStripMenuItem
    '
    Me.ResultsToolStripMenuItem.Name = "ResultsToolStripMenuItem"
    Me.ResultsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
    Me.ResultsToolStripMenuItem.Text = "Results"
    '
    'OtherFindingsToolStripMenuItem
    '
    Me.OtherFindingsToolStripMenuItem.Name = "OtherFindingsToolStripMenuItem"
    Me.OtherFindingsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
    Me.OtherFindingsToolStripMenuItem.Text = "Other Findings"
    '
    'ToolStripMenuItem1
    '
    Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
    Me.ToolStripMenuItem1.Size = New System.Drawing.Size(243, 6)
    '
    'TemplatesToolStripMenuItem
    '
    Me.TemplatesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NoteOutlineTopicsToolStripMenuItem, Me.NoteOutlineTopicCommentsToolStripMenuItem, Me.NoteTemplatesToolStripMenuItem, Me.NoteCommentGroupsToolStripMenuItem, Me.NoteTypesToolStripMenuItem, Me.TextCommentTemplatesToolStripMenuItem, Me.PhysicalExamCommentsToolStripMenuItem, Me.DataEntryTemplatesToolStripMenuItem})
    Me.TemplatesToolStripMenuItem.Name = "TemplatesToolStripMenuItem"
    Me.TemplatesToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.TemplatesToolStripMenuItem.Text = "Te&mplates"
    '
    'NoteOutlineTopicsToolStripMenuItem
    '
    Me.NoteOutlineTopicsToolStripMenuItem.Name = "NoteOutlineTopicsToolStripMenuItem"
    Me.NoteOutlineTopicsToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
    Me.NoteOutlineTopicsToolStripMenuItem.Text = "Note Outline Topics"
    '
    'NoteOutlineTopicCommentsToolStripMenuItem
    '
    Me.NoteOutlineTopicCommentsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NoteOutlineTopicCommentsForMeToolStripMenuItem, Me.NoteOutlineTopicCommentsForAllToolStripMenuItem})
    Me.NoteOutlineTopicCommentsToolStripMenuItem.Name = "NoteOutlineTopicCommentsToolStripMenuItem"
    Me.NoteOutlineTopicCommentsToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
    Me.NoteOutlineTopicCommentsToolStripMenuItem.Text = "Note Outline Topic Comments"
    '
    'NoteOutlineTopicCommentsForMeToolStripMenuItem
    '
    Me.NoteOutlineTopicCommentsForMeToolStripMenuItem.Name = "NoteOutlineTopicCommentsForMeToolStripMenuItem"
    Me.NoteOutlineTopicCommentsForMeToolStripMenuItem.Size = New System.Drawing.Size(273, 22)
    Me.NoteOutlineTopicCommentsForMeToolStripMenuItem.Text = "Note Outline Topic Comments for Me"
    '
    'NoteOutlineTopicCommentsForAllToolStripMenuItem
    '
    Me.NoteOutlineTopicCommentsForAllToolStripMenuItem.Name = "NoteOutlineTopicCommentsForAllToolStripMenuItem"
    Me.NoteOutlineTopicCommentsForAllToolStripMenuItem.Size = New System.Drawing.Size(273, 22)
    Me.NoteOutlineTopicCommentsForAllToolStripMenuItem.Text = "Note Outline Topic Comments for All"
    '
    'NoteTemplatesToolStripMenuItem
    '
    Me.NoteTemplatesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NoteTemplatesForMeToolStripMenuItem, Me.NoteTemplatesForAllToolStripMenuItem})
    Me.NoteTemplatesToolStripMenuItem.Name = "NoteTemplatesToolStripMenuItem"
    Me.NoteTemplatesToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
    Me.NoteTemplatesToolStripMenuItem.Text = "Note Templates"
    '
    'NoteTemplatesForMeToolStripMenuItem
    '
    Me.NoteTemplatesForMeToolStripMenuItem.Name = "NoteTemplatesForMeToolStripMenuItem"
    Me.NoteTemplatesForMeToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
    Me.NoteTemplatesForMeToolStripMenuItem.Text = "Note Templates for Me"
    '
    'NoteTemplatesForAllToolStripMenuItem
    '
    Me.NoteTemplatesForAllToolStripMenuItem.Name = "NoteTemplatesForAllToolStripMenuItem"
    Me.NoteTemplatesForAllToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
    Me.NoteTemplatesForAllToolStripMenuItem.Text = "Note Templates for All"
    '
    'NoteCommentGroupsToolStripMenuItem
    '
    Me.NoteCommentGroupsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NoteCommentGroupsForMeToolStripMenuItem, Me.NoteCommentGroupsForAllToolStripMenuItem})
    Me.NoteCommentGroupsToolStripMenuItem.Name = "NoteCommentGroupsToolStripMenuItem"
    Me.NoteCommentGroupsToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
    Me.NoteCommentGroupsToolStripMenuItem.Text = "Note Comment Groups"
    '
    'NoteCommentGroupsForMeToolStripMenuItem
    '
    Me.NoteCommentGroupsForMeToolStripMenuItem.Name = "NoteCommentGroupsForMeToolStripMenuItem"
    Me.NoteCommentGroupsForMeToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
    Me.NoteCommentGroupsForMeToolStripMenuItem.Text = "Note Comment Groups for Me"
    '
    'NoteCommentGroupsForAllToolStripMenuItem
    '
    Me.NoteCommentGroupsForAllToolStripMenuItem.Name = "NoteCommentGroupsForAllToolStripMenuItem"
    Me.NoteCommentGroupsForAllToolStripMenuItem.Size = New System.Drawing.Size(236, 22)
    Me.NoteCommentGroupsForAllToolStripMenuItem.Text = "Note Comment Groups for All"
    '
    'NoteTypesToolStripMenuItem
    '
    Me.NoteTypesToolStripMenuItem.Name = "NoteTypesToolStripMenuItem"
    Me.NoteTypesToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
    Me.NoteTypesToolStripMenuItem.Text = "Note Types"
    '
    'TextCommentTemplatesToolStripMenuItem
    '
    Me.TextCommentTemplatesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TextCommentTemplatesForMeToolStripMenuItem, Me.TextCommentTemplatesForAllToolStripMenuItem})
    Me.TextCommentTemplatesToolStripMenuItem.Name = "TextCommentTemplatesToolStripMenuItem"
    Me.TextCommentTemplatesToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
    Me.TextCommentTemplatesToolStripMenuItem.Text = "Text Comment Templates"
    '
    'TextCommentTemplatesForMeToolStripMenuItem
    '
    Me.TextCommentTemplatesForMeToolStripMenuItem.Name = "TextCommentTemplatesForMeToolStripMenuItem"
    Me.TextCommentTemplatesForMeToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.TextCommentTemplatesForMeToolStripMenuItem.Text = "Text Comment Templates for Me"
    '
    'TextCommentTemplatesForAllToolStripMenuItem
    '
    Me.TextCommentTemplatesForAllToolStripMenuItem.Name = "TextCommentTemplatesForAllToolStripMenuItem"
    Me.TextCommentTemplatesForAllToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.TextCommentTemplatesForAllToolStripMenuItem.Text = "Text Comment Templates for All"
    '
    'PhysicalExamCommentsToolStripMenuItem
    '
    Me.PhysicalExamCommentsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PhysicalExamCommentsForMeToolStripMenuItem, Me.PhysicalExamCommentsForAllToolStripMenuItem})
    Me.PhysicalExamCommentsToolStripMenuItem.Name = "PhysicalExamCommentsToolStripMenuItem"
    Me.PhysicalExamCommentsToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
    Me.PhysicalExamCommentsToolStripMenuItem.Text = "Physical Exam Comments"
    '
    'PhysicalExamCommentsForMeToolStripMenuItem
    '
    Me.PhysicalExamCommentsForMeToolStripMenuItem.Name = "PhysicalExamCommentsForMeToolStripMenuItem"
    Me.PhysicalExamCommentsForMeToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.PhysicalExamCommentsForMeToolStripMenuItem.Text = "Physical Exam Comments for Me"
    '
    'PhysicalExamCommentsForAllToolStripMenuItem
    '
    Me.PhysicalExamCommentsForAllToolStripMenuItem.Name = "PhysicalExamCommentsForAllToolStripMenuItem"
    Me.PhysicalExamCommentsForAllToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.PhysicalExamCommentsForAllToolStripMenuItem.Text = "Physical Exam Comments for All"
    '
    'DataEntryTemplatesToolStripMenuItem
    '
    Me.DataEntryTemplatesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IVSolutionsToolStripMenuItem})
    Me.DataEntryTemplatesToolStripMenuItem.Name = "DataEntryTemplatesToolStripMenuItem"
    Me.DataEntryTemplatesToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
    Me.DataEntryTemplatesToolStripMenuItem.Text = "Data Entry Templates"
    '
    'IVSolutionsToolStripMenuItem
    '
    Me.IVSolutionsToolStripMenuItem.Name = "IVSolutionsToolStripMenuItem"
    Me.IVSolutionsToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
    Me.IVSolutionsToolStripMenuItem.Text = "IV Solutions"
    '
    'ToolStripMenuItem2
    '
    Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
    Me.ToolStripMenuItem2.Size = New System.Drawing.Size(243, 6)
    '
    'MaternalHistoryCodesToolStripMenuItem
    '
    Me.MaternalHistoryCodesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MaternalComplicationsToolStripMenuItem, Me.MaternalMedicationsToolStripMenuItem, Me.MaternalRiskFactorsToolStripMenuItem, Me.MaternalScreensToolStripMenuItem, Me.MaternalScreenResultsToolStripMenuItem})
    Me.MaternalHistoryCodesToolStripMenuItem.Name = "MaternalHistoryCodesToolStripMenuItem"
    Me.MaternalHistoryCodesToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.MaternalHistoryCodesToolStripMenuItem.Text = "Maternal &History Codes"
    '
    'MaternalComplicationsToolStripMenuItem
    '
    Me.MaternalComplicationsToolStripMenuItem.Name = "MaternalComplicationsToolStripMenuItem"
    Me.MaternalComplicationsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
    Me.MaternalComplicationsToolStripMenuItem.Text = "Maternal Complications"
    '
    'MaternalMedicationsToolStripMenuItem
    '
    Me.MaternalMedicationsToolStripMenuItem.Name = "MaternalMedicationsToolStripMenuItem"
    Me.MaternalMedicationsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
    Me.MaternalMedicationsToolStripMenuItem.Text = "Maternal Medications"
    '
    'MaternalRiskFactorsToolStripMenuItem
    '
    Me.MaternalRiskFactorsToolStripMenuItem.Name = "MaternalRiskFactorsToolStripMenuItem"
    Me.MaternalRiskFactorsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
    Me.MaternalRiskFactorsToolStripMenuItem.Text = "Maternal Risk Factors"
    '
    'MaternalScreensToolStripMenuItem
    '
    Me.MaternalScreensToolStripMenuItem.Name = "MaternalScreensToolStripMenuItem"
    Me.MaternalScreensToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
    Me.MaternalScreensToolStripMenuItem.Text = "Maternal Screens"
    '
    'MaternalScreenResultsToolStripMenuItem
    '
    Me.MaternalScreenResultsToolStripMenuItem.Name = "MaternalScreenResultsToolStripMenuItem"
    Me.MaternalScreenResultsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
    Me.MaternalScreenResultsToolStripMenuItem.Text = "Maternal Screen Results"
    '
    'mnuResuscitationProcs
    '
    Me.mnuResuscitationProcs.Name = "mnuResuscitationProcs"
    Me.mnuResuscitationProcs.Size = New System.Drawing.Size(246, 22)
    Me.mnuResuscitationProcs.Text = "&Resuscitation Procedures"
    '
    'DemographicCodesToolStripMenuItem
    '
    Me.DemographicCodesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OccupationsToolStripMenuItem, Me.IndustriesToolStripMenuItem, Me.ReligionsToolStripMenuItem, Me.LanguagesToolStripMenuItem, Me.CountriesToolStripMenuItem, Me.EnthnicsToolStripMenuItem, Me.RacesToolStripMenuItem, Me.CountiesToolStripMenuItem, Me.MaritalStatusesToolStripMenuItem})
    Me.DemographicCodesToolStripMenuItem.Name = "DemographicCodesToolStripMenuItem"
    Me.DemographicCodesToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.DemographicCodesToolStripMenuItem.Text = "D&emographic Codes"
    '
    'OccupationsToolStripMenuItem
    '
    Me.OccupationsToolStripMenuItem.Name = "OccupationsToolStripMenuItem"
    Me.OccupationsToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.OccupationsToolStripMenuItem.Text = "Occupations"
    '
    'IndustriesToolStripMenuItem
    '
    Me.IndustriesToolStripMenuItem.Name = "IndustriesToolStripMenuItem"
    Me.IndustriesToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.IndustriesToolStripMenuItem.Text = "Industries"
    '
    'ReligionsToolStripMenuItem
    '
    Me.ReligionsToolStripMenuItem.Name = "ReligionsToolStripMenuItem"
    Me.ReligionsToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.ReligionsToolStripMenuItem.Text = "Religions"
    '
    'LanguagesToolStripMenuItem
    '
    Me.LanguagesToolStripMenuItem.Name = "LanguagesToolStripMenuItem"
    Me.LanguagesToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.LanguagesToolStripMenuItem.Text = "Languages"
    '
    'CountriesToolStripMenuItem
    '
    Me.CountriesToolStripMenuItem.Name = "CountriesToolStripMenuItem"
    Me.CountriesToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.CountriesToolStripMenuItem.Text = "Countries"
    '
    'EnthnicsToolStripMenuItem
    '
    Me.EnthnicsToolStripMenuItem.Name = "EnthnicsToolStripMenuItem"
    Me.EnthnicsToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.EnthnicsToolStripMenuItem.Text = "Enthnicities"
    '
    'RacesToolStripMenuItem
    '
    Me.RacesToolStripMenuItem.Name = "RacesToolStripMenuItem"
    Me.RacesToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.RacesToolStripMenuItem.Text = "Races"
    '
    'CountiesToolStripMenuItem
    '
    Me.CountiesToolStripMenuItem.Name = "CountiesToolStripMenuItem"
    Me.CountiesToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.CountiesToolStripMenuItem.Text = "Counties"
    '
    'MaritalStatusesToolStripMenuItem
    '
    Me.MaritalStatusesToolStripMenuItem.Name = "MaritalStatusesToolStripMenuItem"
    Me.MaritalStatusesToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.MaritalStatusesToolStripMenuItem.Text = "Marital Statuses"
    '
    'ToolStripMenuItem3
    '
    Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
    Me.ToolStripMenuItem3.Size = New System.Drawing.Size(243, 6)
    '
    'MedicalStaffToolStripMenuItem
    '
    Me.MedicalStaffToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PersonnelToolStripMenuItem, Me.MedicalGroupsToolStripMenuItem, Me.MedicalGroupTypesToolStripMenuItem, Me.PersonnelAgenciesToolStripMenuItem, Me.SpecialtiesToolStripMenuItem, Me.SigningAuthoritiesToolStripMenuItem, Me.EmployeeTypesToolStripMenuItem, Me.EmployeeClassesToolStripMenuItem})
    Me.MedicalStaffToolStripMenuItem.Name = "MedicalStaffToolStripMenuItem"
    Me.MedicalStaffToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.MedicalStaffToolStripMenuItem.Text = "Medical St&aff"
    '
    'PersonnelToolStripMenuItem
    '
    Me.PersonnelToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoctorsToolStripMenuItem, Me.NursesToolStripMenuItem, Me.TechniciansToolStripMenuItem, Me.AncillaryServicesStaffToolStripMenuItem, Me.UnitSecretariesToolStripMenuItem, Me.MaintainStaffCategoryToolStripMenuItem, Me.ResetUserPasswordToolStripMenuItem})
    Me.PersonnelToolStripMenuItem.Name = "PersonnelToolStripMenuItem"
    Me.PersonnelToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
    Me.PersonnelToolStripMenuItem.Text = "Personnel"
    '
    'DoctorsToolStripMenuItem
    '
    Me.DoctorsToolStripMenuItem.Name = "DoctorsToolStripMenuItem"
    Me.DoctorsToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
    Me.DoctorsToolStripMenuItem.Text = "Doctors"
    '
    'NursesToolStripMenuItem
    '
    Me.NursesToolStripMenuItem.Name = "NursesToolStripMenuItem"
    Me.NursesToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
    Me.NursesToolStripMenuItem.Text = "Nurses"
    '
    'TechniciansToolStripMenuItem
    '
    Me.TechniciansToolStripMenuItem.Name = "TechniciansToolStripMenuItem"
    Me.TechniciansToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
    Me.TechniciansToolStripMenuItem.Text = "Technicians"
    '
    'AncillaryServicesStaffToolStripMenuItem
    '
    Me.AncillaryServicesStaffToolStripMenuItem.Name = "AncillaryServicesStaffToolStripMenuItem"
    Me.AncillaryServicesStaffToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
    Me.AncillaryServicesStaffToolStripMenuItem.Text = "Ancillary Services Staff"
    '
    'UnitSecretariesToolStripMenuItem
    '
    Me.UnitSecretariesToolStripMenuItem.Name = "UnitSecretariesToolStripMenuItem"
    Me.UnitSecretariesToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
    Me.UnitSecretariesToolStripMenuItem.Text = "Unit Secretaries"
    '
    'MaintainStaffCategoryToolStripMenuItem
    '
    Me.MaintainStaffCategoryToolStripMenuItem.Name = "MaintainStaffCategoryToolStripMenuItem"
    Me.MaintainStaffCategoryToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
    Me.MaintainStaffCategoryToolStripMenuItem.Text = "Maintain Staff Category"
    '
    'ResetUserPasswordToolStripMenuItem
    '
    Me.ResetUserPasswordToolStripMenuItem.Name = "ResetUserPasswordToolStripMenuItem"
    Me.ResetUserPasswordToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
    Me.ResetUserPasswordToolStripMenuItem.Text = "Reset User Password"
    '
    'MedicalGroupsToolStripMenuItem
    '
    Me.MedicalGroupsToolStripMenuItem.Name = "MedicalGroupsToolStripMenuItem"
    Me.MedicalGroupsToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
    Me.MedicalGroupsToolStripMenuItem.Text = "Medical Groups"
    '
    'MedicalGroupTypesToolStripMenuItem
    '
    Me.MedicalGroupTypesToolStripMenuItem.Name = "MedicalGroupTypesToolStripMenuItem"
    Me.MedicalGroupTypesToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
    Me.MedicalGroupTypesToolStripMenuItem.Text = "Medical Group Types"
    '
    'PersonnelAgenciesToolStripMenuItem
    '
    Me.PersonnelAgenciesToolStripMenuItem.Name = "PersonnelAgenciesToolStripMenuItem"
    Me.PersonnelAgenciesToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
    Me.PersonnelAgenciesToolStripMenuItem.Text = "Personnel Agencies"
    '
    'SpecialtiesToolStripMenuItem
    '
    Me.SpecialtiesToolStripMenuItem.Name = "SpecialtiesToolStripMenuItem"
    Me.SpecialtiesToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
    Me.SpecialtiesToolStripMenuItem.Text = "Specialties/Skills"
    '
    'SigningAuthoritiesToolStripMenuItem
    '
    Me.SigningAuthoritiesToolStripMenuItem.Name = "SigningAuthoritiesToolStripMenuItem"
    Me.SigningAuthoritiesToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
    Me.SigningAuthoritiesToolStripMenuItem.Text = "Signing Authorities"
    '
    'EmployeeTypesToolStripMenuItem
    '
    Me.EmployeeTypesToolStripMenuItem.Name = "EmployeeTypesToolStripMenuItem"
    Me.EmployeeTypesToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
    Me.EmployeeTypesToolStripMenuItem.Text = "Employee Types"
    '
    'EmployeeClassesToolStripMenuItem
    '
    Me.EmployeeClassesToolStripMenuItem.Name = "EmployeeClassesToolStripMenuItem"
    Me.EmployeeClassesToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
    Me.EmployeeClassesToolStripMenuItem.Text = "Employee Classes"
    '
    'OrganizationsToolStripMenuItem
    '
    Me.OrganizationsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HospitalsToolStripMenuItem, Me.ReferralOrganizationsToolStripMenuItem, Me.SupportServicesToolStripMenuItem, Me.PayersToolStripMenuItem, Me.PayerTypesToolStripMenuItem, Me.OtherAgenciesToolStripMenuItem})
    Me.OrganizationsToolStripMenuItem.Name = "OrganizationsToolStripMenuItem"
    Me.OrganizationsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.OrganizationsToolStripMenuItem.Text = "&Organizations"
    '
    'HospitalsToolStripMenuItem
    '
    Me.HospitalsToolStripMenuItem.Name = "HospitalsToolStripMenuItem"
    Me.HospitalsToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
    Me.HospitalsToolStripMenuItem.Text = "Hospitals"
    '
    'ReferralOrganizationsToolStripMenuItem
    '
    Me.ReferralOrganizationsToolStripMenuItem.Name = "ReferralOrganizationsToolStripMenuItem"
    Me.ReferralOrganizationsToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
    Me.ReferralOrganizationsToolStripMenuItem.Text = "Referral Organizations"
    '
    'SupportServicesToolStripMenuItem
    '
    Me.SupportServicesToolStripMenuItem.Name = "SupportServicesToolStripMenuItem"
    Me.SupportServicesToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
    Me.SupportServicesToolStripMenuItem.Text = "Support Services"
    '
    'PayersToolStripMenuItem
    '
    Me.PayersToolStripMenuItem.Name = "PayersToolStripMenuItem"
    Me.PayersToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
    Me.PayersToolStripMenuItem.Text = "Payers"
    '
    'PayerTypesToolStripMenuItem
    '
    Me.PayerTypesToolStripMenuItem.Name = "PayerTypesToolStripMenuItem"
    Me.PayerTypesToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
    Me.PayerTypesToolStripMenuItem.Text = "Payer Types"
    '
    'OtherAgenciesToolStripMenuItem
    '
    Me.OtherAgenciesToolStripMenuItem.Name = "OtherAgenciesToolStripMenuItem"
    Me.OtherAgenciesToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
    Me.OtherAgenciesToolStripMenuItem.Text = "Other Agencies"
    '
    'DepartmentsLocationsToolStripMenuItem
    '
    Me.DepartmentsLocationsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DepartmentsToolStripMenuItem, Me.Locations1ToolStripMenuItem, Me.Locations2ToolStripMenuItem})
    Me.DepartmentsLocationsToolStripMenuItem.Name = "DepartmentsLocationsToolStripMenuItem"
    Me.DepartmentsLocationsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
    Me.DepartmentsLocationsToolStripMenuItem.Text = "Departments/&Locations"
    '
    'DepartmentsToolStripMenuItem
    '
    Me.DepartmentsToolStripMenuItem.Name = "DepartmentsToolStripMenuItem"
    Me.DepartmentsToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
    Me.DepartmentsToolStripMenuItem.Text = "Departments"
    '
    'Locations1ToolStripMenuItem
    '
    Me.Locations1ToolStripMenuItem.Name = "Locations1ToolStripMenuItem"
    Me.Locations1ToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
    Me.Locations1ToolStripMenuItem.Text = "Locations1"
    '
    'Locations2ToolStripMenuItem
    '
    Me.Locations2ToolStripMenuItem.Name = "Locations2ToolStripMenuItem"
    Me.Locations2ToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
    Me.Locations2ToolStripMenuItem.Text = "Locations2"
    '
    'ToolStripMenuItem4
    '
    Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
    Me.ToolStripMenuItem4.Size = New System.Drawing.Size(243, 6)
    '
    'ToolStripMenuItem5
    '
    Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
    Me.ToolStripMenuItem5.Size = New System.Drawing.Size(243, 6)
    '
    'mnuUserPreferences
    '
    Me.mnuUserPreferences.Name = "mnuUserPreferences"
    Me.mnuUserPreferences.Size = New System.Drawing.Size(246, 22)
    Me.mnuUserPreferences.Text = "&User Preferences"
    '
    'mnuCopyUserSelections
    '
    Me.mnuCopyUserSelections.Name = "mnuCopyUserSelections"
    Me.mnuCopyUserSelections.Size = New System.Drawing.Size(246, 22)
    Me.mnuCopyUserSelections.Text = "&Copy User Selections"
    '
    'RemindersToolStripMenuItem
    '
    Me.RemindersToolStripMenuItem.Name = "RemindersToolStripMenuItem"
    Me.RemindersToolStripMenuItem.Size = New System.Drawing.Size(75, 20)
    Me.RemindersToolStripMenuItem.Text = "Re&minders"
    '
    'ReportsToolStripMenuItem
    '
    Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PatientDocumentationToolStripMenuItem, Me.SignoutSheetToolStripMenuItem, Me.RemindersToolStripMenuItem1, Me.PatientSummaryReportsToolStripMenuItem, Me.GeneralTasksReportToolStripMenuItem, Me.PrintClassificationsToolStripMenuItem, Me.ToolStripMenuItem6, Me.AuditTrailToolStripMenuItem, Me.DeviceUsageToolStripMenuItem, Me.UserDefinedReportsToolStripMenuItem})
    Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
    Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
    Me.ReportsToolStripMenuItem.Text = "&Reports"
    '
    'PatientDocumentationToolStripMenuItem
    '
    Me.PatientDocumentationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NotesToolStripMenuItem, Me.FlowsheetsToolStripMenuItem, Me.UnsignedNotesToolStripMenuItem})
    Me.PatientDocumentationToolStripMenuItem.Name = "PatientDocumentationToolStripMenuItem"
    Me.PatientDocumentationToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
    Me.PatientDocumentationToolStripMenuItem.Text = "Patient Documentation"
    '
    'NotesToolStripMenuItem
    '
    Me.NotesToolStripMenuItem.Name = "NotesToolStripMenuItem"
    Me.NotesToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
    Me.NotesToolStripMenuItem.Text = "Notes"
    '
    'FlowsheetsToolStripMenuItem
    '
    Me.FlowsheetsToolStripMenuItem.Name = "FlowsheetsToolStripMenuItem"
    Me.FlowsheetsToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
    Me.FlowsheetsToolStripMenuItem.Text = "Flowsheets"
    '
    'UnsignedNotesToolStripMenuItem
    '
    Me.UnsignedNotesToolStripMenuItem.Name = "UnsignedNotesToolStripMenuItem"
    Me.UnsignedNotesToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
    Me.UnsignedNotesToolStripMenuItem.Text = "Unsigned Notes"
    '
    'SignoutSheetToolStripMenuItem
    '
    Me.SignoutSheetToolStripMenuItem.Name = "SignoutSheetToolStripMenuItem"
    Me.SignoutSheetToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
    Me.SignoutSheetToolStripMenuItem.Text = "Signout Sheet"
    '
    'RemindersToolStripMenuItem1
    '
    Me.RemindersToolStripMenuItem1.Name = "RemindersToolStripMenuItem1"
    Me.RemindersToolStripMenuItem1.Size = New System.Drawing.Size(208, 22)
    Me.RemindersToolStripMenuItem1.Text = "Reminders"
    '
    'PatientSummaryReportsToolStripMenuItem
    '
    Me.PatientSummaryReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NICUPatientsOnServiceToolStripMenuItem, Me.ProblemsByPatientToolStripMenuItem, Me.ProceduresByPatientToolStripMenuItem, Me.MedicationsByPatientToolStripMenuItem, Me.CensusStatisticsToolStripMenuItem, Me.DischargeDispositionsToolStripMenuItem, Me.InfantClassificationsToolStripMenuItem, Me.MeaningfulUseMeasuresToolStripMenuItem})
    Me.PatientSummaryReportsToolStripMenuItem.Name = "PatientSummaryReportsToolStripMenuItem"
    Me.PatientSummaryReportsToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
    Me.PatientSummaryReportsToolStripMenuItem.Text = "Patient Summary Reports"
    '
    'NICUPatientsOnServiceToolStripMenuItem
    '
    Me.NICUPatientsOnServiceToolStripMenuItem.Name = "NICUPatientsOnServiceToolStripMenuItem"
    Me.NICUPatientsOnServiceToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.NICUPatientsOnServiceToolStripMenuItem.Text = "NICU Patients on Service"
    '
    'ProblemsByPatientToolStripMenuItem
    '
    Me.ProblemsByPatientToolStripMenuItem.Name = "ProblemsByPatientToolStripMenuItem"
    Me.ProblemsByPatientToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.ProblemsByPatientToolStripMenuItem.Text = "Problems by Patient"
    '
    'ProceduresByPatientToolStripMenuItem
    '
    Me.ProceduresByPatientToolStripMenuItem.Name = "ProceduresByPatientToolStripMenuItem"
    Me.ProceduresByPatientToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.ProceduresByPatientToolStripMenuItem.Text = "Procedures by Patient"
    '
    'MedicationsByPatientToolStripMenuItem
    '
    Me.MedicationsByPatientToolStripMenuItem.Name = "MedicationsByPatientToolStripMenuItem"
    Me.MedicationsByPatientToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.MedicationsByPatientToolStripMenuItem.Text = "Medications by Patient"
    '
    'CensusStatisticsToolStripMenuItem
    '
    Me.CensusStatisticsToolStripMenuItem.Name = "CensusStatisticsToolStripMenuItem"
    Me.CensusStatisticsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.CensusStatisticsToolStripMenuItem.Text = "Census Statistics"
    '
    'DischargeDispositionsToolStripMenuItem
    '
    Me.DischargeDispositionsToolStripMenuItem.Name = "DischargeDispositionsToolStripMenuItem"
    Me.DischargeDispositionsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.DischargeDispositionsToolStripMenuItem.Text = "Discharge Dispositions"
    '
    'InfantClassificationsToolStripMenuItem
    '
    Me.InfantClassificationsToolStripMenuItem.Name = "InfantClassificationsToolStripMenuItem"
    Me.InfantClassificationsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.InfantClassificationsToolStripMenuItem.Text = "Infant Classifications"
    '
    'MeaningfulUseMeasuresToolStripMenuItem
    '
    Me.MeaningfulUseMeasuresToolStripMenuItem.Name = "MeaningfulUseMeasuresToolStripMenuItem"
    Me.MeaningfulUseMeasuresToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.MeaningfulUseMeasuresToolStripMenuItem.Text = "Meaningful Use Measures"
    '
    'GeneralTasksReportToolStripMenuItem
    '
    Me.GeneralTasksReportToolStripMenuItem.Name = "GeneralTasksReportToolStripMenuItem"
    Me.GeneralTasksReportToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
    Me.GeneralTasksReportToolStripMenuItem.Text = "General Tasks Report"
    '
    'PrintClassificationsToolStripMenuItem
    '
    Me.PrintClassificationsToolStripMenuItem.Name = "PrintClassificationsToolStripMenuItem"
    Me.PrintClassificationsToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
    Me.PrintClassificationsToolStripMenuItem.Text = "Print Classifications"
    '
    'ToolStripMenuItem6
    '
    Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
    Me.ToolStripMenuItem6.Size = New System.Drawing.Size(205, 6)
    '
    'AuditTrailToolStripMenuItem
    '
    Me.AuditTrailToolStripMenuItem.Name = "AuditTrailToolStripMenuItem"
    Me.AuditTrailToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
    Me.AuditTrailToolStripMenuItem.Text = "Audit Trail"
    '
    'DeviceUsageToolStripMenuItem
    '
    Me.DeviceUsageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeviceUsageReportToolStripMenuItem, Me.PatientsOnLinesReportToolStripMenuItem})
    Me.DeviceUsageToolStripMenuItem.Name = "DeviceUsageToolStripMenuItem"
    Me.DeviceUsageToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
    Me.DeviceUsageToolStripMenuItem.Text = "Device Usage"
    '
    'DeviceUsageReportToolStripMenuItem
    '
    Me.DeviceUsageReportToolStripMenuItem.Name = "DeviceUsageReportToolStripMenuItem"
    Me.DeviceUsageReportToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
    Me.DeviceUsageReportToolStripMenuItem.Text = "Device Usage Report"
    '
    'PatientsOnLinesReportToolStripMenuItem
    '
    Me.PatientsOnLinesReportToolStripMenuItem.Name = "PatientsOnLinesReportToolStripMenuItem"
    Me.PatientsOnLinesReportToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
    Me.PatientsOnLinesReportToolStripMenuItem.Text = "Patients on Lines Report"
    '
    'UserDefinedReportsToolStripMenuItem
    '
    Me.UserDefinedReportsToolStripMenuItem.Name = "UserDefinedReportsToolStripMenuItem"
    Me.UserDefinedReportsToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
    Me.UserDefinedReportsToolStripMenuItem.Text = "User-Defined Reports"
    '
    'mnuInterface
    '
    Me.mnuInterface.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInterfaceADT, Me.mnuInterfaceLabs, Me.ToolStripMenuItem7, Me.mnuPatientDocumentLog, Me.ToolStripMenuItem8, Me.mnuInterfaceLog, Me.mnuInterfaceStatus})
    Me.mnuInterface.Name = "mnuInterface"
    Me.mnuInterface.Size = New System.Drawing.Size(65, 20)
    Me.mnuInterface.Text = "&Interface"
    '
    'mnuInterfaceADT
    '
    Me.mnuInterfaceADT.Name = "mnuInterfaceADT"
    Me.mnuInterfaceADT.Size = New System.Drawing.Size(192, 22)
    Me.mnuInterfaceADT.Text = "Admissions TODO"
    '
    'mnuInterfaceLabs
    '
    Me.mnuInterfaceLabs.Name = "mnuInterfaceLabs"
    Me.mnuInterfaceLabs.Size = New System.Drawing.Size(192, 22)
    Me.mnuInterfaceLabs.Text = "Labs TODO"
    '
    'ToolStripMenuItem7
    '
    Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
    Me.ToolStripMenuItem7.Size = New System.Drawing.Size(189, 6)
    '
    'mnuPatientDocumentLog
    '
    Me.mnuPatientDocumentLog.Name = "mnuPatientDocumentLog"
    Me.mnuPatientDocumentLog.Size = New System.Drawing.Size(192, 22)
    Me.mnuPatientDocumentLog.Text = "Documents Log TODO"
    '
    'ToolStripMenuItem8
    '
    Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
    Me.ToolStripMenuItem8.Size = New System.Drawing.Size(189, 6)
    '
    'mnuInterfaceLog
    '
    Me.mnuInterfaceLog.Name = "mnuInterfaceLog"
    Me.mnuInterfaceLog.Size = New System.Drawing.Size(192, 22)
    Me.mnuInterfaceLog.Text = "Interface Log TODO"
    '
    'mnuInterfaceStatus
    '
    Me.mnuInterfaceStatus.Name = "mnuInterfaceStatus"
    Me.mnuInterfaceStatus.Size = New System.Drawing.Size(192, 22)
    Me.mnuInterfaceStatus.Text = "Interface Status TODO"
    '
    'SystemAdministrationToolStripMenuItem
    '
    Me.SystemAdministrationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem, Me.ReferenceSourcesToolStripMenuItem, Me.SystemTaskCodesToolStripMenuItem, Me.ReminderGenerationRulesToolStripMenuItem, Me.PatientEducationResourceRulesToolStripMenuItem, Me.ToolStripMenuItem9, Me.QuickAdmissionSetupToolStripMenuItem, Me.FlowsheetTabSetupToolStripMenuItem, Me.QuickViewSteupToolStripMenuItem, Me.O2ViewSetupToolStripMenuItem, Me.O2DeliveryModesSetupToolStripMenuItem, Me.EventFlowsheetSetupToolStripMenuItem, Me.ClinicalDataMenuSetupToolStripMenuItem, Me.ToolStripMenuItem10, Me.DataFieldLimitsToolStripMenuItem, Me.ResetOutlineTopicSortOrdersToolStripMenuItem, Me.UserRolesSetupToolStripMenuItem, Me.ResetLockToolStripMenuItem, Me.ToolStripMenuItem11, Me.AuditTrailIntegrityToolStripMenuItem, Me.SecurityToolsToolStripMenuItem, Me.EventLogToolStripMenuItem, Me.CriticalErrorLogToolStripMenuItem, Me.MergePatientRecordsToolStripMenuItem, Me.SystemAccessLogReportToolStripMenuItem, Me.DatabaseUpdateHistoryToolStripMenuItem, Me.ToolStripMenuItem12, Me.DataExtractsToolStripMenuItem, Me.NutritionCalculatorToolStripMenuItem, Me.UserDefinedReportsToolStripMenuItem1, Me.ReportDesignerTODOToolStripMenuItem, Me.ToolStripMenuItem13, Me.DatabaseServerDateAndTimeToolStripMenuItem, Me.VermontOxfordToolStripMenuItem, Me.ToolStripMenuItem15, Me.UtilitiesToolStripMenuItem})
    Me.SystemAdministrationToolStripMenuItem.Name = "SystemAdministrationToolStripMenuItem"
    Me.SystemAdministrationToolStripMenuItem.Size = New System.Drawing.Size(139, 20)
    Me.SystemAdministrationToolStripMenuItem.Text = "System &Administration"
    '
    'SettingsToolStripMenuItem
    '
    Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
    Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.SettingsToolStripMenuItem.Text = "Settings TODO"
    '
    'ReferenceSourcesToolStripMenuItem
    '
    Me.ReferenceSourcesToolStripMenuItem.Name = "ReferenceSourcesToolStripMenuItem"
    Me.ReferenceSourcesToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.ReferenceSourcesToolStripMenuItem.Text = "Reference Sources"
    '
    'SystemTaskCodesToolStripMenuItem
    '
    Me.SystemTaskCodesToolStripMenuItem.Name = "SystemTaskCodesToolStripMenuItem"
    Me.SystemTaskCodesToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.SystemTaskCodesToolStripMenuItem.Text = "System Task Codes"
    '
    'ReminderGenerationRulesToolStripMenuItem
    '
    Me.ReminderGenerationRulesToolStripMenuItem.Name = "ReminderGenerationRulesToolStripMenuItem"
    Me.ReminderGenerationRulesToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.ReminderGenerationRulesToolStripMenuItem.Text = "Reminder Generation Rules"
    '
    'PatientEducationResourceRulesToolStripMenuItem
    '
    Me.PatientEducationResourceRulesToolStripMenuItem.Name = "PatientEducationResourceRulesToolStripMenuItem"
    Me.PatientEducationResourceRulesToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.PatientEducationResourceRulesToolStripMenuItem.Text = "Patient Education Resource Rules"
    '
    'ToolStripMenuItem9
    '
    Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
    Me.ToolStripMenuItem9.Size = New System.Drawing.Size(246, 6)
    '
    'QuickAdmissionSetupToolStripMenuItem
    '
    Me.QuickAdmissionSetupToolStripMenuItem.Name = "QuickAdmissionSetupToolStripMenuItem"
    Me.QuickAdmissionSetupToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.QuickAdmissionSetupToolStripMenuItem.Text = "Quick Admission Setup"
    '
    'FlowsheetTabSetupToolStripMenuItem
    '
    Me.FlowsheetTabSetupToolStripMenuItem.Name = "FlowsheetTabSetupToolStripMenuItem"
    Me.FlowsheetTabSetupToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.FlowsheetTabSetupToolStripMenuItem.Text = "Flowsheet Tab Setup"
    '
    'QuickViewSteupToolStripMenuItem
    '
    Me.QuickViewSteupToolStripMenuItem.Name = "QuickViewSteupToolStripMenuItem"
    Me.QuickViewSteupToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.QuickViewSteupToolStripMenuItem.Text = "Quick View Steup"
    '
    'O2ViewSetupToolStripMenuItem
    '
    Me.O2ViewSetupToolStripMenuItem.Name = "O2ViewSetupToolStripMenuItem"
    Me.O2ViewSetupToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.O2ViewSetupToolStripMenuItem.Text = "O2 View Setup"
    '
    'O2DeliveryModesSetupToolStripMenuItem
    '
    Me.O2DeliveryModesSetupToolStripMenuItem.Name = "O2DeliveryModesSetupToolStripMenuItem"
    Me.O2DeliveryModesSetupToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.O2DeliveryModesSetupToolStripMenuItem.Text = "O2 Delivery Modes Setup"
    '
    'EventFlowsheetSetupToolStripMenuItem
    '
    Me.EventFlowsheetSetupToolStripMenuItem.Name = "EventFlowsheetSetupToolStripMenuItem"
    Me.EventFlowsheetSetupToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.EventFlowsheetSetupToolStripMenuItem.Text = "Event Flowsheet Setup"
    '
    'ClinicalDataMenuSetupToolStripMenuItem
    '
    Me.ClinicalDataMenuSetupToolStripMenuItem.Name = "ClinicalDataMenuSetupToolStripMenuItem"
    Me.ClinicalDataMenuSetupToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.ClinicalDataMenuSetupToolStripMenuItem.Text = "Clinical Data Menu Setup"
    '
    'ToolStripMenuItem10
    '
    Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
    Me.ToolStripMenuItem10.Size = New System.Drawing.Size(246, 6)
    '
    'DataFieldLimitsToolStripMenuItem
    '
    Me.DataFieldLimitsToolStripMenuItem.Name = "DataFieldLimitsToolStripMenuItem"
    Me.DataFieldLimitsToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.DataFieldLimitsToolStripMenuItem.Text = "Data Field Limits"
    '
    'ResetOutlineTopicSortOrdersToolStripMenuItem
    '
    Me.ResetOutlineTopicSortOrdersToolStripMenuItem.Name = "ResetOutlineTopicSortOrdersToolStripMenuItem"
    Me.ResetOutlineTopicSortOrdersToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.ResetOutlineTopicSortOrdersToolStripMenuItem.Text = "Reset Outline Topic Sort Orders"
    '
    'UserRolesSetupToolStripMenuItem
    '
    Me.UserRolesSetupToolStripMenuItem.Name = "UserRolesSetupToolStripMenuItem"
    Me.UserRolesSetupToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.UserRolesSetupToolStripMenuItem.Text = "User Roles Setup"
    '
    'ResetLockToolStripMenuItem
    '
    Me.ResetLockToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MotherPregnancyLinkToolStripMenuItem, Me.QuickAdmissionSetupToolStripMenuItem1, Me.FlowsheetTabSetupToolStripMenuItem1, Me.O2ViewSetupToolStripMenuItem1, Me.QuickViewSetupToolStripMenuItem, Me.O2DeliveryModesSetupToolStripMenuItem1, Me.DemographicsOBhxToolStripMenuItem, Me.EventFlowsheetSetupToolStripMenuItem1, Me.ClinicalDataMenuSetupToolStripMenuItem1})
    Me.ResetLockToolStripMenuItem.Name = "ResetLockToolStripMenuItem"
    Me.ResetLockToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.ResetLockToolStripMenuItem.Text = "Reset Lock"
    '
    'MotherPregnancyLinkToolStripMenuItem
    '
    Me.MotherPregnancyLinkToolStripMenuItem.Name = "MotherPregnancyLinkToolStripMenuItem"
    Me.MotherPregnancyLinkToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
    Me.MotherPregnancyLinkToolStripMenuItem.Text = "Mother/Pregnancy Link"
    '
    'QuickAdmissionSetupToolStripMenuItem1
    '
    Me.QuickAdmissionSetupToolStripMenuItem1.Name = "QuickAdmissionSetupToolStripMenuItem1"
    Me.QuickAdmissionSetupToolStripMenuItem1.Size = New System.Drawing.Size(207, 22)
    Me.QuickAdmissionSetupToolStripMenuItem1.Text = "Quick Admission Setup"
    '
    'FlowsheetTabSetupToolStripMenuItem1
    '
    Me.FlowsheetTabSetupToolStripMenuItem1.Name = "FlowsheetTabSetupToolStripMenuItem1"
    Me.FlowsheetTabSetupToolStripMenuItem1.Size = New System.Drawing.Size(207, 22)
    Me.FlowsheetTabSetupToolStripMenuItem1.Text = "Flowsheet Tab Setup"
    '
    'O2ViewSetupToolStripMenuItem1
    '
    Me.O2ViewSetupToolStripMenuItem1.Name = "O2ViewSetupToolStripMenuItem1"
    Me.O2ViewSetupToolStripMenuItem1.Size = New System.Drawing.Size(207, 22)
    Me.O2ViewSetupToolStripMenuItem1.Text = "O2 View Setup"
    '
    'QuickViewSetupToolStripMenuItem
    '
    Me.QuickViewSetupToolStripMenuItem.Name = "QuickViewSetupToolStripMenuItem"
    Me.QuickViewSetupToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
    Me.QuickViewSetupToolStripMenuItem.Text = "Quick View Setup"
    '
    'O2DeliveryModesSetupToolStripMenuItem1
    '
    Me.O2DeliveryModesSetupToolStripMenuItem1.Name = "O2DeliveryModesSetupToolStripMenuItem1"
    Me.O2DeliveryModesSetupToolStripMenuItem1.Size = New System.Drawing.Size(207, 22)
    Me.O2DeliveryModesSetupToolStripMenuItem1.Text = "O2 Delivery Modes Setup"
    '
    'DemographicsOBhxToolStripMenuItem
    '
    Me.DemographicsOBhxToolStripMenuItem.Name = "DemographicsOBhxToolStripMenuItem"
    Me.DemographicsOBhxToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
    Me.DemographicsOBhxToolStripMenuItem.Text = "Demographics/OBhx"
    '
    'EventFlowsheetSetupToolStripMenuItem1
    '
    Me.EventFlowsheetSetupToolStripMenuItem1.Name = "EventFlowsheetSetupToolStripMenuItem1"
    Me.EventFlowsheetSetupToolStripMenuItem1.Size = New System.Drawing.Size(207, 22)
    Me.EventFlowsheetSetupToolStripMenuItem1.Text = "Event FlowsheetSetup"
    '
    'ClinicalDataMenuSetupToolStripMenuItem1
    '
    Me.ClinicalDataMenuSetupToolStripMenuItem1.Name = "ClinicalDataMenuSetupToolStripMenuItem1"
    Me.ClinicalDataMenuSetupToolStripMenuItem1.Size = New System.Drawing.Size(207, 22)
    Me.ClinicalDataMenuSetupToolStripMenuItem1.Text = "Clinical Data Menu Setup"
    '
    'ToolStripMenuItem11
    '
    Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
    Me.ToolStripMenuItem11.Size = New System.Drawing.Size(246, 6)
    '
    'AuditTrailIntegrityToolStripMenuItem
    '
    Me.AuditTrailIntegrityToolStripMenuItem.Name = "AuditTrailIntegrityToolStripMenuItem"
    Me.AuditTrailIntegrityToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.AuditTrailIntegrityToolStripMenuItem.Text = "Audit Trail Integrity"
    '
    'SecurityToolsToolStripMenuItem
    '
    Me.SecurityToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GenerateHashForFileToolStripMenuItem, Me.SecureFileTransferToolStripMenuItem})
    Me.SecurityToolsToolStripMenuItem.Name = "SecurityToolsToolStripMenuItem"
    Me.SecurityToolsToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.SecurityToolsToolStripMenuItem.Text = "Security Tools"
    '
    'GenerateHashForFileToolStripMenuItem
    '
    Me.GenerateHashForFileToolStripMenuItem.Name = "GenerateHashForFileToolStripMenuItem"
    Me.GenerateHashForFileToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
    Me.GenerateHashForFileToolStripMenuItem.Text = "Generate Hash for File"
    '
    'SecureFileTransferToolStripMenuItem
    '
    Me.SecureFileTransferToolStripMenuItem.Name = "SecureFileTransferToolStripMenuItem"
    Me.SecureFileTransferToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
    Me.SecureFileTransferToolStripMenuItem.Text = "Secure File Transfer"
    '
    'EventLogToolStripMenuItem
    '
    Me.EventLogToolStripMenuItem.Name = "EventLogToolStripMenuItem"
    Me.EventLogToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.EventLogToolStripMenuItem.Text = "Event Log"
    '
    'CriticalErrorLogToolStripMenuItem
    '
    Me.CriticalErrorLogToolStripMenuItem.Name = "CriticalErrorLogToolStripMenuItem"
    Me.CriticalErrorLogToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.CriticalErrorLogToolStripMenuItem.Text = "Critical Error Log"
    '
    'MergePatientRecordsToolStripMenuItem
    '
    Me.MergePatientRecordsToolStripMenuItem.Name = "MergePatientRecordsToolStripMenuItem"
    Me.MergePatientRecordsToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.MergePatientRecordsToolStripMenuItem.Text = "Merge Patient Records TODO"
    '
    'SystemAccessLogReportToolStripMenuItem
    '
    Me.SystemAccessLogReportToolStripMenuItem.Name = "SystemAccessLogReportToolStripMenuItem"
    Me.SystemAccessLogReportToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.SystemAccessLogReportToolStripMenuItem.Text = "System Access Log Report"
    '
    'DatabaseUpdateHistoryToolStripMenuItem
    '
    Me.DatabaseUpdateHistoryToolStripMenuItem.Name = "DatabaseUpdateHistoryToolStripMenuItem"
    Me.DatabaseUpdateHistoryToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.DatabaseUpdateHistoryToolStripMenuItem.Text = "Database Update History"
    '
    'ToolStripMenuItem12
    '
    Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
    Me.ToolStripMenuItem12.Size = New System.Drawing.Size(246, 6)
    '
    'DataExtractsToolStripMenuItem
    '
    Me.DataExtractsToolStripMenuItem.Name = "DataExtractsToolStripMenuItem"
    Me.DataExtractsToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.DataExtractsToolStripMenuItem.Text = "Data Extracts"
    '
    'NutritionCalculatorToolStripMenuItem
    '
    Me.NutritionCalculatorToolStripMenuItem.Name = "NutritionCalculatorToolStripMenuItem"
    Me.NutritionCalculatorToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.NutritionCalculatorToolStripMenuItem.Text = "Nutrition Calculator"
    '
    'UserDefinedReportsToolStripMenuItem1
    '
    Me.UserDefinedReportsToolStripMenuItem1.Name = "UserDefinedReportsToolStripMenuItem1"
    Me.UserDefinedReportsToolStripMenuItem1.Size = New System.Drawing.Size(249, 22)
    Me.UserDefinedReportsToolStripMenuItem1.Text = "User-Defined Reports"
    '
    'ReportDesignerTODOToolStripMenuItem
    '
    Me.ReportDesignerTODOToolStripMenuItem.Name = "ReportDesignerTODOToolStripMenuItem"
    Me.ReportDesignerTODOToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.ReportDesignerTODOToolStripMenuItem.Text = "Report Designer TODO"
    '
    'ToolStripMenuItem13
    '
    Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
    Me.ToolStripMenuItem13.Size = New System.Drawing.Size(246, 6)
    '
    'DatabaseServerDateAndTimeToolStripMenuItem
    '
    Me.DatabaseServerDateAndTimeToolStripMenuItem.Name = "DatabaseServerDateAndTimeToolStripMenuItem"
    Me.DatabaseServerDateAndTimeToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.DatabaseServerDateAndTimeToolStripMenuItem.Text = "Database Server Date and Time"
    '
    'VermontOxfordToolStripMenuItem
    '
    Me.VermontOxfordToolStripMenuItem.Name = "VermontOxfordToolStripMenuItem"
    Me.VermontOxfordToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.VermontOxfordToolStripMenuItem.Text = "Vermont Oxford TODO"
    '
    'ToolStripMenuItem15
    '
    Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
    Me.ToolStripMenuItem15.Size = New System.Drawing.Size(246, 6)
    '
    'UtilitiesToolStripMenuItem
    '
    Me.UtilitiesToolStripMenuItem.Name = "UtilitiesToolStripMenuItem"
    Me.UtilitiesToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
    Me.UtilitiesToolStripMenuItem.Text = "Utilities"
    '
    'HelpToolStripMenuItem
    '
    Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ThisScreenToolStripMenuItem, Me.ContentsToolStripMenuItem, Me.mnuInitiateBreakGlass, Me.mnuReferences, Me.AboutToolStripMenuItem})
    Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
    Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
    Me.HelpToolStripMenuItem.Text = "&Help"
    '
    'ThisScreenToolStripMenuItem
    '
    Me.ThisScreenToolStripMenuItem.Name = "ThisScreenToolStripMenuItem"
    Me.ThisScreenToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
    Me.ThisScreenToolStripMenuItem.Text = "This Screen"
    '
    'ContentsToolStripMenuItem
    '
    Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
    Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
    Me.ContentsToolStripMenuItem.Text = "Contents"
    '
    'mnuInitiateBreakGlass
    '
    Me.mnuInitiateBreakGlass.Enabled = False
    Me.mnuInitiateBreakGlass.Name = "mnuInitiateBreakGlass"
    Me.mnuInitiateBreakGlass.Size = New System.Drawing.Size(222, 22)
    Me.mnuInitiateBreakGlass.Text = "Initiate BreakGlass Privileges"
    '
    'mnuReferences
    '
    Me.mnuReferences.Enabled = False
    Me.mnuReferences.Name = "mnuReferences"
    Me.mnuReferences.Size = New System.Drawing.Size(222, 22)
    Me.mnuReferences.Text = "References"
    '
    'AboutToolStripMenuItem
    '
    Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
    Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
    Me.AboutToolStripMenuItem.Text = "About"
    '
    'cmdLogin
    '
    Me.cmdLogin.AssociatedGrid = Nothing
    Me.cmdLogin.Location = New System.Drawing.Point(99, 146)
    Me.cmdLogin.Name = "cmdLogin"
    Me.cmdLogin.Size = New System.Drawing.Size(171, 55)
    Me.cmdLogin.TabIndex = 1
    Me.cmdLogin.Text = "Login"
    Me.cmdLogin.UseVisualStyleBackColor = True
    '
    'frmMain
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.ClientSize = New System.Drawing.Size(1164, 729)
    Me.Controls.Add(Me.cmdLogin)
    Me.Controls.Add(Me.MenuStrip1)
    Me.MainMenuStrip = Me.MenuStrip1
    Me.Name = "frmMain"
    Me.Text = "Neonatal Notes Manager"
    Me.MenuStrip1.ResumeLayout(False)
    Me.MenuStrip1.PerformLayout()
    CType(Me.cmdLogin, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
End Namespace
