-- Garvefen database schema, SQL Server dialect (plainest working form), with the seed a first start needs.
-- Create a database from it on the SQL Server stand-in:
--   mono stubs/SqlServer/bin/Debug/net48/SqlServer.exe --data DIR --init Garvefen 002_Garvefen/src/Database/Schema.sql
-- Tables come first for startup and login (NNMInterop, Logins, NNMConfig, LoadCache, FeatureLocks); each later
-- job adds the tables it uses.

CREATE FUNCTION dbo.ISOGetDate() RETURNS datetime AS BEGIN RETURN GETDATE() END
GO

CREATE TABLE VersionMatrix (
    AppName nvarchar(50) NOT NULL PRIMARY KEY,
    CurrRevision int NULL,
    NeoDataRequired int NULL,
    NNMRequired int NULL,
    HL7InterfaceRequired int NULL
)

CREATE TABLE Settings (
    Setting nvarchar(100) NOT NULL PRIMARY KEY,
    CurrentValue nvarchar(max) NULL,
    Attributes int NOT NULL DEFAULT 0
)

CREATE TABLE Hospitals (
    HospitalID nvarchar(20) NOT NULL PRIMARY KEY,
    Name nvarchar(100) NULL,
    VermontOxCode nvarchar(20) NULL,
    Active bit NOT NULL DEFAULT 1
)

CREATE TABLE StaffTypes (
    StaffTypeID nvarchar(20) NOT NULL PRIMARY KEY,
    OrgID nvarchar(20) NULL,
    Description nvarchar(100) NULL,
    CanSignNote bit NOT NULL DEFAULT 0,
    CanBill bit NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE MedicalStaff (
    MedicalStaffID nvarchar(50) NOT NULL PRIMARY KEY,
    StaffCategory nvarchar(10) NULL,
    MedicalGroupID nvarchar(20) NULL,
    LastName nvarchar(50) NULL,
    FirstName nvarchar(50) NULL,
    MiddleName nvarchar(50) NULL,
    LicenseNumber nvarchar(50) NULL,
    StateIDforLicense nvarchar(10) NULL,
    WorkPhone nvarchar(30) NULL,
    HomePhone nvarchar(30) NULL,
    CellPhone nvarchar(30) NULL,
    Pager nvarchar(30) NULL,
    VoiceMail nvarchar(30) NULL,
    AddressLine1 nvarchar(100) NULL,
    AddressLine2 nvarchar(100) NULL,
    City nvarchar(50) NULL,
    StateID nvarchar(10) NULL,
    Zip5 nvarchar(5) NULL,
    Zip4 nvarchar(4) NULL,
    EmailAddress nvarchar(100) NULL,
    BarCode nvarchar(50) NULL,
    PreferredContactMethod nvarchar(20) NULL,
    DedicatedToHospital bit NOT NULL DEFAULT 0,
    HospitalIsPrimary bit NOT NULL DEFAULT 0,
    DistanceFromWork real NULL,
    Employee bit NOT NULL DEFAULT 0,
    EmployeeID nvarchar(20) NULL,
    EmployeeClassID nvarchar(20) NULL,
    EmployeeTypeID nvarchar(20) NULL,
    Active bit NOT NULL DEFAULT 1,
    Fax nvarchar(30) NULL,
    PreferredWrittenContactMethod nvarchar(20) NULL,
    StandAloneBillingAllowed bit NOT NULL DEFAULT 0,
    DictationCode nvarchar(20) NULL,
    NPI nvarchar(20) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE SecurityInfo (
    MedStaffID nvarchar(50) NOT NULL PRIMARY KEY,
    PrimaryOrgID nvarchar(20) NULL,
    PrimaryDepartmentID nvarchar(20) NULL,
    StaffTypeID nvarchar(20) NULL,
    UserPassword nvarchar(50) NULL,
    Salt nvarchar(100) NULL,
    PasswordHash nvarchar(200) NULL,
    SigningPassword nvarchar(200) NULL,
    ActiveFlag bit NOT NULL DEFAULT 1,
    FirstFailedLoginTime datetime NULL,
    NumberFailedLogins int NULL DEFAULT 0,
    LastSuccessfulLoginTime datetime NULL,
    LastPasswordSetTime datetime NULL,
    NormalRoleID int NULL,
    BreakGlassRoleID int NULL,
    LockoutTime datetime NULL,
    LockedOut bit NOT NULL DEFAULT 0,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE ActiveLogins (
    ActiveLoginID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(20) NULL,
    UserID nvarchar(50) NULL,
    LoginTime datetime NULL,
    ComputerName nvarchar(100) NULL
)

CREATE TABLE SystemUserActivityLog (
    SystemUserActivityLogID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UserID nvarchar(50) NULL,
    ActivityDateTime datetime NULL,
    UserSystemActivity nvarchar(500) NULL,
    UserSystemActivityCode int NULL,
    ComputerName nvarchar(100) NULL
)

CREATE TABLE FeatureLocks (
    FeatureLockID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    FeatureName nvarchar(100) NOT NULL,
    FeatureDescription nvarchar(200) NULL,
    LastLockedByUser nvarchar(50) NULL,
    LastLockStartTime datetime NULL,
    WorkStation nvarchar(100) NULL,
    IsLocked bit NOT NULL DEFAULT 0,
    PatientID int NULL,
    CONSTRAINT UQ_FeatureLocks UNIQUE (FeatureName, PatientID)
)

CREATE TABLE FeatureImplementations (
    FeatureImplementationID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(20) NULL,
    FeatureName nvarchar(100) NULL,
    FeatureImplmentationDateTime datetime NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    ExtraData nvarchar(max) NULL
)

CREATE TABLE ClinicalDataMenu (
    ClinicalDataMenuID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    FormName nvarchar(200) NOT NULL,
    DisplayName nvarchar(100) NULL,
    IsSpecial bit NOT NULL DEFAULT 0,
    AffectsReminders bit NOT NULL DEFAULT 0,
    AllClinicalDataSortOrder int NULL,
    LabsSortOrder int NULL,
    ExamsSortOrder int NULL,
    FlowsheetQuickLinksSortOrder int NULL,
    PatientCentralScreenButtonsSortOrder int NULL,
    AllowedOnAllClinicalData bit NOT NULL DEFAULT 1,
    AllowedOnLabs bit NOT NULL DEFAULT 0,
    AllowedOnExams bit NOT NULL DEFAULT 0,
    AllowedOnPatientCentralButtons bit NOT NULL DEFAULT 1,
    AllowedOnFlowsheetQuicklinks bit NOT NULL DEFAULT 1,
    RefreshPatientInfo bit NOT NULL DEFAULT 0,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)
GO

-- Seed
INSERT INTO VersionMatrix (AppName, CurrRevision, NeoDataRequired, NNMRequired, HL7InterfaceRequired) VALUES ('NNM', 1626, 0, 0, 0)
INSERT INTO VersionMatrix (AppName, CurrRevision, NeoDataRequired, NNMRequired, HL7InterfaceRequired) VALUES ('HL7Interface3', 5652, 0, 0, 0)
INSERT INTO VersionMatrix (AppName, CurrRevision, NeoDataRequired, NNMRequired, HL7InterfaceRequired) VALUES ('Neodata6', 5652, 0, 0, 0)

INSERT INTO Hospitals (HospitalID, Name, Active) VALUES ('GARV', 'Garvefen Hospital', 1)

INSERT INTO FeatureLocks (FeatureName, FeatureDescription, IsLocked, PatientID) VALUES ('DemographicData', 'Demographic data commit', 0, 0)

-- Administrator: MedicalStaff and SecurityInfo rows (the password hash is added once NNMEncryption.GeneratePasswordHash builds).
INSERT INTO MedicalStaff (MedicalStaffID, StaffCategory, LastName, FirstName, Active) VALUES ('admin', 'D', 'Administrator', 'System', 1)
INSERT INTO SecurityInfo (MedStaffID, PrimaryOrgID, ActiveFlag, NumberFailedLogins, LockedOut) VALUES ('admin', 'GARV', 1, 0, 0)
GO

-- Settings the program reads (NNMConfig.DBValue / NNMConfigItem)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AgeDisplay', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowCopyToNewOnPhysicalExam', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowGlobalNoteLineComments', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowGlobalPhysicalExamComments', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowGlobalProcedureComments', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowGlobalTemplates', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowGlobalTextCommentTemplates', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowInsertAppendForPhysicalExams', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('allownotecopy', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowOneLogin', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowPersonalNoteLineComments', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowPersonalPhysicalExamComments', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowPersonalProcedureComments', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowPersonalTemplates', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowPersonalTextCommentTemplates', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowWoundCaresDefault', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowWoundCaresDefaultFromYesterday', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AlternateIDLabel', 'Alternate ID', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AuditTrailInsertOn', '1', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AuditTrailOn', '1', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AuditViewCopyPrint', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AutoCalculateLMPWhenNotOnQuickAdmit', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AutoLockoutMinutes', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AutoLogoutMinutes', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('BloodDrawScreen', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('BreakGlassAllowed', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('BreastMilkVerificationCheckPatientID', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('BreastMilkVerificationRequired', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('BreastMilkVerificationWhichID', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('CheckUnsignedAtBatch', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('ClinicianNameNoteFormat', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('DefaultAdmitDateTime', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('DefaultDeptID', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('DefaultDischargeRNID', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('DefaultState', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('DeptLabel', 'Department', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('DisableUsers', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('DischargePlanningTitle', 'Discharge Planning', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('EnableNPORestrictions', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FailedCheckMinutes', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FailedLockoutMinutes', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FeatureLockfrmQuickEntry', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FHHUseNeoDataDb', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FlashReminderButton', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FlowsheetExportEnabled', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FlowsheetExportFileFormat', 'PDF', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FlowsheetExportFileNameFormat', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FlowsheetExportFolder', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FlowsheetFileName', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FlowsheetStartTime', '07:00', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FluidTargetDisplay', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FluidTargetPrintTimeframe', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FluidTargetUnits', 'mL/kg/day', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenADT', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenLabAlwaysShowMCID', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenLabs', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenMDM', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenMonitors', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenMonitorsAllowTimeTransfer', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenMonitorsAutomaticallyOnRevisions', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenMonitorsAutomaticallyOpenForNewEntries', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenMonitorsInvalidItemBackgroundColor', '12648447', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenMonitorsLockColumnsFromMonitor', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenMonitorsMatchOnMRN', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('garvefenmonitorsselecteditembackgroundcolor', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenMonitorsShowValueRanges', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenMonitorsSortDESC', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenShowFirstViewedDate', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenUseTodayAsAdmitOnA02', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GAWeeksDefault', '40', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GeneralCommentsPrint', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GrowthChartFileName', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('HelpFileLoc', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('HighCriticalColor', '255', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('HighWarningColor', '65535', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('IVContinuedTime', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('LimitAttendingListToNEOSpecialty', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('Location1Label', 'Room', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('Location1Required', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('Location2Label', 'Bed', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('Location2Required', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('LockNFailedAttempts', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('LockoutScreenFileName', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('LowCriticalColor', '16711680', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('LowWarningColor', '16776960', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MaxPasswordDays', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MaxPasswordLength', '15', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMBatchSendAtDischarge', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMCheckForUnsentAtBatch', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMCorrDocCode', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMFSPreparerAs', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMFSSignerAs', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMLineWidth', '80', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMMenuText', 'Send to Hospital', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMNoteIndentComment', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMNoteIndentOutlineTopic', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMOrgDocCode', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMRequirePreparerDict', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMRequirePreparerNPI', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMRequireSignerDict', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMRequireSignerNPI', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MDMTranscriptionistID', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('MedicationDisplayType', 'Brand', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NeoDataDatabaseLogin', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NeoDataDatabaseName', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NeoDataDatabasePassword', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NeoDataEnabled', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NeoDataEXEPath', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NeoDataEXEStartIn', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NeoDataSQLServerName', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NoteDateRangeDays', '30', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NoteExportEnabled', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NoteFileName', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NoteHeaderTemplateUnsigned', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NotesExportFileFormat', 'PDF', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NotesExportFileNameFormat', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NotesExportFolder', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NurseAssign', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NursingDARFormat', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NursingDefaultPrintRev', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NursingFlowsheetEnabled', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NursingFlowsheetTitle', 'Nursing Flowsheet', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('nursingincludeo2satswithouto2modeonview', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NursingUseCurrentTime', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('PasswordsCaseSensitive', '1', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('PhysicalExamsPrint', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('PrintDailyAttending', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('RangeChecking', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('ReminderScreenStatusDefault', 'Open', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('RequireAccountNumber', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('RequireAlternateID', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('RequirePrimaryID', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('RequireTasksForDischarge', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('RTShowDetailsAutomatically', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('S1Hours', '12', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('S1PrevDayEnd', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('S1PrevDayStart', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('S1StartTime', '07:00', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('S2Hours', '12', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('S2PrevDayEnd', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('S2PrevDayStart', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('S2StartTime', '19:00', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('SecureTransferInboundFolderName', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('SecureTransferOutboundFolderName', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('SecureTransferVPNConnectionName', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('SecureTransferVPNPassword', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('SecureTransferVPNPrompt', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('SecureTransferVPNUserName', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('SetAdmitTimeframe', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('ShowGIRCalculation', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('showlabuomtooltip', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('SiteOrgID', 'GARV', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('SQLServerReportsFolder', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('StartFlowsheetMaximized', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('SummaryShowValueRangeWarnings', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('UnknownPhysicianID', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('UseGarvefenInterface', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('UserInactiveDays', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('UseTodayAsAdmitOnA02Warning', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('UseVONModule', '0', 0)
GO

-- Clinical data menu (as NNMUpdate.PopulateClinicalDataMenuItems writes it)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmBili', 'Bili', 0, 0, NULL, 1, NULL, NULL, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmBloodGas', 'Blood Gas', 0, 0, NULL, 2, NULL, 6, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmLFT', 'Liver Function Test', 0, 1, NULL, 4, NULL, NULL, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('Separator', '-', 1, 0, NULL, 5, NULL, NULL, NULL, 0, 0, 0, 0, 0, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmCBC', 'CBC', 0, 0, NULL, 6, NULL, 7, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmBloodCulture', 'Blood Culture', 0, 0, NULL, 7, NULL, NULL, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmTrachCulture', 'Tracheal Aspirate Culture', 0, 0, NULL, 8, NULL, NULL, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmSpinalCulture', 'Spinal Fluid Culture', 0, 0, NULL, 9, NULL, NULL, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmUrineCulture', 'Urine Culture', 0, 0, NULL, 10, NULL, NULL, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('Separator', '-', 1, 0, NULL, 11, NULL, NULL, NULL, 0, 0, 0, 0, 0, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmMedLevel', 'Medication Level', 0, 0, NULL, 12, NULL, NULL, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmInfantBloodScreen', 'State Blood Screen', 0, 1, NULL, 13, NULL, NULL, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmDrugScreen', 'Toxicology', 0, 0, NULL, 14, NULL, NULL, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmUrinalysis', 'Urinalysis', 0, 0, NULL, 15, NULL, NULL, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('Separator', '-', 1, 0, NULL, 16, NULL, NULL, NULL, 0, 0, 0, 0, 0, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmSpecialExam', 'Special Lab/Exam', 0, 1, NULL, 17, NULL, NULL, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmBloodDraws', 'Blood Draw', 0, 0, NULL, 18, NULL, NULL, NULL, 1, 1, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmNNMEyeExams', 'Eye Exam', 0, 1, NULL, NULL, 1, NULL, NULL, 1, 0, 1, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmHearingTest', 'Hearing Test', 0, 1, NULL, NULL, 2, NULL, NULL, 1, 0, 1, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmSpecialExam', 'X-Ray', 0, 1, NULL, NULL, 3, NULL, NULL, 1, 0, 1, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmHeadUltrasound', 'Head Ultrasound', 0, 1, NULL, NULL, 4, NULL, NULL, 1, 0, 1, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmNNMCTScans', 'Head CT/MRI', 0, 1, NULL, NULL, 5, NULL, NULL, 1, 0, 1, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmSpecialExam', 'Special Lab/Exam', 0, 1, NULL, NULL, 6, NULL, NULL, 1, 0, 1, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmNNMDemographicsOBHistory', 'Demographics / OBhx', 1, 0, 1, NULL, NULL, NULL, 4, 1, 0, 0, 1, 0, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('ExamsSubmenu', 'Diagnostic Exams', 1, 0, 3, NULL, NULL, NULL, NULL, 1, 0, 0, 0, 0, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('LabsSubmenu', 'Labs', 1, 0, 2, NULL, NULL, NULL, NULL, 1, 0, 0, 0, 0, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmNNMNrsWeight', 'Weight', 0, 1, 4, NULL, NULL, NULL, NULL, 1, 0, 0, 1, 1, 1)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmBMI', 'BMI', 0, 1, 5, NULL, NULL, NULL, NULL, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmNNMFluidTargets', 'Fluid Targets', 0, 0, 6, NULL, NULL, NULL, NULL, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmPhysicalExam', 'Physical Exam', 0, 0, 7, NULL, NULL, 3, 2, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmNNMInfantMedications', 'Medications Ordered', 0, 1, 8, NULL, NULL, NULL, NULL, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmNNMMedAllergy', 'Medication Allergies', 0, 0, 9, NULL, NULL, NULL, NULL, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('Garvefen.Flowsheet.frmRespiratoryTherapy', 'O2 Therapy', 0, 1, 10, NULL, NULL, NULL, NULL, 1, 0, 0, 1, 0, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmImmunizations2', 'Immunizations', 0, 1, 11, NULL, NULL, NULL, NULL, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmGeneralComments', 'General Comments', 0, 0, 12, NULL, NULL, 4, 1, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmNNMInfantDiagnoses', 'Diagnoses', 0, 1, 13, NULL, NULL, NULL, NULL, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmNNMInfantProcedures', 'Procedures', 0, 1, 14, NULL, NULL, 2, 3, 1, 0, 0, 1, 1, 1)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmAdmitHistoryText', 'Admit History Text', 0, 0, 15, NULL, NULL, NULL, 5, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmInfantReferrals', 'Discharge Referrals', 0, 1, 16, NULL, NULL, NULL, NULL, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmDischargeInformation', 'Other Discharge Information', 0, 0, 17, NULL, NULL, NULL, NULL, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('GeneralTasksSubmenu', 'General Tasks', 1, 0, 18, NULL, NULL, NULL, NULL, 1, 0, 0, 0, 0, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('FamilyHealthHistory', 'Family Health History', 1, 0, 19, NULL, NULL, NULL, NULL, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmInfantImages', 'Images', 0, 0, 20, NULL, NULL, NULL, NULL, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmConsultComments', 'Consults', 0, 0, 21, NULL, NULL, NULL, NULL, 1, 0, 0, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('Garvefen.NNM.EventFlowsheet.frmEventFlowsheetPicker', 'Start Event Flowsheet', 1, 0, NULL, NULL, NULL, NULL, 6, 1, 0, 0, 1, 0, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('TaskView', 'View', 1, 0, NULL, NULL, NULL, NULL, NULL, 0, 0, 0, 0, 0, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('TaskMaintain', 'Maintain', 1, 0, NULL, NULL, NULL, NULL, NULL, 0, 0, 0, 0, 0, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmQuickView', 'Quick View', 0, 0, NULL, NULL, NULL, 1, NULL, 1, 1, 1, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmNutritionCalculations', 'Nutrition Calculator', 1, 0, NULL, NULL, NULL, NULL, NULL, 1, 1, 1, 1, 1, 0)
INSERT INTO ClinicalDataMenu (FormName, DisplayName, IsSpecial, AffectsReminders, AllClinicalDataSortOrder, LabsSortOrder, ExamsSortOrder, FlowsheetQuickLinksSortOrder, PatientCentralScreenButtonsSortOrder, AllowedOnAllClinicalData, AllowedOnLabs, AllowedOnExams, AllowedOnPatientCentralButtons, AllowedOnFlowsheetQuicklinks, RefreshPatientInfo) VALUES ('frmScoringSummaryFlowsheet', 'General Tasks', 1, 0, NULL, NULL, NULL, 5, NULL, 0, 0, 0, 0, 1, 0)
GO
