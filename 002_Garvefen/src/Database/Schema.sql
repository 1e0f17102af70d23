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

CREATE TABLE UserRoleDefinitions (
    RoleID int NOT NULL PRIMARY KEY,
    Name nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE UserRoleDetails (
    RoleID int NOT NULL,
    PermissionID nvarchar(100) NOT NULL,
    SecurityLevel int NOT NULL DEFAULT 0,
    PRIMARY KEY (RoleID, PermissionID)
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

-- Flowsheet grid definitions and column descriptions that LoadCache reads (empty here; the flowsheet jobs fill them).
CREATE TABLE GridDefinitions (
    GridID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TabID int NULL,
    OrderWithinTab int NULL,
    TableName nvarchar(100) NULL,
    GridTable nvarchar(100) NULL,
    Caption nvarchar(100) NULL,
    SplitID int NULL,
    MinWidth int NULL,
    MaxWidth int NULL,
    Proportion float NULL,
    ActiveDateHistory nvarchar(max) NULL
)

CREATE TABLE GridSplitDefinitions (
    SplitID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    GridID int NOT NULL,
    SortOrder int NULL,
    Caption nvarchar(100) NULL,
    GridTable nvarchar(100) NULL,
    ActiveDateHistory nvarchar(max) NULL
)

CREATE TABLE GridColumnDefinitions (
    GridColumnID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    GridID int NOT NULL,
    SplitID int NOT NULL DEFAULT -1,
    SplitIndex int NULL,
    SortOrder int NULL,
    GridTable nvarchar(100) NULL,
    DBTableName nvarchar(100) NULL,
    DBColumnName nvarchar(100) NULL,
    Caption nvarchar(100) NULL,
    MinWidth int NULL,
    MaxWidth int NULL,
    Proportion float NULL,
    CopyForward bit NOT NULL DEFAULT 0,
    CurrentlyActive bit NOT NULL DEFAULT 1,
    UserConfigurable bit NOT NULL DEFAULT 1
)

CREATE TABLE GridDefinitionsDRAFT (
    GridID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TabID int NULL,
    OrderWithinTab int NULL,
    TableName nvarchar(100) NULL,
    GridTable nvarchar(100) NULL,
    Caption nvarchar(100) NULL,
    SplitID int NULL,
    MinWidth int NULL,
    MaxWidth int NULL,
    Proportion float NULL,
    ActiveDateHistory nvarchar(max) NULL
)

CREATE TABLE NNMColumnDescriptions (
    OrgID nvarchar(20) NOT NULL,
    NNMTableName nvarchar(100) NOT NULL,
    NNMColumnName nvarchar(100) NOT NULL,
    ShortDescription nvarchar(100) NULL,
    PrintLabel nvarchar(100) NULL,
    Type int NULL,
    SpecialType int NULL,
    SpecialTypeModifier nvarchar(100) NULL,
    FlowsheetListCode nvarchar(50) NULL,
    MaxTextLength int NULL,
    NumDecimalPlaces int NULL,
    UOM nvarchar(50) NULL,
    PRIMARY KEY (OrgID, NNMTableName, NNMColumnName)
)

CREATE TABLE NNMColumnDescriptionsDRAFT (
    OrgID nvarchar(20) NOT NULL,
    NNMTableName nvarchar(100) NOT NULL,
    NNMColumnName nvarchar(100) NOT NULL,
    ShortDescription nvarchar(100) NULL,
    PrintLabel nvarchar(100) NULL,
    Type int NULL,
    SpecialType int NULL,
    SpecialTypeModifier nvarchar(100) NULL,
    FlowsheetListCode nvarchar(50) NULL,
    MaxTextLength int NULL,
    NumDecimalPlaces int NULL,
    UOM nvarchar(50) NULL,
    PRIMARY KEY (OrgID, NNMTableName, NNMColumnName)
)
GO

-- HL7 interface: settings, a hospital's maps and map lines, translate tables (HL7ADO, Hospital, HL7Receiver)
CREATE TABLE InterfaceSettings (
    optionField nvarchar(100) NOT NULL PRIMARY KEY,
    optionValue nvarchar(max) NULL
)

CREATE TABLE InterfaceMaps (
    InterfaceMapID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TransmissionType int NOT NULL,
    Direction int NOT NULL,
    SegmentList nvarchar(255) NULL,
    HospitalId nvarchar(50) NOT NULL,
    Name nvarchar(100) NOT NULL,
    HL7Version nvarchar(10) NULL,
    TransmitterID nvarchar(50) NULL
)

CREATE TABLE InterfaceMapLines (
    InterfaceMapLineID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    MapID int NOT NULL,
    Segment nvarchar(10) NULL,
    Field int NULL,
    Component int NULL,
    SubComponent int NULL,
    Arguments nvarchar(max) NULL,
    OutputFieldName nvarchar(100) NULL
)

CREATE TABLE InterfaceCodesTranslateTable (
    InterfaceCodesTranslateTableID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    HospitalID nvarchar(50) NOT NULL,
    MapID int NOT NULL,
    ApplicationFieldName nvarchar(100) NOT NULL,
    InputValue nvarchar(255) NULL,
    OutputValue nvarchar(255) NULL
)

-- Seed
INSERT INTO VersionMatrix (AppName, CurrRevision, NeoDataRequired, NNMRequired, HL7InterfaceRequired) VALUES ('NNM', 1626, 0, 0, 0)
INSERT INTO VersionMatrix (AppName, CurrRevision, NeoDataRequired, NNMRequired, HL7InterfaceRequired) VALUES ('HL7Interface3', 5652, 0, 0, 0)
INSERT INTO VersionMatrix (AppName, CurrRevision, NeoDataRequired, NNMRequired, HL7InterfaceRequired) VALUES ('Neodata6', 5652, 0, 0, 0)

INSERT INTO Hospitals (HospitalID, Name, Active) VALUES ('GARV', 'Garvefen Hospital', 1)

INSERT INTO FeatureLocks (FeatureName, FeatureDescription, IsLocked, PatientID) VALUES ('DemographicData', 'Demographic data commit', 0, 0)

-- Administrator with the Administrator role; password Neonatal1. Salt is NNMEncryption.GenerateSalt() and PasswordHash
-- NNMEncryption.GeneratePasswordHash(Salt & "Neonatal1"), as Logins.ValidPassword checks it.
INSERT INTO UserRoleDefinitions (RoleID, Name) VALUES (1, 'Administrator')
INSERT INTO MedicalStaff (MedicalStaffID, StaffCategory, LastName, FirstName, Active) VALUES ('admin', 'D', 'Administrator', 'System', 1)
INSERT INTO SecurityInfo (MedStaffID, PrimaryOrgID, ActiveFlag, NumberFailedLogins, LockedOut, NormalRoleID, Salt, PasswordHash) VALUES ('admin', 'GARV', 1, 0, 0, 1, 'xI17k5m52/RpDGkd0NUYPA==', 'wQSpP/dUtMsgOyo7xfp7U5OVV1ZsKpohaDMy58zaPYs=')
GO

-- Every privilege of NNMPrivilegeCollection at full access for the Administrator role
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'AncillaryStaff', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmBili', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmAdmitData', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmBloodCulture', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmBloodDraws', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmBloodGas', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'BloodScreenCodes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'BloodDrawnCodes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmCBC', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'CodeClassifiers', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'CountryInformation', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'CountyCodes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmConsultComments', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmCopyUserSelections', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmCTScan', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'DataExtract', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmDataRanges', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'Departments', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmDischargeInformation1', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmDischargeTasksView', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'Doctors', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'NoteTypes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmDrugScreen', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'EnterNewPatient', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'EmployeeClasses', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'EmployeeType', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'Ethnics', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmEventFlowsheet', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmEventLog', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmEyeExam', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmFluidNutrition', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmFluidTargets', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmFlowsheet', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'Formulas', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'FeedingMethods', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmGeneralComments', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'GeneralTaskCodes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'HashTool', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmHeadCircChart', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmHeadUltrasound', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmHearingTest', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmHospital', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'IndustryInformation', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmImagesList', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmImmunizations', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInfantAdmitShort', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frminfantBloodscreen', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInfantClassifications', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInfantDepartmentTransfer', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInfantDeptStaysView', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInfantDischargeShort', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInfantMedications', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInfantProcedures', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInfantProblems', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInfantReassign', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInfantReferrals', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInformationControlEvents', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInitialEntry', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInterfaceAdmissions', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInterfaceLog', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInterfaceDocumentLog', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInterfaceStatus', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmInterfaceTransfer', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmPatientDocumentLog', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'SendOutboundDocument', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmLabs', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'LanguageInformation', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmLengthChart', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmLFT', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'Lipids', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'Locations1', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'Locations2', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmLongTermProviders', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmMaintainFlowsheetCodes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmMaintainStaffCategory', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmO2DeliveryModes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'MaritalStatuses', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmMaternalComp', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmMaternalMeds', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmMaternalRisk', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmMaternalScreen', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'MeasuresReport', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmMedicalGroup', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'MedicalGroupTypes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmMedication', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmMedicationCodesGen', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'MedicationIntervalsMaintain', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'MedicationRoutesMaintain', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'MedicationFormsMaintain', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'MedicationUOF', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmMedLevel', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmMedStaffXSpecialties', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'MergePatientRecords', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmNasalCulture', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'Neodata', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'NeoDataDiagnoses', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmNeoProfile', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmNoteLineCodes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'NoteOutlineCommentsMe', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'NoteOutlineCommentsAll', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'NoteCommentGroupsMe', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'NoteCommentGroupsAll', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'NoteTemplatesMe', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'NoteTemplatesAll', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'PhysicalExamCommentsMe', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'PhysicalExamCommentsAll', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmNrsWeight', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'Nurses', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'OccupationInformation', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmOtherAgencies', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmO2TherapyView', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'PatientNotes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'PatientResources', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmPayors', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'PayerTypes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'PersonnelAgencies', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmPhysicalExam', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'PrinterSetup', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmProblem', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmProcedure', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmProcedureComments', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmProcedureText', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmQuickAdmit', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmQuickAdmitSetup', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmQuickEntry', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmQuickView', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'RacesInformation', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'ReligionInformation', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmReminders', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'ReminderGenRules', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmReferencesList', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmReportDesigner', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'ResetTopicSortOrders', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmRespiratoryTherapy', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmResuscitations', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'SecureFileTransfer', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmSecurityInfo', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmResetUserPassword', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmSettings', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmSigningAuthorities', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmSignoutSheetComments', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmEventsReport', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmSpecialExam', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmSpecialExamCodes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmSpecialties', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmSpinalCulture', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'SupportServices', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'SystemAccessLog', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmFlowsheetTabSetup', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmClinicalDataMenuSetup', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmTask', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmTaskCodesForSystem', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'Technicians', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmTextCommentTemplateMaintain', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'TextCommentTemplateMaintainAll', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'ToxScreenCodes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmTrachCulture', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmTransfusions', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'UnitSecretaries', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmUrinalysis', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmUrineCulture', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmUserPreferences', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmUserReports', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmUserReportList', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmUserRoleSelect', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmVitals', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptAvgDailyCensus', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptBatchNotes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptInfantClassification', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptInfantMedication', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptInfantProblem', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptInfantProcedure', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'RemindersReport', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'TasksReport', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'DischPlanningReport', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptAllFlowsheet', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptO2Therapy', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptPatientDispo', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptPatientNotes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptPatientsOnService', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptUnsignedNotes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptDevices', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'ServiceStaySummary', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptSignout', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmBallardTool', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmGrowthChart', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmGrowthChartSetup', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'Pathogens', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmScreenResultsDetail', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'ProcedureCommentsAll', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'TcBiliRiskCodes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'rptAuditTrail', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'BiliTool', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmRelinkMother', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'FHHProblemList', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'FHHRelativeList', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'FHHStatusList', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'FHHProblemStatusList', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'FamilyHealthHistory', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmShowPregs', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmTaskView', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'MedicationAllergyReactionList', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'MedicationAllergySeverityList', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'MedicationAllergies', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'AuditIntegrity', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'IVSolutionsTemplates', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'InfoButton', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'ImmunizationCodes', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'frmEventGridDesigner', 4)
INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (1, 'VermontOxfordModule', 4)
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
