' Builds a fixed, in-memory catalogue of the application's permission IDs. Each ID maps to a
' display name, a category, the access levels (full, read-only, none) a role may be given for it,
' and whether its use is audited. The catalogue is filled once by the shared constructor before
' any shared member is first used, so callers never see it empty or half built. Every entry goes
' through AddPrivilegeItem, which lower-cases the ID to form the key, and FindPermissionName and
' PermissionExists lower-case their argument the same way, so lookups ignore letter case. Two
' display names are read from NNMConfig during that one fill, so that configuration must be
' readable when this class is first touched.
Namespace NNM

''' <summary>
''' Holds only shared members, so no instance is ever needed. The one table is built once and then
''' shared by every caller for the rest of the application's run.
''' </summary>
Friend Class NNMPrivilegeCollection
    ''' <summary>
    ''' Keys are lower-cased permission IDs and values are the full definitions. The dictionary is
    ''' created with the default comparer, which is ordinal and case-sensitive. The lower-casing on
    ''' both the add path and the lookup paths is therefore what makes "frmBili" and "FRMBILI" meet
    ''' at the key "frmbili". Code that reads or adds entries directly must lower-case the same way.
    ''' The New initializer runs before the shared constructor body, so the dictionary exists before
    ''' FillPrivilegeDictionary adds to it.
    ''' </summary>
    Friend Shared Property Privileges As New Dictionary(Of String, NNMPrivilegeDefinition)

    ''' <summary>
    ''' Runs once, before the first access to Privileges or to either public function, so no lookup
    ''' can run against a partly filled table. If an exception escapes the fill, the runtime wraps
    ''' it in a TypeInitializationException, and every later use of the class fails the same way for
    ''' the rest of the run.
    ''' </summary>
    Shared Sub New()
        FillPrivilegeDictionary()
    End Sub

    ''' <summary>
    ''' The optional flags default to allowing all three access levels and to auditing, so each call
    ''' only names what differs from that. The ID reaches the definition as written, and only the
    ''' dictionary key is lower-cased. Dictionary.Add throws ArgumentException on a repeated key, so
    ''' two IDs that differ only in case, such as "frmBili" and "FRMBILI", collide. Thrown from
    ''' inside the shared constructor, that makes the class unusable. A Nothing permissionID throws
    ''' on ToLower before anything is added.
    ''' </summary>
    Private Shared Sub AddPrivilegeItem(permissionID As String, displayValue As String, type As UserRoles.NNMPrivilegeItemType, Optional AllowFullAccess As Boolean = True, Optional AllowReadOnly As Boolean = True, Optional AllowNoAccess As Boolean = True, Optional doAudit As Boolean = True)
        ' The arguments are passed in the definition constructor's order: ID, display text,
        ' category, then full, read-only and no-access flags, and last the audit flag.
        Dim privilegeDefinition As New NNMPrivilegeDefinition(permissionID, displayValue, type, AllowFullAccess, AllowReadOnly, AllowNoAccess, doAudit)
        ' Uses the same ToLower call as the two lookup functions, so a key stored here and an ID
        ' looked up later are normalised identically.
        Privileges.Add(permissionID.ToLower, privilegeDefinition)
    End Sub

    ''' <summary>
    ''' Registers each privilege with one AddPrivilegeItem call. The categories used are Master,
    ''' Clinical, Administrative and Reporting. Lookup does not depend on where in this list an
    ''' entry sits. What matters is that each ID is unique ignoring case, or the whole fill aborts.
    ''' </summary>
    Private Shared Sub FillPrivilegeDictionary()
        'Should be in alphabetical order here for clarity and maintainability
        AddPrivilegeItem("AncillaryStaff", "Ancillary Services Staff", UserRoles.NNMPrivilegeItemType.Master, True, True, True, doAudit:=False)
        ' A Clinical entry with every default: full, read-only and no access are all selectable,
        ' and use is audited. Most of the Clinical data screens below use this same short form.
        AddPrivilegeItem("frmBili", "Bilirubin", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmAdmitData", "Admit History Text", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmBloodCulture", "Blood Culture", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmBloodDraws", "Blood Draw", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmBloodGas", "Blood Gas", UserRoles.NNMPrivilegeItemType.Clinical)
        ' Master reference tables such as this one keep all three access levels but turn auditing
        ' off by naming doAudit:=False.
        AddPrivilegeItem("BloodScreenCodes", "Blood Screen Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("BloodDrawnCodes", "Blood Drawn Reason Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmCBC", "CBC", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("CodeClassifiers", "Code Classifiers", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("CountryInformation", "Countries", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("CountyCodes", "County Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmConsultComments", "Consult Comments", UserRoles.NNMPrivilegeItemType.Clinical)
        ' The lone True is AllowFullAccess given by position. AllowReadOnly is then named as
        ' False, leaving full access or no access as the only choices for this Master item.
        AddPrivilegeItem("frmCopyUserSelections", "Copy User Selections", UserRoles.NNMPrivilegeItemType.Master, True, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmCTScan", "Head CT / MRI", UserRoles.NNMPrivilegeItemType.Clinical)
        ' The first Administrative entry keeps all three access levels and switches only auditing
        ' off.
        AddPrivilegeItem("DataExtract", "Data Extracts", UserRoles.NNMPrivilegeItemType.Administrative, doAudit:=False)
        AddPrivilegeItem("frmDataRanges", "Data Field Limits", UserRoles.NNMPrivilegeItemType.Administrative, doAudit:=False)
        AddPrivilegeItem("Departments", "Departments", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmDischargeInformation1", "Other Discharge Information", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmDischargeTasksView", "Discharge Planning", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("Doctors", "Doctors", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("NoteTypes", "Note Types", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmDrugScreen", "Toxicology", UserRoles.NNMPrivilegeItemType.Clinical)
        ' This is Clinical, yet it has no read-only level and is not audited. A role either has
        ' full access to this action or none.
        AddPrivilegeItem("EnterNewPatient", "Enter New Patient", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("EmployeeClasses", "Employee Classes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("EmployeeType", "Employee Types", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("Ethnics", "Ethnics", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmEventFlowsheet", "Event Flowsheet", UserRoles.NNMPrivilegeItemType.Clinical)
        ' The Event Log is grouped as Master and offers only full or no access, without auditing.
        AddPrivilegeItem("frmEventLog", "Event Log", UserRoles.NNMPrivilegeItemType.Master, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmEyeExam", "Eye Exam", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmFluidNutrition", "Fluid/Nutrition Data", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmFluidTargets", "Fluid Targets", UserRoles.NNMPrivilegeItemType.Clinical)
        ' The display name is not a literal. It is whatever NNMConfig.NNMConfigItem returns for
        ' "NursingFlowsheetTitle" at the moment the table is built. Because the fill runs only
        ' once, a later change to that setting does not reach this entry. If the call throws, the
        ' class fails to initialise.
        AddPrivilegeItem("frmFlowsheet", NNMConfig.NNMConfigItem("NursingFlowsheetTitle"), UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("Formulas", "Formulas", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("FeedingMethods", "Feeding Methods", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmGeneralComments", "General Comments", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("GeneralTaskCodes", "General Task Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' An Administrative tool limited to full or no access, with doAudit False.
        AddPrivilegeItem("HashTool", "Generate Hash for File", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        ' This Clinical chart allows only full or no access, but it leaves doAudit at its default,
        ' so its use is still audited.
        AddPrivilegeItem("frmHeadCircChart", "Head Circumference Chart", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False)
        AddPrivilegeItem("frmHeadUltrasound", "Head Ultrasound", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmHearingTest", "Hearing Test", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmHospital", "Hospitals", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("IndustryInformation", "Industries", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmImagesList", "Images for Patients", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmImmunizations", "Immunizations", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmInfantAdmitShort", "Infant Service Admit", UserRoles.NNMPrivilegeItemType.Clinical)
        ' The ID's irregular casing has no effect on lookups. The key is stored as
        ' "frminfantbloodscreen", and callers' IDs are lower-cased too, so "frmInfantBloodScreen"
        ' finds this entry.
        AddPrivilegeItem("frminfantBloodscreen", "State Blood Screen", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmInfantClassifications", "Infant Classifications", UserRoles.NNMPrivilegeItemType.Clinical)
        ' Room transfer and the department stays view that follows are Clinical items without a
        ' read-only level. They are still audited because doAudit keeps its default.
        AddPrivilegeItem("frmInfantDepartmentTransfer", "Patient Room Transfer", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False)
        AddPrivilegeItem("frmInfantDeptStaysView", "Infant Departments Stays", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False)
        AddPrivilegeItem("frmInfantDischargeShort", "Infant Service Discharge", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmInfantMedications", "Medications Ordered", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmInfantProcedures", "Infant Procedures", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmInfantProblems", "Infant Diagnoses", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmInfantReassign", "Reassign Patient", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmInfantReferrals", "Discharge Referrals", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmInformationControlEvents", "Information Control Events", UserRoles.NNMPrivilegeItemType.Clinical)
        ' The central patient screen allows full or no access only and stays audited.
        AddPrivilegeItem("frmInitialEntry", "Patient Central Screen", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False)
        AddPrivilegeItem("frmInterfaceAdmissions", "Interface Admissions", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False)
        ' Interface Log is an Administrative item that keeps every default, including auditing.
        AddPrivilegeItem("frmInterfaceLog", "Interface Log", UserRoles.NNMPrivilegeItemType.Administrative)
        ' Transmission History drops read-only and turns auditing off. The neighbouring Interface
        ' Log and Interface Status leave auditing at its default of True.
        AddPrivilegeItem("frmInterfaceDocumentLog", "Transmission History", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmInterfaceStatus", "Interface Status", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False)
        AddPrivilegeItem("frmInterfaceTransfer", "Interface Labs Transfer", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False)
        ' The document log and outbound sending are Clinical items that, unlike most Clinical
        ' entries, offer neither a read-only level nor auditing.
        AddPrivilegeItem("frmPatientDocumentLog", "Documents Log", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("SendOutboundDocument", "Send Outbound Documents", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False, doAudit:=False)
        ' Labs Quick View is Clinical with only full or no access and the default auditing.
        AddPrivilegeItem("frmLabs", "Labs Quick View", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False)
        AddPrivilegeItem("LanguageInformation", "Languages", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmLengthChart", "Length Chart", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False)
        AddPrivilegeItem("frmLFT", "Liver Function Tests", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("Lipids", "Lipids", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' Both location tables use their ID as their display text.
        AddPrivilegeItem("Locations1", "Locations1", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("Locations2", "Locations2", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmLongTermProviders", "Referral Organizations", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmMaintainFlowsheetCodes", "Flowsheet Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmMaintainStaffCategory", "Staff Category Maintenance", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmO2DeliveryModes", "O2 Delivery Modes Setup", UserRoles.NNMPrivilegeItemType.Master, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("MaritalStatuses", "Marital Statuses", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmMaternalComp", "Maternal Complications", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmMaternalMeds", "Maternal Medications", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmMaternalRisk", "Maternal Risk Factors", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmMaternalScreen", "Maternal Screens", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' A Reporting entry. There is no read-only level for running it, only full or no access,
        ' and auditing is off.
        AddPrivilegeItem("MeasuresReport", "Meaningful Use Measures Report", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmMedicalGroup", "Medical Groups", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("MedicalGroupTypes", "Medical Group Types", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmMedication", "Medication Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmMedicationCodesGen", "General Medication Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("MedicationIntervalsMaintain", "Medication Intervals", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("MedicationRoutesMaintain", "Medication Routes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("MedicationFormsMaintain", "Medication Forms", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("MedicationUOF", "Units of Measure", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' Medication Level takes every default like the other Clinical lab screens.
        AddPrivilegeItem("frmMedLevel", "Medication Level", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmMedStaffXSpecialties", "Doctor Specialties", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' Merging patient records is Administrative, limited to full or no access, with doAudit
        ' False.
        AddPrivilegeItem("MergePatientRecords", "Merge Patient Records", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmNasalCulture", "Nasal Culture", UserRoles.NNMPrivilegeItemType.Clinical)
        ' Both NeoData physician items are Clinical, drop read-only and keep the default audit
        ' setting.
        AddPrivilegeItem("Neodata", "Physician Notes in NeoData", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False)
        AddPrivilegeItem("NeoDataDiagnoses", "Physician Diagnoses in NeoData", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False)
        AddPrivilegeItem("frmNeoProfile", "Neo Profile", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmNoteLineCodes", "Note Outline Topics", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' Each note table below has a "(for user)" entry and a "(for All)" entry under separate
        ' IDs ending in Me and All. The two keys are distinct, so a role can be given different
        ' access to each.
        AddPrivilegeItem("NoteOutlineCommentsMe", "Note Outline Comments (for user)", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("NoteOutlineCommentsAll", "Note Outline Comments (for All)", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("NoteCommentGroupsMe", "Note Outline Comment Groups (for user)", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("NoteCommentGroupsAll", "Note Outline Comment Groups (for All)", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("NoteTemplatesMe", "Note Templates (for user)", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("NoteTemplatesAll", "Note Templates (for All)", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("PhysicalExamCommentsMe", "Physical Exam Comments (for user)", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("PhysicalExamCommentsAll", "Physical Exam Comments (for All)", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmNrsWeight", "Weight", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("Nurses", "Nurses", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("OccupationInformation", "Occupations", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmOtherAgencies", "Other Agencies", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' O2 Therapy View is Clinical with full or no access only, and it is audited by default.
        AddPrivilegeItem("frmO2TherapyView", "O2 Therapy View", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False)
        ' Patient Notes keeps all three access levels like other Clinical items but turns auditing
        ' off.
        AddPrivilegeItem("PatientNotes", "Patient Notes", UserRoles.NNMPrivilegeItemType.Clinical, doAudit:=False)
        AddPrivilegeItem("PatientResources", "Patient Education Resources", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmPayors", "Payers", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("PayerTypes", "Payer Types", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("PersonnelAgencies", "Personnel Agencies", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmPhysicalExam", "Physical Exam", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("PrinterSetup", "Printer Setup", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmProblem", "Diagnosis Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmProcedure", "Procedure Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmProcedureComments", "Procedure Comments", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmProcedureText", "Procedure Text", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' Quick Admission is Clinical with full or no access, audited. Its setup screen two lines
        ' down is a separate Administrative key without auditing.
        AddPrivilegeItem("frmQuickAdmit", "Quick Admission", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False)
        AddPrivilegeItem("frmQuickAdmitSetup", "Quick Admission Setup", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmQuickEntry", "Demographics/OBhx", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmQuickView", "Quick View", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False)
        AddPrivilegeItem("RacesInformation", "Races", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("ReligionInformation", "Religions", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' Reminders keeps all access levels but is not audited. Its generation rules on the next
        ' line are Administrative.
        AddPrivilegeItem("frmReminders", "Reminders", UserRoles.NNMPrivilegeItemType.Clinical, doAudit:=False)
        AddPrivilegeItem("ReminderGenRules", "Reminder Generation Rules", UserRoles.NNMPrivilegeItemType.Administrative, doAudit:=False)
        AddPrivilegeItem("frmReferencesList", "Reference Sources", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmReportDesigner", "Report Designer", UserRoles.NNMPrivilegeItemType.Master, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("ResetTopicSortOrders", "Reset Outline Topic Sort Orders", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmRespiratoryTherapy", "Respiratory Therapy Treatments", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmResuscitations", "Resuscitation Procedures", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("SecureFileTransfer", "Secure File Transfer", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        ' System Access and Reset User Password keep all three access levels, with auditing off.
        AddPrivilegeItem("frmSecurityInfo", "System Access", UserRoles.NNMPrivilegeItemType.Administrative, doAudit:=False)
        AddPrivilegeItem("frmResetUserPassword", "Reset User Password", UserRoles.NNMPrivilegeItemType.Administrative, doAudit:=False)
        AddPrivilegeItem("frmSettings", "Application Settings", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmSigningAuthorities", "Signing Authorities", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' doAudit:=True restates the default. These two Reporting items differ from most reports
        ' only in being audited.
        AddPrivilegeItem("frmSignoutSheetComments", "Signout Sheet Comments", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=True)
        AddPrivilegeItem("frmEventsReport", "Event Flowsheets Report", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=True)
        AddPrivilegeItem("frmSpecialExam", "Special Exams", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmSpecialExamCodes", "Special Lab/Exam Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmSpecialties", "Specialties", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmSpinalCulture", "Spinal Fluid Culture", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("SupportServices", "Support Services", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("SystemAccessLog", "System Access Log Report", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        ' Both setup screens here are Administrative, with full or no access and no auditing.
        AddPrivilegeItem("frmFlowsheetTabSetup", "Flowsheet and QuickView Setup", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmClinicalDataMenuSetup", "Clinical Data Menu Setup", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmTask", "General Tasks", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmTaskCodesForSystem", "System Task Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("Technicians", "Technicians", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' The user-level template uses the frm-prefixed ID, and the all-users level has its own ID
        ' without the prefix. Both are unaudited Master items.
        AddPrivilegeItem("frmTextCommentTemplateMaintain", "Text Comment Template (for user)", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("TextCommentTemplateMaintainAll", "Text Comment Template (for all)", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("ToxScreenCodes", "Toxicology Screen Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmTrachCulture", "Tracheal Aspirate Culture", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmTransfusions", "Transfusions", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("UnitSecretaries", "Unit Secretaries", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("frmUrinalysis", "Urinalysis", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmUrineCulture", "Urine Culture", UserRoles.NNMPrivilegeItemType.Clinical)
        ' User Preferences is Master with full or no access only.
        AddPrivilegeItem("frmUserPreferences", "User Preferences", UserRoles.NNMPrivilegeItemType.Master, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmUserReports", "User Defined Reports", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmUserReportList", "User Defined Reports Setup", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmUserRoleSelect", "User Role Setup", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("frmVitals", "Vitals", UserRoles.NNMPrivilegeItemType.Clinical)
        ' The rpt entries that follow use the Reporting form of full or no access without audit,
        ' except where noted at their own lines.
        AddPrivilegeItem("rptAvgDailyCensus", "Census Statistics", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("rptBatchNotes", "Print/Transmit Signed Notes", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("rptInfantClassification", "Infant Classifications Reports", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("rptInfantMedication", "Medications by Patient", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("rptInfantProblem", "Problems by Patient", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("rptInfantProcedure", "Procedures by Patient", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("RemindersReport", "Reminders Report", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("TasksReport", "General Tasks Report", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("DischPlanningReport", "Discharge Planning Report", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        ' Built from the same configured flowsheet title as frmFlowsheet, with " Reports"
        ' appended. For example, a configured title of "Nursing Flowsheet" gives "Nursing
        ' Flowsheet Reports". The & operator treats Nothing as an empty string, so a missing
        ' setting leaves just " Reports".
        AddPrivilegeItem("rptAllFlowsheet", NNMConfig.NNMConfigItem("NursingFlowsheetTitle") & " Reports", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        ' The O2 therapy report is one of the few Reporting entries that stays audited.
        AddPrivilegeItem("rptO2Therapy", "O2 Therapy Report", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=True)
        AddPrivilegeItem("rptPatientDispo", "Discharge Dispositions", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("rptPatientNotes", "Print Patient Note Log", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("rptPatientsOnService", "NICU Patients On Service Report", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        ' Although prefixed rpt, this entry is Administrative and keeps read-only selectable.
        ' AllowReadOnly:=True restates the default.
        AddPrivilegeItem("rptUnsignedNotes", "Unsigned Notes Report", UserRoles.NNMPrivilegeItemType.Administrative, AllowReadOnly:=True, doAudit:=False)
        ' All four flags are positional: full, read-only and no access allowed, and doAudit False.
        ' This makes it the only Reporting entry here that keeps a read-only level.
        AddPrivilegeItem("rptDevices", "Device Usage Reports", UserRoles.NNMPrivilegeItemType.Reporting, True, True, True, False)
        AddPrivilegeItem("ServiceStaySummary", "Service Stay Summary Report", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("rptSignout", "Signout Sheet Report", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        ' The Ballard tool is a Clinical item with every default.
        AddPrivilegeItem("frmBallardTool", "New Ballard Tool", UserRoles.NNMPrivilegeItemType.Clinical)
        ' The growth chart is Clinical with only full or no access. doAudit:=True matches the
        ' default. Its setup entry below is a separate Master key.
        AddPrivilegeItem("frmGrowthChart", "Growth Chart", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False, doAudit:=True)
        AddPrivilegeItem("frmGrowthChartSetup", "Growth Chart Setup", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("Pathogens", "Pathogens", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' Screen Results is grouped as Master, not Clinical, and is unaudited.
        AddPrivilegeItem("frmScreenResultsDetail", "Screen Results", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' This key is shown as "Procedure Text (Global)" and is separate from frmProcedureText, so
        ' the two can be granted different access.
        AddPrivilegeItem("ProcedureCommentsAll", "Procedure Text (Global)", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("TcBiliRiskCodes", "TcBili Risk Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' The Audit Trail Report itself has doAudit False and offers full or no access.
        AddPrivilegeItem("rptAuditTrail", "Audit Trail Report", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=False)
        ' BiliTool is Clinical, full or no access, and not audited.
        AddPrivilegeItem("BiliTool", "BiliTool Access", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False, doAudit:=False)
        ' The mother/pregnancy link and the pregnancy list a few lines below are Clinical, limited
        ' to full or no access, and explicitly audited.
        AddPrivilegeItem("frmRelinkMother", "Mother/Pregnancy Link", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False, doAudit:=True)
        ' The four family health history code lists are Master tables without auditing. The
        ' Clinical Family Health History entry after them keeps every default.
        AddPrivilegeItem("FHHProblemList", "Family Health History Problem Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("FHHRelativeList", "Family Health History Relatives", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("FHHStatusList", "Family Health History Status", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("FHHProblemStatusList", "Family Health History Problem Status", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("FamilyHealthHistory", "Family Health History", UserRoles.NNMPrivilegeItemType.Clinical)
        AddPrivilegeItem("frmShowPregs", "Show Pregnancies", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False, doAudit:=True)
        AddPrivilegeItem("frmTaskView", "General Tasks View", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False, doAudit:=True)
        ' The allergy reaction and severity lists are Master tables. The Medication Allergies
        ' screen that follows is Clinical with every default.
        AddPrivilegeItem("MedicationAllergyReactionList", "Medication Allergy Reaction List", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("MedicationAllergySeverityList", "Medication Allergy Severity List", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        AddPrivilegeItem("MedicationAllergies", "Medication Allergies", UserRoles.NNMPrivilegeItemType.Clinical)
        ' Audit Trail Integrity is a Reporting item with auditing on, unlike the Audit Trail
        ' Report above.
        AddPrivilegeItem("AuditIntegrity", "Audit Trail Integrity", UserRoles.NNMPrivilegeItemType.Reporting, AllowReadOnly:=False, doAudit:=True)
        ' IV Solutions Templates is Master but offers only full or no access.
        AddPrivilegeItem("IVSolutionsTemplates", "IV Solutions Templates", UserRoles.NNMPrivilegeItemType.Master, AllowReadOnly:=False, doAudit:=False)
        ' InfoButton is Clinical, without a read-only level, and not audited.
        AddPrivilegeItem("InfoButton", "InfoButton", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False, doAudit:=False)
        AddPrivilegeItem("ImmunizationCodes", "Immunization Codes", UserRoles.NNMPrivilegeItemType.Master, doAudit:=False)
        ' This setup key is separate from frmEventFlowsheet, the Clinical event flowsheet, so
        ' designing the grid and using it carry independent access.
        AddPrivilegeItem("frmEventGridDesigner", "Event Flowsheet Setup", UserRoles.NNMPrivilegeItemType.Master, AllowReadOnly:=False, doAudit:=False)
        ' Entries can be added after this one as long as the lower-cased ID is not already a key.
        AddPrivilegeItem("VermontOxfordModule", "Vermont Oxford Module", UserRoles.NNMPrivilegeItemType.Clinical, AllowReadOnly:=False, doAudit:=True)
    End Sub

    ''' <summary>
    ''' Returns the display name for an ID given in any casing. For example, "FRMBILI" becomes
    ''' "frmbili" and returns "Bilirubin". The indexer throws KeyNotFoundException for an
    ''' unregistered ID, and a Nothing ID throws on ToLower. A caller unsure whether an ID is
    ''' registered should call PermissionExists first. For frmFlowsheet the text is the configured
    ''' title captured when the table was built.
    ''' </summary>
    Public Shared Function FindPermissionName(permissionID As String) As String
        Return Privileges(permissionID.ToLower).DisplayValue
    End Function

    ''' <summary>
    ''' Applies the same lower-casing, so "FrmBili" returns True. An unregistered ID returns False
    ''' instead of throwing, which makes this the check to run before FindPermissionName. A Nothing
    ''' ID still throws on ToLower.
    ''' </summary>
    Public Shared Function PermissionExists(permissionID As String) As Boolean
        Return Privileges.ContainsKey(permissionID.ToLower)
    End Function
End Class

End Namespace
