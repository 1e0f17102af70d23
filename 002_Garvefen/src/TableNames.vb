' Gathers the database table names used across the program as string constants, so code names a
' table by constant instead of a literal. Most are plain literals. The audit configuration names
' are built from the Friend AuditTablePrefix at compile time. Several constants carry the same
' string as another, so one table is reachable under two identifiers and a rename must touch both.
Imports System.Runtime.InteropServices

''' <summary>
''' Excluded from COM exposure, so these constants are reachable only from .NET code.
''' </summary>
<ComVisible(False)> _
Public Module TableNames
    'If database tables being converted to audit tables in addition to non-audit versions (running them in parallel),
    'the table names will be preceded with the following prefix (all other names will remain unchanged).
    Friend Const AuditTablePrefix As String = "Audit_"

    'Dashboard related tables
    Public Const namDistReportingUserReports As String = "DistReportingUserReports"
    ''' <summary>
    ''' Public Const values are copied into calling code at compile time. Changing a string here
    ''' reaches other assemblies only after they are rebuilt.
    ''' </summary>
    Public Const namDistReportingCriticalErrorLog As String = "DistReportingCriticalErrorLog"

    'Integration Tables
    Public Const namVersionMatrix As String = "VersionMatrix"
    Public Const namNoteTypes As String = "NoteTypes"
    Public Const namNoteTypeList As String = "NoteTypeList"

    'Cross Patient Data Tables
    Public Const namPregs As String = "Pregnancies"
    Public Const namPatients As String = "Patients"
    Public Const namAmendments As String = "Amendments"
    Public Const namAdmissions As String = "Admissions"
    Public Const namOutsideAdmissions As String = "OutsideAdmissions"
    Public Const namDaily As String = "DailyInfo"
    Public Const namOldDaily As String = "OldDailyInfo"
    Public Const namDiags As String = "Diagnoses"
    Public Const namMeds As String = "Medications"
    Public Const namProcs As String = "Procedures"
    Public Const namLabsHeme As String = "LabsHeme"
    Public Const namLabsChem1 As String = "LabsChem1"
    Public Const namLabsChem2 As String = "LabsChem2"
    Public Const namCultures As String = "Cultures"
    Public Const namDrugLevels As String = "DrugLevels"
    Public Const namLabsOther As String = "LabsOther"
    Public Const namRadiology As String = "Radiology"
    Public Const namScreening As String = "Screening"
    Public Const namImmunizations As String = "Immunizations"
    Public Const namRespSupport As String = "RespSupport"
    Public Const namNutrSupport As String = "NutrSupport"
    Public Const namProcNotes As String = "ProcNotes"
    Public Const namSystemList As String = "SystemList"
    Public Const namStdLists As String = "StandardLists"
    Public Const namSections As String = "Sections"
    Public Const namTemplates As String = "Templates"
    Public Const namCPTCodes As String = "CPTCodes"
    Public Const namCharges As String = "Charges"
    Public Const namAddrs As String = "Addresses"
    Public Const namBGases As String = "BloodGases"
    Public Const namBGCord As String = "CordGases"
    Public Const namBGOther As String = "OtherGases"
    Public Const namBGCtrl As String = "Controls"
    Public Const namDbInfo As String = "DbInfo"
    Public Const namCurPts As String = "CurrentPatients"
    Public Const namLogins As String = "Logins"
    ''' <summary>
    ''' LoginAudit, and DailyInterfaceDataAudit below, carry Audit as a literal suffix and are not
    ''' built from AuditTablePrefix. Changing that prefix leaves them as they are.
    ''' </summary>
    Public Const namLoginAudit As String = "LoginAudit"
    Public Const namPtAccessAudit As String = "PtAccessAudit"
    Public Const namLabData As String = "LabData"
    Public Const namMonitorData As String = "MonitorData"
    Public Const namDailyInterfaceData As String = "DailyInterfaceData"
    Public Const namDailyInterfaceDataAudit As String = "DailyInterfaceDataAudit"
    Public Const namInterfaceLog As String = "InterfaceLog"
    Public Const namLabNames As String = "LabNames"
    Public Const namADTData As String = "ADTData"
    Public Const namBirthData As String = "BirthData"
    Public Const namBirthDataSupplemental As String = "BirthDataSupplemental"
    ''' <summary>
    ''' The string has no NNM part even though the identifier does; the string, not the identifier,
    ''' is the table name.
    ''' </summary>
    Public Const namNNMTaskReminderRules As String = "TaskReminderRules"

    'Nursery Census tables
    Public Const namCPatients As String = "CPatients"
    Public Const namCVisits As String = "CVisits"
    Public Const namCTests As String = "CTests"

    'Nursery flowsheet tables
    Public Const namIVFluids As String = "IVFluids"
    Public Const namEntFluids As String = "EnteralFluids"
    Public Const namFieldParams As String = "FieldParams"
    Public Const namSelPtParams As String = "SelPtParams"
    Public Const namFormParams As String = "FormParams"
    Public Const namGroupParams As String = "GroupParams"
    Public Const namGroupFields As String = "GroupFields"
    Public Const namDocParams As String = "DocParams"
    Public Const namQueryDefs As String = "QueryDefs"
    Public Const namQueryLists As String = "QueryLists"
    Public Const namFluidCalcs As String = "FluidCalculations"

    'Standard list codes
    Public Const namAdmitType As String = "AdmitTypeList"
    Public Const namDischType As String = "DischTypeList"
    Public Const namOutcomeType As String = "OutcomeTypeList"
    Public Const namRespSupportList As String = "RespSupportList"
    Public Const namDiagList As String = "DiagnosisList"

    'Guidelines table
    Public Const namAlerts As String = "Alerts"
    Public Const namAlertHistory As String = "AlertHistory"

    'Spell check exceptions table
    Public Const namSpellErrors As String = "SpellErrors"

    'Consultation codes table
    Public Const namConsults As String = "Consults"

    'Documents header table
    Public Const namDocuments As String = "DocumentsHeader"

    'Patient notes table
    Public Const namPatientNotes As String = "PatientNotes"
    Public Const namPatientNoteLines As String = "PatientNoteLines"

    'Document PDFs
    Public Const namDocumentPDFs As String = "DocumentPDFs"
    Public Const namDocumentASCII As String = "DocumentASCII"

    'Outbound Document Interface
    Public Const namOutboundDocuments As String = "InterfaceOutboundDocuments"
    Public Const namOutboundDocumentLines As String = "InterfaceOutboundDocumentLines"

    'Staff table
    Public Const namStaff As String = "StaffList"

    Public Const namLabDataSupplemental As String = "LabDataSupplemental"

    Public Const namEmailTemplates As String = "EmailTemplate"
    Public Const namPatientEmails As String = "PatientEmails"
    Public Const namNewBallard As String = "NewBallard"

    Public Const namProcedureList As String = "ProcedureList"
    Public Const namAllergies As String = "Allergies"
    Public Const namSupplementalDocs As String = "SupplementalDocs"
    Public Const namCPOE As String = "CPOE"
    Public Const namImmunizationList As String = "ImmunizationList"
    Public Const namManufacturerList As String = "ManufacturerList"
    Public Const namDrugDrugInteractions As String = "DrugDrugInteractions"

    'Active Audit configurations
    Public Const namAuditPatientDataEvents As String = "AuditPatientDataEvents"
    Public Const namAuditCPatientDataEvents As String = "AuditCPatientDataEvents"

    'Feature codes table
    Public Const namFeatureEnabled As String = "FeatureEnabled"

    'new tables for neoprofile
    Public Const namLanguageCodeList As String = "LanguageCodeList"
    Public Const namDiagTraditionalRef As String = "DiagTraditionalRef"
    Public Const namDiagICD10NICURef As String = "DiagICD10NICURef"
    Public Const namDiagICD10FullRef As String = "DiagICD10FullRef"

    'handling patient locks here for now
    Public Const namPatientLock As String = "PatientLock"

    'FHH
    Public Const namFamilyHealthHistory As String = "FamilyHealthHistory"
    ''' <summary>
    ''' These identifiers drop the FHH part that the table names keep; for example, namRelation is
    ''' "FHHRelativeList".
    ''' </summary>
    Public Const namRelation As String = "FHHRelativeList"
    Public Const namHistoryStatus As String = "FHHStatusList"
    Public Const namProblemStatus As String = "FHHProblemStatusList"
    Public Const namProblem As String = "FHHProblemList"

    Public Const namSepsisScoreIncidenceRates As String = "SepsisScoreIncidenceRatesList"

    Public Const namMedicationAllergies As String = "MedicationAllergies"
    Public Const namMedicationAllergyReactionList As String = "MedicationAllergyReactionList"
    Public Const namMedicationAllergySeverityList As String = "MedicationAllergySeverityList"
    Public Const namMedicationCodesGeneral As String = "MedicationCodesGeneral"

    'Interfacing tables
    Public Const namNNMInterfaceDocTypes As String = "InterfaceDocTypes"
    Public Const namInterfaceAttributes As String = "InterfaceAttributes"
    Public Const namInterfaceCodesTranslateTable As String = "InterfaceCodesTranslateTable"
    Public Const namInterfaceDefaultMapLines As String = "InterfaceDefaultMapLines"
    Public Const namInterfaceDefaultMaps As String = "InterfaceDefaultMaps"
    Public Const namInterfaceFieldsAvailable As String = "InterfaceFieldsAvailable"
    Public Const namInterfaceHL7FieldDefinitions As String = "InterfaceHL7FieldDefinitions"
    Public Const namInterfaceMapLines As String = "InterfaceMapLines"
    Public Const namInterfaceMaps As String = "InterfaceMaps"
    Public Const namInterfaceSettings As String = "InterfaceSettings"
    Public Const namInterfaceDbInfo As String = "InterfaceDbInfo"
    'Tables separated off from having been integrated into the dbInterface DB
    Public Const namInterfaceReference As String = "InterfaceReference"
    Public Const namInterfaceLabNameTrans As String = "InterfaceLabNameTrans"
    Public Const namInterfaceBirthDataTrans As String = "InterfaceBirthDataTrans"
    Public Const namInterfaceDailyDataTrans As String = "InterfaceDailyDataTrans"

    'Production access keys table
    Public Const namSecurityAccessKeys As String = "SecurityAccessKeys"

    'Extract setup table
    Public Const namExtractParams As String = "ExtractParams"

    'Outbound Interfacing tables
    Public Const namInterfaceOutboundImmunizations As String = "InterfaceOutboundImmunizations"
    Public Const namInterfaceOutboundProblems As String = "InterfaceOutboundProblems"
    Public Const namInterfaceOutboundRecipients As String = "InterfaceOutboundRecipients"
    ''' <summary>
    ''' Same string as namOutboundDocuments, so both identifiers address one table.
    ''' </summary>
    Public Const namInterfaceOutboundNotes As String = "InterfaceOutboundDocuments"
    Public Const namInterfaceOutboundBilling As String = "InterfaceOutboundBilling"
    Public Const namInterfaceOutboundTPN As String = "InterfaceOutboundTPN"
    Public Const namInterfaceOutboundTPNElements As String = "InterfaceOutboundTPNElements"

    'Secure File Transfer Log
    Public Const namSecureFileTransferLog As String = "SecureFileTransferLog"

    'NNM
    Public Const namNNMEyeExam As String = "EyeExam"
    ''' <summary>
    ''' Same strings as namCodeClassifications and namCodeClassifiers further down, so each pair
    ''' addresses one table.
    ''' </summary>
    Public Const namNNMCodeClassifications As String = "CodeClassifications"
    Public Const namNNMCodeClassifiers As String = "CodeClassifiers"
    Public Const namNNMCTScans As String = "CTScans"
    Public Const namNNMFluidNutrition As String = "FluidNutrition"
    Public Const namNNMHeadUltrasound As String = "HeadUltrasound"
    Public Const namNNMHospitals As String = "Hospitals"
    Public Const namNNMInfants As String = "Infants"
    Public Const namNNMInfantAdmits As String = "InfantAdmits"
    Public Const namNNMInfantDischarges As String = "InfantDischarges"
    Public Const namNNMInfantLiveBirths As String = "InfantLiveBirths"
    Public Const namNNMInfantMedications As String = "InfantMedications"
    Public Const namNNMInfantO2TherapyRunDetails As String = "InfantO2TherapyRunDetails"
    Public Const namNNMInfantO2TherapyRuns As String = "InfantO2TherapyRuns"
    Public Const namNNMRtEntries As String = "RTEntries"
    ''' <summary>
    ''' Despite the Interface prefix, this holds the same table name as
    ''' namNNMInfantO2TherapyRunDetails above.
    ''' </summary>
    Public Const namInterfaceO2TherapyRunDetails As String = "InfantO2TherapyRunDetails"
    Public Const namNNMInfantAdmitResuscitations As String = "InfantAdmitResuscitations"
    Public Const namNNMInfantProblems As String = "InfantProblems"
    Public Const namNNMInfantRaces As String = "InfantRaces"
    Public Const namNNMInfMaternalComps As String = "InfMaternalComps"
    Public Const namNNMInfMaternalMeds As String = "InfMaternalMeds"
    ''' <summary>
    ''' Shares its string with namNNMInfoControlEvents below.
    ''' </summary>
    Public Const namNNMInformationEvents As String = "InformationEvents"
    Public Const namNNMOtherAgencies As String = "OtherAgencies"
    Public Const namNNMLongTermProviders As String = "LongTermProviders"
    ''' <summary>
    ''' Same table name as namPatientNotes declared earlier.
    ''' </summary>
    Public Const namNNMPatientNotes As String = "PatientNotes"
    Public Const namNNMProblemCodes As String = "ProblemCodes"
    Public Const namNNMProcedureCodes As String = "ProcedureCodes"
    Public Const namNNMSpecialLabExamCodes As String = "SpecialLabExamCodes"
    Public Const namNNMSpecialExam As String = "SpecialExam"
    Public Const namNNMLFTs As String = "LFTs"
    Public Const namNNMReminders As String = "Reminders"
    Public Const namNNMVitals As String = "Vitals"

    Public Const namNNMListInfantMotherBirth As String = "ListInfantMotherBirth"
    Public Const namNNMListInfantProcedures As String = "ListInfantProcedures"
    Public Const namNNMListFirstInfantHospitalStay As String = "ListFirstInfantHospitalStay"
    Public Const namNNMListInfantAdmitDetails As String = "ListInfantAdmitDetails"
    Public Const namNNMListInfantDischargeDetail As String = "ListInfantDischargeDetail"
    Public Const namNNMListInfantHistory As String = "ListInfantHistory"
    Public Const namNNMListInfantProblems As String = "ListInfantProblems"
    Public Const namNNMListIntakes As String = "ListIntakes"
    Public Const namNNMListLastHeadCircForDate As String = "ListLastHeadCircForDate"
    Public Const namNNMListLastWeightForDate As String = "ListLastWeightForDate"
    ''' <summary>
    ''' The identifier says ColumnOrders, while the table name is "GridColumnOrders".
    ''' </summary>
    Public Const namNNMColumnOrders As String = "GridColumnOrders"

    ''' <summary>
    ''' Shares its string with namO2DeliveryModes near the end of the module.
    ''' </summary>
    Public Const namNNMO2DeliveryModes As String = "O2DeliveryModes"
    Public Const namNNMFormulas As String = "Formulas"

    'NeoProfile Tables
    Public Const namNNMNeoProfile As String = "NeoProfile"
    Public Const namNNMBili As String = "Bili"
    Public Const namNNMCBC As String = "CBC"
    Public Const namNNMUrinalysis As String = "Urinalysis"
    Public Const namNNMHearingTest As String = "HearingTest"
    Public Const namNNMMedLevel As String = "MedLevel"

    'these tables interface with the NNM application directly
    Public Const namNNMBloodCulture As String = "BloodCulture"
    Public Const namNNMNasalCulture As String = "NasalCulture"
    Public Const namNNMSpinalFluidCulture As String = "SpinalFluidCulture"
    Public Const namNNMUrineCulture As String = "UrineCulture"
    Public Const namNNMTrachealAspirateCulture As String = "TrachealAspirateCulture"

    Public Const namNNMInfoControlEvents As String = "InformationEvents"
    Public Const namNNMDrugScreen As String = "DrugScreen"
    Public Const namNNMDrugScreenDetails As String = "DrugScreenDetails"
    Public Const namNNMToxScreenCodes As String = "ToxScreenCodes"
    Public Const namNNMPhysicalExam As String = "PhysicalExam"
    Public Const namNNMNoteComments As String = "NoteComments"
    Public Const namNNMGeneralComments As String = "GeneralComments"
    Public Const namNNMAdmitData As String = "AdmitData"
    ''' <summary>
    ''' The table name reads AdmissionDataForDate, not AdmitDataForDate as the identifier suggests.
    ''' </summary>
    Public Const namNNMAdmitDataForDate As String = "AdmissionDataForDate"
    Public Const namNNMTextCommentTemplates As String = "TextCommentTemplates"
    Public Const namNNMConsultComments As String = "ConsultComments"
    Public Const namNNMClinicalCategories As String = "ClinicalCategories"
    Public Const namNNMProcedureComments As String = "ProcedureComments"
    Public Const namNNMStaffTypes As String = "StaffTypes"
    Public Const namNNMInfantProcedures As String = "InfantProcedures"
    Public Const namNNMListInfantProceduresWorking As String = "ListInfantProceduresWorking"
    Public Const namNNMProcedureText As String = "ProcedureText"
    Public Const namNNMSignoutSheetComments As String = "SignoutSheetComments"
    Public Const namNNMUserRoleDetails As String = "UserRoleDetails"

    Public Const namNNMNrsAssessCVResps As String = "NrsAssessCVResps"
    Public Const namNNMNrsEnvironments As String = "NrsEnvironments"
    Public Const namNNMNrsIntakes As String = "NrsIntakes"
    Public Const namNNMNrsABs As String = "NrsABs"
    Public Const namNNMNrsVitals1 As String = "NrsVitals1"
    ''' <summary>
    ''' The identifier ends in 2 but the table name has no suffix, while namNNMNrsVitals1 maps to
    ''' "NrsVitals1". Go by the string, not the digit, when choosing between them.
    ''' </summary>
    Public Const namNNMNrsVitals2 As String = "NrsVitals"
    Public Const namNNMNrsOutputs As String = "NrsOutputs"
    Public Const namNNMNrsAssessments As String = "NrsAssessments"
    Public Const namNNMNrsIVs As String = "NrsIVs"
    Public Const namNNMNrsIVEntries As String = "NrsIVEntries"
    Public Const namNNMNrsNursingCares As String = "NrsNursingCares"
    Public Const namNNMNrsParentCares As String = "NrsParentCares"
    Public Const namNNMNrsWounds As String = "NrsWounds"
    Public Const namNNMNrsMonitors As String = "NrsMonitors"

    Public Const namNNMIntakeTotals As String = "IntakeTotals"
    Public Const namNNMQuickView As String = "QuickView"
    Public Const namNNMLabsView As String = "LabsView"
    Public Const namNNMListO2DetailWithGases As String = "ListO2DetailWithGases"
    Public Const namNNMNrsBloodGases As String = "NrsBloodGases"
    Public Const namNNMEventsGrid As String = "EventsGrid"
    Public Const namNNMClinicalDataMenu As String = "ClinicalDataMenu"

    Public Const namTabDefinitions As String = "TabDefinitions"
    Public Const namGridDefinitions As String = "GridDefinitions"
    Public Const namGridSplitDefinitions As String = "GridSplitDefinitions"
    Public Const namGridColumnDefinitions As String = "GridColumnDefinitions"
    ''' <summary>
    ''' Unlike the other NNM names, whose prefix appears only in the identifier, this table name
    ''' itself begins with NNM.
    ''' </summary>
    Public Const namNNMColumnDescriptions As String = "NNMColumnDescriptions"
    ''' <summary>
    ''' Duplicates namNNMCodeClassifications and namNNMCodeClassifiers, so either pair reaches the
    ''' same tables.
    ''' </summary>
    Public Const namCodeClassifications As String = "CodeClassifications"
    Public Const namCodeClassifiers As String = "CodeClassifiers"

    Public Const namNNMMedicalStaff As String = "MedicalStaff"
    ''' <summary>
    ''' The string is all lower case, unlike the other names in this module.
    ''' </summary>
    Public Const namNursingFlowshetCodes As String = "nursingflowsheetcodes"
    Public Const namNNMRaces As String = "Races"
    Public Const namNNMSettings As String = "Settings"
    Public Const namNNMValueRanges As String = "ValueRanges"
    Public Const namO2DeliveryModes As String = "O2DeliveryModes"

    Public Const namNNMAuditTrail As String = "AuditTrail"
    ''' <summary>
    ''' Each _Hash name is its base table name with "_Hash" appended as a literal, not built from
    ''' the base constant. Renaming a base table means editing its hash name too.
    ''' </summary>
    Public Const namNNMAuditTrailHash As String = "AuditTrail_Hash"
    ''' <summary>
    ''' Same string as namAuditPatientDataEvents in the audit configuration group.
    ''' </summary>
    Public Const namNNMAuditPatientDataEvents As String = "AuditPatientDataEvents"
    Public Const namNNMAuditPatientDataEventsHash As String = "AuditPatientDataEvents_Hash"
    Public Const namNNMEventLog As String = "EventLog"
    ''' <summary>
    ''' Same string as namSecureFileTransferLog.
    ''' </summary>
    Public Const namNNMSecureFileTransferLog As String = "SecureFileTransferLog"

    Public Const namNNMMeasuresReportLines As String = "MeasuresReportLines"
    Public Const namNNMEventFlowsheetCodes As String = "EventFlowsheetCodes"

    Public Const namExtractO2TranslateTable As String = "ExtractO2TranslateTable"

    'Audit tables
    Public Const namAuditInfo As String = "AuditInfo"

    'Export Tables
    Public Const namNursingCodesReferenceExtract = "NursingCodesReferenceExtract"

    Public Const namDatabaseUpdateHistory = "DatabaseUpdateHistory"

    ''' <summary>
    ''' A constant expression may concatenate other constants, so this evaluates to "Audit_Config"
    ''' at compile time. These three are the only names built from AuditTablePrefix, so changing the
    ''' prefix moves all three together and no others.
    ''' </summary>
    Public Const namAuditConfig As String = AuditTablePrefix & "Config"
    Public Const namAuditConfigDetails As String = AuditTablePrefix & "ConfigDetails"
    Public Const namAuditConfigColDetails As String = AuditTablePrefix & "ConfigColDetails"
    Public Const namEvents As String = "Events"

    ''' <summary>
    ''' Friend, so code outside this assembly cannot use this name.
    ''' </summary>
    Friend Const namListOutboundDocuments As String = "ListOutboundDocuments"

    Public Const namInteropSettings As String = "InteropSettings"

    'For Crystal Reports Usage only
    Public Const namUsers As String = "Users"

    Public Const namInterfaceStatus As String = "InterfaceStatus"
    ''' <summary>
    ''' Each billing-related name here is a distinct string from namInterfaceOutboundBilling, so
    ''' each addresses its own table.
    ''' </summary>
    Public Const namInterfaceBillingLog As String = "InterfaceBillingLog"

    Public Const namInterfaceOutboundBillingDiagnosis As String = "InterfaceOutboundBillingDiagnosis"

End Module
