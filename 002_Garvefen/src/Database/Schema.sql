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

-- Decimal places of the numbers the screens show: the code-list editors (frmLipids, frmNNMDiagnosis)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'Lipids', 'CaloriesPerMl', 'CaloriesPerMl', 2, 2)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'Lipids', 'ConcentrationPercentage', 'ConcentrationPercentage', 2, 1)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'ProblemCodes', 'StageOrGrade', 'StageOrGrade', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'ProblemCodes', 'AgeAllowedLowLimit', 'AgeAllowedLowLimit', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'ProblemCodes', 'AgeAllowedHighLimit', 'AgeAllowedHighLimit', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'NoteLineCodes', 'SortSeq', 'Sort order', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, FlowsheetListCode) VALUES ('GARV', 'Pregnancies', 'FeedingPrefCode', 'Feeding preference', 3, 'FeedingPreference')
-- and of the admission and discharge screens
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantAdmits', 'Weight', 'Weight', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantAdmits', 'WorkingWeight', 'Working weight', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'BirthWeight', 'Birth weight', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'BirthOrder', 'Birth order', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'OutOfTotalBirths', 'Of total births', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'Length', 'Length', 2, 1)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'HeadCirc', 'Head circumference', 2, 1)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'ApgarScore1Min', 'Apgar 1 minute', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'ApgarScore5Min', 'Apgar 5 minutes', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'ApgarScore10Min', 'Apgar 10 minutes', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'CordVesselsCount', 'Cord vessels', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'AbdominalGirth', 'Abdominal girth', 2, 1)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'ChestGirth', 'Chest girth', 2, 1)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'DischargeInformation', 'FormulaAmount', 'Formula amount', 2, 1)
-- and of the clinical screens (reminders, blood draws, immunizations, referrals, OB history)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'Reminders', 'RemindHoursBefore', 'Remind hours before', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'BloodDraw', 'BloodTaken', 'Blood taken', 2, 1)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'Immunizations2', 'Amount', 'Amount', 2, 2)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantReferrals', 'TimeDuration', 'Time duration', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'Pregnancies', 'Pregnancies', 'Gravida', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'Pregnancies', 'FullTerms', 'Full terms', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'Pregnancies', 'Prematures', 'Prematures', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'Pregnancies', 'Abortions', 'Abortions', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'Pregnancies', 'LivingChildren', 'Living children', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'PregnancyDeliveryStatistics', 'MotherAge', 'Mother age at delivery', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'PregnancyMotherDemog', 'MotherYearsOfEducation', 'Mother years of education', 2, 0)
-- and of Patient Central's notes grid (the flowsheet grid reads every column's description)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type) VALUES ('GARV', 'PatientNotes', 'DailyID', 'Daily ID', 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type) VALUES ('GARV', 'PatientNotes', 'NoteTime', 'Note Time', 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type) VALUES ('GARV', 'PatientNotes', 'Revision', 'Rev #', 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type) VALUES ('GARV', 'PatientNotes', 'NoteTypeDescription', 'Note Type', 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type) VALUES ('GARV', 'PatientNotes', 'CreatedBy', 'Written By', 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type) VALUES ('GARV', 'PatientNotes', 'CreatedFor', 'Written For', 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type) VALUES ('GARV', 'PatientNotes', 'NoteComplete', 'Cmpl', 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type) VALUES ('GARV', 'PatientNotes', 'SignedBy', 'Signed By', 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, SpecialType) VALUES ('GARV', 'PatientNotes', 'SignedDateTime', 'Signed At', 5, 12)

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
-- The HL7 receiver purges its log every NumMinutesToPurge minutes (without the row it would purge without pause).
INSERT INTO InterfaceSettings (optionField, optionValue) VALUES ('NumMinutesToPurge', '30')

INSERT INTO Hospitals (HospitalID, Name, Active) VALUES ('GARV', 'Garvefen Hospital', 1)

INSERT INTO FeatureLocks (FeatureName, FeatureDescription, IsLocked, PatientID) VALUES ('DemographicData', 'Demographic data commit', 0, 0)

-- Administrator with the Administrator role; password Neonatal1. Salt is NNMEncryption.GenerateSalt() and PasswordHash
-- NNMEncryption.GeneratePasswordHash(Salt & "Neonatal1"), as Logins.ValidPassword checks it.
INSERT INTO UserRoleDefinitions (RoleID, Name) VALUES (1, 'Administrator')
-- The administrator is an attending physician (the admit screen lists staff of type Attend as attendings; New Note
-- takes a written-for staff ID only with a staff type).
INSERT INTO StaffTypes (StaffTypeID, OrgID, Description, CanSignNote, CanBill, Active) VALUES ('Attend', 'GARV', 'Attending Physician', 1, 1, 1)
INSERT INTO MedicalStaff (MedicalStaffID, StaffCategory, LastName, FirstName, Active) VALUES ('admin', 'D', 'Administrator', 'System', 1)
INSERT INTO SecurityInfo (MedStaffID, PrimaryOrgID, StaffTypeID, ActiveFlag, NumberFailedLogins, LockedOut, NormalRoleID, Salt, PasswordHash) VALUES ('admin', 'GARV', 'Attend', 1, 0, 0, 1, 'xI17k5m52/RpDGkd0NUYPA==', 'wQSpP/dUtMsgOyo7xfp7U5OVV1ZsKpohaDMy58zaPYs=')
-- The unknown physician (the UnknownPhysicianID setting): the admit screen's default pediatrician.
INSERT INTO MedicalStaff (MedicalStaffID, StaffCategory, LastName, FirstName, Active) VALUES ('unk', 'D', 'Physician', 'Unknown', 1)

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
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowCorrectionsToSignedNotes', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowCopyToNewOnPhysicalExam', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowGlobalNoteLineComments', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowGlobalPhysicalExamComments', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowGlobalProcedureComments', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowGlobalTemplates', '1', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowGlobalTextCommentTemplates', '1', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowInsertAppendForPhysicalExams', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('allownotecopy', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowOneLogin', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowPersonalNoteLineComments', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowPersonalPhysicalExamComments', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowPersonalProcedureComments', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowPersonalTemplates', '1', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowPersonalTextCommentTemplates', '1', 0)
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
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('DefaultLocation1', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('DefaultLocation2', '', 0)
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
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('FlowsheetTooltipShowMinMax', '1', 0)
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
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('garvefenmonitorsselecteditembackgroundcolor', '12648384', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenMonitorsShowValueRanges', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenMonitorsSortDESC', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenShowFirstViewedDate', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GarvefenUseTodayAsAdmitOnA02', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GAWeeksDefault', '40', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GAWeeksDefaultWarning', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('BirthWeightDefault', '3000', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('OutsideHospitalIDDefault', 'GARV', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('OutsideHospitalIDDefaultWarning', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GeneralCommentsPrint', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('GrowthChartFileName', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('HelpFileLoc', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('HighCriticalColor', '255', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('HighWarningColor', '65535', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('IVContinuedTime', '00:00', 0)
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
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('NoteHeaderTemplateUnsigned', '%DocType% - %PTName% - %DocDateTime% (unsigned)', 0)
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
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('ShowUpdatedOnInUpdatedByTooltip', '1', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('SiteOrgID', 'GARV', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('SQLServerReportsFolder', '', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('StartFlowsheetMaximized', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('SummaryShowValueRangeWarnings', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('UnknownPhysicianID', 'unk', 0)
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

-- Main window, logs and set-up (issue 17): the references menu, the System menu's logs, comments, user preferences.
CREATE TABLE ReferenceSources (
    ReferenceSourceID nvarchar(20) NOT NULL PRIMARY KEY,
    OrgID nvarchar(20) NULL,
    ReferenceDescription nvarchar(100) NULL,
    ReferenceLocation nvarchar(500) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE EventLog (
    EventLogID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    EventDateTime datetime NULL,
    UserID nvarchar(50) NULL,
    [Type] nvarchar(20) NULL,
    Description nvarchar(max) NULL
)

CREATE TABLE CriticalErrorLog (
    CriticalErrorLogID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UserID nvarchar(50) NULL,
    ErrorDateTime datetime NULL,
    ErrorMsg nvarchar(max) NULL
)

CREATE TABLE DatabaseUpdateHistory (
    DatabaseUpdateHistoryID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AppName nvarchar(50) NULL,
    StartDateTime datetime NULL,
    EndDateTime datetime NULL,
    Workstation nvarchar(100) NULL,
    StartVersion int NULL,
    EndVersion int NULL,
    NeoDataRequired int NULL,
    HL7InterfaceRequired int NULL,
    NNMRequired int NULL
)

CREATE TABLE NoteComments (
    NoteCommentID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CommentType nvarchar(50) NULL,
    Comment nvarchar(max) NULL,
    UserID nvarchar(50) NULL,
    AllUsers bit NOT NULL DEFAULT 0,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE UserPreferences (
    UserID nvarchar(50) NOT NULL PRIMARY KEY,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)
GO

-- Checklist tool (general tasks), reminders and their rules, event flowsheet types (issue 18).

CREATE TABLE TaskCodes (
    TaskCodeID nvarchar(50) NOT NULL PRIMARY KEY,
    TaskDescription nvarchar(200) NULL,
    TaskType nvarchar(20) NULL,
    EnableStartDateTime bit NOT NULL DEFAULT 0,
    DischargePlanningTask bit NOT NULL DEFAULT 0,
    SingleResultOnly bit NOT NULL DEFAULT 0,
    RequiresResult bit NOT NULL DEFAULT 0,
    SystemUse bit NOT NULL DEFAULT 0,
    AllowAfterDischarge bit NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1,
    TriggerWarning bit NOT NULL DEFAULT 0,
    RemindHoursBefore int NULL,
    IncludeOnScoreSummary bit NOT NULL DEFAULT 0,
    EventFlowsheetEnable bit NOT NULL DEFAULT 0,
    VerifiedBy nvarchar(50) NULL,
    VerifiedOn datetime NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE TaskResultCodes (
    TaskResultCodeID int NOT NULL PRIMARY KEY,
    TaskCodeID nvarchar(50) NOT NULL,
    TaskResultDescription nvarchar(200) NULL,
    SortOrder int NOT NULL DEFAULT 0,
    ParentResultCode int NULL,
    Score float NOT NULL DEFAULT 0,
    Checkable bit NOT NULL DEFAULT 1,
    ChildrenRadio bit NOT NULL DEFAULT 0,
    AllowNA bit NOT NULL DEFAULT 1,
    IsMultiAction bit NOT NULL DEFAULT 0,
    Editable bit NOT NULL DEFAULT 0,
    CollapseIfNA bit NOT NULL DEFAULT 0,
    IndOfChildren bit NOT NULL DEFAULT 0,
    AllowChildrenToMove bit NOT NULL DEFAULT 0,
    PrintWithParent bit NOT NULL DEFAULT 0
)

CREATE TABLE TaskCodesForSystem (
    TaskCodeID nvarchar(50) NOT NULL PRIMARY KEY,
    TaskDescription nvarchar(200) NULL,
    RemindHoursBefore int NULL,
    DischargePlanningTask bit NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1
)

CREATE TABLE TaskCodeOutlines (
    TaskCodeID nvarchar(50) NOT NULL,
    NoteLineCodeID nvarchar(50) NOT NULL,
    OnlyIncludeWithinTimeframe bit NOT NULL DEFAULT 0,
    PrintScoreOnly bit NOT NULL DEFAULT 0,
    NodePrintStatusComplete int NOT NULL DEFAULT 0,
    NodePrintStatusIncomplete int NOT NULL DEFAULT 0,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    PRIMARY KEY (TaskCodeID, NoteLineCodeID)
)

CREATE TABLE Tasks (
    TaskID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(20) NOT NULL,
    PatientID int NOT NULL,
    AdmitID int NULL,
    TaskCodeID nvarchar(50) NULL,
    TaskDescription nvarchar(200) NULL,
    TaskType nvarchar(20) NULL,
    EnableStartDateTime bit NOT NULL DEFAULT 0,
    SingleResultOnly bit NOT NULL DEFAULT 0,
    RequiresResult bit NOT NULL DEFAULT 0,
    DischargePlanningTask bit NOT NULL DEFAULT 0,
    EventFlowsheetEnable bit NOT NULL DEFAULT 0,
    DataDate datetime NULL,
    DataTime nvarchar(8) NULL,
    StartDate datetime NULL,
    StartTime nvarchar(8) NULL,
    PerformedByID nvarchar(50) NULL,
    TaskComments nvarchar(max) NULL,
    ResultsSummary nvarchar(max) NULL,
    TotalScore float NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    ReminderIDFullfilled int NULL
)

CREATE TABLE TaskResults (
    TaskResultID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(20) NOT NULL,
    PatientID int NULL,
    TaskID int NOT NULL,
    TaskResultCodeID int NULL,
    TaskResultDescription nvarchar(200) NULL,
    CheckState nvarchar(10) NULL,
    CurrentScore float NULL,
    NodeScore float NULL,
    ChecklistDate datetime NULL,
    ChecklistTime nvarchar(8) NULL,
    ChecklistComments nvarchar(max) NULL,
    ChecklistUserID nvarchar(50) NULL,
    TreeDepth int NOT NULL DEFAULT 0,
    SortOrder int NOT NULL DEFAULT 0,
    Checkable bit NOT NULL DEFAULT 1,
    AllowNA bit NOT NULL DEFAULT 1,
    HasChildren bit NOT NULL DEFAULT 0,
    ChildrenRadio bit NOT NULL DEFAULT 0,
    IsMultiAction bit NOT NULL DEFAULT 0,
    IsActionNode bit NOT NULL DEFAULT 0,
    Editable bit NOT NULL DEFAULT 0,
    CollapseIfNA bit NOT NULL DEFAULT 0,
    IndOfChildren bit NOT NULL DEFAULT 0,
    AllowChildrenToMove bit NOT NULL DEFAULT 0,
    PrintWithParent bit NOT NULL DEFAULT 0,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE TaskReminderRules (
    OrgID nvarchar(20) NOT NULL,
    TaskReminderRuleID int NOT NULL,
    RuleDescription nvarchar(200) NULL,
    DisplayDescription nvarchar(200) NULL,
    TaskCodeID nvarchar(50) NULL,
    TaskCodeQualifierID nvarchar(50) NULL,
    TriggerEventCodeID1 nvarchar(20) NULL,
    TriggerEventCodeID2 nvarchar(20) NULL,
    TriggerEventCodeID3 nvarchar(20) NULL,
    TriggerEventCodeID4 nvarchar(20) NULL,
    TriggerEventCodeID5 nvarchar(20) NULL,
    GenOnlyOneReminder bit NOT NULL DEFAULT 0,
    ReminderTargetQualifier nvarchar(50) NULL,
    ReminderTargetDays int NULL,
    RemindStaffTypeID nvarchar(20) NULL,
    Active bit NOT NULL DEFAULT 1,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    PRIMARY KEY (OrgID, TaskReminderRuleID)
)

CREATE TABLE TaskReminderRuleParameters (
    OrgID nvarchar(20) NOT NULL,
    TaskReminderRuleParameterID int NOT NULL,
    TaskReminderRuleID int NOT NULL,
    EventNumber int NOT NULL,
    SortOrder int NOT NULL DEFAULT 0,
    MyField nvarchar(100) NULL,
    MyOperator nvarchar(20) NULL,
    Value1 nvarchar(200) NULL,
    Value2 nvarchar(200) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    PRIMARY KEY (OrgID, TaskReminderRuleParameterID)
)

CREATE TABLE Reminders (
    OrgID nvarchar(20) NOT NULL,
    ReminderID int NOT NULL,
    PatientID int NOT NULL,
    AdmitID int NULL,
    TaskCodeID nvarchar(50) NULL,
    TaskCodeQualifierID nvarchar(50) NULL,
    ReminderText nvarchar(200) NULL,
    TargetDate datetime NULL,
    ReminderTime nvarchar(8) NULL,
    RemindHoursBefore int NULL,
    RemindStaffTypeID nvarchar(20) NULL,
    RemindUserID nvarchar(50) NULL,
    DischargePlanningTask bit NOT NULL DEFAULT 0,
    NotNeeded bit NOT NULL DEFAULT 0,
    TriggerWarning bit NOT NULL DEFAULT 1,
    GeneratingRule nvarchar(200) NULL,
    GeneratingRuleID int NULL,
    CompletedByID nvarchar(50) NULL,
    CompletionDate datetime NULL,
    CompletionTime nvarchar(8) NULL,
    RelTableName nvarchar(100) NULL,
    Comments nvarchar(max) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    PRIMARY KEY (OrgID, ReminderID)
)

CREATE TABLE EventFlowsheetCodes (
    EventType nvarchar(20) NOT NULL PRIMARY KEY,
    CodeDescription nvarchar(100) NULL,
    AllowComments bit NOT NULL DEFAULT 0,
    StoreComments nvarchar(100) NULL,
    InactiveNotAllowed bit NOT NULL DEFAULT 0,
    DeleteNotAllowed bit NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    LastMovedToProductionBy nvarchar(15) NULL,
    LastMovedToProductionOn datetime NULL
)

CREATE TABLE EventFlowsheetCodesDRAFT (
    EventType nvarchar(20) NOT NULL PRIMARY KEY,
    CodeDescription nvarchar(100) NULL,
    AllowComments bit NOT NULL DEFAULT 0,
    StoreComments nvarchar(100) NULL,
    InactiveNotAllowed bit NOT NULL DEFAULT 0,
    DeleteNotAllowed bit NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    LastMovedToProductionBy nvarchar(15) NULL,
    LastMovedToProductionOn datetime NULL
)

INSERT INTO FeatureLocks (FeatureName, FeatureDescription, IsLocked, PatientID) VALUES ('frmNMMQuickAdmitSetup', 'Quick Admission Setup', 0, 0)
INSERT INTO FeatureLocks (FeatureName, FeatureDescription, IsLocked, PatientID) VALUES ('frmMotherLink', 'Mother/Pregnancy Link', 0, 0)
INSERT INTO FeatureLocks (FeatureName, FeatureDescription, IsLocked, PatientID) VALUES ('frmQuickEntry', 'Demographics/OB History', 0, 0)
INSERT INTO FeatureLocks (FeatureName, FeatureDescription, IsLocked, PatientID) VALUES ('frmClinicalDataMenuSetup', 'Clinical Data Menu Setup', 0, 0)
INSERT INTO FeatureLocks (FeatureName, FeatureDescription, IsLocked, PatientID) VALUES ('frmEventGridDesigner', 'Event Grid Designer', 0, 0)
INSERT INTO FeatureLocks (FeatureName, FeatureDescription, IsLocked, PatientID) VALUES ('frmFlowsheetTabSetup', 'Flowsheet and QuickView Setup', 0, 0)
INSERT INTO FeatureLocks (FeatureName, FeatureDescription, IsLocked, PatientID) VALUES ('frmO2DeliveryModes', 'O2 Delivery Modes Setup', 0, 0)
INSERT INTO FeatureLocks (FeatureName, FeatureDescription, IsLocked, PatientID) VALUES ('frmO2ViewDesigner', 'O2 View Designer', 0, 0)
INSERT INTO FeatureLocks (FeatureName, FeatureDescription, IsLocked, PatientID) VALUES ('frmQuickViewDesigner', 'Quick View Designer', 0, 0)
-- The labs view lists only the period's labs, not the last one before it.
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('LabsViewGetPrevOut', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('ReminderGenerationEnabled', '1', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowRemiderDateChange', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('RequireMRN', '1', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('requireBandNumber', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('RequireEDC', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('BandNumberLabel', 'Band Number', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('QuickAdmitFields', 'InfantGender;InfantFirstName;InfantLastName;DOB;BirthHospital;InfantBirthWeight;GA;InfantMRN;UltimateDeliveryMethod;MotherFirstName;MotherLastName;AmDT;DeptID;AdmitDocID;AdmitWeight;AdmitWorkingWeight;Pedia;InfantReferredByAdmit', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('QuickAdmitFieldsDraft', 'InfantGender;InfantFirstName;InfantLastName;DOB;BirthHospital;InfantBirthWeight;GA;InfantMRN;UltimateDeliveryMethod;MotherFirstName;MotherLastName;AmDT;DeptID;AdmitDocID;AdmitWeight;AdmitWorkingWeight;Pedia;InfantReferredByAdmit', 0)
GO

-- Nursing flowsheet (issue 16): the set-up tables FlowsheetBuilder.PopulateNewSetupTables fills (tabs, grids, splits,
-- columns, column orders, column descriptions, value ranges, O2 delivery modes and their O2/RT fields, draft and
-- production) and the Vitals 1 data table, with the columns FlowsheetBuilder gives them.
ALTER TABLE GridDefinitions ADD IDColumnName nvarchar(50) NULL
GO
ALTER TABLE GridDefinitions ADD AllowDefaultColumnValues bit NOT NULL DEFAULT 0
GO
ALTER TABLE GridDefinitions ADD AllowPersonalColumnOrder bit NOT NULL DEFAULT 0
GO
ALTER TABLE GridDefinitions ADD CopyForwardStrategy int NULL
GO
ALTER TABLE GridDefinitions ADD O2CopyForwardStrategy int NULL
GO
ALTER TABLE GridDefinitions ADD RevisionLimitStrategy int NULL
GO
ALTER TABLE GridDefinitions ADD RequireCommentForRevision bit NOT NULL DEFAULT 0
GO
ALTER TABLE GridDefinitions ADD LastMovedToProductionBy nvarchar(15) NULL
GO
ALTER TABLE GridDefinitions ADD LastMovedToProductionOn datetime NULL
GO
ALTER TABLE GridDefinitions ADD UnDisplayedTable bit NOT NULL DEFAULT 0
GO
ALTER TABLE GridDefinitionsDRAFT ADD IDColumnName nvarchar(50) NULL
GO
ALTER TABLE GridDefinitionsDRAFT ADD AllowDefaultColumnValues bit NOT NULL DEFAULT 0
GO
ALTER TABLE GridDefinitionsDRAFT ADD AllowPersonalColumnOrder bit NOT NULL DEFAULT 0
GO
ALTER TABLE GridDefinitionsDRAFT ADD CopyForwardStrategy int NULL
GO
ALTER TABLE GridDefinitionsDRAFT ADD O2CopyForwardStrategy int NULL
GO
ALTER TABLE GridDefinitionsDRAFT ADD RevisionLimitStrategy int NULL
GO
ALTER TABLE GridDefinitionsDRAFT ADD RequireCommentForRevision bit NOT NULL DEFAULT 0
GO
ALTER TABLE GridDefinitionsDRAFT ADD LastMovedToProductionBy nvarchar(15) NULL
GO
ALTER TABLE GridDefinitionsDRAFT ADD LastMovedToProductionOn datetime NULL
GO
ALTER TABLE GridDefinitionsDRAFT ADD UnDisplayedTable bit NOT NULL DEFAULT 0
GO
ALTER TABLE GridSplitDefinitions ADD Fixed bit NOT NULL DEFAULT 0
GO
ALTER TABLE GridColumnDefinitions ADD DefaultValue nvarchar(20) NULL
GO
ALTER TABLE GridColumnDefinitions ADD ActiveDateHistory nvarchar(2000) NULL
GO
ALTER TABLE GridColumnDefinitions ADD SampleValue nvarchar(100) NULL
GO
ALTER TABLE NNMColumnDescriptions ADD NursingFlowsheetCodeType nvarchar(30) NULL
GO
ALTER TABLE NNMColumnDescriptions ADD UpdatedBy nvarchar(15) NULL
GO
ALTER TABLE NNMColumnDescriptions ADD UpdatedOn datetime NULL
GO
ALTER TABLE NNMColumnDescriptions ADD LOINC nvarchar(50) NULL
GO
ALTER TABLE NNMColumnDescriptions ADD RelatedfrmLabsColumnName nvarchar(50) NULL
GO
ALTER TABLE NNMColumnDescriptions ADD LabPanelResults nvarchar(1000) NULL
GO
ALTER TABLE NNMColumnDescriptions ADD ReferenceRange nvarchar(200) NULL
GO
ALTER TABLE NNMColumnDescriptionsDRAFT ADD NursingFlowsheetCodeType nvarchar(30) NULL
GO
ALTER TABLE NNMColumnDescriptionsDRAFT ADD UpdatedBy nvarchar(15) NULL
GO
ALTER TABLE NNMColumnDescriptionsDRAFT ADD UpdatedOn datetime NULL
GO
ALTER TABLE NNMColumnDescriptionsDRAFT ADD LOINC nvarchar(50) NULL
GO
ALTER TABLE NNMColumnDescriptionsDRAFT ADD RelatedfrmLabsColumnName nvarchar(50) NULL
GO
ALTER TABLE NNMColumnDescriptionsDRAFT ADD LabPanelResults nvarchar(1000) NULL
GO
ALTER TABLE NNMColumnDescriptionsDRAFT ADD ReferenceRange nvarchar(200) NULL
GO

CREATE TABLE TabDefinitions (
    TabID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Caption nvarchar(50) NOT NULL,
    TabTooltipText nvarchar(500) NULL,
    PrimaryTable nvarchar(50) NULL,
    SecondaryTable nvarchar(50) NULL,
    ShowMostRecentTime bit NOT NULL DEFAULT 0,
    SortOrder int NULL,
    TabPrintCaption nvarchar(100) NULL,
    IncludeOnPrint bit NOT NULL DEFAULT 1,
    UserDefined bit NOT NULL DEFAULT 0,
    SystemUse bit NOT NULL DEFAULT 0,
    CurrentlyActive bit NOT NULL DEFAULT 1,
    ActiveDateHistory nvarchar(2000) NULL,
    LastMovedToProductionBy nvarchar(15) NULL,
    LastMovedToProductionOn datetime NULL
)

CREATE TABLE TabDefinitionsDRAFT (
    TabID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Caption nvarchar(50) NOT NULL,
    TabTooltipText nvarchar(500) NULL,
    PrimaryTable nvarchar(50) NULL,
    SecondaryTable nvarchar(50) NULL,
    ShowMostRecentTime bit NOT NULL DEFAULT 0,
    SortOrder int NULL,
    TabPrintCaption nvarchar(100) NULL,
    IncludeOnPrint bit NOT NULL DEFAULT 1,
    UserDefined bit NOT NULL DEFAULT 0,
    SystemUse bit NOT NULL DEFAULT 0,
    CurrentlyActive bit NOT NULL DEFAULT 1,
    ActiveDateHistory nvarchar(2000) NULL,
    LastMovedToProductionBy nvarchar(15) NULL,
    LastMovedToProductionOn datetime NULL
)

CREATE TABLE GridSplitDefinitionsDRAFT (
    SplitID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Caption nvarchar(50) NOT NULL,
    SortOrder int NOT NULL,
    Fixed bit NOT NULL DEFAULT 0,
    GridID int NOT NULL,
    GridTable nvarchar(50) NOT NULL,
    ActiveDateHistory nvarchar(2000) NULL
)

CREATE TABLE GridColumnDefinitionsDRAFT (
    GridColumnID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SplitIndex int NOT NULL,
    GridID int NOT NULL,
    SplitID int NOT NULL,
    GridTable nvarchar(50) NOT NULL,
    DBTableName nvarchar(50) NULL,
    DBColumnName nvarchar(50) NOT NULL,
    Caption nvarchar(50) NOT NULL,
    SortOrder int NOT NULL,
    UserConfigurable bit NOT NULL DEFAULT 1,
    MinWidth int NOT NULL,
    MaxWidth int NOT NULL,
    Proportion int NOT NULL,
    CopyForward bit NOT NULL DEFAULT 0,
    DefaultValue nvarchar(20) NULL,
    CurrentlyActive bit NOT NULL DEFAULT 1,
    ActiveDateHistory nvarchar(2000) NULL,
    SampleValue nvarchar(100) NULL
)

CREATE TABLE GridColumnOrders (
    ColumnOrderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrderType int NULL,
    ColOrder nvarchar(2000) NULL,
    Modifier nvarchar(2000) NULL,
    UpdatedBy nvarchar(15) NULL,
    UpdatedOn datetime NULL,
    GridTable nvarchar(50) NULL
)

CREATE TABLE GridColumnOrdersDRAFT (
    ColumnOrderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrderType int NULL,
    ColOrder nvarchar(2000) NULL,
    Modifier nvarchar(2000) NULL,
    UpdatedBy nvarchar(15) NULL,
    UpdatedOn datetime NULL,
    GridTable nvarchar(50) NULL
)

CREATE TABLE ValueRanges (
    OrgID nvarchar(9) NOT NULL,
    RangeTableName nvarchar(100) NOT NULL,
    RangeColumnName nvarchar(100) NOT NULL,
    WarningLowerLimit float NULL,
    WarningUpperLimit float NULL,
    CriticalLowerLimit float NULL,
    CriticalUpperLimit float NULL,
    UpdatedBy nvarchar(15) NULL,
    UpdatedOn datetime NULL,
    AbsoluteLowerLimit float NULL,
    AbsoluteUpperLimit float NULL,
    PRIMARY KEY (OrgID, RangeTableName, RangeColumnName)
)

CREATE TABLE ValueRangesDRAFT (
    OrgID nvarchar(9) NOT NULL,
    RangeTableName nvarchar(100) NOT NULL,
    RangeColumnName nvarchar(100) NOT NULL,
    WarningLowerLimit float NULL,
    WarningUpperLimit float NULL,
    CriticalLowerLimit float NULL,
    CriticalUpperLimit float NULL,
    UpdatedBy nvarchar(15) NULL,
    UpdatedOn datetime NULL,
    AbsoluteLowerLimit float NULL,
    AbsoluteUpperLimit float NULL,
    PRIMARY KEY (OrgID, RangeTableName, RangeColumnName)
)

CREATE TABLE O2DeliveryModes (
    O2DeliveryModeID nvarchar(20) NOT NULL PRIMARY KEY,
    Description nvarchar(100) NOT NULL,
    Active bit NOT NULL DEFAULT 1,
    SortSequence int NULL,
    UpdatedBy nvarchar(15) NULL,
    UpdatedOn datetime NULL,
    IsVent bit NOT NULL DEFAULT 0,
    IsCPAP bit NOT NULL DEFAULT 0,
    IsCannula bit NOT NULL DEFAULT 0,
    IsHood bit NOT NULL DEFAULT 0,
    ActiveDateHistory nvarchar(2000) NULL,
    LastMovedToProductionBy nvarchar(15) NULL,
    LastMovedToProductionOn datetime NULL
)

CREATE TABLE O2DeliveryModesDRAFT (
    O2DeliveryModeID nvarchar(20) NOT NULL PRIMARY KEY,
    Description nvarchar(100) NOT NULL,
    Active bit NOT NULL DEFAULT 1,
    SortSequence int NULL,
    UpdatedBy nvarchar(15) NULL,
    UpdatedOn datetime NULL,
    IsVent bit NOT NULL DEFAULT 0,
    IsCPAP bit NOT NULL DEFAULT 0,
    IsCannula bit NOT NULL DEFAULT 0,
    IsHood bit NOT NULL DEFAULT 0,
    ActiveDateHistory nvarchar(2000) NULL,
    LastMovedToProductionBy nvarchar(15) NULL,
    LastMovedToProductionOn datetime NULL
)

CREATE TABLE O2Relationships (
    DeliveryMode nvarchar(20) NOT NULL,
    ColumnName nvarchar(200) NOT NULL,
    SortOrder int NOT NULL,
    CurrentlyActive bit NOT NULL DEFAULT 1,
    ActiveDateHistory nvarchar(2000) NULL,
    PRIMARY KEY (DeliveryMode, ColumnName)
)

CREATE TABLE O2RelationshipsDRAFT (
    DeliveryMode nvarchar(20) NOT NULL,
    ColumnName nvarchar(200) NOT NULL,
    SortOrder int NOT NULL,
    CurrentlyActive bit NOT NULL DEFAULT 1,
    ActiveDateHistory nvarchar(2000) NULL,
    PRIMARY KEY (DeliveryMode, ColumnName)
)

CREATE TABLE RTRelationships (
    DeliveryMode nvarchar(20) NOT NULL,
    ColumnName nvarchar(200) NOT NULL,
    SortOrder int NOT NULL,
    CurrentlyActive bit NOT NULL DEFAULT 1,
    ActiveDateHistory nvarchar(2000) NULL,
    PRIMARY KEY (DeliveryMode, ColumnName)
)

CREATE TABLE RTRelationshipsDRAFT (
    DeliveryMode nvarchar(20) NOT NULL,
    ColumnName nvarchar(200) NOT NULL,
    SortOrder int NOT NULL,
    CurrentlyActive bit NOT NULL DEFAULT 1,
    ActiveDateHistory nvarchar(2000) NULL,
    PRIMARY KEY (DeliveryMode, ColumnName)
)

CREATE TABLE NursingFlowsheetCodeTypes (
    TypeID nvarchar(30) NOT NULL PRIMARY KEY,
    Description nvarchar(100) NULL,
    UserMaintainable bit NOT NULL DEFAULT 1
)

CREATE TABLE NursingFlowsheetCodes (
    NursingFlowsheetCodeID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CodeType nvarchar(30) NOT NULL,
    Code nvarchar(50) NULL,
    CodeDescription nvarchar(200) NULL,
    Active bit NOT NULL DEFAULT 1,
    SortSequence int NULL,
    ResetBloodBalance bit NOT NULL DEFAULT 0,
    NNMClassification nvarchar(50) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE NrsVitals1 (
    OrgID nvarchar(9) NOT NULL,
    NrsVitals1ID float NOT NULL,
    PatientID bigint NOT NULL,
    AdmitID float NULL,
    DataDate datetime NULL,
    DataTime nvarchar(11) NULL,
    Revision int NULL,
    Revised bit NOT NULL DEFAULT 0,
    UpdatedBy nvarchar(15) NULL,
    UpdatedOn datetime NULL,
    LongComments nvarchar(2000) NULL,
    EntityID float NULL,
    EntityDateTime datetime NULL,
    MonitorAudit nvarchar(max) NULL,
    EventFlowsheetID float NULL,
    IDVerified bit NOT NULL DEFAULT 0,
    TempPTUnspecified float NULL,
    TempPTAxillary float NULL,
    TempISC float NULL,
    SetTempISC float NULL,
    TempOfEnv float NULL,
    TempEnvID nvarchar(500) NULL,
    InternalTempEnvID nvarchar(500) NULL,
    HeartRate float NULL,
    Respirations float NULL,
    BPText nvarchar(500) NULL,
    PainScore float NULL,
    SedationScore float NULL,
    ComfortText nvarchar(500) NULL,
    InternalComfortText nvarchar(500) NULL,
    TempCoolingSet float NULL,
    TempPtEsophagus float NULL,
    TempPtScalp float NULL,
    TempPtRectal float NULL,
    PRIMARY KEY (OrgID, NrsVitals1ID)
)
GO

-- ======================================================================================================
-- Clinical tables (issues 5, 7, 16, 18), derived from the model classes, the code-list definitions
-- (clsListBase) and the SQL the code sends. Key columns: identity where the code leaves the ID to the
-- database, a plain int key where it sets the ID itself (CommitEntryWithManualID, SetManualIDCol).
-- ======================================================================================================

-- Patients and admissions: infants, admissions, discharges, department stays and locations, mothers, pregnancies, births
CREATE TABLE AdmissionDataForDate (
    AdmissionDataForDateID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DoctorIDPrimary nvarchar(50) NULL,
    Residentid nvarchar(50) NULL
)

CREATE TABLE AdmitData (
    AdmitDataID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    orgid nvarchar(50) NULL,
    PatientID int NULL,
    AdmitDate datetime NULL,
    AdmitTime varchar(11) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    GeneralComments nvarchar(max) NULL
)

CREATE TABLE DemographicDataVerifications (
    VerifiedBy nvarchar(50) NOT NULL,
    VerifiedOn datetime NOT NULL,
    OrgID nvarchar(20) NOT NULL,
    PatientID int NOT NULL,
    PRIMARY KEY (OrgID, PatientID, VerifiedOn)
)

CREATE TABLE DischargeInformation (
    DischargeInformationID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    AdoptionInfoPublishPermitted bit NOT NULL DEFAULT 0,
    AdoptionType nvarchar(255) NULL,
    AdoptiveMotherName nvarchar(255) NULL,
    AdoptiveMotherPhone nvarchar(255) NULL,
    AltContactAddr1 nvarchar(255) NULL,
    AltContactAddr2 nvarchar(255) NULL,
    AltContactCity nvarchar(255) NULL,
    AltContactName nvarchar(255) NULL,
    AltContactPhone nvarchar(255) NULL,
    AltContactRelationshipID nvarchar(50) NULL,
    AltContactState nvarchar(255) NULL,
    AltContactZip4 nvarchar(255) NULL,
    AltContactZip5 nvarchar(255) NULL,
    BottleFeed bit NOT NULL DEFAULT 0,
    BreastFeed bit NOT NULL DEFAULT 0,
    DischargeFormula nvarchar(255) NULL,
    EstimatedDischargeDate datetime NULL,
    FamilyInformedOfLHN bit NOT NULL DEFAULT 0,
    FormulaAmount float NULL,
    FormulaFrequency nvarchar(255) NULL,
    LHNAgencyID nvarchar(50) NULL,
    NurseIDforRNcontact nvarchar(50) NULL,
    PlacedForAdoption bit NOT NULL DEFAULT 0,
    TreatmentPlan nvarchar(255) NULL,
    TubeFeed bit NOT NULL DEFAULT 0,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    PatientID int NULL
)

CREATE TABLE DischargePlanMinutes (
    DischargePlanMinuteID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    orgid nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    MinutesText nvarchar(max) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE Fetuses (
    FetusID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    MembraneRuptureDate datetime NULL,
    MembraneRuptureTime varchar(11) NULL,
    FluidClear bit NOT NULL DEFAULT 0,
    FluidBlood bit NOT NULL DEFAULT 0,
    FluidMeconium bit NOT NULL DEFAULT 0,
    PregnancyID int NULL,
    GenderCodeID nvarchar(50) NULL
)

CREATE TABLE InfantAdmitResuscitations (
    InfantAdmitResuscitationID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    InfantAdmitResuscitationCodeID nvarchar(50) NULL
)

CREATE TABLE InfantAdmits (
    AdmitID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    AccountNumber nvarchar(50) NULL,
    AdmitDate datetime NULL,
    AdmitTime varchar(11) NULL,
    AdmitTypeID nvarchar(50) NULL,
    BandNumber nvarchar(255) NULL,
    Comments nvarchar(max) NULL,
    CompletedByID nvarchar(50) NULL,
    CompletionDate datetime NULL,
    CompletionTime varchar(11) NULL,
    DoctorIDAdmit nvarchar(50) NULL,
    DoctorIDPediatrician nvarchar(50) NULL,
    DoctorIDPrimary nvarchar(50) NULL,
    HospitalIDTransferedFrom nvarchar(50) NULL,
    ReferredBy nvarchar(50) NULL,
    RelTableName nvarchar(255) NULL,
    ReminderIDFullfilled int NULL,
    ResidentID nvarchar(50) NULL,
    Weight float NULL,
    WorkingWeight float NULL,
    UpdatedBy nvarchar(15) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE InfantDepartmentStays (
    InfantDepartmentStayID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DateEnded datetime NULL,
    DateStarted datetime NULL,
    DepartmentID nvarchar(50) NULL,
    TimeEnded varchar(11) NULL,
    TimeStarted varchar(11) NULL,
    UpdatedBy nvarchar(15) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE InformationControlEventCodes (
    InformationEventCode nvarchar(50) NOT NULL PRIMARY KEY,
    Description nvarchar(255) NULL,
    Active bit NOT NULL DEFAULT 1,
    UpdatedBy nvarchar(15) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE InfantDischarges (
    InfantDischargeID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    AgencyContactName nvarchar(255) NULL,
    AgencyContactPhone nvarchar(255) NULL,
    CauseOfDeath nvarchar(255) NULL,
    DischargeDate datetime NULL,
    DischargeDispositionCodeID nvarchar(50) NULL,
    DischargedToDeptID nvarchar(50) NULL,
    DischargeTime varchar(11) NULL,
    DoctorIDDischarge nvarchar(50) NULL,
    HospitalIDTransferedTo nvarchar(50) NULL,
    TransLTcareProviderID nvarchar(50) NULL,
    TransOtherAgencyID nvarchar(50) NULL
)

CREATE TABLE InfantLiveBirths (
    InfantLiveBirthID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    AbdominalGirth float NULL,
    ApgarScore10Min int NULL,
    ApgarScore1Min int NULL,
    ApgarScore5Min int NULL,
    BandNumber nvarchar(255) NULL,
    BandNumberLabel nvarchar(255) NULL,
    BasisOfGestationalAge nvarchar(255) NULL,
    Birthdate datetime NULL,
    BirthOrder int NULL,
    BirthTime varchar(11) NULL,
    BirthWeight float NULL,
    ChestGirth float NULL,
    CordVesselsCount float NULL,
    GestationalAgeDaysAdd int NULL,
    GestationalAgeWeeks int NULL,
    HeadCirc float NULL,
    HospitalID nvarchar(50) NULL,
    Length float NULL,
    MotherAdmitID int NULL,
    MotherTransportedFromHospitalID nvarchar(50) NULL,
    OutOfTotalBirths int NULL,
    ParentsRequestedSSN nvarchar(255) NULL,
    PregnancyID int NULL,
    SizeVSGestationalAge nvarchar(255) NULL,
    UltimateDeliveryMethod nvarchar(255) NULL
)

CREATE TABLE InfantRaces (
    InfantRaceID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    InfantRaceCodeID nvarchar(50) NULL
)

CREATE TABLE InfantReferrals (
    InfantReferralID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    ApptDate datetime NULL,
    ApptKept nvarchar(255) NULL,
    ApptMade bit NOT NULL DEFAULT 0,
    ApptTime varchar(11) NULL,
    DoctorID nvarchar(50) NULL,
    LongTermProviderID nvarchar(50) NULL,
    ReferenceID int NULL,
    ReferralOrder nvarchar(255) NULL,
    ReferralType nvarchar(255) NULL,
    ReminderIDFullfilled int NULL,
    SupportServiceID nvarchar(50) NULL,
    TimeDuration int NULL,
    TimeUnits nvarchar(255) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE Infants (
    PatientID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    AlsoKnownAs nvarchar(255) NULL,
    AlternateID nvarchar(50) NULL,
    AlternateIDLabel nvarchar(255) NULL,
    APORSPrinted datetime NULL,
    assignednurseid nvarchar(50) NULL,
    BloodRh nvarchar(255) NULL,
    BloodType nvarchar(255) NULL,
    DataReviewSuccessfull datetime NULL,
    EligibleForAPORS bit NOT NULL DEFAULT 0,
    EligibleForISQC bit NOT NULL DEFAULT 0,
    EthnicID nvarchar(50) NULL,
    fatheremail nvarchar(255) NULL,
    FatherFirstName nvarchar(255) NULL,
    fatherhomephone nvarchar(255) NULL,
    FatherLastName nvarchar(255) NULL,
    FetusID int NULL,
    FirstName nvarchar(255) NULL,
    Gender nvarchar(255) NULL,
    GenderCodeID nvarchar(50) NULL,
    InfantClassUpdatedBy nvarchar(50) NULL,
    InfantClassUpdatedOn datetime NULL,
    InfantLanguageID nvarchar(50) NULL,
    InsPlanIDPrimary nvarchar(50) NULL,
    InsPlanIDSecondary nvarchar(50) NULL,
    ISQCPrinted datetime NULL,
    LastName nvarchar(255) NULL,
    MedicalRecordNumber nvarchar(50) NULL,
    MiddleName nvarchar(255) NULL,
    MotherID int NULL,
    nationalityid nvarchar(50) NULL,
    NoAllergies bit NOT NULL DEFAULT 0,
    NoMeds bit NOT NULL DEFAULT 0,
    NoProblems bit NOT NULL DEFAULT 0,
    O2MaxValueAnalysisDone bit NOT NULL DEFAULT 0,
    PregnancyID int NULL,
    raceid nvarchar(50) NULL,
    ReferredBy nvarchar(50) NULL,
    ShowMonitorsInterface bit NOT NULL DEFAULT 0,
    SSN nvarchar(255) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE InfMaternalComps (
    InfMaternalCompID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    MaternalComplicationsID nvarchar(50) NULL,
    MotherID int NULL,
    PregnancyID int NULL
)

CREATE TABLE InfMaternalMeds (
    InfMaternalMedID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    MaternalMedicationID nvarchar(50) NULL,
    MotherID int NULL,
    pregnancyid int NULL
)

CREATE TABLE InfMaternalRisks (
    InfMaternalRiskID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    MaternalRiskFactorsID nvarchar(50) NULL,
    MotherID int NULL,
    PregnancyID int NULL
)

CREATE TABLE InfMaternalScreens (
    InfMaternalScreenID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    MaternalScreensID nvarchar(50) NULL,
    MotherID int NULL,
    PregnancyID int NULL,
    ResultID nvarchar(50) NULL
)

CREATE TABLE InterfaceIDReservation (
    InterfaceID int NOT NULL PRIMARY KEY
)

CREATE TABLE LocationsHistory (
    LocationsHistoryID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    CurrentLocation1ID nvarchar(50) NULL,
    CurrentLocation2ID nvarchar(50) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    Location1Label nvarchar(255) NULL,
    Location2Label nvarchar(255) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE Mothers (
    MotherID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    Active bit NOT NULL DEFAULT 1,
    BloodRH nvarchar(255) NULL,
    BloodType nvarchar(255) NULL,
    CurrentFirstName nvarchar(255) NULL,
    CurrentLastName nvarchar(255) NULL,
    CurrentMiddleName nvarchar(255) NULL,
    DateOfBirth datetime NULL,
    MaidenLastName nvarchar(255) NULL,
    MedicalRecordNumber nvarchar(50) NULL,
    Mother nvarchar(255) NULL,
    NumberUDF1 nvarchar(255) NULL,
    NumberUDF2 nvarchar(255) NULL,
    NumberUDF3 nvarchar(255) NULL,
    NumberUDF4 nvarchar(255) NULL,
    SSN nvarchar(255) NULL
)

CREATE TABLE PatientDataForDate (
    PatientDataForDateID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    PatientID int NULL
)

CREATE TABLE Pregnancies (
    PregnancyID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    Abortions int NULL,
    Active bit NOT NULL DEFAULT 1,
    AssignedEDC datetime NULL,
    AssignedEDCBasedOn nvarchar(50) NULL,
    AssistedFertilization bit NOT NULL DEFAULT 0,
    AutologousDonor bit NOT NULL DEFAULT 0,
    CareByCertifiedNurse bit NOT NULL DEFAULT 0,
    CareByFamilyPractice bit NOT NULL DEFAULT 0,
    CareByLayMidwife bit NOT NULL DEFAULT 0,
    DoctorIDPrimaryOB nvarchar(50) NULL,
    fatheralsoknownas nvarchar(255) NULL,
    FatherFirstName nvarchar(255) NULL,
    FatherLastName nvarchar(255) NULL,
    fathermiddlename nvarchar(255) NULL,
    FeedingPrefCode nvarchar(255) NULL,
    FirstBreastPumpDate datetime NULL,
    FirstBreastPumpTime varchar(11) NULL,
    FullTerms int NULL,
    HistoryOfLostCustody bit NOT NULL DEFAULT 0,
    InterestedInVBAC bit NOT NULL DEFAULT 0,
    InternalFeedingPrefCode nvarchar(255) NULL,
    LastMenstrualPeriodDate datetime NULL,
    LivingChildren int NULL,
    MotherAlsoKnownAs nvarchar(255) NULL,
    MotherFirstName nvarchar(255) NULL,
    MotherID int NULL,
    MotherLastName nvarchar(255) NULL,
    MotherMiddleName nvarchar(255) NULL,
    PlannedPlaceForAdoption bit NOT NULL DEFAULT 0,
    Pregnancies int NULL,
    PregnancyNumHere bit NOT NULL DEFAULT 0,
    Prematures int NULL,
    PrenatalCare bit NOT NULL DEFAULT 0,
    PrevPlacedForAdoption bit NOT NULL DEFAULT 0,
    PriorCsection bit NOT NULL DEFAULT 0,
    PriorHospitalizations bit NOT NULL DEFAULT 0,
    ReferredToNeonatolgistBy nvarchar(50) NULL,
    ReleasedForReporting bit NOT NULL DEFAULT 0,
    TubalLigationDate datetime NULL,
    VBACPriorAttempt bit NOT NULL DEFAULT 0
)

CREATE TABLE PregnancyComments (
    PregnancyCommentID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    orgID nvarchar(50) NULL,
    comments nvarchar(max) NULL,
    MotherID int NULL,
    PregnancyID int NULL,
    BirthHistoryComments nvarchar(max) NULL
)

CREATE TABLE PregnancyDeliveryStatistics (
    PregnancyDeliveryStatisticID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    DeliveredHere bit NOT NULL DEFAULT 0,
    doctorgroupiddelivering nvarchar(255) NULL,
    DoctorIDDelivering nvarchar(50) NULL,
    laborcompletetime varchar(11) NULL,
    LaborOnsetDate datetime NULL,
    LaborOnsetTime varchar(11) NULL,
    MotherAge int NULL,
    PregnancyID int NULL,
    TriedVBAC bit NOT NULL DEFAULT 0,
    UltimateDeliveryMethod nvarchar(255) NULL,
    OrgID nvarchar(50) NULL
)

CREATE TABLE PregnancyMotherDemog (
    PregnancyMotherDemogID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    InsPlanIDPrimary nvarchar(50) NULL,
    InsPlanIDSecondary nvarchar(50) NULL,
    motheraddrapptnumber nvarchar(255) NULL,
    motheraddrcity nvarchar(255) NULL,
    MotherAddrCounty nvarchar(255) NULL,
    motheraddrdir1 nvarchar(255) NULL,
    motheraddrdir2 nvarchar(255) NULL,
    MotherAddressCountryID nvarchar(50) NULL,
    motheraddrnumber nvarchar(255) NULL,
    MotherAddrState nvarchar(255) NULL,
    motheraddrstreet nvarchar(255) NULL,
    motheraddrzipcode4 nvarchar(255) NULL,
    motheraddrzipcode5 nvarchar(255) NULL,
    motheralternatephone nvarchar(255) NULL,
    motheremail nvarchar(255) NULL,
    motheremployer nvarchar(255) NULL,
    motherfax nvarchar(255) NULL,
    motherhosproomphone nvarchar(255) NULL,
    MotherIndustryID nvarchar(50) NULL,
    MotherMaritalStatusID nvarchar(50) NULL,
    MotherOccupationID nvarchar(50) NULL,
    motherphone nvarchar(255) NULL,
    MotherPrimaryLanguageID nvarchar(50) NULL,
    MotherReligionID nvarchar(50) NULL,
    MotherSecondLanguageID nvarchar(50) NULL,
    motherwebsite nvarchar(255) NULL,
    MotherYearsOfEducation int NULL,
    PregnancyID int NULL,
    OrgID nvarchar(50) NULL,
    MotherInsideCity bit NOT NULL DEFAULT 0,
    MotherPager nvarchar(255) NULL
)

CREATE TABLE ReservedIDs (
    ReservedIDID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    nnmID int NULL,
    nnmTableName nvarchar(255) NULL
)

-- Notes: patient notes and lines, note templates, outline topics (NoteLineCodes), comments, comment groups, text comment templates
CREATE TABLE ConsultComments (
    ConsultCommentID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    Comments nvarchar(max) NULL,
    ConsultType nvarchar(255) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    Image nvarchar(255) NULL,
    PerformedBy nvarchar(50) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE GeneralComments (
    GeneralCommentID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    CommentsByStaffID nvarchar(50) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL
)

CREATE TABLE NoteCommentGroupDetails (
    NoteCommentGroupDetailID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CommentID int NULL,
    CommentSortOrder nvarchar(255) NULL,
    NoteCommentGroupID int NULL
)

CREATE TABLE NoteCommentGroups (
    NoteCommentGroupID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AllUsers bit NOT NULL DEFAULT 0,
    Description nvarchar(max) NULL,
    OutlineTopicID nvarchar(50) NULL,
    UserID nvarchar(50) NULL
)

CREATE TABLE NoteLineCodes (
    NoteLineCodeid nvarchar(50) NOT NULL PRIMARY KEY,
    ClinicalDataRetrieved bit NOT NULL DEFAULT 0,
    GeneralTaskDataRetrieved bit NOT NULL DEFAULT 0,
    HelpDescription nvarchar(max) NULL,
    NoteLineDescription nvarchar(max) NULL,
    Sortseq int NULL,
    PrintNumberOnNote bit NOT NULL DEFAULT 0,
    UpdatedBy nvarchar(15) NULL,
    UpdatedOn datetime NULL,
    Cardiovascular bit NOT NULL DEFAULT 0,
    Dermatologic bit NOT NULL DEFAULT 0,
    DischargePlanning bit NOT NULL DEFAULT 0,
    FluidNutrition bit NOT NULL DEFAULT 0,
    Gastrointestinal bit NOT NULL DEFAULT 0,
    GeneralHealth bit NOT NULL DEFAULT 0,
    Genetics bit NOT NULL DEFAULT 0,
    GenitoUrinary bit NOT NULL DEFAULT 0,
    Hematologic bit NOT NULL DEFAULT 0,
    Infection bit NOT NULL DEFAULT 0,
    MetabolicEndocrine bit NOT NULL DEFAULT 0,
    MusculoSkeletal bit NOT NULL DEFAULT 0,
    Neurologic bit NOT NULL DEFAULT 0,
    Opthalmology bit NOT NULL DEFAULT 0,
    PainSedation bit NOT NULL DEFAULT 0,
    Perinatal bit NOT NULL DEFAULT 0,
    Respiratory bit NOT NULL DEFAULT 0,
    Social bit NOT NULL DEFAULT 0,
    Studies bit NOT NULL DEFAULT 0,
    Surgery bit NOT NULL DEFAULT 0
)

CREATE TABLE NoteMiscLines (
    NoteMiscLineID nvarchar(50) NOT NULL PRIMARY KEY,
    LineText nvarchar(max) NULL,
    NoteMiscLineType nvarchar(255) NULL,
    UserID nvarchar(50) NULL
)

CREATE TABLE NoteTemplateHeaders (
    NoteTemplateHeaderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AllUsers bit NOT NULL DEFAULT 0,
    TemplateDescription nvarchar(max) NULL,
    TemplateID int NULL,
    UserID nvarchar(50) NULL
)

CREATE TABLE NoteTemplateLineComments (
    NoteTemplateLineCommentID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    orgid nvarchar(50) NULL,
    TemplateID int NULL,
    TemplateLineID int NULL,
    AutoBuiltFromClinicalData bit NOT NULL DEFAULT 0,
    CommentNumber nvarchar(255) NULL,
    DischargeComment bit NOT NULL DEFAULT 0,
    LabPlannedDate datetime NULL,
    LabTime nvarchar(11) NULL,
    LabTypePlanned nvarchar(50) NULL,
    PatientNoteComment nvarchar(max) NULL,
    PlanFlag bit NOT NULL DEFAULT 0
)

CREATE TABLE NoteTemplateLines (
    NoteTemplateLineID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    NoteLineCodeID nvarchar(50) NULL,
    ProblemNumber int NULL,
    TemplateID int NULL,
    TemplateLineID int NULL,
    PrintDescriptionFrom nvarchar(255) NULL,
    PrintNumber bit NOT NULL DEFAULT 0,
    PrintOnNote nvarchar(10) NULL
)

CREATE TABLE NoteTypes (
    NoteTypeID nvarchar(9) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    NoteTypeDescription nvarchar(30) NULL,
    SortOrder int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE OutlineTopicJobCategories (
    OutlineTopicJobCategoryID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    NoteLineCodeID nvarchar(50) NULL,
    StaffTypeID nvarchar(50) NULL,
    TopicAuthorized bit NOT NULL DEFAULT 0,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE PatientNoteLineComments (
    PatientNoteLineCommentID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    CommentNumber nvarchar(255) NULL,
    dischargecomment bit NOT NULL DEFAULT 0,
    PatientNoteComment nvarchar(max) NULL,
    PatientNoteID int NULL,
    PatientNoteLineID int NULL,
    PlanFlag bit NOT NULL DEFAULT 0,
    PlanSectionCommentNumber nvarchar(255) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    AutoBuiltFromClinicalData bit NOT NULL DEFAULT 0,
    LineLevel int NULL,
    LabPlannedDate datetime NULL,
    LabTime nvarchar(11) NULL,
    LabTypePlanned nvarchar(50) NULL
)

CREATE TABLE PatientNoteLines (
    PatientNoteLineID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    NoteLineCodeID nvarchar(50) NULL,
    PatientNoteID int NULL,
    ProblemNumber int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    InfantProblemID int NULL,
    PrintDescriptionFrom nvarchar(255) NULL,
    PrintNumber bit NOT NULL DEFAULT 0,
    PrintOnNote nvarchar(10) NULL
)

CREATE TABLE PatientNotes (
    PatientNoteID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    AccountNum nvarchar(50) NULL,
    AlternateID nvarchar(50) NULL,
    CreatedByUserID nvarchar(50) NULL,
    CreatedForUserID nvarchar(50) NULL,
    CreationDate datetime NULL,
    CreationDateTime datetime NULL,
    CreationTime varchar(11) NULL,
    CurrAttendingFirstName nvarchar(255) NULL,
    CurrAttendingLastName nvarchar(255) NULL,
    DailyID int NULL,
    EditNowByID nvarchar(50) NULL,
    EditStartedOn datetime NULL,
    FirstName nvarchar(255) NULL,
    InterfaceID int NULL,
    InterfaceNoteID int NULL,
    LastName nvarchar(255) NULL,
    LastTransmittedDateTime datetime NULL,
    MDMInterfaceState int NULL,
    MedRecId nvarchar(50) NULL,
    MedRecNum nvarchar(50) NULL,
    MessageControlID nvarchar(50) NULL,
    MiddleName nvarchar(255) NULL,
    NoteDate datetime NULL,
    NoteDateTime datetime NULL,
    NoteStatus int NULL,
    NoteTime varchar(11) NULL,
    NoteType nvarchar(255) NULL,
    NoteTypeID nvarchar(50) NULL,
    PatientFirstName nvarchar(255) NULL,
    PatientLastName nvarchar(255) NULL,
    PrimAttendingFirstName nvarchar(255) NULL,
    PrimAttendingLastName nvarchar(255) NULL,
    PrintDailyAttending bit NOT NULL DEFAULT 0,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    SignedByUserID nvarchar(50) NULL,
    SignedDate datetime NULL,
    SignedTime varchar(11) NULL,
    TransmitErrorMessage nvarchar(max) NULL,
    VoidOn datetime NULL,
    VoidReason nvarchar(255) NULL,
    VoidUserID nvarchar(50) NULL,
    DataRetrieveStartDate datetime NULL,
    DataRetrieveStartTime varchar(11) NULL,
    DataRetrievalEndDate datetime NULL,
    DataRetrievalEndTime varchar(11) NULL,
    InfantProcedureID int NULL,
    NoteComplete bit NOT NULL DEFAULT 0,
    Sex nvarchar(50) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    FullName nvarchar(255) NULL
)

CREATE TABLE ProcedureComments (
    ProcedureCommentID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    Comment nvarchar(max) NULL,
    CommentsByStaffID nvarchar(50) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    InfantProcedureID int NULL
)

CREATE TABLE ProcedureText (
    ProcedureTextID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    ProcedureCodeID nvarchar(50) NULL,
    ProcedureText nvarchar(max) NULL,
    UserID nvarchar(50) NULL
)

CREATE TABLE ProgressNoteLines (
    ProgressNoteLineID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CreatedByUserID nvarchar(50) NULL,
    PatientNoteID int NULL,
    LineText nvarchar(max) NULL,
    LineLevel int NULL,
    UpdatedOn datetime NULL,
    FontStyle nvarchar(10) NULL,
    FontSize int NULL
)

CREATE TABLE TextCommentTemplates (
    TextCommentTemplatesID int NOT NULL PRIMARY KEY,
    Description nvarchar(max) NULL,
    TextBlock nvarchar(max) NULL,
    UserID nvarchar(50) NULL
)

-- Reminders, their generation rules and patient education resources
CREATE TABLE PatientResourceParmRules (
    PatientResourceParmRuleID nvarchar(50) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    IsCustomField bit NOT NULL DEFAULT 0,
    Operator nvarchar(255) NULL,
    PatientResourceRuleID int NULL,
    Value1 nvarchar(255) NULL,
    Value2 float NULL
)

CREATE TABLE PatientResources (
    PatientResourceID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    FilePath nvarchar(255) NULL,
    PatientResourceRuleID int NULL,
    ResourceDescription nvarchar(max) NULL,
    ResourceFilePath nvarchar(255) NULL
)

-- Event flowsheets
CREATE TABLE EventFlowsheetReportRecords (
    EventFlowsheetReportRecordID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    CreatedByUserID nvarchar(50) NULL,
    PatientID int NULL,
    EventFlowsheetID int NULL,
    EventDescription nvarchar(255) NULL,
    EventStartDate datetime NULL,
    EventStartTime varchar(11) NULL,
    DataDateTime datetime NULL,
    LineText nvarchar(max) NULL
)

CREATE TABLE EventFlowsheets (
    EventFlowsheetID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgId nvarchar(50) NULL,
    PatientID int NULL,
    EventType nvarchar(255) NULL,
    LinkedID nvarchar(50) NULL,
    StartDate datetime NULL,
    StartTime varchar(11) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

-- Nursing flowsheet: flowsheets, grid and tab definitions, vitals, IVs, intakes, outputs, O2 therapy, nursing codes, value ranges
CREATE TABLE CodeClassifications (
    CodeClassifierID nvarchar(50) NOT NULL,
    CodeType nvarchar(255) NOT NULL,
    CodeValue nvarchar(255) NOT NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    PRIMARY KEY (CodeClassifierID, CodeType, CodeValue)
)

CREATE TABLE CodeClassifiers (
    CodeClassifierID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(max) NULL,
    ExtractNoForVON nvarchar(255) NULL,
    FHHProblemCodes bit NOT NULL DEFAULT 0,
    Formulas bit NOT NULL DEFAULT 0,
    InfantAdmitResuscitations bit NOT NULL DEFAULT 0,
    Infants bit NOT NULL DEFAULT 0,
    MaternalComplications bit NOT NULL DEFAULT 0,
    MaternalMedications bit NOT NULL DEFAULT 0,
    MedicationCodes bit NOT NULL DEFAULT 0,
    medicationroutes bit NOT NULL DEFAULT 0,
    O2DeliveryModes bit NOT NULL DEFAULT 0,
    ProblemCodes bit NOT NULL DEFAULT 0,
    ProcedureCodes bit NOT NULL DEFAULT 0,
    SystemUse bit NOT NULL DEFAULT 0
)
GO
-- The code classifiers the Vermont Oxford extract looks up (frmNNMVON)
INSERT INTO CodeClassifiers (CodeClassifierID, Description) VALUES
    ('VonAmagsulf', 'Vermont Oxford Amagsulf'),
    ('VonAster', 'Vermont Oxford Aster'),
    ('VONCaffeine', 'Vermont Oxford Caffeine'),
    ('VONCHORIO', 'Vermont Oxford CHORIO'),
    ('VonCMAL', 'Vermont Oxford CMAL'),
    ('VonCongenInf', 'Vermont Oxford CongenInf'),
    ('VONCPAP', 'Vermont Oxford CPAP'),
    ('VonDRBM', 'Vermont Oxford DRBM'),
    ('VonDRCC', 'Vermont Oxford DRCC'),
    ('VonDRCPAP', 'Vermont Oxford DRCPAP'),
    ('VonDREP', 'Vermont Oxford DREP'),
    ('VonDRET', 'Vermont Oxford DRET'),
    ('VonDRLMA', 'Vermont Oxford DRLMA'),
    ('VonDRNIMV', 'Vermont Oxford DRNIMV'),
    ('VonDROX', 'Vermont Oxford DROX'),
    ('VonDRSURF', 'Vermont Oxford DRSURF'),
    ('VonEBSEPS', 'Vermont Oxford EBSEPS'),
    ('VonECMOP', 'Vermont Oxford ECMOP'),
    ('VONETTVENT', 'Vermont Oxford ETTVENT'),
    ('voneyex', 'Vermont Oxford eyex'),
    ('VonGIPERF', 'Vermont Oxford GIPERF'),
    ('VONHFNC', 'Vermont Oxford HFNC'),
    ('VONHFV', 'Vermont Oxford HFV'),
    ('VONHISPANIC', 'Vermont Oxford HISPANIC'),
    ('VONIndometh', 'Vermont Oxford Indometh'),
    ('VONMDIABETES', 'Vermont Oxford MDIABETES'),
    ('VonMecasp', 'Vermont Oxford Mecasp'),
    ('VonMeningitis', 'Vermont Oxford Meningitis'),
    ('VONMHYPERTENS', 'Vermont Oxford MHYPERTENS'),
    ('VonNAS', 'Vermont Oxford NAS'),
    ('VonNEC', 'Vermont Oxford NEC'),
    ('vonnecsurg', 'Vermont Oxford necsurg'),
    ('VONNIMV', 'Vermont Oxford NIMV'),
    ('vonosurg', 'Vermont Oxford osurg'),
    ('VonPDA', 'Vermont Oxford PDA'),
    ('VonPNTX', 'Vermont Oxford PNTX'),
    ('VONProbiotics', 'Vermont Oxford Probiotics'),
    ('VonPVL', 'Vermont Oxford PVL'),
    ('VonRDS', 'Vermont Oxford RDS'),
    ('vonropsurg', 'Vermont Oxford ropsurg'),
    ('VonSeizure', 'Vermont Oxford Seizure'),
    ('VONSurfx', 'Vermont Oxford Surfx'),
    ('VonTRCSUCMA', 'Vermont Oxford TRCSUCMA'),
    ('vonusound1', 'Vermont Oxford usound1'),
    ('VONVENT', 'Vermont Oxford VENT'),
    ('VONVitaminA', 'Vermont Oxford VitaminA')
GO

CREATE TABLE FeedingMethods (
    FeedingMethodID nvarchar(50) NOT NULL PRIMARY KEY,
    Description nvarchar(max) NULL,
    Intakes nvarchar(255) NULL,
    Type nvarchar(10) NULL,
    Active bit NOT NULL DEFAULT 1
)

CREATE TABLE FlowsheetReportRecords (
    OrgID varchar(9) NOT NULL,
    PatientID bigint NOT NULL,
    FlowsheetStartDateTime datetime NOT NULL,
    GeneratedByUserID varchar(15) NOT NULL,
    SortOrder int NOT NULL,
    GeneratedDateTime datetime NOT NULL,
    EntryType varchar(50) NULL,
    EntityID float NOT NULL,
    EntryByUserID varchar(15) NULL,
    EntryByUserName varchar(100) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    Revision int NULL,
    LineLevel int NOT NULL,
    EntityDateTime datetime NULL,
    DataText varchar(5000) NULL,
    CommentText varchar(2500) NULL,
    Revised bit NULL,
    DataText2 varchar(2500) NULL,
    PRIMARY KEY (OrgID, PatientID, FlowsheetStartDateTime, GeneratedByUserID, SortOrder)
)

CREATE TABLE FlowsheetReportRecordsFluidTotals (
    OrgID varchar(9) NOT NULL,
    PatientID bigint NOT NULL,
    FlowsheetStartDateTime datetime NOT NULL,
    GeneratedByUserID varchar(15) NOT NULL,
    SortOrder int NOT NULL,
    GeneratedDateTime datetime NOT NULL,
    DataText varchar(5000) NULL,
    SectionNum int NULL,
    PRIMARY KEY (OrgID, PatientID, FlowsheetStartDateTime, GeneratedByUserID, SortOrder)
)

CREATE TABLE FlowsheetReportRecordsIntakes (
    OrgID varchar(9) NOT NULL,
    PatientID bigint NOT NULL,
    FlowsheetStartDateTime datetime NOT NULL,
    GeneratedByUserID varchar(15) NOT NULL,
    SortOrder int NOT NULL,
    GeneratedDateTime datetime NOT NULL,
    EntryType varchar(50) NULL,
    EntityID float NOT NULL,
    EntryByUserID varchar(15) NULL,
    EntryByUserName varchar(100) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    Revision int NULL,
    LineLevel int NOT NULL,
    EntityDateTime datetime NULL,
    DataText varchar(5000) NULL,
    CommentText varchar(2500) NULL,
    Revised bit NULL,
    TextLine2 varchar(500) NULL,
    PRIMARY KEY (OrgID, PatientID, FlowsheetStartDateTime, GeneratedByUserID, SortOrder)
)

CREATE TABLE FlowsheetReportRecordsIVs (
    OrgID varchar(9) NOT NULL,
    PatientID bigint NOT NULL,
    FlowsheetStartDateTime datetime NOT NULL,
    GeneratedByUserID varchar(15) NOT NULL,
    SortOrder int NOT NULL,
    GeneratedDateTime datetime NOT NULL,
    EntryType varchar(50) NULL,
    EntryByUserID varchar(15) NULL,
    EntryByUserName varchar(100) NULL,
    IVIDUserAssigned varchar(9) NULL,
    StartDate datetime NULL,
    StartTime varchar(11) NULL,
    Revision int NULL,
    LineLevel int NOT NULL,
    EntityDateTime datetime NULL,
    EntityIVIDUserAssigned varchar(9) NULL,
    DataText varchar(5000) NULL,
    CommentText varchar(2500) NULL,
    Revised bit NULL,
    NrsIVsID float NULL,
    EntrEntityID float NULL,
    EntrEntryByUserName varchar(100) NULL,
    EntrDataDate datetime NULL,
    EntrDataTime varchar(11) NULL,
    EntrRevision int NULL,
    EntrLineLevel int NULL,
    EntrEntityDateTime datetime NULL,
    EntrDataText varchar(500) NULL,
    EntrCommentText varchar(500) NULL,
    EntrRevised bit NULL,
    EntrNrsIVEntriesID float NULL,
    PRIMARY KEY (OrgID, PatientID, FlowsheetStartDateTime, GeneratedByUserID, SortOrder)
)

CREATE TABLE FlowsheetReportRecordsNursingCares (
    OrgID varchar(9) NOT NULL,
    PatientID bigint NOT NULL,
    FlowsheetStartDateTime datetime NOT NULL,
    GeneratedByUserID varchar(15) NOT NULL,
    SortOrder int NOT NULL,
    GeneratedDateTime datetime NOT NULL,
    EntryType varchar(50) NULL,
    EntityID float NOT NULL,
    EntryByUserID varchar(15) NULL,
    EntryByUserName varchar(100) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    Revision int NULL,
    LineLevel int NOT NULL,
    EntityDateTime datetime NULL,
    DataText varchar(5000) NULL,
    CommentText varchar(2500) NULL,
    Revised bit NULL,
    NrsNursingCaresID float NULL,
    WndEntityID float NULL,
    WndEntryByUserName varchar(100) NULL,
    WndRevision int NULL,
    WndLineLevel int NULL,
    WndDataText varchar(500) NULL,
    WndCommentText varchar(500) NULL,
    WndRevised bit NULL,
    WndNrsWoundsID float NULL,
    PRIMARY KEY (OrgID, PatientID, FlowsheetStartDateTime, GeneratedByUserID, SortOrder)
)

CREATE TABLE Flowsheets (
    FlowsheetID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    AccountNum nvarchar(50) NULL,
    FirstName nvarchar(255) NULL,
    FlowsheetDate datetime NULL,
    InterfaceID int NULL,
    LastName nvarchar(255) NULL,
    MDMInterfaceState int NULL,
    MedRecId nvarchar(50) NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE FluidNutrition (
    FluidNutritionID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    BreastMilkDayVolume float NULL,
    BreastMilkFeedingVolume float NULL,
    BreastMilkFrequency nvarchar(255) NULL,
    BreastMilkPOFrequency nvarchar(255) NULL,
    BreastMilkRoute nvarchar(255) NULL,
    BreastMilkStrength nvarchar(255) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    FormulaDayVolume float NULL,
    FormulaFeedingVolume float NULL,
    FormulaFrequency nvarchar(255) NULL,
    FormulaID nvarchar(50) NULL,
    FormulaPOFrequency nvarchar(255) NULL,
    FormulaRoute nvarchar(255) NULL,
    FormulaStrength nvarchar(255) NULL
)

CREATE TABLE FluidTargets (
    FluidTargetID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    MlPerHour float NULL,
    MlPerKgPerDay float NULL
)

CREATE TABLE Formulas (
    FormulaID nvarchar(50) NOT NULL PRIMARY KEY,
    DonorMilkPercent float NULL,
    FormulaName nvarchar(255) NULL,
    FormulaPercent float NULL,
    MotherMilkPercent int NULL,
    SystemUse bit NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1,
    CaloriesPerOunce float NULL,
    ProteinGramsPerDeciliter float NULL,
    FatGramsPerDeciliter float NULL,
    CalciumMgPerDeciliter float NULL,
    PhosphorusMgPerDeciliter float NULL,
    IronMgPerDeciliter float NULL,
    ZincMgPerDeciliter float NULL,
    VitaminDIUsPerDeciliter float NULL,
    VitaminAIUsPerDeciliter float NULL,
    MagnesiumMgPerDeciliter float NULL
)

CREATE TABLE InfantLines (
    InfantLineID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DateStarted datetime NULL,
    DateStopped datetime NULL,
    linetypeid int NULL,
    TimeStarted varchar(11) NULL,
    TimeStopped varchar(11) NULL
)

CREATE TABLE InfantO2TherapyRunDetails (
    InfantO2TherapyRunDetailsID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    AnteriorApicalLeft nvarchar(255) NULL,
    AnteriorApicalRight nvarchar(255) NULL,
    AnteriorBasalLeft nvarchar(255) NULL,
    AnteriorBasalRight nvarchar(255) NULL,
    ApneaTime float NULL,
    BagPresent nvarchar(255) NULL,
    ByBagMask nvarchar(255) NULL,
    CircuitChangeDate datetime NULL,
    Comments nvarchar(max) NULL,
    CPAPBackgroundRate nvarchar(255) NULL,
    CPAPNasalProngsLength nvarchar(255) NULL,
    DataDate datetime NULL,
    DataDateTime datetime NULL,
    DataTime varchar(11) NULL,
    DeliveryMode nvarchar(255) NULL,
    EDICatheter nvarchar(255) NULL,
    EdiCatheterLocation nvarchar(255) NULL,
    EdiMin nvarchar(255) NULL,
    EdiPeak nvarchar(255) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    ETtubeRetaped bit NOT NULL DEFAULT 0,
    ETtubeRetapeReasonID nvarchar(50) NULL,
    EventFlowsheetID int NULL,
    ExpiratoryTime float NULL,
    FiO2Analyzed nvarchar(255) NULL,
    FiO2Calibration nvarchar(255) NULL,
    FiO2High nvarchar(255) NULL,
    FiO2Low nvarchar(255) NULL,
    Flow nvarchar(255) NULL,
    FlowRate float NULL,
    FlowRateID int NULL,
    GasTemp nvarchar(255) NULL,
    InfantO2TherapyRunID int NULL,
    Intubated bit NOT NULL DEFAULT 0,
    IntubatedReason nvarchar(255) NULL,
    IP nvarchar(255) NULL,
    ITimePercent float NULL,
    JetBackupIERatio nvarchar(255) NULL,
    JetBackupItime datetime NULL,
    JetBackupPEEP nvarchar(255) NULL,
    JetBackupPIP float NULL,
    JetBackupRate float NULL,
    JetBackupTemperature nvarchar(255) NULL,
    LeakPercent nvarchar(255) NULL,
    LongComments nvarchar(max) NULL,
    MAP float NULL,
    MapHigh nvarchar(255) NULL,
    MapLow nvarchar(255) NULL,
    MaskSizeID int NULL,
    MeanPressure nvarchar(255) NULL,
    MethHGBLevel float NULL,
    MinuteVolume nvarchar(255) NULL,
    MonitorAudit nvarchar(255) NULL,
    NasalCannulaType nvarchar(255) NULL,
    NasalProngColor nvarchar(255) NULL,
    NasalProngsSize nvarchar(255) NULL,
    NAVALevel nvarchar(255) NULL,
    NextRTCheckIn nvarchar(255) NULL,
    NO2Analyzed float NULL,
    NOAnalyzed float NULL,
    NOOrdered float NULL,
    NrsVitalsID int NULL,
    O2CPAPValue float NULL,
    O2Percent float NULL,
    OperationalVerification nvarchar(255) NULL,
    PeakPressure nvarchar(255) NULL,
    PeepHigh nvarchar(255) NULL,
    PeepLow nvarchar(255) NULL,
    PlateauPressure nvarchar(255) NULL,
    PosteriorApicalLeft nvarchar(255) NULL,
    PosteriorApicalRight nvarchar(255) NULL,
    PosteriorBasalLeft nvarchar(255) NULL,
    PosteriorBasalRight nvarchar(255) NULL,
    PressureLimitHigh nvarchar(255) NULL,
    PressureLimitLow nvarchar(255) NULL,
    PressureSupport float NULL,
    Respirations float NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    SecretionsAmount nvarchar(255) NULL,
    SecretionsColor nvarchar(255) NULL,
    SecretionsConsistancy nvarchar(255) NULL,
    Sensitivity nvarchar(255) NULL,
    ServoHigh nvarchar(255) NULL,
    ServoLow nvarchar(255) NULL,
    TotalRate nvarchar(255) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    VentDeltaP float NULL,
    VentHertz float NULL,
    VentIERatio nvarchar(255) NULL,
    VentItime datetime NULL,
    VentMinVolume nvarchar(255) NULL,
    VentMinVolumeHighAlarm nvarchar(255) NULL,
    VentMinVolumeLowAlarm nvarchar(255) NULL,
    VentPEEP float NULL,
    VentPIP float NULL,
    VentRate float NULL,
    VentServo nvarchar(255) NULL,
    VentSN nvarchar(255) NULL,
    VentTemp float NULL,
    VentTidalVolume float NULL,
    VentTubeSize float NULL,
    VentTubeTapedAt float NULL,
    Venttype nvarchar(255) NULL,
    VentWiggle nvarchar(255) NULL,
    VerifiedBy nvarchar(50) NULL,
    VerifiedOn datetime NULL,
    VerifyNoLeak nvarchar(255) NULL,
    VTExhaled nvarchar(255) NULL,
    VTExpCalc nvarchar(255) NULL,
    VTSpontaneous nvarchar(255) NULL,
    InternalAnteriorApicalLeft varchar(500) NULL,
    InternalAnteriorApicalRight varchar(500) NULL,
    InternalAnteriorBasalLeft varchar(500) NULL,
    InternalAnteriorBasalRight varchar(500) NULL,
    InternalPosteriorApicalLeft varchar(500) NULL,
    InternalPosteriorApicalRight varchar(500) NULL,
    InternalPosteriorBasalLeft varchar(500) NULL,
    InternalPosteriorBasalRight varchar(500) NULL,
    InternalVentType varchar(500) NULL,
    InternalIntubatedReason varchar(500) NULL,
    InternalFlowRateID varchar(500) NULL,
    InternalNasalProngsSize varchar(500) NULL,
    InternalNasalProngColor varchar(500) NULL,
    InternalNasalCannulaType varchar(500) NULL,
    InternalMaskSizeID varchar(500) NULL,
    InternalETtubeRetapeReasonID varchar(500) NULL,
    InternalVentWiggle varchar(500) NULL,
    InternalRespirations varchar(500) NULL
)

CREATE TABLE InfantO2TherapyRuns (
    InfantO2TherapyRunID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DeliveryMode nvarchar(255) NULL,
    EndDate datetime NULL,
    EndTime varchar(11) NULL,
    InlineSuctionEver bit NOT NULL DEFAULT 0,
    LongProngsEver bit NOT NULL DEFAULT 0,
    MaxMAPEver float NULL,
    MaxPeakPressureEver float NULL,
    MaxPEEPEver float NULL,
    MaxPercentEver float NULL,
    MaxRateEver float NULL,
    NitricOxide bit NOT NULL DEFAULT 0,
    PATIENTIDS nvarchar(255) NULL,
    RunComplete bit NOT NULL DEFAULT 0,
    ShortProngsEver bit NOT NULL DEFAULT 0,
    StartDate datetime NULL,
    StartTime varchar(11) NULL
)

CREATE TABLE IVDetailsTemplate (
    IVDetailsTemplateID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    IVDetailTemplateID nvarchar(50) NULL,
    Name nvarchar(255) NULL,
    Template nvarchar(255) NULL,
    TemplateName nvarchar(255) NULL,
    TemplateType nvarchar(255) NULL
)

CREATE TABLE IVFluids (
    IVFluidsID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    InterfaceStatus int NULL
)

CREATE TABLE LineTypes (
    linetypeid int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Description nvarchar(max) NULL
)

CREATE TABLE NrsABs (
    NrsABsID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    Activity nvarchar(255) NULL,
    Color nvarchar(255) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EntryType nvarchar(255) NULL,
    EventFlowsheetID int NULL,
    HR float NULL,
    InternalActivity nvarchar(255) NULL,
    InternalColor nvarchar(255) NULL,
    InternalEntryType nvarchar(255) NULL,
    InternalObservation nvarchar(255) NULL,
    InternalRespPattern nvarchar(255) NULL,
    InternalStimulation nvarchar(255) NULL,
    LengthOfBrady float NULL,
    LongComments nvarchar(max) NULL,
    MonitorAudit nvarchar(255) NULL,
    Observation nvarchar(255) NULL,
    RespPattern nvarchar(255) NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    SaO2 float NULL,
    Stimulation nvarchar(255) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE NrsAssessCVResps (
    NrsAssessCVRespsID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EventFlowsheetID int NULL,
    LongComments nvarchar(max) NULL,
    MonitorAudit nvarchar(255) NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE NrsAssessments (
    NrsAssessmentsID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    Barcode nvarchar(255) NULL,
    BarcodeVerified bit NOT NULL DEFAULT 0,
    BPText nvarchar(max) NULL,
    Caption nvarchar(255) NULL,
    CopyForward bit NOT NULL DEFAULT 0,
    DataDate datetime NULL,
    DataDateTime datetime NULL,
    DataTime varchar(11) NULL,
    DeliveryMode nvarchar(255) NULL,
    DietID nvarchar(50) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EntityIVIDUserAssigned nvarchar(255) NULL,
    EventFlowsheetID int NULL,
    IDColumnName nvarchar(255) NULL,
    InfantO2TherapyRunID int NULL,
    GIAbdomen nvarchar(255) NULL,
    InternalGIAbdomen nvarchar(255) NULL,
    IntBreakdownText nvarchar(max) NULL,
    InternalIntBreakdownText nvarchar(max) NULL,
    IntRashText nvarchar(max) NULL,
    InternalIntRashText nvarchar(max) NULL,
    IntHeadCirc float NULL,
    IntLength float NULL,
    IVIDUserAssigned nvarchar(255) NULL,
    LongComments nvarchar(max) NULL,
    LotNumber nvarchar(255) NULL,
    LotNumber1 nvarchar(255) NULL,
    LotNumber2 nvarchar(255) NULL,
    MethodID nvarchar(50) NULL,
    MonitorAudit nvarchar(255) NULL,
    NrsIVsID int NULL,
    NrsNursingCaresID int NULL,
    O2Mode nvarchar(255) NULL,
    RequireCommentForRevision bit NOT NULL DEFAULT 0,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    StartTime datetime NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE NrsBloodGases (
    NrsBloodGasesID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    Base float NULL,
    BaseValue float NULL,
    Bedside nvarchar(255) NULL,
    CO2 float NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    HCO3 float NULL,
    O2 float NULL,
    Ph float NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    Type int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    VerifiedBy nvarchar(50) NULL,
    VerifiedOn datetime NULL,
    InternalType varchar(500) NULL
)

CREATE TABLE NrsEnvironments (
    NrsEnvironmentsID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EventFlowsheetID int NULL,
    EyesCovered bit NOT NULL DEFAULT 0,
    InternalLights nvarchar(255) NULL,
    InternalPhotoTherapyText nvarchar(max) NULL,
    Lights nvarchar(255) NULL,
    LongComments nvarchar(max) NULL,
    Lumens float NULL,
    MonitorAudit nvarchar(255) NULL,
    phototherapytext nvarchar(max) NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE NrsIntakes (
    NrsIntakesID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    Amount float NULL,
    Barcode nvarchar(255) NULL,
    BarcodeVerified bit NOT NULL DEFAULT 0,
    BreastMinutes float NULL,
    CalciumMgPerDeciliter nvarchar(255) NULL,
    caloriesperounce float NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    Diet nvarchar(255) NULL,
    DietID nvarchar(50) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EventFlowsheetID int NULL,
    FatGramsPerDeciliter float NULL,
    ResidualsText nvarchar(max) NULL,
    InternalResidualsText nvarchar(max) NULL,
    IronMgPerDeciliter nvarchar(255) NULL,
    LongComments nvarchar(max) NULL,
    LotNumber1 nvarchar(255) NULL,
    LotNumber2 nvarchar(255) NULL,
    MagnesiumMgPerDeciliter nvarchar(255) NULL,
    MethodID nvarchar(50) NULL,
    MonitorAudit nvarchar(255) NULL,
    PhosphorusMgPerDeciliter nvarchar(255) NULL,
    ProteinGramsPerDeciliter float NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    VitaminAIUsPerDeciliter nvarchar(255) NULL,
    VitaminDIUsPerDeciliter nvarchar(255) NULL,
    ZincMgPerDeciliter nvarchar(255) NULL,
    InternalDietID varchar(500) NULL
)

CREATE TABLE NrsIVEntries (
    NrsIVEntriesID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    AmtInfusedLastHr float NULL,
    AmtOnPump float NULL,
    ContinuedFromID nvarchar(50) NULL,
    DataDate datetime NULL,
    DataDateTime datetime NULL,
    DataTime varchar(11) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EventFlowsheetID int NULL,
    InternalSite nvarchar(255) NULL,
    IVIDUserAssigned nvarchar(255) NULL,
    LongComments nvarchar(max) NULL,
    MonitorAudit nvarchar(255) NULL,
    NrsIVsID int NULL,
    PumpZeroed bit NOT NULL DEFAULT 0,
    Rate nvarchar(255) NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    Site nvarchar(255) NULL,
    SiteCheck nvarchar(255) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE NrsIVMedications (
    NrsIVMedicationID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    MedicationGivenID int NULL,
    NrsIVsID int NULL
)

CREATE TABLE NrsIVs (
    NrsIVsID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    Albumin float NULL,
    BagHungBy nvarchar(50) NULL,
    BloodProduct nvarchar(255) NULL,
    BloodUnitNumber nvarchar(255) NULL,
    CalciumGluconate float NULL,
    CalciumGluconateUnit nvarchar(50) NULL,
    ComponentsDescription nvarchar(max) NULL,
    continuedfromid nvarchar(50) NULL,
    DataDateTime datetime NULL,
    EarlyHyperal bit NOT NULL DEFAULT 0,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EntityIVIDUserAssigned varchar(9) NULL,
    EventFlowsheetID int NULL,
    Heparin float NULL,
    HyperalBagNumber nvarchar(255) NULL,
    HyperalBagVolume float NULL,
    HyperalDextrosePct float NULL,
    HyperalHeparin float NULL,
    HyperalProteinGrams float NULL,
    InternalBloodProduct nvarchar(255) NULL,
    IVIDUserAssigned nvarchar(255) NULL,
    KAcetate float NULL,
    KAcetateUnit nvarchar(50) NULL,
    KCL float NULL,
    KCLUnit nvarchar(50) NULL,
    LipidsCaloriesPerMl float NULL,
    LipidsConcentrationPercentage float NULL,
    LipidsID nvarchar(20) NULL,
    LongComments nvarchar(max) NULL,
    MedicationConcentration float NULL,
    MedicationConcentrationUOM nvarchar(50) NULL,
    MedicationGivenID int NULL,
    MedicationGivenIDs nvarchar(255) NULL,
    MonitorAudit nvarchar(255) NULL,
    NaAcetate float NULL,
    NaAcetateUnit nvarchar(50) NULL,
    NaCL float NULL,
    NaCLUnit nvarchar(50) NULL,
    NormalSaline nvarchar(255) NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    RingersSolution bit NOT NULL DEFAULT 0,
    SolutionDextrosePct float NULL,
    StartDate datetime NULL,
    StartTime varchar(11) NULL,
    StopDate datetime NULL,
    StopTime varchar(11) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE NrsMonitors (
    NrsMonitorsID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EventFlowsheetID int NULL,
    LongComments nvarchar(max) NULL,
    MonitorAudit nvarchar(255) NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE NrsNursingCares (
    NrsNursingCaresID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EventFlowsheetID int NULL,
    LongComments nvarchar(max) NULL,
    MonitorAudit nvarchar(255) NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    SortDateTime datetime NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE NrsOutputs (
    NrsOutputsID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    AbdomenCC float NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EventFlowsheetID int NULL,
    FlowsheetDate datetime NULL,
    FSCodeID int NULL,
    EmesisType nvarchar(255) NULL,
    InternalEmesisType nvarchar(255) NULL,
    StoolType nvarchar(255) NULL,
    InternalStoolType nvarchar(255) NULL,
    LongComments nvarchar(max) NULL,
    MonitorAudit nvarchar(255) NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    UrineCC float NULL
)

CREATE TABLE NrsParentCares (
    NrsParentCaresID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EventFlowsheetID int NULL,
    ParentProvidedsText nvarchar(max) NULL,
    InternalParentProvidedsText nvarchar(max) NULL,
    Person nvarchar(255) NULL,
    InternalPerson nvarchar(255) NULL,
    InteventionLength float NULL,
    LongComments nvarchar(max) NULL,
    MonitorAudit nvarchar(255) NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE NrsTempEnvs (
    NrsTempEnvID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    NrsVitalsID int NULL,
    TempEnvCodeID int NULL
)

CREATE TABLE NrsVitals (
    NrsVitalsID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    ConchaTempBed float NULL,
    DataDate datetime NULL,
    DataDateTime datetime NULL,
    DataTime varchar(11) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EventFlowsheetID int NULL,
    HeartRate float NULL,
    InfantO2TherapyRunDetailsID int NULL,
    InternalNasalAssessmentsID nvarchar(50) NULL,
    InternalSuctionLocation nvarchar(255) NULL,
    InternalSuctionMethod nvarchar(255) NULL,
    InternalSuctionResultsID nvarchar(50) NULL,
    LongComments nvarchar(max) NULL,
    MonitorAudit nvarchar(255) NULL,
    NasalAssessmentsID int NULL,
    NeuroActivity nvarchar(255) NULL,
    O2Mode nvarchar(255) NULL,
    O2Percent float NULL,
    O2SatPost float NULL,
    O2SatPre float NULL,
    RespColor nvarchar(255) NULL,
    Respirations float NULL,
    RespRetractions nvarchar(255) NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    SuctionLocation nvarchar(255) NULL,
    SuctionMethod nvarchar(255) NULL,
    SuctionResultsID int NULL,
    TransCO2 float NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE NrsWounds (
    NrsWoundsID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    Caption nvarchar(255) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EventFlowsheetID int NULL,
    Location nvarchar(255) NULL,
    InternalLocation nvarchar(255) NULL,
    LongComments nvarchar(max) NULL,
    MonitorAudit nvarchar(255) NULL,
    NrsNursingCaresID int NULL,
    RequireCommentForRevision bit NOT NULL DEFAULT 0,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE RTEntries (
    RTEntryID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    Migrated bit NOT NULL DEFAULT 0,
    Revision int NULL
)

CREATE TABLE Transfusions (
    TransfusionID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    BloodProduct bit NOT NULL DEFAULT 0,
    DataDate datetime NULL,
    DataTime varchar(11) NULL
)

CREATE TABLE Vitals (
    VitalID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    BPdiast float NULL,
    BPsyst float NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    HeadCirc float NULL,
    HeartRate float NULL,
    Length float NULL,
    O2Sat float NULL,
    Respirations float NULL,
    Tempr float NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    Weight float NULL,
    WorkingWeight float NULL,
    Comments nvarchar(max) NULL
)

-- Data extracts
CREATE TABLE DailyExtractLog (
    DailyExtractLogID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    EntryDateTime datetime NULL,
    EntryID int NULL,
    EntryText nvarchar(max) NULL
)

CREATE TABLE DataExtractDataPoints (
    DataExtractDataPointID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AltAbbreviation nvarchar(255) NULL,
    DataExtractID int NULL,
    DataPointCodeID nvarchar(50) NULL,
    SortSeq int NULL
)

CREATE TABLE DataExtractRuleParameters (
    DataExtractRuleParameterID nvarchar(50) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    DataExtractDataPointID int NULL,
    DataExtractID int NULL,
    ExtractRuleType nvarchar(255) NULL,
    MyField nvarchar(100) NULL,
    MyOperator nvarchar(20) NULL,
    SortOrder int NULL,
    Value1 nvarchar(255) NULL,
    Value2 nvarchar(255) NULL
)

CREATE TABLE DataExtracts (
    DataExtractID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    DefaultFileName nvarchar(255) NULL,
    ExtractDescription nvarchar(max) NULL,
    LastRunByUserID nvarchar(50) NULL,
    LastRunTime datetime NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE DataPointCodes (
    DataPointCodeID nvarchar(50) NOT NULL PRIMARY KEY,
    DataPointDescription nvarchar(max) NULL
)

CREATE TABLE DataPointTranslations (
    DataPointTranslationID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NULL DEFAULT 1,
    Category nvarchar(255) NULL,
    CategoryID nvarchar(50) NULL,
    Code nvarchar(255) NULL,
    DataPointCodeID nvarchar(50) NULL,
    GridColumn nvarchar(255) NULL,
    NursingFlowsheetCodeID int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

-- Audit trail and logs
CREATE TABLE AuditPatientDataEvents (
    AuditID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AuditDate datetime NULL,
    AuditNNMUser nvarchar(255) NULL,
    AuditType nvarchar(255) NULL,
    AuditWorkstation nvarchar(50) NULL,
    DataDescription nvarchar(max) NULL,
    IncludesMultPts nvarchar(255) NULL,
    ORGPTPATIENTID int NULL
)

CREATE TABLE AuditPatientDataEvents_Hash (
    RowID varbinary(20) NOT NULL PRIMARY KEY,
    Hash varbinary(20) NULL
)

CREATE TABLE AuditTrail (
    MyKey int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PatientID int NULL,
    ListChanges nvarchar(max) NULL,
    ParentTableKey nvarchar(255) NULL,
    ParentTableName nvarchar(255) NULL,
    TableKey varchar(150) NULL,
    TableKeyLiterals varchar(450) NULL,
    TableName nvarchar(255) NULL,
    UpdateDateTime datetime NULL,
    UpdateType nvarchar(255) NULL,
    UpdateUser nvarchar(50) NULL,
    Workstation nvarchar(50) NULL
)

CREATE TABLE AuditTrail_Hash (
    RowID varbinary(20) NOT NULL PRIMARY KEY,
    Hash varbinary(20) NULL
)

CREATE TABLE AuditTrailReportRecords (
    MyKey int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ReportUserID nvarchar(50) NULL,
    TableName nvarchar(255) NULL,
    tableKey varchar(150) NULL,
    TableKeyLiterals varchar(450) NULL,
    updateDateTime datetime NULL,
    UpdateUser nvarchar(50) NULL,
    Workstation nvarchar(50) NULL,
    UpdateType nvarchar(255) NULL,
    PatientName nvarchar(255) NULL,
    AuditTrailKey int NULL,
    GrouperID int NULL,
    ListChanges nvarchar(max) NULL
)

CREATE TABLE DistReportingCriticalErrorLog (
    DistReportingCriticalErrorLogID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ErrorDateTime datetime NULL,
    ErrorMsg nvarchar(max) NULL
)

CREATE TABLE PatientAccessLog (
    PatientAccessLogID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    orgid nvarchar(50) NULL,
    PatientID int NULL,
    AccessDate datetime NULL,
    AccessUserID nvarchar(50) NULL,
    LastAccessTimeForDate datetime NULL
)

CREATE TABLE SecureFileTransferLog (
    SecureFileTransferLogID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    FileName nvarchar(255) NULL,
    HashValue nvarchar(255) NULL,
    TransmittedDateTime datetime NULL,
    VPNName nvarchar(255) NULL
)

CREATE TABLE UpgradeEvents (
    UpgradeEventID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    EventDesc nvarchar(max) NULL,
    EventType nvarchar(255) NULL
)

CREATE TABLE UpgradeFailure (
    err varchar(2000) NULL
)

-- Interfaces: ADT, birth, lab and monitor data, outbound documents and billing
CREATE TABLE ADTData (
    ADTDataID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Trigger] nvarchar(10) NULL,
    AdmissionDate datetime NULL,
    AdmissionTime datetime NULL,
    AssignedLocation nvarchar(255) NULL,
    AssignedLocation1 nvarchar(255) NULL,
    AssignedLocation2 nvarchar(255) NULL,
    AssignedRoom nvarchar(255) NULL,
    BandNumber nvarchar(255) NULL,
    BirthDate datetime NULL,
    BirthOrder int NULL,
    BirthTime datetime NULL,
    FirstName nvarchar(255) NULL,
    HospitalID nvarchar(50) NULL,
    LastName nvarchar(255) NULL,
    MedRecID nvarchar(50) NULL,
    MessageControlID nvarchar(50) NULL,
    MiddleName nvarchar(255) NULL,
    MotherAddress nvarchar(255) NULL,
    MotherAddress2 nvarchar(255) NULL,
    MotherBirthDate datetime NULL,
    MotherCity nvarchar(255) NULL,
    MotherCountry nvarchar(255) NULL,
    MotherFirstName nvarchar(255) NULL,
    MotherHospitalID nvarchar(50) NULL,
    MotherLastName nvarchar(255) NULL,
    MotherMiddleName nvarchar(255) NULL,
    MotherMRN nvarchar(255) NULL,
    MotherPhone nvarchar(255) NULL,
    MotherSSN nvarchar(255) NULL,
    MotherState nvarchar(255) NULL,
    MotherZip nvarchar(255) NULL,
    MsgDate datetime NULL,
    MsgTime datetime NULL,
    MultipleBirth nvarchar(255) NULL,
    PriorLocation nvarchar(255) NULL,
    PriorRoom nvarchar(255) NULL,
    Reviewed nvarchar(255) NULL,
    SecondaryID nvarchar(50) NULL,
    Sex nvarchar(255) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE AuxInterfaceLog (
    InterfaceLogID int IDENTITY (1,1) NOT NULL PRIMARY KEY,
    TransactionDateTime datetime NULL,
    MsgType nvarchar(3) NULL,
    TriggerEvent nvarchar(3) NULL,
    Direction int NULL,
    Status int NULL,
    Error nvarchar(255) NULL,
    FKField nvarchar(255) NULL,
    HL7Data nvarchar(max) NULL,
    MedRecNum nvarchar(60) NULL,
    HospitalID nvarchar(60) NULL,
    MessageControlID nvarchar(50) NULL,
    TransmitterID nvarchar(50) NULL,
    TransmissionType int NULL,
    InterfaceGUID nvarchar(40) NOT NULL
)

CREATE TABLE BirthData (
    BirthDataID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AbnormalFlags nvarchar(255) NULL,
    Comments nvarchar(max) NULL,
    DateTimeReceived datetime NULL,
    HospCode nvarchar(255) NULL,
    HospitalID nvarchar(50) NULL,
    MedRecID nvarchar(50) NULL,
    MessageControlID nvarchar(50) NULL,
    ReferenceRange nvarchar(255) NULL,
    ResultStatus nvarchar(255) NULL,
    Reviewed nvarchar(255) NULL,
    SentDate datetime NULL,
    SentTime varchar(11) NULL,
    Units nvarchar(255) NULL,
    Value nvarchar(255) NULL
)

CREATE TABLE BirthDataSupplemental (
    BirthDataSupplementalID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Comments nvarchar(max) NULL,
    DateTimeReceived datetime NULL,
    MedRecID nvarchar(50) NULL,
    MessageControlID nvarchar(50) NULL,
    PhysicianName nvarchar(255) NULL,
    ReportReleaseDate datetime NULL
)

CREATE TABLE DailyInterfaceData (
    DailyInterfaceDataID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    DateTimeReceived datetime NULL,
    HospitalID nvarchar(50) NULL,
    MedRecID nvarchar(50) NULL,
    MessageControlID nvarchar(50) NULL,
    NDField nvarchar(255) NULL,
    ObservationDateTime datetime NULL,
    Result nvarchar(255) NULL
)

CREATE TABLE DocumentASCII (
    DocumentASCIIId int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    DocumentID int NULL
)

CREATE TABLE DocumentsHeader (
    DocumentsHeaderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PatientID int NULL,
    AdmitAttendingDictationCode nvarchar(255) NULL,
    AdmitAttendingFirstName nvarchar(255) NULL,
    AdmitAttendingFullName nvarchar(255) NULL,
    AdmitAttendingLastName nvarchar(255) NULL,
    AdmitAttendingNPI nvarchar(255) NULL,
    AdmitAttendingUserID nvarchar(50) NULL,
    BirthDate datetime NULL,
    CreationDateTime datetime NULL,
    CurrentAttendingDictationCode nvarchar(255) NULL,
    CurrentAttendingFirstName nvarchar(255) NULL,
    CurrentAttendingFullName nvarchar(255) NULL,
    CurrentAttendingLastName nvarchar(255) NULL,
    CurrentAttendingNPI nvarchar(255) NULL,
    CurrentAttendingUserID nvarchar(50) NULL,
    DailyAttendingDictationCode nvarchar(255) NULL,
    DailyAttendingFirstName nvarchar(255) NULL,
    DailyAttendingFullName nvarchar(255) NULL,
    DailyAttendingLastName nvarchar(255) NULL,
    DailyAttendingNPI nvarchar(255) NULL,
    DailyAttendingUserID nvarchar(50) NULL,
    DischargeAttendingDictationCode nvarchar(255) NULL,
    DischargeAttendingFirstName nvarchar(255) NULL,
    DischargeAttendingFullName nvarchar(255) NULL,
    DischargeAttendingLastName nvarchar(255) NULL,
    DischargeAttendingNPI nvarchar(255) NULL,
    DischargeAttendingUserID nvarchar(50) NULL,
    DocumentDate datetime NULL,
    DocumentID int NULL,
    DocumentTime varchar(11) NULL,
    InterfaceDocumentID int NULL,
    InterfaceStatus int NULL,
    PatientAdmissionID int NULL,
    PatientFirstName nvarchar(255) NULL,
    PatientLastName nvarchar(255) NULL,
    PatientMiddleName nvarchar(255) NULL,
    PatientMRN nvarchar(255) NULL,
    PatientSecondaryID int NULL,
    PreparerDictationCode nvarchar(255) NULL,
    PreparerFirstName nvarchar(255) NULL,
    PreparerFullName nvarchar(255) NULL,
    PreparerLastName nvarchar(255) NULL,
    PreparerNPI nvarchar(255) NULL,
    PreparerUserID nvarchar(50) NULL,
    PrimarySignedOn datetime NULL,
    PrimarySignerDictationCode nvarchar(255) NULL,
    PrimarySignerFirstName nvarchar(255) NULL,
    PrimarySignerFullName nvarchar(255) NULL,
    PrimarySignerLastName nvarchar(255) NULL,
    PrimarySignerNPI nvarchar(255) NULL,
    PrimarySignerUserID nvarchar(50) NULL,
    Revision int NULL,
    SecondarySignedOn datetime NULL,
    SecondarySignerDictationCode nvarchar(255) NULL,
    SecondarySignerFirstName nvarchar(255) NULL,
    SecondarySignerFullName nvarchar(255) NULL,
    SecondarySignerLastName nvarchar(255) NULL,
    SecondarySignerNPI nvarchar(255) NULL,
    SecondarySignerUserID nvarchar(50) NULL,
    Sex nvarchar(255) NULL
)

CREATE TABLE InterfaceBirthDataTrans (
    InterfaceBirthDataTranID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    HospCode nvarchar(255) NULL,
    NDField nvarchar(255) NULL
)

CREATE TABLE InterfaceDailyDataTrans (
    InterfaceDailyDataTranID int IDENTITY(1,1) NOT NULL PRIMARY KEY
)

CREATE TABLE InterfaceDBInfo (
    InterfaceDBInfoID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Flags int NULL,
    MajorVersion int NULL,
    MinorVersion int NULL,
    Revision int NULL
)

CREATE TABLE InterfaceDocTypes (
    InterfaceDocTypeID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    DocTypeCode nvarchar(255) NULL,
    DocTypeDesc nvarchar(max) NULL,
    Enabled nvarchar(255) NULL,
    FooterEnabled bit NOT NULL DEFAULT 0,
    FooterTemplate nvarchar(255) NULL,
    HeaderEnabled bit NOT NULL DEFAULT 0,
    HeaderTemplate nvarchar(255) NULL,
    NoteTypeID nvarchar(50) NULL
)

-- The flowsheet's document type (the print screen asks whether it may be sent), not sent.
INSERT INTO InterfaceDocTypes (DocTypeCode, DocTypeDesc, Enabled, NoteTypeID) VALUES ('FS', 'Flowsheet', '0', 'FS')
-- The notes' document types (batch note printing takes a note's type description from here), not sent.
INSERT INTO InterfaceDocTypes (DocTypeCode, DocTypeDesc, Enabled, NoteTypeID) VALUES ('A', 'Admission Note', '0', 'A')
INSERT INTO InterfaceDocTypes (DocTypeCode, DocTypeDesc, Enabled, NoteTypeID) VALUES ('D', 'Discharge Summary', '0', 'D')

CREATE TABLE InterfaceLabNameTrans (
    InterfaceLabNameTranID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ForeignLabID nvarchar(50) NULL,
    LabTable nvarchar(255) NULL,
    NeoDataValue nvarchar(255) NULL
)

CREATE TABLE InterfaceLog (
    InterfaceLogID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    direction int NULL,
    EntryDateTime datetime NULL,
    Error nvarchar(255) NULL,
    EventSource nvarchar(255) NULL,
    hl7Data nvarchar(255) NULL,
    HospitalID nvarchar(50) NULL,
    MedRecNum nvarchar(50) NULL,
    MessageControlID nvarchar(50) NULL,
    MessageEntry nvarchar(255) NULL,
    MessageText nvarchar(max) NULL,
    SequenceNum int NULL,
    Status nvarchar(255) NULL,
    TransactionDateTime datetime NULL,
    TransmissionType int NULL,
    TriggerEvent nvarchar(255) NULL,
    Verbose nvarchar(255) NULL
)

CREATE TABLE InterfaceMonitorTrans (
    InterfaceMonitorTranID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Field nvarchar(255) NULL,
    HospCode nvarchar(255) NULL,
    MonitorEntryID nvarchar(50) NULL,
    OurFieldName nvarchar(255) NULL,
    OurTableName nvarchar(255) NULL
)

CREATE TABLE InterfaceOutboundBilling (
    InterfaceOutboundBillingID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AutoRuleName nvarchar(255) NULL,
    BillCode nvarchar(255) NULL,
    ChargeDate datetime NULL,
    InterfaceStatus int NULL,
    LastTransmittedDateTime datetime NULL,
    MedRecNum nvarchar(50) NULL
)

CREATE TABLE InterfaceOutboundBillingDiagnosis (
    InterfaceOutboundBillingDiagnosiID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    InterfaceOutboundBillingID int NULL
)

CREATE TABLE InterfaceOutboundDocumentLines (
    InterfaceOutboundDocumentLineID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    DocumentID int NULL,
    LineText nvarchar(max) NULL,
    OutboundDocumentLineID int NULL,
    Revision int NULL,
    SortOrder int NULL
)

CREATE TABLE InterfaceOutboundDocuments (
    InterfaceOutboundDocumentID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PatientID int NULL,
    DepartmentID nvarchar(50) NULL,
    DictationDateTime datetime NULL,
    DocumentCompletionStatus nvarchar(255) NULL,
    DocumentID int NULL,
    DocumentIDFinal nvarchar(255) NULL,
    DocumentType nvarchar(255) NULL,
    InterfaceStatus int NULL,
    LastTransmittedByUserName nvarchar(50) NULL,
    LastTransmittedByUserNameDateTime datetime NULL,
    LastTransmittedDateTime datetime NULL,
    MessageControlID nvarchar(50) NULL,
    Recipient nvarchar(255) NULL,
    Revision int NULL,
    ServiceDateTime datetime NULL,
    TranscriptionDateTime datetime NULL,
    TranscriptionistID int NULL,
    TransmitErrorMessage nvarchar(max) NULL,
    DocumentTypeInternal nvarchar(50) NULL
)

CREATE TABLE InterfaceOutboundRecipients (
    InterfaceOutboundRecipientID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    HospitalID nvarchar(50) NULL,
    TransID nvarchar(50) NULL,
    Recipient nvarchar(255) NULL,
    DataType int NULL,
    Condition nvarchar(max) NULL,
    Active bit NOT NULL DEFAULT 1,
    SendItems nvarchar(max) NULL
)

CREATE TABLE InterfaceOutboundImmunizations (
    ImmTransID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TransID nvarchar(50) NULL,
    Recipient nvarchar(255) NULL,
    TransStatus int NULL,
    MessageControlID nvarchar(50) NULL,
    LastTransmittedDateTime datetime NULL,
    TransmitErrorMessage nvarchar(max) NULL
)

CREATE TABLE InterfaceOutboundProblems (
    ProbTransID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TransID nvarchar(50) NULL,
    Recipient nvarchar(255) NULL,
    TransStatus int NULL,
    MessageControlID nvarchar(50) NULL,
    LastTransmittedDateTime datetime NULL,
    TransmitErrorMessage nvarchar(max) NULL
)

CREATE TABLE InterfaceOutboundTPNElements (
    InterfaceOutboundTPNElementID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TPNTransID int NULL
)

CREATE TABLE InterfaceStandardFields (
    InterfaceStandardFieldID int IDENTITY(1,1) NOT NULL PRIMARY KEY
)

CREATE TABLE InterfaceStatus (
    InterfaceStatuID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ActiveConnections int NULL,
    HL7Interface nvarchar(255) NULL,
    LastUpdateDateTime datetime NULL,
    MessagesProcessed int NULL,
    NeedsReset bit NOT NULL DEFAULT 0,
    StartTime datetime NULL
)

CREATE TABLE LabCodePanelDetail (
    LabCodePanelDetailID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LabPanelID int NULL,
    NNMColumnName nvarchar(255) NULL,
    NNMTableName nvarchar(255) NULL
)

CREATE TABLE LabData (
    LabDataID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PatientID int NULL,
    AbnormalFlags nvarchar(255) NULL,
    Comments nvarchar(max) NULL,
    DateTimeReceived datetime NULL,
    HospitalID nvarchar(50) NULL,
    LabDate datetime NULL,
    LabDescr nvarchar(255) NULL,
    LabTable nvarchar(255) NULL,
    LabTime varchar(11) NULL,
    LabType nvarchar(255) NULL,
    MedRecID nvarchar(50) NULL,
    MessageControlID nvarchar(50) NULL,
    PerformingLabMnemonic nvarchar(255) NULL,
    ReferenceRange nvarchar(255) NULL,
    Result nvarchar(255) NULL,
    ResultStatus nvarchar(255) NULL,
    Reviewed nvarchar(255) NULL,
    SessionNum nvarchar(255) NULL,
    SortOrder int NULL,
    SpecType nvarchar(255) NULL,
    Units nvarchar(255) NULL
)

CREATE TABLE LabDataComplete (
    LabDataCompleteID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PatientID int NULL,
    LabDate datetime NULL,
    LabTime varchar(11) NULL,
    SessionNum nvarchar(255) NULL,
    SpecType nvarchar(255) NULL
)

CREATE TABLE LabDataSupplemental (
    LabDataSupplementalID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PatientID int NULL,
    Comments nvarchar(max) NULL,
    MessageControlID nvarchar(50) NULL,
    PhysicianName nvarchar(255) NULL,
    ReportReleaseDate datetime NULL,
    Reviewed nvarchar(255) NULL,
    SessionNum nvarchar(255) NULL,
    SpecimenCollectDate datetime NULL,
    SpecimenSource nvarchar(255) NULL,
    SuppID int NULL,
    TestingLabAddress1 nvarchar(255) NULL,
    TestingLabAddress2 nvarchar(255) NULL,
    TestingLabCity nvarchar(255) NULL,
    TestingLabMnemonic nvarchar(255) NULL,
    TestingLabName nvarchar(255) NULL,
    TestingLabPhone nvarchar(255) NULL,
    TestingLabState nvarchar(255) NULL,
    TestingLabZip nvarchar(255) NULL
)

CREATE TABLE LabNames (
    LabNameID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LabName nvarchar(255) NULL,
    LabTable nvarchar(255) NULL,
    LabType nvarchar(255) NULL
)

CREATE TABLE LabPanels (
    LabPanelID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(max) NULL,
    LOINC nvarchar(255) NULL
)

CREATE TABLE MonitorData (
    MonitorDataID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    DateTimeReceived datetime NULL,
    HospitalID nvarchar(50) NULL,
    MedRecID nvarchar(50) NULL,
    MessageControlID nvarchar(50) NULL,
    ObservationDateTime datetime NULL,
    ObservationIdentifier nvarchar(255) NULL,
    OurFieldName nvarchar(255) NULL,
    OurTableName nvarchar(255) NULL,
    Result nvarchar(255) NULL
)

CREATE TABLE tblEnicqInfant (
    tblEnicqInfantID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    VONInfantID nvarchar(50) NULL,
    CenterID nvarchar(50) NULL,
    PatientLastName nvarchar(100) NULL,
    PatientFirstName nvarchar(100) NULL,
    MRN nvarchar(50) NULL,
    DOB datetime NULL,
    BWgt float NULL,
    DelDie int NULL,
    FDISP int NULL,
    Deleted bit NOT NULL DEFAULT 0
)

CREATE TABLE tblExternalData (
    tblExternalDataID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Created nvarchar(255) NULL,
    Data nvarchar(max) NULL,
    ID nvarchar(50) NULL,
    ImportConnectionID int NULL
)

-- NeoData and dashboard
CREATE TABLE Admissions (
    AdmissionID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    PatientID int NULL,
    AdmitDate datetime NULL,
    DischargeDate datetime NULL
)

CREATE TABLE CodeSystems (
    CodeSystemID nvarchar(50) NOT NULL PRIMARY KEY,
    OID int NULL
)

CREATE TABLE CurrentPatients (
    CurrentPatientID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    PatientID int NULL
)

CREATE TABLE DailyInfo (
    DailyInfoID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PatientID int NULL,
    DataDate datetime NULL,
    Weight float NULL
)

CREATE TABLE DashboardMeasures (
    InternalMeasureID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    MeasureGUID uniqueidentifier NULL,
    Label varchar(500) NULL,
    DataObjectType int NULL,
    SecondaryMeasures varchar(500) NULL,
    InternalDataType int NULL,
    TableName varchar(100) NULL,
    FieldName varchar(100) NULL,
    PKFieldName varchar(100) NULL,
    CalculatedFieldName varchar(200) NULL,
    ExtraInformation varchar(5000) NULL,
    FHIRResourceType varchar(200) NULL,
    CalculatedFieldIsPatientSpecific bit NULL,
    SampleValue varchar(5000) NULL
)

CREATE TABLE DashboardPanelClasses (
    PanelClassGUID uniqueidentifier NOT NULL PRIMARY KEY,
    PanelClassFlag int NULL,
    Name varchar(500) NULL
)

CREATE TABLE DashboardPanelDefinitionMappings (
    PanelClassID uniqueidentifier NULL,
    MeasurementID uniqueidentifier NULL
)

CREATE TABLE Diagnoses (
    DiagnoseID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PatientID int NULL,
    DiagnosisID nvarchar(50) NULL,
    StartDate datetime NULL,
    System nvarchar(255) NULL
)

CREATE TABLE MeasuresReportLines (
    MeasuresReportLineID int IDENTITY(1,1) NOT NULL PRIMARY KEY
)

CREATE TABLE Medications (
    MedicationID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PatientID int NULL
)

CREATE TABLE Patients (
    PatientID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    BirthDate datetime NULL,
    FirstName nvarchar(255) NULL,
    LastName nvarchar(255) NULL,
    MedRecNum nvarchar(50) NULL,
    PregnancyID int NULL
)

-- Other lists the code reads (List...): views over the patient tables in the product, kept here as plain tables with the columns the code reads (the views at the end cover the main ones)
CREATE TABLE ListAllLabs (
    ListAllLabID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LabName nvarchar(255) NULL,
    LabCode nvarchar(50) NULL,
    FormName nvarchar(100) NULL,
    TableName nvarchar(100) NULL
)

CREATE TABLE ListDocuments (
    ListDocumentID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    CreationDateTime datetime NULL,
    DocTypeID nvarchar(50) NULL,
    DocumentDate datetime NULL,
    DocumentID int NULL,
    FullName nvarchar(255) NULL,
    InternalDocID int NULL,
    LastName nvarchar(255) NULL,
    MDMInterfaceState int NULL,
    MedRecID nvarchar(50) NULL,
    Revision int NULL,
    Sex nvarchar(255) NULL,
    SignedByUserID nvarchar(50) NULL
)

CREATE TABLE ListInfantDataForADT (
    ListInfantDataForADTID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    InfantMRN nvarchar(255) NULL
)

CREATE TABLE ListInfantMedicationsOrdered (
    ListInfantMedicationsOrderedID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    ContinueAfterDischarge nvarchar(255) NULL,
    DateEnded datetime NULL,
    generalmedicationid nvarchar(50) NULL,
    GenericName nvarchar(255) NULL,
    MedicationGivenID int NULL,
    MedName nvarchar(255) NULL,
    OrderDetails nvarchar(max) NULL,
    dosage nvarchar(255) NULL,
    UnitofMeasure nvarchar(255) NULL,
    route nvarchar(255) NULL,
    Interval nvarchar(255) NULL,
    planneddays int NULL,
    Comments nvarchar(max) NULL,
    OrderedDate datetime NULL,
    OrderedTime varchar(11) NULL
)

CREATE TABLE ListLastHeadCircForDate (
    ListLastHeadCircForDateID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    IntHeadCirc float NULL
)

CREATE TABLE ListLastWeightForDate (
    ListLastWeightForDateID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    Weight float NULL
)

CREATE TABLE ListMedicalStaffWithAuthorities (
    ListMedicalStaffWithAuthorityID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    MedicalStaffID nvarchar(50) NULL
)

CREATE TABLE ListNrsInfantMedications (
    ListNrsInfantMedicationID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    orgid nvarchar(50) NULL,
    PatientID int NULL,
    DateStarted datetime NULL,
    MedicationGivenID int NULL,
    OrderedDate datetime NULL,
    OrderedTime varchar(11) NULL,
    TimeStarted varchar(11) NULL
)

CREATE TABLE ListNrsIVMedications (
    ListNrsIVMedicationID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    BrandName nvarchar(255) NULL,
    GenericName nvarchar(255) NULL,
    MedicationGivenID int NULL,
    NrsIVsID int NULL,
    OrderDetails nvarchar(max) NULL,
    OrderedDate datetime NULL
)

CREATE TABLE ListOutboundDocuments (
    ListOutboundDocumentID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    PatientID int NULL,
    DocTypeId nvarchar(50) NULL,
    DocumentDateTime datetime NULL,
    DocumentID int NULL,
    InterfaceStatus int NULL,
    MDMInterfaceState int NULL,
    PrimarySignerUserID nvarchar(50) NULL,
    Revision int NULL
)

-- Clinical entries: physical exam, consults, blood draws, labs, cultures, procedures, diagnoses, medications, allergies, immunizations, images, exams
CREATE TABLE ABs (
    ABID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    orgid nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    datatime varchar(11) NULL,
    SignificantEvents float NULL
)

CREATE TABLE Bili (
    BiliID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    Direct float NULL,
    PhotoTherapyAtAllToday nvarchar(255) NULL,
    RiskID nvarchar(50) NULL,
    TCValue float NULL,
    Total float NULL,
    LightLevel float NULL
)

CREATE TABLE BloodCulture (
    BloodCultureID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    BloodTaken float NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    LabText nvarchar(max) NULL,
    Result nvarchar(255) NULL,
    ResultSummary nvarchar(max) NULL,
    Site nvarchar(255) NULL
)

CREATE TABLE BloodCultureResults (
    BloodCultureResultsID int NOT NULL PRIMARY KEY,
    BloodCultureID int NULL,
    PathogenID nvarchar(50) NULL
)

CREATE TABLE BloodDraw (
    BloodDrawID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    BloodTaken float NULL,
    Comments nvarchar(max) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    DrawReasonID nvarchar(50) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE CBC (
    CBCID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    bands float NULL,
    base float NULL,
    Bedside nvarchar(255) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    eosino float NULL,
    lymphs float NULL,
    meta float NULL,
    monos float NULL,
    segs float NULL,
    WBC float NULL,
    Hgb float NULL,
    Hct float NULL,
    Pit float NULL,
    ReticAbs float NULL,
    ReticCorrected float NULL
)

CREATE TABLE CTScans (
    CTScanID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    ExamType nvarchar(255) NULL,
    LeftResult nvarchar(255) NULL,
    NextExamIn int NULL,
    NextExamUOM nvarchar(255) NULL,
    PVL bit NOT NULL DEFAULT 0,
    RightResult nvarchar(255) NULL,
    ReminderIDGenerated int NULL,
    ReminderIDFullfilled int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE DrugScreen (
    DrugScreenID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    ResultSummary nvarchar(max) NULL,
    Source nvarchar(255) NULL
)

CREATE TABLE DrugScreenDetails (
    DrugScreenDetailsID int NOT NULL PRIMARY KEY,
    DrugScreenID int NULL,
    ToxScreenCodeID nvarchar(50) NULL
)

CREATE TABLE EyeExam (
    EyeExamID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    LDetailsAbnormal nvarchar(255) NULL,
    LDetailsNormal nvarchar(255) NULL,
    LeftStage nvarchar(255) NULL,
    NextExamIn int NULL,
    NextExamUOM nvarchar(255) NULL,
    RDetailsAbnormal nvarchar(255) NULL,
    RDetailsNormal nvarchar(255) NULL,
    RightStage nvarchar(255) NULL,
    ReminderIDGenerated int NULL,
    ReminderIDFullfilled int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    LeftPlus nvarchar(255) NULL,
    RightPlus nvarchar(255) NULL
)

CREATE TABLE FamilyHealthHistory (
    FamilyHealthHistoryID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PatientID int NULL,
    Comments nvarchar(max) NULL,
    FHHProblemListID int NULL,
    FHHProblemStatusListID int NULL,
    FHHRelativeListID int NULL,
    FHHStatusListID int NULL,
    ProblemOnset datetime NULL,
    ProblemResolved datetime NULL
)

CREATE TABLE HeadUltrasound (
    HeadUltrasoundID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    LeftHydrocephalus bit NOT NULL DEFAULT 0,
    LeftResult nvarchar(255) NULL,
    LeftSidePVLCaudothalamic bit NOT NULL DEFAULT 0,
    LeftSidePVLFrontal bit NOT NULL DEFAULT 0,
    LeftSidePVLOccipital bit NOT NULL DEFAULT 0,
    LeftSidePVLParietal bit NOT NULL DEFAULT 0,
    LeftSidePVLResult nvarchar(255) NULL,
    NextExamIn int NULL,
    NextExamUOM nvarchar(255) NULL,
    RightHydrocephalus bit NOT NULL DEFAULT 0,
    RightResult nvarchar(255) NULL,
    RightSidePVLCaudothalamic bit NOT NULL DEFAULT 0,
    RightSidePVLFrontal bit NOT NULL DEFAULT 0,
    RightSidePVLOccipital bit NOT NULL DEFAULT 0,
    RightSidePVLParietal bit NOT NULL DEFAULT 0,
    RightSidePVLResult nvarchar(255) NULL,
    ReminderIDGenerated int NULL,
    ReminderIDFullfilled int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE HearingTest (
    HearingTestID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    NextExamIn int NULL,
    NextExamUOM nvarchar(255) NULL,
    ReminderIDGenerated int NULL,
    ReminderIDFullfilled int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    LeftEar nvarchar(255) NULL,
    LeftEarOtherFindings nvarchar(max) NULL,
    RightEar nvarchar(255) NULL,
    RightEarOtherFindings nvarchar(max) NULL
)

CREATE TABLE Images (
    ImageID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    Description nvarchar(max) NULL,
    FileName nvarchar(255) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    AdmitID int NULL
)

CREATE TABLE Immunizations2 (
    Immunizations2ID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    Amount float NULL,
    CVXCode nvarchar(255) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    ImmunizationCodeID nvarchar(50) NULL,
    LotNumber nvarchar(255) NULL,
    ManufacturerCode nvarchar(255) NULL,
    ManufacturerName nvarchar(255) NULL,
    Units nvarchar(255) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    AdmitID int NULL,
    ReminderIDFullfilled int NULL
)

CREATE TABLE InfantBloodScreenDetails (
    InfantBloodScreenDetailsID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    BloodScreenCodeID nvarchar(50) NULL,
    InfantBloodScreenID int NULL
)

CREATE TABLE InfantBloodScreens (
    InfantBloodScreenID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DoctorID nvarchar(50) NULL,
    NextExamIn int NULL,
    NextExamUOM nvarchar(255) NULL,
    ResultsSummary nvarchar(max) NULL,
    ScreenAtOtherHospitalID nvarchar(50) NULL,
    ScreenAtOurHospitalOutsideNICU bit NOT NULL DEFAULT 0,
    SpecimanDate datetime NULL,
    SpecimanTime varchar(11) NULL,
    ReminderIDGenerated int NULL,
    ReminderIDFullfilled int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE InfantMedications (
    MedicationGivenID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DateEnded datetime NULL,
    DateStarted datetime NULL,
    DoctorID nvarchar(50) NULL,
    MedicationCodeID nvarchar(50) NULL,
    MedicationFormID nvarchar(50) NULL,
    MedicationFrequencyID nvarchar(50) NULL,
    MedicationRouteID nvarchar(50) NULL,
    OrderedDate datetime NULL,
    OrderedTime varchar(11) NULL,
    PlannedDays int NULL,
    TimeStarted varchar(11) NULL,
    UnitOfMeasureID nvarchar(50) NULL,
    ReminderIDFullfilled int NULL
)

CREATE TABLE InfantProblems (
    InfantProblemID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    BillingPriority nvarchar(255) NULL,
    DateIdentified datetime NULL,
    DateResolved datetime NULL,
    DiagnosisStatusCodeID nvarchar(50) NULL,
    ProblemCodeID nvarchar(50) NULL,
    StageOrGrade int NULL,
    Status nvarchar(255) NULL,
    TimeIdentified varchar(11) NULL,
    TimeResolved varchar(11) NULL,
    YesNoField1 nvarchar(255) NULL,
    YesNoField2 nvarchar(255) NULL,
    YesNoField3 nvarchar(255) NULL
)

CREATE TABLE InfantProcedures (
    InfantProcedureID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    CompletedByStaffID nvarchar(50) NULL,
    ContinueAfterDischarge nvarchar(255) NULL,
    DateEnded datetime NULL,
    DateStarted datetime NULL,
    EventFlowsheetEnable bit NOT NULL DEFAULT 0,
    InfantProblemID int NULL,
    InternalProcVerifyMethodID int NULL,
    NumberField1 nvarchar(255) NULL,
    NumberField2 nvarchar(255) NULL,
    NumberField3 nvarchar(255) NULL,
    PerformedByStaffID nvarchar(50) NULL,
    ProcedureCodeID nvarchar(50) NULL,
    ProcedureOrder nvarchar(255) NULL,
    ProcVerifiedByStaffID nvarchar(50) NULL,
    ProcVerifyMethodID int NULL,
    ReasonForDiagnosisCodeID int NULL,
    ReminderIDFullfilled int NULL,
    TimeEnded varchar(11) NULL,
    TimeStarted varchar(11) NULL,
    YesNoField1 nvarchar(255) NULL,
    YesNoField2 nvarchar(255) NULL,
    YesNoField3 nvarchar(255) NULL,
    ProcedureType nvarchar(10) NULL,
    PlannedDays int NULL
)

CREATE TABLE InformationEvents (
    InformationEventID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    AmendmentText nvarchar(max) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    EventDetail nvarchar(255) NULL,
    EventID nvarchar(50) NULL,
    RequestedBy nvarchar(50) NULL,
    Status nvarchar(255) NULL,
    StatusDeterminedBy nvarchar(50) NULL,
    StatusDeterminedDate datetime NULL,
    StatusDeterminedTime varchar(11) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE LFTs (
    LFTID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    Date datetime NULL,
    Time varchar(11) NULL,
    AST float NULL,
    Alt float NULL,
    AlkPhos float NULL,
    Albumin float NULL,
    TP float NULL,
    Phosphorus float NULL
)

CREATE TABLE MedicationAllergies (
    MedicationAllergyID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    InactiveDate datetime NULL,
    MedicationCodeGeneralCode nvarchar(255) NULL,
    ReactionListID int NULL,
    SeverityListID int NULL,
    StartDate datetime NULL
)

CREATE TABLE MedLevel (
    MedLevelID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    ValueSummary nvarchar(max) NULL
)

CREATE TABLE MedLevelDetails (
    MedLevelDetailsID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    MedicationCodeID nvarchar(50) NULL,
    MedLevelID int NULL,
    Result nvarchar(255) NULL,
    Timing nvarchar(255) NULL
)

CREATE TABLE NasalCulture (
    NasalCultureID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    LabText nvarchar(max) NULL,
    Result nvarchar(255) NULL,
    ResultSummary nvarchar(max) NULL
)

CREATE TABLE NasalCultureResults (
    NasalCultureResultsID int NOT NULL PRIMARY KEY,
    NasalCultureID int NULL
)

CREATE TABLE NeoProfile (
    NeoProfileID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    Bedside nvarchar(255) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    Glucose float NULL,
    InternalGlucoseMethodID nvarchar(50) NULL,
    Na float NULL,
    K float NULL,
    Cl float NULL,
    HCO3 float NULL,
    Bun float NULL,
    Creatinine float NULL,
    Ca float NULL,
    IonizedCa float NULL,
    Mg float NULL,
    Triglyceride float NULL,
    CReactiveProtein float NULL
)

CREATE TABLE NewBallard (
    NewBallardID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    Posture int NULL,
    SquareWindow int NULL,
    ArmRecoil int NULL,
    PoplitealAngle int NULL,
    ScarfSign int NULL,
    HeelToEar int NULL,
    Skin int NULL,
    Lanugo int NULL,
    PlantarSurface int NULL,
    Breast int NULL,
    EyeEar int NULL,
    GenitalsMale int NULL,
    GenitalsFemale int NULL,
    Score int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE NNMTemplateTest (
    NNMTemplateTestID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    NextExamIn int NULL,
    NextExamUOM nvarchar(255) NULL
)

CREATE TABLE PhysicalExam (
    PhysicalExamID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    Abdomen nvarchar(255) NULL,
    Anus nvarchar(255) NULL,
    Chest nvarchar(255) NULL,
    Comments nvarchar(max) NULL,
    Cry nvarchar(255) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    Ears nvarchar(255) NULL,
    Extremities nvarchar(255) NULL,
    Eyes nvarchar(255) NULL,
    Genitalia nvarchar(255) NULL,
    Grasp nvarchar(255) NULL,
    Head nvarchar(255) NULL,
    Heart nvarchar(255) NULL,
    Hips nvarchar(255) NULL,
    Moro nvarchar(255) NULL,
    Neck nvarchar(255) NULL,
    Nose nvarchar(255) NULL,
    PerformedByStaffID nvarchar(50) NULL,
    Skin nvarchar(255) NULL,
    Suck nvarchar(255) NULL,
    Throat nvarchar(255) NULL,
    Tone nvarchar(255) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE SpecialExam (
    LabID int NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    Comments nvarchar(max) NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    LabName nvarchar(255) NULL,
    Normal bit NOT NULL DEFAULT 0,
    Positive bit NOT NULL DEFAULT 0,
    ReminderIDFullfilled int NULL
)

CREATE TABLE SpinalFluidCulture (
    SpinalFluidCultureID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    LabText nvarchar(max) NULL,
    Result nvarchar(255) NULL
)

CREATE TABLE SpinalFluidCultureResults (
    SpinalFluidCultureResultsID int NOT NULL PRIMARY KEY,
    PathogenID nvarchar(50) NULL,
    SpinalFluidCultureID int NULL
)

CREATE TABLE TrachealAspirateCulture (
    TrachealAspirateCultureID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    LabText nvarchar(max) NULL,
    Result nvarchar(255) NULL,
    ResultSummary nvarchar(max) NULL
)

CREATE TABLE TrachealAspirateCultureResults (
    TrachealAspirateCultureResultsID int NOT NULL PRIMARY KEY,
    PathogenID nvarchar(50) NULL,
    TrachealAspirateCultureID int NULL
)

CREATE TABLE Urinalysis (
    UrinalysiID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL
)

CREATE TABLE UrineCulture (
    UrineCultureID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdmitID int NULL,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    LabText nvarchar(max) NULL,
    Method nvarchar(255) NULL,
    Result nvarchar(255) NULL,
    ResultSummary nvarchar(max) NULL
)

CREATE TABLE UrineCultureResults (
    UrineCultureResultsID int NOT NULL PRIMARY KEY,
    PathogenID nvarchar(50) NULL,
    UrineCultureID int NULL
)

-- Code lists (frmNNMListCfg, the code-list editors and the clinical screens' pick lists)
CREATE TABLE AdmitTypes (
    AdmitTypeid nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(max) NULL
)

CREATE TABLE BiliRiskCodes (
    RiskID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE BloodDrawnCodes (
    BloodDrawnCodeID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE BloodScreenCodes (
    BloodScreenCodeID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE ClinicalCategories (
    ClinicalCategoryID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CategoryDesc nvarchar(max) NULL,
    CategoryID nvarchar(50) NULL
)

CREATE TABLE copyfields (
    copyfieldID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CopyField nvarchar(255) NULL,
    CopyTable nvarchar(255) NULL
)

CREATE TABLE Countries (
    CountryID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE CountyCodes (
    CountyCodeID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    CountyID nvarchar(50) NULL,
    CountyName nvarchar(255) NULL,
    State nvarchar(255) NULL,
    StateID nvarchar(50) NULL
)

CREATE TABLE Departments (
    DepartmentID nvarchar(50) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    Active bit NOT NULL DEFAULT 1,
    DeptName nvarchar(255) NULL,
    OurService nvarchar(255) NULL,
    sortorder int NULL
)

CREATE TABLE DiagnosisStatusCodes (
    DiagnosisStatusCodeID nvarchar(50) NOT NULL PRIMARY KEY,
    DiagnosisStatusDescription nvarchar(max) NULL,
    Active bit NOT NULL DEFAULT 1
)

CREATE TABLE DischargeDispositionCodes (
    DischargeDispositionCodeID nvarchar(50) NOT NULL PRIMARY KEY,
    DispositionDescription nvarchar(max) NULL
)

CREATE TABLE DoctorGroupTypes (
    DoctorGroupTypeID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE DrugTypeList (
    DrugTypeListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Description nvarchar(max) NULL,
    DrugType nvarchar(255) NULL
)

CREATE TABLE EmployeeClasses (
    EmployeeClassID nvarchar(100) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE EmployeeTypes (
    EmployeeTypeID nvarchar(100) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE Ethnics (
    EthnicID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(max) NULL,
    Ethnic nvarchar(255) NULL,
    EthnicName nvarchar(255) NULL,
    MUcode nvarchar(255) NULL
)

CREATE TABLE FHHProblemList (
    ListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    FHHProblem nvarchar(255) NULL
)

CREATE TABLE FHHProblemStatusList (
    ListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    FHHProblemStatus nvarchar(55) NULL,
    SNOMED nvarchar(20) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE FHHRelativeList (
    ListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    FHHRelative nvarchar(55) NULL,
    RelationDegree float NULL,
    SNOMED nvarchar(20) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE FHHStatusList (
    ListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    FHHStatus nvarchar(55) NULL,
    SNOMED nvarchar(20) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE FieldParams (
    FieldParamID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    FieldLabel nvarchar(255) NULL,
    FieldName nvarchar(255) NULL,
    FieldType nvarchar(255) NULL,
    NumberFormat nvarchar(255) NULL
)

CREATE TABLE GenderCodes (
    GenderCodeID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    GenderName nvarchar(255) NULL
)

-- The genders the code compares against (M, F; growth charts and nutrition), and unknown.
INSERT INTO GenderCodes (GenderCodeID, GenderName) VALUES ('M', 'Male')
INSERT INTO GenderCodes (GenderCodeID, GenderName) VALUES ('F', 'Female')
INSERT INTO GenderCodes (GenderCodeID, GenderName) VALUES ('U', 'Unknown')

CREATE TABLE GroupFields (
    GroupFieldID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    FieldName nvarchar(255) NULL,
    FieldOrder nvarchar(255) NULL,
    FormName nvarchar(255) NULL,
    FormType nvarchar(255) NULL,
    GroupName nvarchar(255) NULL,
    Width int NULL
)

CREATE TABLE HeadCircChart (
    Gender nvarchar(1) NOT NULL,
    Week int NOT NULL,
    Percent10 float NULL,
    Percent50 float NULL,
    Percent90 float NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    PRIMARY KEY (Gender, Week)
)

CREATE TABLE ImmunizationCodes (
    ImmunizationCodeID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE Industries (
    IndustryID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE InteropSettings (
    InteropSettingID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CurrentValue bit NOT NULL DEFAULT 0,
    Setting nvarchar(255) NULL
)

CREATE TABLE LabTypeList (
    LabTypeListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Description nvarchar(max) NULL,
    LabType nvarchar(255) NULL
)

CREATE TABLE Languages (
    LanguageID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    LanguageCode nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE LengthChart (
    Gender nvarchar(1) NOT NULL,
    Week int NOT NULL,
    Percent10 float NULL,
    Percent50 float NULL,
    Percent90 float NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    PRIMARY KEY (Gender, Week)
)

CREATE TABLE Lipids (
    LipidsID nvarchar(20) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(max) NULL,
    CaloriesPerMl float NULL,
    ConcentrationPercentage float NULL,
    QuickEntrySelection bit NOT NULL DEFAULT 0,
    UpdatedBy nvarchar(15) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE Locations1 (
    Location1ID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE Locations2 (
    Location2ID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE LongTermProviders (
    LongTermProviderID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    AddressLine1 nvarchar(255) NULL,
    AddressLine2 nvarchar(255) NULL,
    City nvarchar(255) NULL,
    ContactName nvarchar(255) NULL,
    CountyCode nvarchar(255) NULL,
    DirectionsTo nvarchar(255) NULL,
    Email nvarchar(255) NULL,
    Fax nvarchar(255) NULL,
    Name nvarchar(255) NULL,
    Phone nvarchar(255) NULL,
    RegionServed nvarchar(255) NULL,
    StateCode nvarchar(255) NULL,
    SupportServiceID nvarchar(50) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    VermontOxCode nvarchar(255) NULL,
    WebSite nvarchar(255) NULL,
    Zip4 nvarchar(255) NULL,
    Zip5 nvarchar(255) NULL
)

CREATE TABLE MaritalStatuses (
    MaritalStatusID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL
)

CREATE TABLE MaternalComplications (
    MaternalComplicationsID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(max) NULL,
    MaternalComplication nvarchar(255) NULL
)

CREATE TABLE MaternalMedications (
    MaternalMedicationsID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(max) NULL,
    MaternalMedication nvarchar(255) NULL
)

CREATE TABLE MaternalRiskFactors (
    MaternalRiskFactorsID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(max) NULL
)

CREATE TABLE MaternalScreenResults (
    MatScreenResultsID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    IncludeOnNote bit NOT NULL DEFAULT 0,
    SortOrder int NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE MaternalScreens (
    MaternalScreensID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(max) NULL,
    MaternalScreen nvarchar(255) NULL
)

CREATE TABLE MedicalGroups (
    MedicalGroupID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    DoctorGroupTypeID nvarchar(50) NULL,
    GroupType nvarchar(255) NULL,
    Name nvarchar(255) NULL
)

CREATE TABLE MedicationAllergyReactionList (
    ListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Reaction nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE MedicationAllergySeverityList (
    ListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Severity nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE MedicationCodes (
    MedicationCodeID nvarchar(50) NOT NULL PRIMARY KEY,
    BrandName nvarchar(255) NULL,
    DispenseUOMID nvarchar(50) NULL,
    DoseFormID nvarchar(50) NULL,
    GeneralMedicationID nvarchar(50) NULL,
    GenericName nvarchar(255) NULL,
    InfantMed bit NOT NULL DEFAULT 0,
    Medication nvarchar(255) NULL,
    StrengthUOMID nvarchar(50) NULL
)

CREATE TABLE MedicationCodesGeneral (
    Code int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    CodeDescription nvarchar(max) NULL,
    DeleteNotAllowed bit NOT NULL DEFAULT 0,
    Description nvarchar(max) NULL,
    SortSequence int NULL
)

CREATE TABLE MedicationForms (
    MedicationFormCode nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE MedicationIntervals (
    MedicationIntervalCode nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    manytime bit NOT NULL DEFAULT 0,
    onetime bit NOT NULL DEFAULT 0,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE MedicationRoutes (
    MedicationRouteID nvarchar(50) NULL,
    Description nvarchar(max) NULL,
    MedicationRoute nvarchar(255) NULL,
    MedicationRouteCode nvarchar(255) NOT NULL PRIMARY KEY
)

CREATE TABLE MedicationUnitofMeasure (
    MedicationUnitCode nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE Occupations (
    OccupationID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE OtherAgencies (
    OtherAgencyID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    City nvarchar(255) NULL,
    Discharges nvarchar(255) NULL,
    HeathDeptAgency bit NOT NULL DEFAULT 0,
    Name nvarchar(255) NULL,
    StateAgencyCode nvarchar(255) NULL,
    VermontOxCode nvarchar(255) NULL
)

CREATE TABLE OtherIndividuals (
    OtherIndividualID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(max) NULL
)

CREATE TABLE Pathogens (
    PathogenID nvarchar(50) NOT NULL PRIMARY KEY,
    Description nvarchar(max) NULL
)

CREATE TABLE Payors (
    PayorID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    PayorTypeID nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE PayorTypes (
    PayorTypeID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE ProblemCodes (
    ProblemCodeID nvarchar(50) NOT NULL PRIMARY KEY,
    AgeAllowedHighLimit float NULL,
    AgeAllowedLowLimit float NULL,
    Description nvarchar(max) NULL,
    Diagnosis nvarchar(255) NULL,
    ICD10Code nvarchar(255) NULL,
    ICD9Code nvarchar(255) NULL,
    SNOMED nvarchar(255) NULL,
    VONBirthDefectCode nvarchar(255) NULL,
    VONCongenInfCode nvarchar(255) NULL,
    AvailableForNICUBilling bit NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1,
    StageOrGrade int NULL,
    UpdatedBy nvarchar(15) NULL,
    UpdatedOn datetime NULL,
    Cardiovascular bit NOT NULL DEFAULT 0,
    Dermatologic bit NOT NULL DEFAULT 0,
    DischargePlanning bit NOT NULL DEFAULT 0,
    FluidNutrition bit NOT NULL DEFAULT 0,
    Gastrointestinal bit NOT NULL DEFAULT 0,
    GeneralHealth bit NOT NULL DEFAULT 0,
    Genetics bit NOT NULL DEFAULT 0,
    GenitoUrinary bit NOT NULL DEFAULT 0,
    Hematologic bit NOT NULL DEFAULT 0,
    Infection bit NOT NULL DEFAULT 0,
    MetabolicEndocrine bit NOT NULL DEFAULT 0,
    MusculoSkeletal bit NOT NULL DEFAULT 0,
    Neurologic bit NOT NULL DEFAULT 0,
    Opthalmology bit NOT NULL DEFAULT 0,
    PainSedation bit NOT NULL DEFAULT 0,
    Perinatal bit NOT NULL DEFAULT 0,
    Respiratory bit NOT NULL DEFAULT 0,
    Social bit NOT NULL DEFAULT 0,
    Studies bit NOT NULL DEFAULT 0,
    Surgery bit NOT NULL DEFAULT 0
)

CREATE TABLE ProcedureCodes (
    ProcedureCodeID nvarchar(50) NOT NULL PRIMARY KEY,
    CPTCode nvarchar(255) NULL,
    Description nvarchar(max) NULL,
    EventFlowsheetPrint bit NOT NULL DEFAULT 0,
    GeneralProcedureID nvarchar(50) NULL,
    ICD9Code nvarchar(255) NULL,
    InfantTreatment bit NOT NULL DEFAULT 0,
    ProcedureType nvarchar(255) NULL,
    VONSurgeryCode nvarchar(255) NULL,
    Active bit NOT NULL DEFAULT 1
)

CREATE TABLE ProductionCodesGeneral (
    ProductionCodesGeneralID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code nvarchar(255) NULL,
    CodeDescription nvarchar(max) NULL,
    DeleteNotAllowed bit NOT NULL DEFAULT 0,
    Description nvarchar(max) NULL,
    SortSequence int NULL
)

CREATE TABLE Races (
    RaceID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(max) NULL,
    MUCode nvarchar(255) NULL,
    RaceName nvarchar(255) NULL
)

CREATE TABLE Religions (
    ReligionID nvarchar(100) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE ResuscitationProcedures (
    ResuscitationProcedureID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(max) NULL,
    ResuscitationProcID nvarchar(50) NULL
)

CREATE TABLE SecurityAccessKeys (
    SecurityAccessKeyID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AccessKey nvarchar(255) NULL,
    KeyTime datetime NULL,
    UserID nvarchar(50) NULL
)

CREATE TABLE SpecialLabExamCodes (
    SpecialLabExamCodeID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    IncludeOnNote nvarchar(max) NULL,
    ShowOnLabView nvarchar(255) NULL,
    SpecialExamID nvarchar(50) NULL,
    SpecialExamName nvarchar(255) NULL
)

CREATE TABLE Specialties (
    SpecialtyID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Name nvarchar(255) NULL,
    StaffCategory nvarchar(255) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    DeleteNotAllowed bit NOT NULL DEFAULT 0,
    InactiveNotAllowed bit NOT NULL DEFAULT 0
)

CREATE TABLE StaffTypeSigningAuthorities (
    StaffTypeSigningAuthorityID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    Active bit NOT NULL DEFAULT 1,
    CanSignForStaffTypeID nvarchar(50) NULL,
    StaffTypeID nvarchar(50) NULL
)

CREATE TABLE standardlists (
    standardlistID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Description nvarchar(max) NULL,
    ListName nvarchar(255) NULL,
    ListValue nvarchar(255) NULL
)

CREATE TABLE States (
    StateID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    StateName nvarchar(255) NULL
)

CREATE TABLE SupportServices (
    SupportServiceID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    APORSCodeID int NULL,
    Name nvarchar(255) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE ToxScreenCodes (
    ToxScreenCodeID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    Description nvarchar(max) NULL,
    Toxicology nvarchar(255) NULL
)

CREATE TABLE UserReports (
    UserReportsID int NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    FileName nvarchar(255) NULL,
    ReportDescription nvarchar(max) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE UserReportsJobCategories (
    UserReportsJobCategoryID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    StaffTypeID nvarchar(50) NULL,
    topicauthorized bit NOT NULL DEFAULT 0,
    UserReportsID int NULL
)

CREATE TABLE Users (
    UserID nvarchar(50) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    UserName nvarchar(50) NULL
)

CREATE TABLE XMedicalStaffSpecialty (
    XMedicalStaffSpecialtyID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    MedicalStaffID nvarchar(50) NULL,
    SpecialtyID nvarchar(50) NULL
)

CREATE TABLE WeightChart (
    Gender nvarchar(1) NOT NULL,
    Week int NOT NULL,
    Percent10 float NULL,
    Percent50 float NULL,
    Percent90 float NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL,
    PRIMARY KEY (Gender, Week)
)

GO

-- Columns the code reads or writes on tables defined further up (for the grid, tab and column description tables,
-- the columns of the code's own CREATE TABLE statements in FlowsheetBuilder)
ALTER TABLE EventLog ADD EventID nvarchar(50) NULL, Workstation nvarchar(50) NULL
GO
ALTER TABLE Hospitals ADD AddressLine1 nvarchar(255) NULL, AddressLine2 nvarchar(255) NULL, City nvarchar(255) NULL, ContactName nvarchar(255) NULL, CountyCode nvarchar(255) NULL, DirectionsTo nvarchar(255) NULL, Fax nvarchar(255) NULL, LDContact nvarchar(255) NULL, LDDeptPhone nvarchar(255) NULL, NeonatologyContact nvarchar(255) NULL, NICUDeptPhone nvarchar(255) NULL, NursuryContact nvarchar(255) NULL, NursuryDeptPhone nvarchar(255) NULL, OurGroup bit NULL, PerinatologyContact nvarchar(255) NULL, PerinatologyDeptPhone nvarchar(255) NULL, Phone nvarchar(255) NULL, PostPartumContact nvarchar(255) NULL, PostPartumDeptPhone nvarchar(255) NULL, RegionServed nvarchar(255) NULL, StateCode nvarchar(255) NULL, StateHospitalCode nvarchar(255) NULL, UpdatedBy nvarchar(50) NULL, UpdatedOn datetime NULL, WebSite nvarchar(255) NULL, Zip4 nvarchar(255) NULL, Zip5 nvarchar(255) NULL
GO
ALTER TABLE InterfaceMaps ADD MessageType nvarchar(255) NULL
GO
ALTER TABLE NoteComments ADD AutoLoadIntoNote bit NULL, CommentTypeDefault bit NULL, DischargeComment bit NULL, Mykey int NULL, SortSeq int NULL, TypicallyPlanComment bit NULL
GO
ALTER TABLE NrsVitals1 ADD ArtCalib bit NULL, ArtDias int NULL, ArtMean float NULL, ArtSiteID nvarchar(50) NULL, ArtSyst int NULL, CuffDias int NULL, CuffMean float NULL, CuffSiteID nvarchar(50) NULL, CuffSyst int NULL, ObsID nvarchar(50) NULL, UACCalib bit NULL, UACDias int NULL, UACMean float NULL, UACSyst int NULL
GO
ALTER TABLE NrsVitals1 ADD InternalCuffSiteID varchar(500) NULL, InternalArtSiteID varchar(500) NULL, InternalObsID varchar(500) NULL
GO
ALTER TABLE NursingFlowsheetCodes ADD DeleteNotAllowed bit NULL, InactiveNotAllowed bit NULL, WorkingSelectFlag bit NULL
GO
-- The A&B entry types the A&Bs tab requires and the note formatter reads (EVENT, OTHERENT, SUMMARY); the
-- codes list lets no user add or delete them (clsListNursingFlowsheetCodes), so they ship.
INSERT INTO NursingFlowsheetCodes (CodeType, Code, CodeDescription, Active, SortSequence, DeleteNotAllowed) VALUES ('ABsEntryType', 'EVENT', 'Event', 1, 1, 1)
INSERT INTO NursingFlowsheetCodes (CodeType, Code, CodeDescription, Active, SortSequence, DeleteNotAllowed) VALUES ('ABsEntryType', 'OTHERENT', 'Other entry', 1, 2, 1)
INSERT INTO NursingFlowsheetCodes (CodeType, Code, CodeDescription, Active, SortSequence, DeleteNotAllowed) VALUES ('ABsEntryType', 'SUMMARY', 'Summary', 1, 3, 1)
GO
ALTER TABLE NursingFlowsheetCodeTypes ADD CodeType nvarchar(255) NULL
GO
ALTER TABLE Reminders ADD TaskQualDesc nvarchar(max) NULL
GO
ALTER TABLE Settings ADD UpdatedBy nvarchar(50) NULL, UpdatedOn datetime NULL
GO
ALTER TABLE TaskCodes ADD AssociatedFlowsheetField nvarchar(255) NULL
GO
ALTER TABLE TaskCodesForSystem ADD RelatedForm nvarchar(255) NULL, TriggerWarning bit NULL
GO
ALTER TABLE TaskReminderRuleParameters ADD Operator nvarchar(255) NULL
GO
ALTER TABLE TaskResultCodes ADD IsActionNode bit NULL, UpdatedBy nvarchar(50) NULL, UpdatedOn datetime NULL
GO
-- The staff's full names the reports and flowsheets read (as FlowsheetBuilder adds them)
ALTER TABLE MedicalStaff ADD FullNameLastFirstMiddle AS (((([lastname]+', ')+[firstname])+' ')+isnull([middlename],''))
GO
ALTER TABLE MedicalStaff ADD FullNameFirstMiddleLast AS (replace(((([firstname]+' ')+isnull([middlename],''))+' ')+[lastname],'  ',' '))
GO

-- Lists the code reads as views (List...): the view over the tables they list, with the columns the code reads
CREATE VIEW ListInfantHospitalStays AS
SELECT a.OrgID, a.PatientID, a.AdmitID, a.AdmitDate, a.AdmitTime, a.AdmitDate + a.AdmitTime AS AdmitDateTime, d.DischargeDate, d.DischargeTime
FROM InfantAdmits a LEFT JOIN InfantDischarges d ON d.OrgID = a.OrgID AND d.PatientID = a.PatientID AND d.AdmitID = a.AdmitID
GO
CREATE VIEW ListFirstInfantHospitalStay AS
SELECT OrgID, PatientID, MIN(AdmitDate + AdmitTime) AS FirstInfantAdmitDateTime FROM InfantAdmits GROUP BY OrgID, PatientID
GO
CREATE VIEW ListInfantMotherBirth AS
SELECT i.OrgID, i.PatientID, b.Birthdate AS BirthDate, b.HospitalID AS BirthHospitalID, b.BirthOrder, b.BirthWeight, i.FirstName,
       i.MedicalRecordNumber AS InfantMedRecordNum, i.LastName, i.MotherID, b.OutOfTotalBirths, i.GenderCodeID, b.GestationalAgeWeeks
FROM Infants i LEFT JOIN InfantLiveBirths b ON b.OrgID = i.OrgID AND b.PatientID = i.PatientID
GO
CREATE VIEW ListInfantDischargeDetail AS
SELECT d.*, oa.Name AS OtherAgencyName, l.Name AS LongTermProviderName, h.Name AS HospitalName, dp.DeptName
FROM InfantDischarges d LEFT JOIN OtherAgencies oa ON oa.OtherAgencyID = d.TransOtherAgencyID
     LEFT JOIN LongTermProviders l ON l.LongTermProviderID = d.TransLTcareProviderID
     LEFT JOIN Hospitals h ON h.HospitalID = d.HospitalIDTransferedTo
     LEFT JOIN Departments dp ON dp.DepartmentID = d.DischargedToDeptID
GO
CREATE VIEW ListInfantsIncludingDeleted AS
SELECT i.* FROM Infants i
GO
CREATE VIEW ListLongTermProviders AS
SELECT l.* FROM LongTermProviders l
GO
CREATE VIEW ListMedicalStaffWithSpecialties AS
SELECT ms.*, x.SpecialtyID, ms.FullNameLastFirstMiddle AS Name, si.StaffTypeID
FROM MedicalStaff ms LEFT JOIN XMedicalStaffSpecialty x ON x.MedicalStaffID = ms.MedicalStaffID
     LEFT JOIN Specialties s ON s.SpecialtyID = x.SpecialtyID
     LEFT JOIN SecurityInfo si ON si.MedStaffID = ms.MedicalStaffID
GO
CREATE VIEW ListInfantDepartmentStays AS
SELECT s.*, d.DeptName, d.OurService, a.AdmitDate, a.AdmitTime, i.FirstName, i.LastName, dis.DischargeDate
FROM InfantDepartmentStays s LEFT JOIN Departments d ON d.OrgID = s.OrgID AND d.DepartmentID = s.DepartmentID
     LEFT JOIN InfantAdmits a ON a.AdmitID = s.AdmitID
     LEFT JOIN Infants i ON i.OrgID = s.OrgID AND i.PatientID = s.PatientID
     LEFT JOIN InfantDischarges dis ON dis.AdmitID = s.AdmitID
GO
CREATE VIEW ListPatientNotes AS
SELECT n.*, t.NoteTypeDescription, cf.FullNameLastFirstMiddle AS CreatedFor, cb.FullNameLastFirstMiddle AS CreatedBy,
       sb.FullNameLastFirstMiddle AS SignedBy
FROM PatientNotes n LEFT JOIN NoteTypes t ON t.NoteTypeID = n.NoteTypeID
     LEFT JOIN MedicalStaff cf ON cf.MedicalStaffID = n.CreatedForUserID
     LEFT JOIN MedicalStaff cb ON cb.MedicalStaffID = n.CreatedByUserID
     LEFT JOIN MedicalStaff sb ON sb.MedicalStaffID = n.SignedByUserID
GO
CREATE VIEW ListPatientNoteLines AS
SELECT l.*, c.NoteLineDescription, pc.Description
FROM PatientNoteLines l LEFT JOIN NoteLineCodes c ON c.NoteLineCodeID = l.NoteLineCodeID
     LEFT JOIN InfantProblems p ON p.InfantProblemID = l.InfantProblemID LEFT JOIN ProblemCodes pc ON pc.ProblemCodeID = p.ProblemCodeID
GO
CREATE VIEW ListPatientNoteLineComments AS
SELECT c.*, l.NoteLineCodeID, l.PatientID
FROM PatientNoteLineComments c LEFT JOIN PatientNoteLines l ON l.PatientNoteLineID = c.PatientNoteLineID
GO
CREATE VIEW ListReminders AS
SELECT r.*, r.TargetDate + r.ReminderTime AS TargetDateTime, r.CompletionDate + r.CompletionTime AS CompletionDateTime
FROM Reminders r
GO
CREATE VIEW ListInfantProblems AS
SELECT p.*, c.Description
FROM InfantProblems p LEFT JOIN ProblemCodes c ON c.ProblemCodeID = p.ProblemCodeID
GO
CREATE VIEW ListInfantProcedures AS
SELECT p.*, c.Description, c.ProcedureType
FROM InfantProcedures p LEFT JOIN ProcedureCodes c ON c.ProcedureCodeID = p.ProcedureCodeID
GO
-- The procedures modelset saves through this view, so it reads one table (the entry model looks up
-- the procedure's description itself).
CREATE VIEW ListInfantProceduresWorking AS
SELECT p.*
FROM InfantProcedures p
GO
CREATE VIEW ListIntakes AS
SELECT i.*, f.FormulaName, f.MotherMilkPercent, f.DonorMilkPercent, f.FormulaPercent, m.Description, m.Type,
       i.CaloriesPerOunce * i.Amount / 30 AS CaloriesConsumed, f.CaloriesPerOunce AS FormulaCaloriesPerOunce
FROM NrsIntakes i LEFT JOIN Formulas f ON f.FormulaID = i.DietID
     LEFT JOIN FeedingMethods m ON m.FeedingMethodID = i.MethodID
GO
CREATE VIEW ListInfantReferrals AS
SELECT r.*, ms.FullNameLastFirstMiddle AS DoctorName, l.Name AS LongTermProviderName, ss.Name AS SupportServiceName,
       ms.AddressLine1 AS DrAddressLine1, ms.AddressLine2 AS DrAddressLine2, ms.City AS DrCity, ms.StateID AS DrStateID, ms.Zip5 AS DrZip5, ms.WorkPhone AS DrPhone,
       l.AddressLine1 AS LTAddressLine1, l.AddressLine2 AS LTAddressLine2, l.City AS LTCity, l.StateCode AS LTStateID, l.Zip5 AS LTZip5, l.Phone AS LTPhone, l.DirectionsTo AS LTDirectionsTo
FROM InfantReferrals r LEFT JOIN MedicalStaff ms ON ms.MedicalStaffID = r.DoctorID
     LEFT JOIN LongTermProviders l ON l.LongTermProviderID = r.LongTermProviderID
     LEFT JOIN SupportServices ss ON ss.SupportServiceID = l.SupportServiceID
GO
CREATE VIEW ListBloodGasesActive AS
SELECT g.* FROM NrsBloodGases g WHERE g.Revised = 0
GO

-- Seed the clinical jobs need on a first start (issue 7): the note types and diagnosis statuses the code names
INSERT INTO NoteTypes (NoteTypeID, Active, NoteTypeDescription, SortOrder) VALUES ('A', 1, 'Admission Note', 1)
INSERT INTO NoteTypes (NoteTypeID, Active, NoteTypeDescription, SortOrder) VALUES ('D', 1, 'Discharge Summary', 2)
INSERT INTO NoteTypes (NoteTypeID, Active, NoteTypeDescription, SortOrder) VALUES ('FS', 1, 'Flowsheet', 3)
INSERT INTO DiagnosisStatusCodes (DiagnosisStatusCodeID, DiagnosisStatusDescription, Active) VALUES ('Active', 'Active', 1)
INSERT INTO DiagnosisStatusCodes (DiagnosisStatusCodeID, DiagnosisStatusDescription, Active) VALUES ('EntryErr', 'Entry Error', 1)
INSERT INTO DiagnosisStatusCodes (DiagnosisStatusCodeID, DiagnosisStatusDescription, Active) VALUES ('Incorect', 'Incorrect Diagnosis', 1)
INSERT INTO DiagnosisStatusCodes (DiagnosisStatusCodeID, DiagnosisStatusDescription, Active) VALUES ('Resolved', 'Resolved', 1)
INSERT INTO DiagnosisStatusCodes (DiagnosisStatusCodeID, DiagnosisStatusDescription, Active) VALUES ('Further', 'Further Specified', 1)
-- One department of this site's service to admit into (more are made in Setup > Departments/Locations)
INSERT INTO Departments (DepartmentID, OrgID, Active, DeptName, OurService, sortorder) VALUES ('NICU', 'GARV', 1, 'Neonatal Intensive Care Unit', 1, 1)
GO

-- The colour a grid column is drawn in (FlowsheetGrid.InitColumn, the grid designer's column properties)
ALTER TABLE GridColumnDefinitions ADD BackColor int NULL
GO
ALTER TABLE GridColumnDefinitionsDRAFT ADD BackColor int NULL
GO

-- Quick Admit (issue 18): the column descriptions of the patient fields its first set of fields (the QuickAdmitFields
-- setting) enters as text: the longest length, the column's (the numbers' are with the admission screens' above)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, MaxTextLength) VALUES ('GARV', 'Infants', 'FirstName', 'Infant First Name', 0, 255)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, MaxTextLength) VALUES ('GARV', 'Infants', 'LastName', 'Infant Last Name', 0, 255)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, MaxTextLength) VALUES ('GARV', 'Infants', 'MedicalRecordNumber', 'Infant Medical Record Number', 0, 50)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, MaxTextLength) VALUES ('GARV', 'Mothers', 'CurrentFirstName', 'Mother First Name', 0, 255)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, MaxTextLength) VALUES ('GARV', 'Mothers', 'CurrentLastName', 'Mother Last Name', 0, 255)
GO

-- The IV components screen's numbers (their decimal places) and blood product list (its code type), read from the
-- column descriptions; the builder's set-up gives none for these NrsIVs columns.
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsIVs', 'SolutionDextrosePct', 'Dextrose %', 'Dextrose %', 2, 1)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsIVs', 'NaCL', 'NaCl', 'NaCl', 2, 2)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsIVs', 'KCL', 'KCl', 'KCl', 2, 2)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsIVs', 'Heparin', 'Heparin', 'Heparin', 2, 2)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsIVs', 'CalciumGluconate', 'Calcium gluconate', 'Calcium gluconate', 2, 2)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsIVs', 'KAcetate', 'K acetate', 'K acetate', 2, 2)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsIVs', 'NaAcetate', 'Na acetate', 'Na acetate', 2, 2)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsIVs', 'MedicationConcentration', 'Medication concentration', 'Medication concentration', 2, 2)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsIVs', 'HyperalBagVolume', 'Hyperal bag volume', 'Hyperal bag volume', 2, 1)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsIVs', 'HyperalDextrosePct', 'Hyperal dextrose %', 'Hyperal dextrose %', 2, 1)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsIVs', 'HyperalProteinGrams', 'Protein grams', 'Protein grams', 2, 2)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsIVs', 'HyperalHeparin', 'Hyperal heparin', 'Hyperal heparin', 2, 2)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsIVs', 'Albumin', 'Albumin', 'Albumin', 2, 2)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode) VALUES ('GARV', 'NrsIVs', 'BloodProduct', 'Blood Product', 'Blood Product', 4, 'BloodProduct')
GO

-- The BP Readings screen (frmnrsBP, the Vitals 1 BP button): its site and observation lists (their code types) and
-- its numbers (their decimal places), read from the column descriptions; the builder's set-up gives none for these.
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode) VALUES ('GARV', 'NrsVitals1', 'CuffSiteID', 'Cuff Site', 'Cuff Site', 3, 'BPCuffSite')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode) VALUES ('GARV', 'NrsVitals1', 'ArtSiteID', 'Arterial Line Site', 'Arterial Line Site', 3, 'BPArtSite')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode) VALUES ('GARV', 'NrsVitals1', 'ObsID', 'BP Observation', 'BP Observation', 3, 'BPObservation')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsVitals1', 'CuffSyst', 'Cuff Syst', 'Cuff Syst', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsVitals1', 'CuffDias', 'Cuff Dias', 'Cuff Dias', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsVitals1', 'CuffMean', 'Cuff Mean', 'Cuff Mean', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsVitals1', 'ArtSyst', 'Art Syst', 'Art Syst', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsVitals1', 'ArtDias', 'Art Dias', 'Art Dias', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsVitals1', 'ArtMean', 'Art Mean', 'Art Mean', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsVitals1', 'UACSyst', 'UAC Syst', 'UAC Syst', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsVitals1', 'UACDias', 'UAC Dias', 'UAC Dias', 2, 0)
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsVitals1', 'UACMean', 'UAC Mean', 'UAC Mean', 2, 0)
GO

-- ======================================================================================================
-- Flowsheet set-up of a new install, as FlowsheetBuilder.PopulateNewSetupTables writes it (NNMInterop.FlowsheetUpdate
-- runs it where GridDefinitions is absent): the columns and multi-select child views it adds to the flowsheet tables,
-- then its tabs, grids, splits, columns, column orders, column descriptions, value ranges and O2 relationships, live
-- and draft. Generated: the builder run on a database made from the script above, its DDL as sent and its rows dumped.
-- Identity keys are left out: the rows go in key order into empty tables, so they get the keys the builder gave.
-- ======================================================================================================
ALTER TABLE NrsAssessCVResps ADD RespColor varchar(200)
GO
ALTER TABLE NrsAssessCVResps ADD InternalRespColor varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessCVRespsRespColor] AS SELECT NrsAssessCVResps.OrgID, NrsAssessCVResps.NrsAssessCVRespsID, ChildTable.FSCodeID AS CodeID, NrsAssessCVResps.UpdatedBy, NrsAssessCVResps.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessCVResps CROSS APPLY BuildNrsChildTable('Color', InternalRespColor) AS ChildTable
GO
ALTER TABLE NrsAssessCVResps ADD RespEffort varchar(200)
GO
ALTER TABLE NrsAssessCVResps ADD InternalRespEffort varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessCVRespsRespEffort] AS SELECT NrsAssessCVResps.OrgID, NrsAssessCVResps.NrsAssessCVRespsID, ChildTable.FSCodeID AS CodeID, NrsAssessCVResps.UpdatedBy, NrsAssessCVResps.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessCVResps CROSS APPLY BuildNrsChildTable('Effort', InternalRespEffort) AS ChildTable
GO
ALTER TABLE NrsAssessCVResps ADD RespRetractions varchar(200)
GO
ALTER TABLE NrsAssessCVResps ADD InternalRespRetractions varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessCVRespsRespRetractions] AS SELECT NrsAssessCVResps.OrgID, NrsAssessCVResps.NrsAssessCVRespsID, ChildTable.FSCodeID AS CodeID, NrsAssessCVResps.UpdatedBy, NrsAssessCVResps.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessCVResps CROSS APPLY BuildNrsChildTable('Retraction', InternalRespRetractions) AS ChildTable
GO
ALTER TABLE NrsAssessCVResps ADD RespBreathSounds varchar(200)
GO
ALTER TABLE NrsAssessCVResps ADD InternalRespBreathSounds varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessCVRespsRespBreathSounds] AS SELECT NrsAssessCVResps.OrgID, NrsAssessCVResps.NrsAssessCVRespsID, ChildTable.FSCodeID AS CodeID, NrsAssessCVResps.UpdatedBy, NrsAssessCVResps.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessCVResps CROSS APPLY BuildNrsChildTable('BreathSound', InternalRespBreathSounds) AS ChildTable
GO
ALTER TABLE NrsAssessCVResps ADD RespAirEntry varchar(200)
GO
ALTER TABLE NrsAssessCVResps ADD InternalRespAirEntry varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessCVRespsRespAirEntry] AS SELECT NrsAssessCVResps.OrgID, NrsAssessCVResps.NrsAssessCVRespsID, ChildTable.FSCodeID AS CodeID, NrsAssessCVResps.UpdatedBy, NrsAssessCVResps.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessCVResps CROSS APPLY BuildNrsChildTable('AirEntry', InternalRespAirEntry) AS ChildTable
GO
ALTER TABLE NrsAssessCVResps ADD CVHeartSounds varchar(200)
GO
ALTER TABLE NrsAssessCVResps ADD InternalCVHeartSounds varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessCVRespsCVHeartSounds] AS SELECT NrsAssessCVResps.OrgID, NrsAssessCVResps.NrsAssessCVRespsID, ChildTable.FSCodeID AS CodeID, NrsAssessCVResps.UpdatedBy, NrsAssessCVResps.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessCVResps CROSS APPLY BuildNrsChildTable('HeartSounds', InternalCVHeartSounds) AS ChildTable
GO
ALTER TABLE NrsAssessCVResps ADD CVMurmur bit default(0) not null
GO
ALTER TABLE NrsAssessCVResps ADD CVRadialPulse varchar(200)
GO
ALTER TABLE NrsAssessCVResps ADD InternalCVRadialPulse varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessCVRespsCVRadialPulse] AS SELECT NrsAssessCVResps.OrgID, NrsAssessCVResps.NrsAssessCVRespsID, ChildTable.FSCodeID AS CodeID, NrsAssessCVResps.UpdatedBy, NrsAssessCVResps.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessCVResps CROSS APPLY BuildNrsChildTable('Pulse', InternalCVRadialPulse) AS ChildTable
GO
ALTER TABLE NrsAssessCVResps ADD CVBrachialPulse varchar(200)
GO
ALTER TABLE NrsAssessCVResps ADD InternalCVBrachialPulse varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessCVRespsCVBrachialPulse] AS SELECT NrsAssessCVResps.OrgID, NrsAssessCVResps.NrsAssessCVRespsID, ChildTable.FSCodeID AS CodeID, NrsAssessCVResps.UpdatedBy, NrsAssessCVResps.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessCVResps CROSS APPLY BuildNrsChildTable('Pulse', InternalCVBrachialPulse) AS ChildTable
GO
ALTER TABLE NrsAssessCVResps ADD CVFemoralPulse varchar(200)
GO
ALTER TABLE NrsAssessCVResps ADD InternalCVFemoralPulse varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessCVRespsCVFemoralPulse] AS SELECT NrsAssessCVResps.OrgID, NrsAssessCVResps.NrsAssessCVRespsID, ChildTable.FSCodeID AS CodeID, NrsAssessCVResps.UpdatedBy, NrsAssessCVResps.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessCVResps CROSS APPLY BuildNrsChildTable('Pulse', InternalCVFemoralPulse) AS ChildTable
GO
ALTER TABLE NrsAssessCVResps ADD CVPedalPulse varchar(200)
GO
ALTER TABLE NrsAssessCVResps ADD InternalCVPedalPulse varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessCVRespsCVPedalPulse] AS SELECT NrsAssessCVResps.OrgID, NrsAssessCVResps.NrsAssessCVRespsID, ChildTable.FSCodeID AS CodeID, NrsAssessCVResps.UpdatedBy, NrsAssessCVResps.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessCVResps CROSS APPLY BuildNrsChildTable('Pulse', InternalCVPedalPulse) AS ChildTable
GO
ALTER TABLE NrsAssessCVResps ADD CVCapillaryRefill varchar(200)
GO
ALTER TABLE NrsAssessCVResps ADD InternalCVCapillaryRefill varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessCVRespsCVCapillaryRefill] AS SELECT NrsAssessCVResps.OrgID, NrsAssessCVResps.NrsAssessCVRespsID, ChildTable.FSCodeID AS CodeID, NrsAssessCVResps.UpdatedBy, NrsAssessCVResps.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessCVResps CROSS APPLY BuildNrsChildTable('CapillaryRefill', InternalCVCapillaryRefill) AS ChildTable
GO
ALTER TABLE NrsAssessments ADD IntEdema varchar(200)
GO
ALTER TABLE NrsAssessments ADD InternalIntEdema varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessmentsIntEdema] AS SELECT NrsAssessments.OrgID, NrsAssessments.NrsAssessmentsID, ChildTable.FSCodeID AS CodeID, NrsAssessments.UpdatedBy, NrsAssessments.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessments CROSS APPLY BuildNrsChildTable('Edema', InternalIntEdema) AS ChildTable
GO
ALTER TABLE NrsAssessments ADD IntBPD decimal (19,5)
GO
ALTER TABLE NrsAssessments ADD IntAbdominalGirth decimal (19,5)
GO
ALTER TABLE NrsAssessments ADD GIBowelSounds varchar(200)
GO
ALTER TABLE NrsAssessments ADD InternalGIBowelSounds varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessmentsGIBowelSounds] AS SELECT NrsAssessments.OrgID, NrsAssessments.NrsAssessmentsID, ChildTable.FSCodeID AS CodeID, NrsAssessments.UpdatedBy, NrsAssessments.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessments CROSS APPLY BuildNrsChildTable('Bowelsounds', InternalGIBowelSounds) AS ChildTable
GO
ALTER TABLE NrsAssessments ADD NeuroActivity varchar(200)
GO
ALTER TABLE NrsAssessments ADD InternalNeuroActivity varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessmentsNeuroActivity] AS SELECT NrsAssessments.OrgID, NrsAssessments.NrsAssessmentsID, ChildTable.FSCodeID AS CodeID, NrsAssessments.UpdatedBy, NrsAssessments.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessments CROSS APPLY BuildNrsChildTable('Activity', InternalNeuroActivity) AS ChildTable
GO
ALTER TABLE NrsAssessments ADD NeuroTone varchar(200)
GO
ALTER TABLE NrsAssessments ADD InternalNeuroTone varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessmentsNeuroTone] AS SELECT NrsAssessments.OrgID, NrsAssessments.NrsAssessmentsID, ChildTable.FSCodeID AS CodeID, NrsAssessments.UpdatedBy, NrsAssessments.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessments CROSS APPLY BuildNrsChildTable('Tone', InternalNeuroTone) AS ChildTable
GO
ALTER TABLE NrsAssessments ADD NeuroMovements varchar(200)
GO
ALTER TABLE NrsAssessments ADD InternalNeuroMovements varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessmentsNeuroMovements] AS SELECT NrsAssessments.OrgID, NrsAssessments.NrsAssessmentsID, ChildTable.FSCodeID AS CodeID, NrsAssessments.UpdatedBy, NrsAssessments.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessments CROSS APPLY BuildNrsChildTable('NeuroMovements', InternalNeuroMovements) AS ChildTable
GO
ALTER TABLE NrsAssessments ADD NeuroReflexes varchar(200)
GO
ALTER TABLE NrsAssessments ADD InternalNeuroReflexes varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessmentsNeuroReflexes] AS SELECT NrsAssessments.OrgID, NrsAssessments.NrsAssessmentsID, ChildTable.FSCodeID AS CodeID, NrsAssessments.UpdatedBy, NrsAssessments.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessments CROSS APPLY BuildNrsChildTable('NeuroReflexes', InternalNeuroReflexes) AS ChildTable
GO
ALTER TABLE NrsAssessments ADD NeuroSutures varchar(200)
GO
ALTER TABLE NrsAssessments ADD InternalNeuroSutures varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessmentsNeuroSutures] AS SELECT NrsAssessments.OrgID, NrsAssessments.NrsAssessmentsID, ChildTable.FSCodeID AS CodeID, NrsAssessments.UpdatedBy, NrsAssessments.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessments CROSS APPLY BuildNrsChildTable('NeuroSutures', InternalNeuroSutures) AS ChildTable
GO
ALTER TABLE NrsAssessments ADD NeuroFontanel varchar(200)
GO
ALTER TABLE NrsAssessments ADD InternalNeuroFontanel varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessmentsNeuroFontanel] AS SELECT NrsAssessments.OrgID, NrsAssessments.NrsAssessmentsID, ChildTable.FSCodeID AS CodeID, NrsAssessments.UpdatedBy, NrsAssessments.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessments CROSS APPLY BuildNrsChildTable('Fontanel', InternalNeuroFontanel) AS ChildTable
GO
ALTER TABLE NrsAssessments ADD NeuroCry varchar(200)
GO
ALTER TABLE NrsAssessments ADD InternalNeuroCry varchar(500)
GO
CREATE VIEW [dbo].[NrsAssessmentsNeuroCry] AS SELECT NrsAssessments.OrgID, NrsAssessments.NrsAssessmentsID, ChildTable.FSCodeID AS CodeID, NrsAssessments.UpdatedBy, NrsAssessments.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsAssessments CROSS APPLY BuildNrsChildTable('Cry', InternalNeuroCry) AS ChildTable
GO
ALTER TABLE NrsEnvironments ADD DevEnvText varchar(200)
GO
ALTER TABLE NrsEnvironments ADD InternalDevEnvText varchar(500)
GO
CREATE VIEW [dbo].[NrsEnvironmentsDevEnvText] AS SELECT NrsEnvironments.OrgID, NrsEnvironments.NrsEnvironmentsID, ChildTable.FSCodeID AS CodeID, NrsEnvironments.UpdatedBy, NrsEnvironments.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsEnvironments CROSS APPLY BuildNrsChildTable('DevEnvIntervention', InternalDevEnvText) AS ChildTable
GO
ALTER TABLE NrsEnvironments ADD HumidityBed decimal (19,5)
GO
ALTER TABLE NrsEnvironments ADD ConchaTempBed decimal (19,5)
GO
ALTER TABLE NrsIntakes ADD FeedingCues varchar(200)
GO
ALTER TABLE NrsIntakes ADD InternalFeedingCues varchar(500)
GO
CREATE VIEW [dbo].[NrsIntakesFeedingCues] AS SELECT NrsIntakes.OrgID, NrsIntakes.NrsIntakesID, ChildTable.FSCodeID AS CodeID, NrsIntakes.UpdatedBy, NrsIntakes.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsIntakes CROSS APPLY BuildNrsChildTable('FeedingCues', InternalFeedingCues) AS ChildTable
GO
ALTER TABLE NrsIntakes ADD FeedingQualities varchar(200)
GO
ALTER TABLE NrsIntakes ADD InternalFeedingQualities varchar(500)
GO
CREATE VIEW [dbo].[NrsIntakesFeedingQualities] AS SELECT NrsIntakes.OrgID, NrsIntakes.NrsIntakesID, ChildTable.FSCodeID AS CodeID, NrsIntakes.UpdatedBy, NrsIntakes.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsIntakes CROSS APPLY BuildNrsChildTable('FeedingQualities', InternalFeedingQualities) AS ChildTable
GO
ALTER TABLE NrsIntakes ADD FeedingInterventions varchar(200)
GO
ALTER TABLE NrsIntakes ADD InternalFeedingInterventions varchar(500)
GO
CREATE VIEW [dbo].[NrsIntakesFeedingInterventions] AS SELECT NrsIntakes.OrgID, NrsIntakes.NrsIntakesID, ChildTable.FSCodeID AS CodeID, NrsIntakes.UpdatedBy, NrsIntakes.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsIntakes CROSS APPLY BuildNrsChildTable('FeedingInterventions', InternalFeedingInterventions) AS ChildTable
GO
ALTER TABLE NrsIntakes ADD FedBy varchar(200)
GO
ALTER TABLE NrsIntakes ADD InternalFedBy varchar(500)
GO
CREATE VIEW [dbo].[NrsIntakesFedBy] AS SELECT NrsIntakes.OrgID, NrsIntakes.NrsIntakesID, ChildTable.FSCodeID AS CodeID, NrsIntakes.UpdatedBy, NrsIntakes.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsIntakes CROSS APPLY BuildNrsChildTable('FedBy', InternalFedBy) AS ChildTable
GO
ALTER TABLE NrsIntakes ADD ResidAmount decimal (19,5)
GO
ALTER TABLE NrsMonitors ADD CRMonitorOn bit default(0) not null
GO
ALTER TABLE NrsMonitors ADD CardLL decimal (19,5)
GO
ALTER TABLE NrsMonitors ADD CardHL decimal (19,5)
GO
ALTER TABLE NrsMonitors ADD RespLL decimal (19,5)
GO
ALTER TABLE NrsMonitors ADD RespHL decimal (19,5)
GO
ALTER TABLE NrsMonitors ADD ApneaDelay decimal (19,5)
GO
ALTER TABLE NrsMonitors ADD O2SatMonitorOn bit default(0) not null
GO
ALTER TABLE NrsMonitors ADD O2LL decimal (19,5)
GO
ALTER TABLE NrsMonitors ADD O2HL decimal (19,5)
GO
ALTER TABLE NrsMonitors ADD UACMonitorOn bit default(0) not null
GO
ALTER TABLE NrsMonitors ADD SystLL decimal (19,5)
GO
ALTER TABLE NrsMonitors ADD SysHL decimal (19,5)
GO
ALTER TABLE NrsMonitors ADD DiasLL decimal (19,5)
GO
ALTER TABLE NrsMonitors ADD DiasHL decimal (19,5)
GO
ALTER TABLE NrsMonitors ADD MeanLL decimal (19,5)
GO
ALTER TABLE NrsMonitors ADD MeanHL decimal (19,5)
GO
ALTER TABLE NrsNursingCares ADD Bath bit default(0) not null
GO
ALTER TABLE NrsNursingCares ADD OralCaresID varchar(200)
GO
ALTER TABLE NrsNursingCares ADD InternalOralCaresID varchar(500)
GO
CREATE VIEW [dbo].[NrsNursingCaresOralCaresID] AS SELECT NrsNursingCares.OrgID, NrsNursingCares.NrsNursingCaresID, ChildTable.FSCodeID AS CodeID, NrsNursingCares.UpdatedBy, NrsNursingCares.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsNursingCares CROSS APPLY BuildNrsChildTable('OralCares', InternalOralCaresID) AS ChildTable
GO
ALTER TABLE NrsNursingCares ADD Cord bit default(0) not null
GO
ALTER TABLE NrsNursingCares ADD Position varchar(200)
GO
ALTER TABLE NrsNursingCares ADD InternalPosition varchar(500)
GO
CREATE VIEW [dbo].[NrsNursingCaresPosition] AS SELECT NrsNursingCares.OrgID, NrsNursingCares.NrsNursingCaresID, ChildTable.FSCodeID AS CodeID, NrsNursingCares.UpdatedBy, NrsNursingCares.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsNursingCares CROSS APPLY BuildNrsChildTable('Position', InternalPosition) AS ChildTable
GO
ALTER TABLE NrsNursingCares ADD Eye bit default(0) not null
GO
ALTER TABLE NrsNursingCares ADD ROM bit default(0) not null
GO
ALTER TABLE NrsNursingCares ADD PT bit default(0) not null
GO
ALTER TABLE NrsWounds ADD Type varchar(200)
GO
ALTER TABLE NrsWounds ADD InternalType varchar(500)
GO
CREATE VIEW [dbo].[NrsWoundsType] AS SELECT NrsWounds.OrgID, NrsWounds.NrsWoundsID, ChildTable.FSCodeID AS CodeID, NrsWounds.UpdatedBy, NrsWounds.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsWounds CROSS APPLY BuildNrsChildTable('Wound', InternalType) AS ChildTable
GO
ALTER TABLE NrsWounds ADD TubeDepth decimal (19,5)
GO
ALTER TABLE NrsWounds ADD Dressing varchar(200)
GO
ALTER TABLE NrsWounds ADD InternalDressing varchar(500)
GO
CREATE VIEW [dbo].[NrsWoundsDressing] AS SELECT NrsWounds.OrgID, NrsWounds.NrsWoundsID, ChildTable.FSCodeID AS CodeID, NrsWounds.UpdatedBy, NrsWounds.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsWounds CROSS APPLY BuildNrsChildTable('Dressing', InternalDressing) AS ChildTable
GO
ALTER TABLE NrsWounds ADD Appearance varchar(200)
GO
ALTER TABLE NrsWounds ADD InternalAppearance varchar(500)
GO
CREATE VIEW [dbo].[NrsWoundsAppearance] AS SELECT NrsWounds.OrgID, NrsWounds.NrsWoundsID, ChildTable.FSCodeID AS CodeID, NrsWounds.UpdatedBy, NrsWounds.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsWounds CROSS APPLY BuildNrsChildTable('WoundAppearance', InternalAppearance) AS ChildTable
GO
ALTER TABLE NrsWounds ADD Drainage varchar(200)
GO
ALTER TABLE NrsWounds ADD InternalDrainage varchar(500)
GO
CREATE VIEW [dbo].[NrsWoundsDrainage] AS SELECT NrsWounds.OrgID, NrsWounds.NrsWoundsID, ChildTable.FSCodeID AS CodeID, NrsWounds.UpdatedBy, NrsWounds.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsWounds CROSS APPLY BuildNrsChildTable('Drainage', InternalDrainage) AS ChildTable
GO
ALTER TABLE NrsOutputs ADD UrineSource varchar(200)
GO
ALTER TABLE NrsOutputs ADD InternalUrineSource varchar(500)
GO
CREATE VIEW [dbo].[NrsOutputsUrineSource] AS SELECT NrsOutputs.OrgID, NrsOutputs.NrsOutputsID, ChildTable.FSCodeID AS CodeID, NrsOutputs.UpdatedBy, NrsOutputs.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsOutputs CROSS APPLY BuildNrsChildTable('UrineCollected', InternalUrineSource) AS ChildTable
GO
ALTER TABLE NrsOutputs ADD StoolSource varchar(200)
GO
ALTER TABLE NrsOutputs ADD InternalStoolSource varchar(500)
GO
CREATE VIEW [dbo].[NrsOutputsStoolSource] AS SELECT NrsOutputs.OrgID, NrsOutputs.NrsOutputsID, ChildTable.FSCodeID AS CodeID, NrsOutputs.UpdatedBy, NrsOutputs.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsOutputs CROSS APPLY BuildNrsChildTable('StoolCollected', InternalStoolSource) AS ChildTable
GO
ALTER TABLE NrsOutputs ADD StoolCC decimal (19,5)
GO
ALTER TABLE NrsOutputs ADD PeriCare varchar(200)
GO
ALTER TABLE NrsOutputs ADD InternalPeriCare varchar(500)
GO
CREATE VIEW [dbo].[NrsOutputsPeriCare] AS SELECT NrsOutputs.OrgID, NrsOutputs.NrsOutputsID, ChildTable.FSCodeID AS CodeID, NrsOutputs.UpdatedBy, NrsOutputs.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsOutputs CROSS APPLY BuildNrsChildTable('PeriCares', InternalPeriCare) AS ChildTable
GO
ALTER TABLE NrsOutputs ADD EmesisCC decimal (19,5)
GO
ALTER TABLE NrsOutputs ADD NGTubeType varchar(200)
GO
ALTER TABLE NrsOutputs ADD InternalNGTubeType varchar(500)
GO
CREATE VIEW [dbo].[NrsOutputsNGTubeType] AS SELECT NrsOutputs.OrgID, NrsOutputs.NrsOutputsID, ChildTable.FSCodeID AS CodeID, NrsOutputs.UpdatedBy, NrsOutputs.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsOutputs CROSS APPLY BuildNrsChildTable('NGTubeType', InternalNGTubeType) AS ChildTable
GO
ALTER TABLE NrsOutputs ADD NGDrngMeth varchar(200)
GO
ALTER TABLE NrsOutputs ADD InternalNGDrngMeth varchar(500)
GO
CREATE VIEW [dbo].[NrsOutputsNGDrngMeth] AS SELECT NrsOutputs.OrgID, NrsOutputs.NrsOutputsID, ChildTable.FSCodeID AS CodeID, NrsOutputs.UpdatedBy, NrsOutputs.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsOutputs CROSS APPLY BuildNrsChildTable('NGDrainage', InternalNGDrngMeth) AS ChildTable
GO
ALTER TABLE NrsOutputs ADD NGOutputType varchar(200)
GO
ALTER TABLE NrsOutputs ADD InternalNGOutputType varchar(500)
GO
CREATE VIEW [dbo].[NrsOutputsNGOutputType] AS SELECT NrsOutputs.OrgID, NrsOutputs.NrsOutputsID, ChildTable.FSCodeID AS CodeID, NrsOutputs.UpdatedBy, NrsOutputs.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsOutputs CROSS APPLY BuildNrsChildTable('NGOutputType', InternalNGOutputType) AS ChildTable
GO
ALTER TABLE NrsOutputs ADD NGCC decimal (19,5)
GO
ALTER TABLE NrsOutputs ADD Hemofiltrate decimal (19,5)
GO
ALTER TABLE NrsOutputs ADD CTCollector1Location varchar(200)
GO
ALTER TABLE NrsOutputs ADD InternalCTCollector1Location varchar(500)
GO
CREATE VIEW [dbo].[NrsOutputsCTCollector1Location] AS SELECT NrsOutputs.OrgID, NrsOutputs.NrsOutputsID, ChildTable.FSCodeID AS CodeID, NrsOutputs.UpdatedBy, NrsOutputs.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsOutputs CROSS APPLY BuildNrsChildTable('ChestTubeLocation', InternalCTCollector1Location) AS ChildTable
GO
ALTER TABLE NrsOutputs ADD CTCollector1H2OPressure decimal (19,5)
GO
ALTER TABLE NrsOutputs ADD CTCollector1DrngCharsText varchar(200)
GO
ALTER TABLE NrsOutputs ADD InternalCTCollector1DrngCharsText varchar(500)
GO
CREATE VIEW [dbo].[NrsOutputsCTCollector1DrngCharsText] AS SELECT NrsOutputs.OrgID, NrsOutputs.NrsOutputsID, ChildTable.FSCodeID AS CodeID, NrsOutputs.UpdatedBy, NrsOutputs.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsOutputs CROSS APPLY BuildNrsChildTable('ChestTubeDrainage', InternalCTCollector1DrngCharsText) AS ChildTable
GO
ALTER TABLE NrsOutputs ADD CTCollector1Function varchar(200)
GO
ALTER TABLE NrsOutputs ADD InternalCTCollector1Function varchar(500)
GO
CREATE VIEW [dbo].[NrsOutputsCTCollector1Function] AS SELECT NrsOutputs.OrgID, NrsOutputs.NrsOutputsID, ChildTable.FSCodeID AS CodeID, NrsOutputs.UpdatedBy, NrsOutputs.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsOutputs CROSS APPLY BuildNrsChildTable('ChestTubeFunction', InternalCTCollector1Function) AS ChildTable
GO
ALTER TABLE NrsOutputs ADD CTCollector1CC decimal (19,5)
GO
ALTER TABLE NrsOutputs ADD CTCollector2Location varchar(200)
GO
ALTER TABLE NrsOutputs ADD InternalCTCollector2Location varchar(500)
GO
CREATE VIEW [dbo].[NrsOutputsCTCollector2Location] AS SELECT NrsOutputs.OrgID, NrsOutputs.NrsOutputsID, ChildTable.FSCodeID AS CodeID, NrsOutputs.UpdatedBy, NrsOutputs.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsOutputs CROSS APPLY BuildNrsChildTable('ChestTubeLocation', InternalCTCollector2Location) AS ChildTable
GO
ALTER TABLE NrsOutputs ADD CTCollector2H2OPressure decimal (19,5)
GO
ALTER TABLE NrsOutputs ADD CTCollector2DrngCharsText varchar(200)
GO
ALTER TABLE NrsOutputs ADD InternalCTCollector2DrngCharsText varchar(500)
GO
CREATE VIEW [dbo].[NrsOutputsCTCollector2DrngCharsText] AS SELECT NrsOutputs.OrgID, NrsOutputs.NrsOutputsID, ChildTable.FSCodeID AS CodeID, NrsOutputs.UpdatedBy, NrsOutputs.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsOutputs CROSS APPLY BuildNrsChildTable('ChestTubeDrainage', InternalCTCollector2DrngCharsText) AS ChildTable
GO
ALTER TABLE NrsOutputs ADD CTCollector2Function varchar(200)
GO
ALTER TABLE NrsOutputs ADD InternalCTCollector2Function varchar(500)
GO
CREATE VIEW [dbo].[NrsOutputsCTCollector2Function] AS SELECT NrsOutputs.OrgID, NrsOutputs.NrsOutputsID, ChildTable.FSCodeID AS CodeID, NrsOutputs.UpdatedBy, NrsOutputs.UpdatedOn, ChildTable.FSCode, ChildTable.FSDescription FROM NrsOutputs CROSS APPLY BuildNrsChildTable('ChestTubeFunction', InternalCTCollector2Function) AS ChildTable
GO
ALTER TABLE NrsOutputs ADD CTCollector2CC decimal (19,5)
GO
ALTER TABLE NrsVitals ADD NIRSHead decimal (19,5)
GO
ALTER TABLE NrsVitals ADD NIRSKidney decimal (19,5)
GO
ALTER TABLE InfantO2TherapyRunDetails ADD MDI bit default(0) not null
GO
ALTER TABLE InfantO2TherapyRunDetails ADD MedNeb bit default(0) not null
GO
INSERT INTO TabDefinitions (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('A&Bs', 'NrsABs', 0, 13, 'A&Bs', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.687')
INSERT INTO TabDefinitions (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Assess 1', 'NrsAssessCVResps', 0, 8, 'Assess 1', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.687')
INSERT INTO TabDefinitions (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Assess 2', 'NrsAssessments', 0, 9, 'Assess 2', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.687')
INSERT INTO TabDefinitions (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Environment', 'NrsEnvironments', 0, 11, 'Environment', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.687')
INSERT INTO TabDefinitions (Caption, PrimaryTable, SecondaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Intake', 'NrsIntakes', 'IntakeTotals', 0, 6, 'Intake', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.687')
INSERT INTO TabDefinitions (Caption, PrimaryTable, SecondaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('IVs', 'NrsIVEntries', 'NrsIVs', 0, 1, 'IVs', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.687')
INSERT INTO TabDefinitions (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Monitors', 'NrsMonitors', 0, 4, 'Monitors', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.687')
INSERT INTO TabDefinitions (Caption, PrimaryTable, SecondaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Nursing Care', 'NrsNursingCares', 'NrsWounds', 0, 10, 'Nursing Care', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.687')
INSERT INTO TabDefinitions (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('O2 View', 'O2View', 0, 5, 'O2 View', 0, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.687')
INSERT INTO TabDefinitions (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Output', 'NrsOutputs', 0, 7, 'Output', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.687')
INSERT INTO TabDefinitions (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Parent Interact', 'NrsParentCares', 0, 12, 'Parent Interact', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.687')
INSERT INTO TabDefinitions (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Vitals 1', 'NrsVitals1', 0, 2, 'Vitals 1', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.687')
INSERT INTO TabDefinitions (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Vitals 2', 'NrsVitals', 0, 3, 'Vitals 2', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.687')
INSERT INTO TabDefinitions (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('O2 Therapy', 'InfantO2TherapyRunDetails', 0, -1, 'O2 Therapy', 1, 0, 1, 1, 'garvefen', '2026-12-14 18:42:46.687')
GO
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('A&Bs', 'NrsABs', 0, 13, 'A&Bs', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Assess 1', 'NrsAssessCVResps', 0, 8, 'Assess 1', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Assess 2', 'NrsAssessments', 0, 9, 'Assess 2', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Environment', 'NrsEnvironments', 0, 11, 'Environment', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, SecondaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Intake', 'NrsIntakes', 'IntakeTotals', 0, 6, 'Intake', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, SecondaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('IVs', 'NrsIVEntries', 'NrsIVs', 0, 1, 'IVs', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Monitors', 'NrsMonitors', 0, 4, 'Monitors', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, SecondaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Nursing Care', 'NrsNursingCares', 'NrsWounds', 0, 10, 'Nursing Care', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('O2 View', 'O2View', 0, 5, 'O2 View', 0, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Output', 'NrsOutputs', 0, 7, 'Output', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Parent Interact', 'NrsParentCares', 0, 12, 'Parent Interact', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Vitals 1', 'NrsVitals1', 0, 2, 'Vitals 1', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('Vitals 2', 'NrsVitals', 0, 3, 'Vitals 2', 1, 0, 0, 1, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO TabDefinitionsDRAFT (Caption, PrimaryTable, ShowMostRecentTime, SortOrder, TabPrintCaption, IncludeOnPrint, UserDefined, SystemUse, CurrentlyActive, LastMovedToProductionBy, LastMovedToProductionOn) VALUES ('O2 Therapy', 'InfantO2TherapyRunDetails', 0, -1, 'O2 Therapy', 1, 0, 1, 1, 'garvefen', '2026-12-14 18:42:46.693')
GO
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (1, 1, 'NrsABs', 'A & Bs', 'NrsABSID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.693')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (2, 1, 'NrsAssessCVResps', 'Assess 1', 'NrsAssessCVRespsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (3, 1, 'NrsAssessments', 'Assess 2', 'NrsAssessmentsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (4, 1, 'NrsEnvironments', 'Environment', 'NrsEnvironmentsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (5, 1, 'NrsIntakes', 'Intake', 'NrsIntakesID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (5, 2, 'IntakeTotals', 'Intake Timeframe Totals', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (6, 1, 'NrsIVs', 'IVs', 'NrsIVsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (6, 2, 'NrsIVEntries', 'IV Flow Detail', 'NrsIVEntriesID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (7, 1, 'NrsMonitors', 'Monitors', 'NrsMonitorsID', 1, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (8, 1, 'NrsNursingCares', 'Nursing Care', 'NrsNursingCaresID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (8, 2, 'NrsWounds', 'Wound/Line Care', 'NrsWoundsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (9, 1, 'O2View', 'O2 View', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (10, 1, 'NrsOutputs', 'Output', 'NrsOutputsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (11, 1, 'NrsParentCares', 'Parent Interactions', 'NrsParentCaresID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (12, 1, 'NrsVitals1', 'Vitals 1', 'NrsVitals1ID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (13, 1, 'NrsVitals', 'Vitals 2', 'NrsVitalsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (14, 1, 'InfantO2TherapyRunDetails', 'O2 Details', 'InfantO2TherapyRunDetailsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 1, 'QuickView', 'Quick View', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 1, 'RespiratoryTherapy', 'Respiratory Therapy', 'NrsVitalsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 1, 'FlowsheetComments', 'Flowsheet Comments', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 1, 'EventsGrid', 'Event Tracking', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 1, 'PatientNotes', 'Patient Notes', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 2, 'BP', 'Blood Pressure Details', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 1, 'O2ViewNursingOff', 'O2 View', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.697')
GO
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (6, 1, 'NrsIVs', 'IVs', 'NrsIVsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (6, 2, 'NrsIVEntries', 'IV Flow Detail', 'NrsIVEntriesID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (12, 1, 'NrsVitals1', 'Vitals 1', 'NrsVitals1ID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (13, 1, 'NrsVitals', 'Vitals 2', 'NrsVitalsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (7, 1, 'NrsMonitors', 'Monitors', 'NrsMonitorsID', 1, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (9, 1, 'O2View', 'O2 View', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 1, 'O2ViewNursingOff', 'O2 View', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (5, 1, 'NrsIntakes', 'Intake', 'NrsIntakesID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (5, 2, 'IntakeTotals', 'Intake Timeframe Totals', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (10, 1, 'NrsOutputs', 'Output', 'NrsOutputsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 1, 'RespiratoryTherapy', 'Respiratory Therapy', 'NrsVitalsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (2, 1, 'NrsAssessCVResps', 'Assess 1', 'NrsAssessCVRespsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (3, 1, 'NrsAssessments', 'Assess 2', 'NrsAssessmentsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (8, 1, 'NrsNursingCares', 'Nursing Care', 'NrsNursingCaresID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (8, 2, 'NrsWounds', 'Wound/Line Care', 'NrsWoundsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (4, 1, 'NrsEnvironments', 'Environment', 'NrsEnvironmentsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (11, 1, 'NrsParentCares', 'Parent Interactions', 'NrsParentCaresID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (1, 1, 'NrsABs', 'A & Bs', 'NrsABSID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (14, 1, 'InfantO2TherapyRunDetails', 'O2 Details', 'InfantO2TherapyRunDetailsID', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 1, 'QuickView', 'Quick View', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 1, 'FlowsheetComments', 'Flowsheet Comments', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 2, 'BP', 'Blood Pressure Details', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 1, 'EventsGrid', 'Event Tracking', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, Caption, IDColumnName, AllowDefaultColumnValues, AllowPersonalColumnOrder, RequireCommentForRevision, LastMovedToProductionBy, LastMovedToProductionOn) VALUES (0, 1, 'PatientNotes', 'Patient Notes', '', 0, 0, 0, 'garvefen', '2026-12-14 18:42:46.700')
GO
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (1, 1, '', 'NrsABs', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (1, 2, 'Desaturation / Apnea Bradycardia', 'NrsABs', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (1, 3, '   ', 'NrsABs', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (2, 1, '', 'NrsAssessCVResps', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (2, 2, 'Respiratory', 'NrsAssessCVResps', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (2, 3, 'Cardiovascular', 'NrsAssessCVResps', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (2, 4, '   ', 'NrsAssessCVResps', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (3, 1, '', 'NrsAssessments', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (3, 2, 'Integument', 'NrsAssessments', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (3, 3, 'Gastrointestinal', 'NrsAssessments', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (3, 4, 'Neuro', 'NrsAssessments', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (3, 5, '', 'NrsAssessments', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (4, 1, '', 'NrsEnvironments', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (4, 2, 'Environment', 'NrsEnvironments', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (4, 3, '   ', 'NrsEnvironments', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (5, 1, '', 'NrsIntakes', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (5, 2, 'Intake Time/Type', 'NrsIntakes', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (5, 3, 'Intake Amounts', 'NrsIntakes', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (5, 4, '  ', 'NrsIntakes', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (6, 1, 'Intake Timeframe Totals', 'IntakeTotals', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (7, 1, '', 'NrsIVs', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (7, 2, 'IVs', 'NrsIVs', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (7, 3, '   ', 'NrsIVs', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (8, 1, '', 'NrsIVEntries', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (8, 2, 'No IV Selected', 'NrsIVEntries', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (8, 3, '   ', 'NrsIVEntries', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (9, 1, '', 'NrsMonitors', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (9, 2, 'Cardio-Respiratory Monitor', 'NrsMonitors', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (9, 3, 'Oxygen Saturation', 'NrsMonitors', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (9, 4, 'UAC Monitor', 'NrsMonitors', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (9, 5, '   ', 'NrsMonitors', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (10, 1, '', 'NrsNursingCares', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (10, 2, 'Nursing Care', 'NrsNursingCares', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (10, 3, '   ', 'NrsNursingCares', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (11, 1, '', 'NrsWounds', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (11, 2, 'Wound/Line Care', 'NrsWounds', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (11, 3, '   ', 'NrsWounds', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (12, 1, 'O2 View', 'O2View', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (12, 2, 'O2 Detail', 'O2View', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (12, 3, 'Blood Gases', 'O2View', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (13, 1, '', 'NrsOutputs', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (13, 2, 'Urine/Stool/Emesis/NG/Abdomen', 'NrsOutputs', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (13, 3, 'Chest Tube Collect - L', 'NrsOutputs', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (13, 4, 'Chest Tube Collect - R', 'NrsOutputs', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (13, 5, '   ', 'NrsOutputs', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (14, 1, '', 'NrsParentCares', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (14, 2, 'Parent Interactions', 'NrsParentCares', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (14, 3, '   ', 'NrsParentCares', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (15, 1, '', 'NrsVitals1', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (15, 2, 'Vital Signs', 'NrsVitals1', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (15, 3, '   ', 'NrsVitals1', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (16, 1, '', 'NrsVitals', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (16, 2, 'Vital Signs and O2 Therapy', 'NrsVitals', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (16, 3, '   ', 'NrsVitals', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (17, 1, 'All O2 Columns', 'InfantO2TherapyRunDetails', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (18, 1, '', 'QuickView', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (18, 2, '', 'QuickView', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (19, 1, '', 'RespiratoryTherapy', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (19, 2, 'Respiratory Therapy', 'RespiratoryTherapy', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (19, 3, '   ', 'RespiratoryTherapy', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (20, 1, 'Flowsheet Comments', 'FlowsheetComments', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (21, 1, '', 'EventsGrid', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (21, 2, '', 'EventsGrid', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (22, 1, '', 'PatientNotes', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (23, 1, 'Blood Pressure Details', 'BP', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (24, 1, 'O2 View', 'O2ViewNursingOff', 1)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (24, 2, 'O2 Detail', 'O2ViewNursingOff', 0)
INSERT INTO GridSplitDefinitions (GridID, SortOrder, Caption, GridTable, Fixed) VALUES (24, 3, 'Blood Gases', 'O2ViewNursingOff', 1)
GO
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 1, 'NrsIVs')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('IVs', 2, 0, 1, 'NrsIVs')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('   ', 3, 1, 1, 'NrsIVs')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 2, 'NrsIVEntries')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('No IV Selected', 2, 0, 2, 'NrsIVEntries')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('   ', 3, 1, 2, 'NrsIVEntries')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 3, 'NrsVitals1')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Vital Signs', 2, 0, 3, 'NrsVitals1')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('   ', 3, 1, 3, 'NrsVitals1')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 4, 'NrsVitals')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Vital Signs and O2 Therapy', 2, 0, 4, 'NrsVitals')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('   ', 3, 1, 4, 'NrsVitals')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 5, 'NrsMonitors')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Cardio-Respiratory Monitor', 2, 0, 5, 'NrsMonitors')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Oxygen Saturation', 3, 0, 5, 'NrsMonitors')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('UAC Monitor', 4, 0, 5, 'NrsMonitors')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('   ', 5, 1, 5, 'NrsMonitors')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('O2 View', 1, 1, 6, 'O2View')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('O2 Detail', 2, 0, 6, 'O2View')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Blood Gases', 3, 1, 6, 'O2View')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('O2 View', 1, 1, 7, 'O2ViewNursingOff')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('O2 Detail', 2, 0, 7, 'O2ViewNursingOff')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Blood Gases', 3, 1, 7, 'O2ViewNursingOff')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 8, 'NrsIntakes')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Intake Time/Type', 2, 0, 8, 'NrsIntakes')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Intake Amounts', 3, 0, 8, 'NrsIntakes')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('  ', 4, 1, 8, 'NrsIntakes')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Intake Timeframe Totals', 1, 0, 9, 'IntakeTotals')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 10, 'NrsOutputs')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Urine/Stool/Emesis/NG/Abdomen', 2, 0, 10, 'NrsOutputs')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Chest Tube Collect - L', 3, 0, 10, 'NrsOutputs')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Chest Tube Collect - R', 4, 0, 10, 'NrsOutputs')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('   ', 5, 1, 10, 'NrsOutputs')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 11, 'RespiratoryTherapy')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Respiratory Therapy', 2, 0, 11, 'RespiratoryTherapy')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('   ', 3, 1, 11, 'RespiratoryTherapy')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 12, 'NrsAssessCVResps')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Respiratory', 2, 0, 12, 'NrsAssessCVResps')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Cardiovascular', 3, 0, 12, 'NrsAssessCVResps')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('   ', 4, 1, 12, 'NrsAssessCVResps')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 13, 'NrsAssessments')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Integument', 2, 0, 13, 'NrsAssessments')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Gastrointestinal', 3, 0, 13, 'NrsAssessments')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Neuro', 4, 0, 13, 'NrsAssessments')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 5, 1, 13, 'NrsAssessments')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 14, 'NrsNursingCares')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Nursing Care', 2, 0, 14, 'NrsNursingCares')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('   ', 3, 1, 14, 'NrsNursingCares')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 15, 'NrsWounds')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Wound/Line Care', 2, 0, 15, 'NrsWounds')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('   ', 3, 1, 15, 'NrsWounds')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 16, 'NrsEnvironments')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Environment', 2, 0, 16, 'NrsEnvironments')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('   ', 3, 1, 16, 'NrsEnvironments')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 17, 'NrsParentCares')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Parent Interactions', 2, 0, 17, 'NrsParentCares')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('   ', 3, 1, 17, 'NrsParentCares')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 18, 'NrsABs')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Desaturation / Apnea Bradycardia', 2, 0, 18, 'NrsABs')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('   ', 3, 1, 18, 'NrsABs')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('All O2 Columns', 1, 1, 19, 'InfantO2TherapyRunDetails')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 20, 'QuickView')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 2, 0, 20, 'QuickView')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Flowsheet Comments', 1, 0, 21, 'FlowsheetComments')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('Blood Pressure Details', 1, 0, 22, 'BP')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 23, 'EventsGrid')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 2, 0, 23, 'EventsGrid')
INSERT INTO GridSplitDefinitionsDRAFT (Caption, SortOrder, Fixed, GridID, GridTable) VALUES ('', 1, 1, 24, 'PatientNotes')
GO
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (1, 1, 1, 1, 'NrsABs', 'NrsABs', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (1, 1, 1, 2, 'NrsABs', 'NrsABs', 'Revision', 'Rev #', 25, 25, 25.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (1, 2, 2, 1, 'NrsABs', 'NrsABs', 'EntryType', 'Entry Type', 70, 70, 70.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (1, 2, 2, 2, 'NrsABs', 'NrsABs', 'Observation', 'Summary Observations', 131, 131, 131.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (1, 2, 2, 3, 'NrsABs', 'NrsABs', 'HR', 'HR', 39, 39, 39.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (1, 2, 2, 4, 'NrsABs', 'NrsABs', 'Color', 'Color', 41, 41, 41.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (1, 2, 2, 5, 'NrsABs', 'NrsABs', 'LengthOfBrady', 'Length of bradycardia (seconds)', 64, 64, 64.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (1, 2, 2, 6, 'NrsABs', 'NrsABs', 'RespPattern', 'Resp. Pattern', 49, 49, 49.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (1, 2, 2, 7, 'NrsABs', 'NrsABs', 'Activity', 'Activity', 88, 88, 88.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (1, 2, 2, 8, 'NrsABs', 'NrsABs', 'Stimulation', 'Stimulat', 50, 50, 50.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (1, 2, 2, 9, 'NrsABs', 'NrsABs', 'SaO2', 'SaO2', 38, 38, 38.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (1, 3, 3, 1, 'NrsABs', 'NrsABs', 'UpdatedBy', 'User ID', 60, 60, 60.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 4, 1, 1, 'NrsAssessCVResps', 'NrsAssessCVResps', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 4, 1, 2, 'NrsAssessCVResps', 'NrsAssessCVResps', 'Revision', 'Rev #', 25, 25, 25.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 5, 2, 1, 'NrsAssessCVResps', 'NrsAssessCVResps', 'RespColor', 'Color', 53, 53, 53.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 5, 2, 2, 'NrsAssessCVResps', 'NrsAssessCVResps', 'RespEffort', 'Effort', 47, 47, 47.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 5, 2, 3, 'NrsAssessCVResps', 'NrsAssessCVResps', 'RespRetractions', 'Retractions', 67, 67, 67.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 5, 2, 4, 'NrsAssessCVResps', 'NrsAssessCVResps', 'RespBreathSounds', 'Breath Sounds', 67, 67, 67.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 5, 2, 5, 'NrsAssessCVResps', 'NrsAssessCVResps', 'RespAirEntry', 'Air Entry', 30, 30, 30.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 6, 3, 1, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVHeartSounds', 'Heart Sounds', 43, 43, 43.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 6, 3, 2, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVMurmur', 'Murmur', 46, 46, 46.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 6, 3, 3, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVRadialPulse', 'Radial Pulse', 38, 38, 38.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 6, 3, 4, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVBrachialPulse', 'Brachial Pulse', 48, 48, 48.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 6, 3, 5, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVFemoralPulse', 'Femoral Pulse', 48, 48, 48.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 6, 3, 6, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVPedalPulse', 'Pedal Pulse', 44, 44, 44.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 6, 3, 7, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVCapillaryRefill', 'Capillary Refill', 46, 46, 46.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (2, 7, 4, 1, 'NrsAssessCVResps', 'NrsAssessCVResps', 'UpdatedBy', 'User ID', 60, 60, 60.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 8, 1, 1, 'NrsAssessments', 'NrsAssessments', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 8, 1, 2, 'NrsAssessments', 'NrsAssessments', 'Revision', 'Rev #', 25, 25, 25.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 9, 2, 1, 'NrsAssessments', 'NrsAssessments', 'IntEdema', 'Edema', 40, 40, 40.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 9, 2, 2, 'NrsAssessments', 'NrsAssessments', 'IntBreakdownText', 'Breakdown', 77, 77, 77.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 9, 2, 3, 'NrsAssessments', 'NrsAssessments', 'IntRashText', 'Rash', 77, 77, 77.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 9, 2, 4, 'NrsAssessments', 'NrsAssessments', 'IntHeadCirc', 'Head Circ', 32, 32, 32.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 9, 2, 5, 'NrsAssessments', 'NrsAssessments', 'IntLength', 'Lgth', 29, 29, 29.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 9, 2, 6, 'NrsAssessments', 'NrsAssessments', 'IntBPD', 'Biparietal', 52, 52, 52.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 9, 2, 7, 'NrsAssessments', 'NrsAssessments', 'IntAbdominalGirth', 'Abd Girth', 29, 29, 29.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 10, 3, 1, 'NrsAssessments', 'NrsAssessments', 'GIAbdomen', 'Abdomen', 53, 53, 53.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 10, 3, 2, 'NrsAssessments', 'NrsAssessments', 'GIBowelSounds', 'Bowel Sounds', 20, 59, 59.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 11, 4, 1, 'NrsAssessments', 'NrsAssessments', 'NeuroActivity', 'Activity', 40, 40, 40.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 11, 4, 2, 'NrsAssessments', 'NrsAssessments', 'NeuroTone', 'Tone', 30, 30, 30.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 11, 4, 3, 'NrsAssessments', 'NrsAssessments', 'NeuroMovements', 'Movement', 60, 60, 60.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 11, 4, 4, 'NrsAssessments', 'NrsAssessments', 'NeuroReflexes', 'Reflexes', 48, 48, 48.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 11, 4, 5, 'NrsAssessments', 'NrsAssessments', 'NeuroSutures', 'Sutures', 43, 43, 43.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 11, 4, 6, 'NrsAssessments', 'NrsAssessments', 'NeuroFontanel', 'Fontanel', 48, 48, 48.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 11, 4, 7, 'NrsAssessments', 'NrsAssessments', 'NeuroCry', 'Cry', 23, 23, 23.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (3, 12, 5, 1, 'NrsAssessments', 'NrsAssessments', 'UpdatedBy', 'User ID', 60, 60, 60.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (4, 13, 1, 1, 'NrsEnvironments', 'NrsEnvironments', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (4, 13, 1, 2, 'NrsEnvironments', 'NrsEnvironments', 'Revision', 'Rev #', 25, 25, 25.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (4, 14, 2, 1, 'NrsEnvironments', 'NrsEnvironments', 'DevEnvText', 'Dev/Env interventions', 115, 115, 115.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (4, 14, 2, 2, 'NrsEnvironments', 'NrsEnvironments', 'HumidityBed', 'Humidity % Env', 50, 50, 50.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (4, 14, 2, 3, 'NrsEnvironments', 'NrsEnvironments', 'ConchaTempBed', 'Humidifier temp to bed', 56, 56, 56.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (4, 14, 2, 4, 'NrsEnvironments', 'NrsEnvironments', 'PhototherapyText', 'Phototherapy', 81, 81, 81.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (4, 14, 2, 5, 'NrsEnvironments', 'NrsEnvironments', 'Lights', 'Lights', 57, 57, 57.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (4, 14, 2, 6, 'NrsEnvironments', 'NrsEnvironments', 'Lumens', 'Lumens', 54, 54, 54.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (4, 14, 2, 7, 'NrsEnvironments', 'NrsEnvironments', 'EyesCovered', 'Eyes covered', 53, 53, 53.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (4, 15, 3, 1, 'NrsEnvironments', 'NrsEnvironments', 'UpdatedBy', 'User ID', 60, 60, 60.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 16, 1, 1, 'NrsIntakes', 'NrsIntakes', 'DataTime', 'Time', 35, 35, 35.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 16, 1, 2, 'NrsIntakes', 'NrsIntakes', 'Revision', 'Rev #', 23, 23, 23.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 17, 2, 1, 'NrsIntakes', 'NrsIntakes', 'DietID', 'Diet', 88, 88, 88.0, 1, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 17, 2, 2, 'NrsIntakes', 'NrsIntakes', 'CaloriesPerOunce', 'Cals per oz', 27, 27, 27.0, 1, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 17, 2, 3, 'NrsIntakes', 'NrsIntakes', 'MethodID', 'Method', 60, 60, 60.0, 1, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 17, 2, 4, 'NrsIntakes', 'NrsIntakes', 'FeedingCues', 'Feeding Cues', 45, 45, 45.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 17, 2, 5, 'NrsIntakes', 'NrsIntakes', 'FeedingQualities', 'Feeding Quality', 51, 51, 51.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 17, 2, 6, 'NrsIntakes', 'NrsIntakes', 'FeedingInterventions', 'Feeding Interventions', 69, 69, 69.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 17, 2, 7, 'NrsIntakes', 'NrsIntakes', 'FedBy', 'Fed By', 31, 31, 31.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 18, 3, 1, 'NrsIntakes', 'NrsIntakes', 'Amount', 'Amount ml', 43, 43, 43.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 18, 3, 2, 'NrsIntakes', 'NrsIntakes', 'BreastMinutes', 'Breast Minutes', 45, 45, 45.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 18, 3, 3, 'NrsIntakes', 'NrsIntakes', 'ResidualsText', 'Resid type', 39, 39, 39.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 18, 3, 4, 'NrsIntakes', 'NrsIntakes', 'ResidAmount', 'Resid ml', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (5, 19, 4, 1, 'NrsIntakes', 'NrsIntakes', 'UpdatedBy', 'User ID', 46, 46, 46.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (6, 20, 1, 1, 'IntakeTotals', 'IntakeTotals', 'IntakeDateTime', 'Time', 35, 35, 35.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (6, 20, 1, 2, 'IntakeTotals', 'IntakeTotals', 'POml', 'PO ml', 30, 30, 30.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (6, 20, 1, 3, 'IntakeTotals', 'IntakeTotals', 'NgGtml', 'NG/GT ml', 40, 40, 40.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (6, 20, 1, 4, 'IntakeTotals', 'IntakeTotals', 'TotalForTimeml', 'Total ml', 40, 40, 40.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (6, 20, 1, 5, 'IntakeTotals', 'IntakeTotals', 'RunningTotalml', '24 hour ml', 40, 40, 40.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (7, 21, 1, 1, 'NrsIVs', 'NrsIVs', 'IVIDUserAssigned', 'IV ID', 20, 20, 20.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (7, 21, 1, 2, 'NrsIVs', 'NrsIVs', 'Revision', 'Rev #', 25, 25, 25.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (7, 21, 1, 3, 'NrsIVs', 'NrsIVs', 'StartTime', 'Start Time', 36, 36, 36.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (7, 21, 1, 4, 'NrsIVs', 'NrsIVs', 'StopTime', 'Stop Time', 36, 36, 34.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (7, 22, 2, 1, 'NrsIVs', 'NrsIVs', 'ComponentsDescription', 'Fluids', 278, 350, 278.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (7, 22, 2, 2, 'NrsIVs', 'NrsIVs', 'BagHungBy', 'Bag Hung By', 74, 74, 74.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (7, 22, 2, 3, 'NrsIVs', 'NrsIVs', 'ContinuedFromID', 'Yesterday IV ID', 57, 57, 57.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (7, 23, 3, 1, 'NrsIVs', 'NrsIVs', 'UpdatedBy', 'User ID', 60, 60, 60.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (8, 24, 1, 1, 'NrsIVEntries', 'NrsIVEntries', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (8, 24, 1, 2, 'NrsIVEntries', 'NrsIVEntries', 'Revision', 'Rev #', 25, 25, 25.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (8, 25, 2, 1, 'NrsIVEntries', 'NrsIVEntries', 'SiteCheck', 'Site Chk', 29, 29, 29.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (8, 25, 2, 2, 'NrsIVEntries', 'NrsIVEntries', 'Site', 'Site', 47, 47, 47.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (8, 25, 2, 3, 'NrsIVEntries', 'NrsIVEntries', 'Rate', 'Rate', 33, 33, 33.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (8, 25, 2, 4, 'NrsIVEntries', 'NrsIVEntries', 'AmtOnPump', 'Amt On Pump', 43, 43, 43.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (8, 25, 2, 5, 'NrsIVEntries', 'NrsIVEntries', 'PumpZeroed', 'Pump Zeroed', 43, 43, 43.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (8, 25, 2, 6, 'NrsIVEntries', 'NrsIVEntries', 'AmtInfusedLastHr', 'Amt Infused', 43, 43, 43.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (8, 25, 2, 7, 'NrsIVEntries', 'NrsIVEntries', 'IVEntryTotal', 'Total', 43, 43, 43.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (8, 26, 3, 1, 'NrsIVEntries', 'NrsIVEntries', 'UpdatedBy', 'User ID', 45, 45, 45.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 27, 1, 1, 'NrsMonitors', 'NrsMonitors', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 27, 1, 2, 'NrsMonitors', 'NrsMonitors', 'Revision', 'Rev #', 25, 25, 25.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 28, 2, 1, 'NrsMonitors', 'NrsMonitors', 'CRMonitorOn', 'CR Monitor On', 42, 42, 42.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 28, 2, 2, 'NrsMonitors', 'NrsMonitors', 'CardLL', 'HR LL', 35, 35, 35.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 28, 2, 3, 'NrsMonitors', 'NrsMonitors', 'CardHL', 'HR HL', 34, 34, 34.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 28, 2, 4, 'NrsMonitors', 'NrsMonitors', 'RespLL', 'Resp LL', 31, 31, 31.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 28, 2, 5, 'NrsMonitors', 'NrsMonitors', 'RespHL', 'Resp HL', 39, 39, 39.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 28, 2, 6, 'NrsMonitors', 'NrsMonitors', 'ApneaDelay', 'Apnea Delay', 44, 44, 44.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 29, 3, 1, 'NrsMonitors', 'NrsMonitors', 'O2SatMonitorOn', 'O2 Monitor On', 47, 47, 47.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 29, 3, 2, 'NrsMonitors', 'NrsMonitors', 'O2LL', 'O2 LL', 42, 42, 42.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 29, 3, 3, 'NrsMonitors', 'NrsMonitors', 'O2HL', 'O2 HL', 45, 45, 45.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 30, 4, 1, 'NrsMonitors', 'NrsMonitors', 'UACMonitorOn', 'UAC Monitor On', 42, 42, 42.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 30, 4, 2, 'NrsMonitors', 'NrsMonitors', 'SystLL', 'Syst LL', 37, 37, 37.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 30, 4, 3, 'NrsMonitors', 'NrsMonitors', 'SysHL', 'Syst HL', 37, 37, 37.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 30, 4, 4, 'NrsMonitors', 'NrsMonitors', 'DiasLL', 'Dias LL', 36, 36, 36.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 30, 4, 5, 'NrsMonitors', 'NrsMonitors', 'DiasHL', 'Dias HL', 36, 36, 36.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 30, 4, 6, 'NrsMonitors', 'NrsMonitors', 'MeanLL', 'Mean LL', 35, 35, 35.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 30, 4, 7, 'NrsMonitors', 'NrsMonitors', 'MeanHL', 'Mean HL', 36, 36, 36.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (9, 31, 5, 1, 'NrsMonitors', 'NrsMonitors', 'UpdatedBy', 'User ID', 60, 60, 60.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (10, 32, 1, 1, 'NrsNursingCares', 'NrsNursingCares', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (10, 32, 1, 2, 'NrsNursingCares', 'NrsNursingCares', 'Revision', 'Rev #', 25, 25, 25.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (10, 33, 2, 1, 'NrsNursingCares', 'NrsNursingCares', 'Bath', 'Bath', 38, 38, 38.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (10, 33, 2, 2, 'NrsNursingCares', 'NrsNursingCares', 'OralCaresID', 'Oral', 96, 96, 96.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (10, 33, 2, 3, 'NrsNursingCares', 'NrsNursingCares', 'Cord', 'Cord', 38, 38, 38.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (10, 33, 2, 4, 'NrsNursingCares', 'NrsNursingCares', 'Position', 'Position', 72, 72, 72.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (10, 33, 2, 5, 'NrsNursingCares', 'NrsNursingCares', 'Eye', 'Eye', 36, 36, 36.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (10, 33, 2, 6, 'NrsNursingCares', 'NrsNursingCares', 'ROM', 'ROM', 37, 37, 37.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (10, 33, 2, 7, 'NrsNursingCares', 'NrsNursingCares', 'PT', 'PT', 42, 42, 42.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (10, 34, 3, 1, 'NrsNursingCares', 'NrsNursingCares', 'UpdatedBy', 'User ID', 60, 60, 60.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (11, 35, 1, 1, 'NrsWounds', 'NrsWounds', 'Revision', 'Rev #', 23, 23, 23.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (11, 36, 2, 1, 'NrsWounds', 'NrsWounds', 'Type', 'Type', 35, 35, 35.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (11, 36, 2, 2, 'NrsWounds', 'NrsWounds', 'Location', 'Loc', 36, 36, 36.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (11, 36, 2, 3, 'NrsWounds', 'NrsWounds', 'TubeDepth', 'Tube Depth cm', 36, 36, 36.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (11, 36, 2, 4, 'NrsWounds', 'NrsWounds', 'Dressing', 'Dressing', 49, 49, 49.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (11, 36, 2, 5, 'NrsWounds', 'NrsWounds', 'Appearance', 'Apprnce', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (11, 36, 2, 6, 'NrsWounds', 'NrsWounds', 'Drainage', 'Drainage', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (11, 37, 3, 1, 'NrsWounds', 'NrsWounds', 'UpdatedBy', 'User ID', 47, 47, 47.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 38, 1, 1, 'O2View', 'O2View', 'DataDate', 'Date', 60, 60, 60.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 38, 1, 2, 'O2View', 'O2View', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 38, 1, 3, 'O2View', 'NrsVitals', 'O2Percent', 'O2 %', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 38, 1, 4, 'O2View', 'NrsVitals', 'O2Mode', 'Delivery Mode', 83, 83, 83.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 38, 1, 5, 'O2View', 'NrsVitals', 'O2SatPre', 'O2 Sat Pre', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 38, 1, 6, 'O2View', 'NrsVitals', 'O2SatPost', 'O2 Sat Post', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 38, 1, 7, 'O2View', 'NrsVitals', 'TransCO2', 'TcCO2', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 1, 'O2View', 'InfantO2TherapyRunDetails', 'VentType', 'Vent Brand', 58, 58, 58.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 2, 'O2View', 'InfantO2TherapyRunDetails', 'VentSN', 'Vent Barcode', 103, 103, 103.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 3, 'O2View', 'InfantO2TherapyRunDetails', 'FlowRate', 'Flow Rate', 42, 42, 42.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 4, 'O2View', 'InfantO2TherapyRunDetails', 'CPAPBackgroundRate', 'CPAP Background Rate', 68, 68, 68.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 5, 'O2View', 'InfantO2TherapyRunDetails', 'O2CPAPValue', 'CPAP Value', 41, 41, 41.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 6, 'O2View', 'InfantO2TherapyRunDetails', 'CPAPNasalProngsLength', 'Nasal Prongs Length', 45, 45, 45.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 7, 'O2View', 'InfantO2TherapyRunDetails', 'NasalProngsSize', 'Nasal Prongs Size', 55, 55, 55.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 8, 'O2View', 'InfantO2TherapyRunDetails', 'Intubated', 'Intubated', 51, 51, 51.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 9, 'O2View', 'InfantO2TherapyRunDetails', 'IntubatedReason', 'Intubated Reason', 61, 61, 61.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 10, 'O2View', 'InfantO2TherapyRunDetails', 'VentTidalVolume', 'Vent Tidal Volume', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 11, 'O2View', 'InfantO2TherapyRunDetails', 'VentMinVolume', 'Vent Min Volume', 41, 41, 41.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 12, 'O2View', 'InfantO2TherapyRunDetails', 'VentRate', 'Vent Rate', 32, 32, 32.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 13, 'O2View', 'InfantO2TherapyRunDetails', 'VentPEEP', 'Vent PEEP', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 14, 'O2View', 'InfantO2TherapyRunDetails', 'PeepLow', 'Peep Low', 42, 42, 42.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 15, 'O2View', 'InfantO2TherapyRunDetails', 'PeepHigh', 'Peep High', 38, 38, 38.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 16, 'O2View', 'InfantO2TherapyRunDetails', 'PressureSupport', 'Pressure Support (including PEEP)', 91, 91, 91.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 17, 'O2View', 'InfantO2TherapyRunDetails', 'VentItime', 'Vent I.Time', 37, 37, 37.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 18, 'O2View', 'InfantO2TherapyRunDetails', 'ITimePercent', 'i Time%', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentPIP', 'PIP', 74, 74, 74.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 20, 'O2View', 'InfantO2TherapyRunDetails', 'MAP', 'MAP', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 21, 'O2View', 'InfantO2TherapyRunDetails', 'VentDeltaP', 'HFOV Delta P', 48, 48, 48.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 22, 'O2View', 'InfantO2TherapyRunDetails', 'VentHertz', 'HFOV Hertz', 39, 39, 39.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 23, 'O2View', 'InfantO2TherapyRunDetails', 'VentWiggle', 'HFOV Wiggle', 43, 43, 43.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 24, 'O2View', 'NrsVitals', 'SuctionLocation', 'Suction Loc', 42, 42, 42.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 25, 'O2View', 'NrsVitals', 'SuctionMethod', 'Suction Meth', 42, 42, 42.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 26, 'O2View', 'InfantO2TherapyRunDetails', 'NOOrdered', 'NO Ordered', 48, 48, 48.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 27, 'O2View', 'InfantO2TherapyRunDetails', 'NOAnalyzed', 'NO Analyzed', 51, 51, 51.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 28, 'O2View', 'InfantO2TherapyRunDetails', 'NO2Analyzed', 'NO2 Analyzed', 51, 51, 51.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 29, 'O2View', 'InfantO2TherapyRunDetails', 'MethHGBLevel', 'Meth HGB Level', 42, 42, 42.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 30, 'O2View', 'InfantO2TherapyRunDetails', 'VentTemp', 'Temperature', 69, 69, 69.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 31, 'O2View', 'InfantO2TherapyRunDetails', 'TotalRate', 'Total Rate', 43, 43, 43.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 32, 'O2View', 'InfantO2TherapyRunDetails', 'VTSpontaneous', 'VT Spontaneous', 72, 72, 72.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 33, 'O2View', 'InfantO2TherapyRunDetails', 'VTExhaled', 'VT Exhaled', 57, 57, 57.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 34, 'O2View', 'InfantO2TherapyRunDetails', 'ExpiratoryTime', 'Expiratory Time', 57, 57, 57.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 35, 'O2View', 'InfantO2TherapyRunDetails', 'VTExpCalc', 'VT Exp Calc', 51, 51, 51.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 36, 'O2View', 'InfantO2TherapyRunDetails', 'IP', 'IP', 31, 31, 31.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 37, 'O2View', 'InfantO2TherapyRunDetails', 'FiO2Calibration', 'FiO2 Calibration', 60, 60, 60.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 38, 'O2View', 'InfantO2TherapyRunDetails', 'OperationalVerification', 'Operational Verification', 64, 64, 64.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 39, 'O2View', 'InfantO2TherapyRunDetails', 'BagPresent', 'Bag Present', 55, 55, 55.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 40, 'O2View', 'InfantO2TherapyRunDetails', 'VentTubeTapedAt', 'Tube Taped At', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 41, 'O2View', 'InfantO2TherapyRunDetails', 'ETtubeRetaped', 'ET Tube Retaped', 59, 59, 59.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 42, 'O2View', 'InfantO2TherapyRunDetails', 'ETtubeRetapeReasonID', 'ET Tube Retape Reason ID', 103, 103, 103.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 43, 'O2View', 'InfantO2TherapyRunDetails', 'JetBackupPIP', 'Backup PIP', 47, 47, 47.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 44, 'O2View', 'InfantO2TherapyRunDetails', 'JetBackupRate', 'Backup Rate', 47, 47, 47.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 45, 'O2View', 'NrsVitals', 'NasalAssessmentsID', 'Nasal Assessment', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 46, 'O2View', 'NrsVitals', 'SuctionResultsID', 'Suction Results', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 47, 'O2View', 'InfantO2TherapyRunDetails', 'MaskSizeID', 'CPAP Mask Size', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 48, 'O2View', 'InfantO2TherapyRunDetails', 'VentMinVolumeLowAlarm', 'Minute Volume Low Alarm', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 49, 'O2View', 'InfantO2TherapyRunDetails', 'VentMinVolumeHighAlarm', 'Minute Volume High Alarm', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 50, 'O2View', 'InfantO2TherapyRunDetails', 'FlowRateID', 'Flow Rate Setting', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 51, 'O2View', 'InfantO2TherapyRunDetails', 'VerifyNoLeak', 'Verified No Leak', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 52, 'O2View', 'InfantO2TherapyRunDetails', 'FiO2Analyzed', 'FiO2 Analyzed', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 53, 'O2View', 'InfantO2TherapyRunDetails', 'EDICatheter', 'EDI Catheter', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 54, 'O2View', 'InfantO2TherapyRunDetails', 'ByBagMask', 'By Bag/Mask', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 55, 'O2View', 'InfantO2TherapyRunDetails', 'VentServo', 'Servo', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 56, 'O2View', 'InfantO2TherapyRunDetails', 'VentIERatio', 'I/E Ratio', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 57, 'O2View', 'InfantO2TherapyRunDetails', 'JetBackupITime', 'Backup I Time', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 58, 'O2View', 'InfantO2TherapyRunDetails', 'JetBackupTemperature', 'Backup Temperature', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 59, 'O2View', 'InfantO2TherapyRunDetails', 'JetBackupIERatio', 'Backup I/E Ratio', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 60, 'O2View', 'InfantO2TherapyRunDetails', 'MapLow', 'Map Low', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 61, 'O2View', 'InfantO2TherapyRunDetails', 'MapHigh', 'Map High', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 62, 'O2View', 'InfantO2TherapyRunDetails', 'ServoLow', 'Servo Low', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 63, 'O2View', 'InfantO2TherapyRunDetails', 'ServoHigh', 'Servo High', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 64, 'O2View', 'InfantO2TherapyRunDetails', 'NasalCannulaType', 'Nasal Cannula Type', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 65, 'O2View', 'InfantO2TherapyRunDetails', 'NasalProngColor', 'Nasal Prong Color', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 66, 'O2View', 'InfantO2TherapyRunDetails', 'NAVALevel', 'NAVA Level', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 67, 'O2View', 'InfantO2TherapyRunDetails', 'EdiPeak', 'Edi Peak', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 68, 'O2View', 'InfantO2TherapyRunDetails', 'EdiMin', 'Edi Min', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 69, 'O2View', 'InfantO2TherapyRunDetails', 'EdiCatheterLocation', 'Edi Catheter Location', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 70, 'O2View', 'InfantO2TherapyRunDetails', 'ApneaTime', 'Apnea Time', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 39, 2, 71, 'O2View', 'InfantO2TherapyRunDetails', 'LeakPercent', 'Leak Percent', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 40, 3, 1, 'O2View', 'NrsBloodGases', 'Type', 'Gas Type', 35, 35, 35.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 40, 3, 2, 'O2View', 'NrsBloodGases', 'Ph', 'Ph', 26, 26, 26.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 40, 3, 3, 'O2View', 'NrsBloodGases', 'O2', 'O2', 26, 26, 26.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 40, 3, 4, 'O2View', 'NrsBloodGases', 'CO2', 'CO2', 27, 27, 27.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 40, 3, 5, 'O2View', 'NrsBloodGases', 'HCO3', 'HCO3', 37, 37, 37.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 40, 3, 6, 'O2View', 'NrsBloodGases', 'Base', 'E/D', 16, 16, 16.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (12, 40, 3, 7, 'O2View', 'NrsBloodGases', 'BaseValue', 'Base Val', 29, 29, 29.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 41, 1, 1, 'NrsOutputs', 'NrsOutputs', 'DataTime', 'Time', 37, 37, 37.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 41, 1, 2, 'NrsOutputs', 'NrsOutputs', 'Revision', 'Rev #', 23, 23, 23.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 42, 2, 1, 'NrsOutputs', 'NrsOutputs', 'UrineSource', 'Urine collect', 37, 37, 37.0, 1, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 42, 2, 2, 'NrsOutputs', 'NrsOutputs', 'UrineCC', 'Urine ml', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 42, 2, 3, 'NrsOutputs', 'NrsOutputs', 'StoolSource', 'Stool collect', 36, 36, 36.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 42, 2, 4, 'NrsOutputs', 'NrsOutputs', 'StoolType', 'Stool type', 35, 35, 35.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 42, 2, 5, 'NrsOutputs', 'NrsOutputs', 'StoolCC', 'Stool ml', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 42, 2, 6, 'NrsOutputs', 'NrsOutputs', 'PeriCare', 'Peri Care', 41, 41, 41.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 42, 2, 7, 'NrsOutputs', 'NrsOutputs', 'EmesisType', 'Emesis type', 41, 41, 41.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 42, 2, 8, 'NrsOutputs', 'NrsOutputs', 'EmesisCC', 'Emesis ml', 41, 41, 41.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 42, 2, 9, 'NrsOutputs', 'NrsOutputs', 'NGTubeType', 'Tube type', 31, 31, 31.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 42, 2, 10, 'NrsOutputs', 'NrsOutputs', 'NGDrngMeth', 'Drain meth', 31, 31, 31.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 42, 2, 11, 'NrsOutputs', 'NrsOutputs', 'NGOutputType', 'Output type', 38, 38, 38.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 42, 2, 12, 'NrsOutputs', 'NrsOutputs', 'NGCC', 'Output ml', 38, 38, 38.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 42, 2, 13, 'NrsOutputs', 'NrsOutputs', 'Hemofiltrate', 'Hemfl ml', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 43, 3, 1, 'NrsOutputs', 'NrsOutputs', 'CTCollector1Location', 'Loc', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 43, 3, 2, 'NrsOutputs', 'NrsOutputs', 'CTCollector1H2OPressure', 'H2O Press', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 43, 3, 3, 'NrsOutputs', 'NrsOutputs', 'CTCollector1DrngCharsText', 'Drng Type', 31, 31, 31.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 43, 3, 4, 'NrsOutputs', 'NrsOutputs', 'CTCollector1Function', 'Func', 30, 30, 30.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 43, 3, 5, 'NrsOutputs', 'NrsOutputs', 'CTCollector1CC', 'ml', 31, 31, 31.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 44, 4, 1, 'NrsOutputs', 'NrsOutputs', 'CTCollector2Location', 'Loc', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 44, 4, 2, 'NrsOutputs', 'NrsOutputs', 'CTCollector2H2OPressure', 'H2O Press', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 44, 4, 3, 'NrsOutputs', 'NrsOutputs', 'CTCollector2DrngCharsText', 'Drng Type', 31, 31, 31.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 44, 4, 4, 'NrsOutputs', 'NrsOutputs', 'CTCollector2Function', 'Func', 30, 30, 30.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 44, 4, 5, 'NrsOutputs', 'NrsOutputs', 'CTCollector2CC', 'ml', 31, 31, 31.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (13, 45, 5, 1, 'NrsOutputs', 'NrsOutputs', 'UpdatedBy', 'User ID', 49, 49, 49.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (14, 46, 1, 1, 'NrsParentCares', 'NrsParentCares', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (14, 46, 1, 2, 'NrsParentCares', 'NrsParentCares', 'Revision', 'Rev #', 25, 25, 25.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (14, 47, 2, 1, 'NrsParentCares', 'NrsParentCares', 'Person', 'Person Interacting', 79, 79, 79.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (14, 47, 2, 2, 'NrsParentCares', 'NrsParentCares', 'InteventionLength', 'Intervention Length of Time (minutes)', 92, 92, 92.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (14, 47, 2, 3, 'NrsParentCares', 'NrsParentCares', 'ParentProvidedsText', 'Care Provided', 274, 274, 274.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (14, 48, 3, 1, 'NrsParentCares', 'NrsParentCares', 'UpdatedBy', 'User ID', 60, 60, 60.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 49, 1, 1, 'NrsVitals1', 'NrsVitals1', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 49, 1, 2, 'NrsVitals1', 'NrsVitals1', 'Revision', 'Rev #', 25, 25, 25.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 1, 'NrsVitals1', 'NrsVitals1', 'IDVerified', 'Two ID Bands', 37, 37, 37.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 2, 'NrsVitals1', 'NrsVitals1', 'TempPTAxillary', 'Temp PT Axlry', 38, 38, 38.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 3, 'NrsVitals1', 'NrsVitals1', 'TempISC', 'Temp ISC', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 4, 'NrsVitals1', 'NrsVitals1', 'SetTempISC', 'Set Temp ISC', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 5, 'NrsVitals1', 'NrsVitals1', 'TempOfEnv', 'Temp ENV', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 6, 'NrsVitals1', 'NrsVitals1', 'TempEnvID', 'ENV', 76, 76, 76.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 7, 'NrsVitals1', 'NrsVitals1', 'HeartRate', 'HR', 28, 28, 28.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 8, 'NrsVitals1', 'NrsVitals1', 'Respirations', 'RR', 28, 28, 28.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 9, 'NrsVitals1', 'NrsVitals1', 'BPText', 'BP readings', 113, 113, 113.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 10, 'NrsVitals1', 'NrsVitals1', 'PainScore', 'Pain Score', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 11, 'NrsVitals1', 'NrsVitals1', 'SedationScore', 'Sed Score', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 12, 'NrsVitals1', 'NrsVitals1', 'ComfortText', 'Comfort', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 13, 'NrsVitals1', 'NrsVitals1', 'TempCoolingSet', 'Cooling Set Temp', 43, 43, 43.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 14, 'NrsVitals1', 'NrsVitals1', 'TempPtEsophagus', 'Temp PT Esph', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 15, 'NrsVitals1', 'NrsVitals1', 'TempPtScalp', 'Temp PT Sclp', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 16, 'NrsVitals1', 'NrsVitals1', 'TempPtRectal', 'Temp PT Rectl', 35, 35, 35.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 50, 2, 17, 'NrsVitals1', 'NrsVitals1', 'TempPTUnspecified', 'Temp PT', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (15, 51, 3, 1, 'NrsVitals1', 'NrsVitals1', 'UpdatedBy', 'User ID', 60, 60, 60.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 52, 1, 1, 'NrsVitals', 'NrsVitals', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 52, 1, 2, 'NrsVitals', 'NrsVitals', 'Revision', 'Rev #', 25, 25, 25.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 53, 2, 1, 'NrsVitals', 'NrsVitals', 'O2SatPre', 'SaO2 (pre)', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 53, 2, 2, 'NrsVitals', 'NrsVitals', 'O2SatPost', 'SaO2 (post)', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 53, 2, 3, 'NrsVitals', 'NrsVitals', 'O2Percent', 'O2%', 33, 33, 33.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 53, 2, 4, 'NrsVitals', 'NrsVitals', 'O2Mode', 'O2 Mode', 83, 83, 83.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 53, 2, 5, 'NrsVitals', 'NrsVitals', 'TransCO2', 'TcCO2', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 53, 2, 6, 'NrsVitals', 'NrsVitals', 'SuctionLocation', 'Suction Loc', 55, 55, 55.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 53, 2, 7, 'NrsVitals', 'NrsVitals', 'SuctionMethod', 'Suction Method', 58, 58, 58.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 53, 2, 8, 'NrsVitals', 'NrsVitals', 'SuctionResultsID', 'Suction Results', 60, 60, 60.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 53, 2, 9, 'NrsVitals', 'NrsVitals', 'NasalAssessmentsID', 'Nasal Assessment', 90, 90, 90.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 53, 2, 10, 'NrsVitals', 'NrsVitals', 'NIRSHead', 'NIRS Head', 37, 37, 37.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 53, 2, 11, 'NrsVitals', 'NrsVitals', 'NIRSKidney', 'NIRS Kidney', 39, 39, 39.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (16, 54, 3, 1, 'NrsVitals', 'NrsVitals', 'UpdatedBy', 'User ID', 60, 60, 60.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 1, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 2, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'Revision', 'Rev #', 25, 25, 25.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 3, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'DeliveryMode', 'Delivery Mode', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 4, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'O2Percent', 'O2 Percent', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 5, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentType', 'Vent Type', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 6, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'Intubated', 'Intubated', 105, 105, 105.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 7, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'IntubatedReason', 'Intubated Reason', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 8, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NOOrdered', 'NO Ordered', 78, 78, 78.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 9, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NOAnalyzed', 'NO Analyzed', 78, 78, 78.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 10, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NO2Analyzed', 'NO2 Analyzed', 78, 78, 78.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 11, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'FlowRate', 'Flow Rate', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 12, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'FlowRateID', 'Flow Rate Setting', 105, 105, 105.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 13, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'O2CPAPValue', 'O2 CPAP Value', 69, 69, 69.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 14, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'CPAPNasalProngsLength', 'CPAP Nasal Prongs Length', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 15, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NasalProngsSize', 'Nasal Prongs Size', 105, 105, 105.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 16, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NasalProngColor', 'Nasal Prong Color', 69, 69, 69.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 17, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NasalCannulaType', 'Nasal Cannula Type', 105, 105, 105.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 18, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MaskSizeID', 'CPAP Mask Size', 69, 69, 69.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 19, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VerifyNoLeak', 'Verified No Leak', 105, 105, 105.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 20, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentTemp', 'Vent Temp', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 21, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ByBagMask', 'By Bag/Mask', 105, 105, 105.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 22, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ApneaTime', 'Apnea Time', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 23, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'CPAPBackgroundRate', 'CPAP Background Rate', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 24, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'EdiCatheter', 'EDI Catheter', 81, 81, 81.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 25, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'EdiCatheterLocation', 'Edi Catheter Location', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 26, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'EdiMin', 'Edi Min', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 27, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'EdiPeak', 'Edi Peak', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 28, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ETtubeRetaped', 'ET Tube Retaped', 110, 110, 110.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 29, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ETtubeRetapeReasonID', 'ET Tube Retaped Reason', 193, 193, 193.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 30, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'IP', 'IP', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 31, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ITimePercent', 'I Time Percent', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 32, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'JetBackupIERatio', 'Backup I/E Ratio', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 33, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'JetBackupItime', 'Backup I Time', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 34, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'JetBackupPIP', 'Backup PIP', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 35, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'JetBackupPEEP', 'Backup PEEP', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 36, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'JetBackupRate', 'Backup Rate', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 37, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'JetBackupTemperature', 'Backup Temperature', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 38, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MAP', 'MAP', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 39, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'LeakPercent', 'Leak %', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 40, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MethHGBLevel', 'Meth HGB Level', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 41, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NAVALevel', 'NAVA Level', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 42, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PeepHigh', 'Peep High', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 43, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PeepLow', 'Peep Low', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 44, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PressureSupport', 'Pressure Support (including PEEP)', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 45, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'TotalRate', 'Total Rate', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 46, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentDeltaP', 'Vent Delta P', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 47, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentHertz', 'Vent Hertz', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 48, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentIERatio', 'I/E Ratio', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 49, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentItime', 'Vent I Time', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 50, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentMinVolume', 'Vent Minute Volume', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 51, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentMinVolumeHighAlarm', 'Minute Volume High Alarm', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 52, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentMinVolumeLowAlarm', 'Minute Volume Low Alarm', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 53, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentPEEP', 'Vent PEEP', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 54, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentPIP', 'Vent PIP', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 55, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentRate', 'Vent Rate', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 56, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentServo', 'Vent Servo', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 57, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentTidalVolume', 'Vent Tidal Volume', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 58, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentTubeSize', 'Vent Tube Size', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 59, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentTubeTapedAt', 'Vent Tube Taped At', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 60, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VTExhaled', 'VT Exhaled', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VTExpCalc', 'VT Exp Calc', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 62, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ExpiratoryTime', 'Expiratory Time', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 63, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VTSpontaneous', 'VT Spontaneous', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 64, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentWiggle', 'Wiggle', 49, 49, 49.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 65, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MeanPressure', 'Mean Pressure', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 66, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'Sensitivity', 'Sensitivity', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 67, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MinuteVolume', 'Minute Volume', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 68, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PeakPressure', 'Peak Pressure', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 69, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'GasTemp', 'Gas Temp', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 70, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'Flow', 'Flow', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 71, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PlateauPressure', 'Plateau Pressure', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 72, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'FiO2Low', 'FiO2 Low', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 73, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'FiO2High', 'FiO2 High', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 74, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PressureLimitLow', 'Pressure Limit Low', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 75, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PressureLimitHigh', 'Pressure Limit High', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 76, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MapLow', 'Vent MAP Low Alarm', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 77, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MapHigh', 'Vent MAP High Alarm', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 78, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ServoLow', 'Vent Servo Low Alarm', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 79, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ServoHigh', 'Vent Servo High Alarm', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 80, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentSN', 'Vent SN', 100, 100, 100.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 81, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'AnteriorApicalLeft', ' Anterior Apical Left', 97, 97, 97.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 82, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'AnteriorApicalRight', 'Anterior Apical Right', 97, 97, 97.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 83, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'AnteriorBasalLeft', 'Anterior Basal Left', 97, 97, 97.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 84, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'AnteriorBasalRight', 'Anterior Basal Right', 97, 97, 97.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 85, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PosteriorApicalLeft', 'Posterior Apical Left', 97, 97, 97.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 86, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PosteriorApicalRight', 'Posterior Apical Right', 97, 97, 97.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 87, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PosteriorBasalLeft', 'Posterior Basal Left', 97, 97, 97.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 88, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PosteriorBasalRight', 'Posterior Basal Right', 97, 97, 97.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 89, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'Respirations', 'Respirations', 177, 177, 177.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 90, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MDI', 'MDI', 105, 105, 105.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 91, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MedNeb', 'MedNeb', 105, 105, 105.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 92, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NextRTCheckIn', 'Next RT Check In', 65, 65, 65.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 93, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'CircuitChangeDate', 'Circuit Change Date', 105, 105, 105.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 94, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'FiO2Calibration', 'FiO2 Calibration', 105, 105, 105.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 95, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'FiO2Analyzed', 'FiO2 Analyzed', 105, 105, 105.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 96, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'BagPresent', 'Bag/Mask Present', 105, 105, 105.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 97, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'OperationalVerification', 'Operational Verification', 105, 105, 105.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 98, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'Comments', 'Comments', 250, 250, 250.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (17, 55, 1, 99, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'UpdatedBy', 'User ID', 60, 60, 60.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 56, 1, 1, 'QuickView', 'QuickView', 'DataTime', 'Time', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 1, 'QuickView', 'QuickView', 'SumOfIVml', 'IVs', 37, 37, 37.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 2, 'QuickView', 'QuickView', 'SumOfEnteralml', 'Enteral', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 3, 'QuickView', 'QuickView', 'SumOfBreastMinutes', 'Breast Mins', 37, 37, 37.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 4, 'QuickView', 'QuickView', 'SumOfResiduals', 'Resid', 35, 35, 35.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 5, 'QuickView', 'QuickView', 'UrineYesNoOrAmount', 'Urine', 35, 35, 35.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 6, 'QuickView', 'QuickView', 'BMYesNo', 'BM', 21, 21, 21.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 7, 'QuickView', 'Neoprofile', 'Glucose', 'Gluc', 28, 28, 28.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 8, 'QuickView', 'NrsVitals1', 'TempPTAxillary', 'Temp PT Axlry', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 9, 'QuickView', 'NrsVitals1', 'HeartRate', 'HR', 24, 24, 24.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 10, 'QuickView', 'NrsVitals1', 'Respirations', 'RR', 24, 24, 24.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 11, 'QuickView', 'QuickView', 'BPSummary', 'BP      S/D M', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 12, 'QuickView', 'QuickView', 'O2SatsPrePost', 'O2 Sats Pre/Post', 50, 50, 50.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 13, 'QuickView', 'InfantO2TherapyRunDetails', 'DeliveryMode', 'O2 Delivery', 45, 45, 45.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 14, 'QuickView', 'InfantO2TherapyRunDetails', 'O2Percent', 'O2 %', 24, 24, 24.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 15, 'QuickView', 'InfantO2TherapyRunDetails', 'VentPIP', 'PIP', 38, 38, 38.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 16, 'QuickView', 'InfantO2TherapyRunDetails', 'VentPEEP', 'PEEP', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 17, 'QuickView', 'InfantO2TherapyRunDetails', 'VentRate', 'Vent Rate', 37, 37, 37.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 18, 'QuickView', 'InfantO2TherapyRunDetails', 'PressureSupport', 'PS incl PEEP', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 19, 'QuickView', 'InfantO2TherapyRunDetails', 'MAP', 'MAP', 29, 29, 29.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 20, 'QuickView', 'InfantO2TherapyRunDetails', 'FlowRate', 'Flow Rate', 32, 32, 32.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 21, 'QuickView', 'NrsBloodGases', 'Type', 'Blood Gas Type', 36, 36, 36.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 22, 'QuickView', 'NrsBloodGases', 'Ph', 'PH', 28, 28, 28.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 23, 'QuickView', 'NrsBloodGases', 'CO2', 'PCO2', 35, 35, 35.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 24, 'QuickView', 'NrsBloodGases', 'O2', 'O2', 26, 26, 26.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 25, 'QuickView', 'QuickView', 'BaseExcess', 'Base Value', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 26, 'QuickView', 'NrsABs', 'EntryType', 'A&B', 29, 29, 29.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 27, 'QuickView', 'NrsABs', 'HR', 'A&B HR', 29, 29, 29.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (18, 57, 2, 28, 'QuickView', 'NrsABs', 'Stimulation', 'A&B Stims', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (19, 58, 1, 1, 'RespiratoryTherapy', 'NrsVitals', 'DataTime', 'Time', 47, 47, 47.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (19, 58, 1, 2, 'RespiratoryTherapy', 'NrsVitals', 'Revision', 'Rev #', 26, 26, 26.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (19, 59, 2, 1, 'RespiratoryTherapy', 'NrsVitals', 'O2SatPre', 'SaO2 (pre)', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (19, 59, 2, 2, 'RespiratoryTherapy', 'NrsVitals', 'O2SatPost', 'SaO2 (post)', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (19, 59, 2, 3, 'RespiratoryTherapy', 'NrsVitals', 'O2Percent', 'O2%', 27, 27, 27.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (19, 59, 2, 4, 'RespiratoryTherapy', 'NrsVitals', 'O2Mode', 'O2 Mode', 93, 93, 93.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (19, 60, 3, 1, 'RespiratoryTherapy', 'NrsVitals', 'UpdatedBy', 'User ID', 79, 79, 79.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (20, 61, 1, 1, 'FlowsheetComments', 'FlowsheetComments', 'DataTime', 'Time', 35, 35, 35.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (20, 61, 1, 2, 'FlowsheetComments', 'FlowsheetComments', 'Revision', 'Rev #', 30, 30, 30.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (20, 61, 1, 3, 'FlowsheetComments', 'FlowsheetComments', 'UpdatedBy', 'User ID', 45, 45, 45.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (20, 61, 1, 4, 'FlowsheetComments', 'FlowsheetComments', 'SectionName', 'Section', 140, 140, 140.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (20, 61, 1, 5, 'FlowsheetComments', 'FlowsheetComments', 'Comments', 'Comments', 140, 1000, 450.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (21, 62, 1, 1, 'EventsGrid', 'EventsGrid', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (21, 63, 2, 1, 'EventsGrid', 'NrsVitals1', 'TempPTAxillary', 'Temp PT Axlry', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (21, 63, 2, 2, 'EventsGrid', 'NrsVitals1', 'HeartRate', 'HR', 24, 24, 24.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (21, 63, 2, 3, 'EventsGrid', 'NrsVitals1', 'Respirations', 'RR', 24, 24, 24.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (21, 63, 2, 4, 'EventsGrid', 'NrsVitals1', 'BPText', 'BP readings', 113, 113, 113.0, 0, 1, 0)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (21, 63, 2, 5, 'EventsGrid', 'NrsAssessCVResps', 'RespColor', 'Color', 53, 53, 53.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (21, 63, 2, 6, 'EventsGrid', 'NrsVitals', 'O2SatPre', 'SaO2 (pre)', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (21, 63, 2, 7, 'EventsGrid', 'NrsVitals', 'O2SatPost', 'SaO2 (post)', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (22, 64, 1, 1, 'PatientNotes', 'PatientNotes', 'DailyID', 'Daily ID', 32, 34, 32.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (22, 64, 1, 2, 'PatientNotes', 'PatientNotes', 'NoteTime', 'Note Time', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (22, 64, 1, 3, 'PatientNotes', 'PatientNotes', 'Revision', 'Rev #', 25, 25, 25.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (22, 64, 1, 4, 'PatientNotes', 'PatientNotes', 'NoteTypeDescription', 'Note Type', 100, 175, 124.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (22, 64, 1, 5, 'PatientNotes', 'PatientNotes', 'CreatedBy', 'Written By', 100, 180, 135.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (22, 64, 1, 6, 'PatientNotes', 'PatientNotes', 'CreatedFor', 'Written For', 100, 180, 135.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (22, 64, 1, 7, 'PatientNotes', 'PatientNotes', 'NoteComplete', 'Cmpl', 32, 35, 32.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (22, 64, 1, 8, 'PatientNotes', 'PatientNotes', 'SignedBy', 'Signed By', 100, 180, 120.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (22, 64, 1, 9, 'PatientNotes', 'PatientNotes', 'SignedDateTime', 'Signed At', 85, 85, 85.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (23, 65, 1, 1, 'BP', 'BP', 'CuffSyst', 'Cuff Syst', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (23, 65, 1, 2, 'BP', 'BP', 'CuffDias', 'Cuff Dias', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (23, 65, 1, 3, 'BP', 'BP', 'CuffMean', 'Cuff Mean', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (23, 65, 1, 4, 'BP', 'BP', 'ArtSyst', 'Art Syst', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (23, 65, 1, 5, 'BP', 'BP', 'ArtDias', 'Art Dias', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (23, 65, 1, 6, 'BP', 'BP', 'ArtMean', 'Art Mean', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (23, 65, 1, 7, 'BP', 'BP', 'UACSyst', 'UAC Syst', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (23, 65, 1, 8, 'BP', 'BP', 'UACDias', 'UAC Dias', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (23, 65, 1, 9, 'BP', 'BP', 'UACMean', 'UAC Mean', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 66, 1, 1, 'O2ViewNursingOff', 'O2View', 'DataDate', 'Date', 60, 60, 60.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 66, 1, 2, 'O2ViewNursingOff', 'O2View', 'DataTime', 'Time', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 66, 1, 3, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'O2Percent', 'O2 %', 33, 33, 33.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 66, 1, 4, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'O2Mode', 'Delivery Mode', 83, 83, 83.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 1, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentType', 'Vent Brand', 58, 58, 58.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 2, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentSN', 'Vent Barcode', 103, 103, 103.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 3, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'FlowRate', 'Flow Rate', 42, 42, 42.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 4, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'CPAPBackgroundRate', 'CPAP Background Rate', 68, 68, 68.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 5, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'O2CPAPValue', 'CPAP Value', 41, 41, 41.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 6, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'CPAPNasalProngsLength', 'Nasal Prongs Length', 45, 45, 45.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 7, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NasalProngsSize', 'Nasal Prongs Size', 55, 55, 55.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 8, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'Intubated', 'Intubated', 51, 51, 51.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 9, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'IntubatedReason', 'Intubated Reason', 61, 61, 61.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 10, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentTidalVolume', 'Vent Tidal Volume', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 11, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentMinVolume', 'Vent Min Volume', 41, 41, 41.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 12, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentRate', 'Vent Rate', 32, 32, 32.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 13, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentPEEP', 'Vent PEEP', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 14, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'PeepLow', 'Peep Low', 42, 42, 42.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 15, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'PeepHigh', 'Peep High', 38, 38, 38.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 16, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'PressureSupport', 'Pressure Support (including PEEP)', 91, 91, 91.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 17, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentItime', 'Vent I.Time', 37, 37, 37.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 18, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ITimePercent', 'i Time%', 40, 40, 40.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 19, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentPIP', 'PIP', 74, 74, 74.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 20, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'MAP', 'MAP', 34, 34, 34.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 21, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentDeltaP', 'HFOV Delta P', 48, 48, 48.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentHertz', 'HFOV Hertz', 39, 39, 39.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 23, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentWiggle', 'HFOV Wiggle', 43, 43, 43.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 24, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NOOrdered', 'NO Ordered', 48, 48, 48.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 25, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NOAnalyzed', 'NO Analyzed', 51, 51, 51.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 26, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NO2Analyzed', 'NO2 Analyzed', 51, 51, 51.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 27, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'MethHGBLevel', 'Meth HGB Level', 42, 42, 42.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 28, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentTemp', 'Temperature', 69, 69, 69.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 29, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'TotalRate', 'Total Rate', 43, 43, 43.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 30, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VTSpontaneous', 'VT Spontaneous', 72, 72, 72.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 31, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VTExhaled', 'VT Exhaled', 57, 57, 57.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 32, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ExpiratoryTime', 'Expiratory Time', 57, 57, 57.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 33, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VTExpCalc', 'VT Exp Calc', 51, 51, 51.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 34, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'IP', 'IP', 31, 31, 31.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 35, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'FiO2Calibration', 'FiO2 Calibration', 60, 60, 60.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 36, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'OperationalVerification', 'Operational Verification', 64, 64, 64.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 37, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'BagPresent', 'Bag Present', 55, 55, 55.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 38, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentTubeTapedAt', 'Tube Taped At', 52, 52, 52.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 39, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ETtubeRetaped', 'ET Tube Retaped', 59, 59, 59.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 40, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ETtubeRetapeReasonID', 'ET Tube Retape Reason ID', 103, 103, 103.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 41, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'JetBackupPIP', 'Backup PIP', 47, 47, 47.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 42, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'JetBackupRate', 'Backup Rate', 47, 47, 47.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 43, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'MaskSizeID', 'CPAP Mask Size', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 44, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentMinVolumeLowAlarm', 'Minute Volume Low Alarm', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 45, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentMinVolumeHighAlarm', 'Minute Volume High Alarm', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 46, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'FlowRateID', 'Flow Rate Setting', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 47, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VerifyNoLeak', 'Verified No Leak', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 48, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'FiO2Analyzed', 'FiO2 Analyzed', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 49, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'EDICatheter', 'EDI Catheter', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 50, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ByBagMask', 'By Bag/Mask', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 51, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentServo', 'Servo', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 52, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentIERatio', 'I/E Ratio', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 53, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'JetBackupITime', 'Backup I Time', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 54, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'JetBackupTemperature', 'Backup Temperature', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 55, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'JetBackupIERatio', 'Backup I/E Ratio', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 56, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'MapLow', 'Map Low', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 57, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'MapHigh', 'Map High', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 58, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ServoLow', 'Servo Low', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 59, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ServoHigh', 'Servo High', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 60, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NasalCannulaType', 'Nasal Cannula Type', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 61, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NasalProngColor', 'Nasal Prong Color', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 62, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NAVALevel', 'NAVA Level', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 63, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'EdiPeak', 'Edi Peak', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 64, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'EdiMin', 'Edi Min', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 65, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'EdiCatheterLocation', 'Edi Catheter Location', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 66, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ApneaTime', 'Apnea Time', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 67, 2, 67, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'LeakPercent', 'Leak Percent', 75, 75, 75.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 68, 3, 1, 'O2ViewNursingOff', 'NrsBloodGases', 'Type', 'Gas Type', 35, 35, 35.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 68, 3, 2, 'O2ViewNursingOff', 'NrsBloodGases', 'Ph', 'Ph', 26, 26, 26.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 68, 3, 3, 'O2ViewNursingOff', 'NrsBloodGases', 'O2', 'O2', 26, 26, 26.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 68, 3, 4, 'O2ViewNursingOff', 'NrsBloodGases', 'CO2', 'CO2', 27, 27, 27.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 68, 3, 5, 'O2ViewNursingOff', 'NrsBloodGases', 'HCO3', 'HCO3', 37, 37, 37.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 68, 3, 6, 'O2ViewNursingOff', 'NrsBloodGases', 'Base', 'E/D', 16, 16, 16.0, 0, 1, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable) VALUES (24, 68, 3, 7, 'O2ViewNursingOff', 'NrsBloodGases', 'BaseValue', 'Base Val', 29, 29, 29.0, 0, 1, 1)
GO
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 1, 1, 'NrsIVs', 'NrsIVs', 'IVIDUserAssigned', 'IV ID', 1, 0, 20, 20, 20, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 1, 1, 'NrsIVs', 'NrsIVs', 'Revision', 'Rev #', 2, 0, 25, 25, 25, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 1, 1, 'NrsIVs', 'NrsIVs', 'StartTime', 'Start Time', 3, 0, 36, 36, 36, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 1, 1, 'NrsIVs', 'NrsIVs', 'StopTime', 'Stop Time', 4, 0, 36, 36, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 1, 2, 'NrsIVs', 'NrsIVs', 'ComponentsDescription', 'Fluids', 1, 0, 278, 350, 278, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 1, 2, 'NrsIVs', 'NrsIVs', 'BagHungBy', 'Bag Hung By', 2, 1, 74, 74, 74, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 1, 2, 'NrsIVs', 'NrsIVs', 'ContinuedFromID', 'Yesterday IV ID', 3, 1, 57, 57, 57, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 1, 3, 'NrsIVs', 'NrsIVs', 'UpdatedBy', 'User ID', 1, 0, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 2, 4, 'NrsIVEntries', 'NrsIVEntries', 'DataTime', 'Time', 1, 0, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 2, 4, 'NrsIVEntries', 'NrsIVEntries', 'Revision', 'Rev #', 2, 0, 25, 25, 25, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 2, 5, 'NrsIVEntries', 'NrsIVEntries', 'SiteCheck', 'Site Chk', 1, 1, 29, 29, 29, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 2, 5, 'NrsIVEntries', 'NrsIVEntries', 'Site', 'Site', 2, 1, 47, 47, 47, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 2, 5, 'NrsIVEntries', 'NrsIVEntries', 'Rate', 'Rate', 3, 1, 33, 33, 33, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 2, 5, 'NrsIVEntries', 'NrsIVEntries', 'AmtOnPump', 'Amt On Pump', 4, 1, 43, 43, 43, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 2, 5, 'NrsIVEntries', 'NrsIVEntries', 'PumpZeroed', 'Pump Zeroed', 5, 0, 43, 43, 43, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 2, 5, 'NrsIVEntries', 'NrsIVEntries', 'AmtInfusedLastHr', 'Amt Infused', 6, 0, 43, 43, 43, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 2, 5, 'NrsIVEntries', 'NrsIVEntries', 'IVEntryTotal', 'Total', 7, 0, 43, 43, 43, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 2, 6, 'NrsIVEntries', 'NrsIVEntries', 'UpdatedBy', 'User ID', 1, 0, 45, 45, 45, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 3, 7, 'NrsVitals1', 'NrsVitals1', 'DataTime', 'Time', 1, 0, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 3, 7, 'NrsVitals1', 'NrsVitals1', 'Revision', 'Rev #', 2, 0, 25, 25, 25, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'IDVerified', 'Two ID Bands', 1, 1, 37, 37, 37, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'TempPTAxillary', 'Temp PT Axlry', 2, 1, 38, 38, 38, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'TempISC', 'Temp ISC', 3, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'SetTempISC', 'Set Temp ISC', 4, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'TempOfEnv', 'Temp ENV', 5, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'TempEnvID', 'ENV', 6, 1, 76, 76, 76, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'HeartRate', 'HR', 7, 1, 28, 28, 28, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'Respirations', 'RR', 8, 1, 28, 28, 28, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'BPText', 'BP readings', 9, 0, 113, 113, 113, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'PainScore', 'Pain Score', 10, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'SedationScore', 'Sed Score', 11, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'ComfortText', 'Comfort', 12, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'TempCoolingSet', 'Cooling Set Temp', 13, 1, 43, 43, 43, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'TempPtEsophagus', 'Temp PT Esph', 14, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'TempPtScalp', 'Temp PT Sclp', 15, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'TempPtRectal', 'Temp PT Rectl', 16, 1, 35, 35, 35, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 3, 8, 'NrsVitals1', 'NrsVitals1', 'TempPTUnspecified', 'Temp PT', 17, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 3, 9, 'NrsVitals1', 'NrsVitals1', 'UpdatedBy', 'User ID', 1, 0, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 4, 10, 'NrsVitals', 'NrsVitals', 'DataTime', 'Time', 1, 0, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 4, 10, 'NrsVitals', 'NrsVitals', 'Revision', 'Rev #', 2, 0, 25, 25, 25, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 4, 11, 'NrsVitals', 'NrsVitals', 'O2SatPre', 'SaO2 (pre)', 1, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 4, 11, 'NrsVitals', 'NrsVitals', 'O2SatPost', 'SaO2 (post)', 2, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 4, 11, 'NrsVitals', 'NrsVitals', 'O2Percent', 'O2%', 3, 0, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 4, 11, 'NrsVitals', 'NrsVitals', 'O2Mode', 'O2 Mode', 4, 0, 83, 83, 83, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 4, 11, 'NrsVitals', 'NrsVitals', 'TransCO2', 'TcCO2', 5, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 4, 11, 'NrsVitals', 'NrsVitals', 'SuctionLocation', 'Suction Loc', 6, 1, 55, 55, 55, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 4, 11, 'NrsVitals', 'NrsVitals', 'SuctionMethod', 'Suction Method', 7, 1, 58, 58, 58, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 4, 11, 'NrsVitals', 'NrsVitals', 'SuctionResultsID', 'Suction Results', 8, 1, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 4, 11, 'NrsVitals', 'NrsVitals', 'NasalAssessmentsID', 'Nasal Assessment', 9, 1, 90, 90, 90, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 4, 11, 'NrsVitals', 'NrsVitals', 'NIRSHead', 'NIRS Head', 10, 1, 37, 37, 37, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 4, 11, 'NrsVitals', 'NrsVitals', 'NIRSKidney', 'NIRS Kidney', 11, 1, 39, 39, 39, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 4, 12, 'NrsVitals', 'NrsVitals', 'UpdatedBy', 'User ID', 1, 0, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 5, 13, 'NrsMonitors', 'NrsMonitors', 'DataTime', 'Time', 1, 0, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 5, 13, 'NrsMonitors', 'NrsMonitors', 'Revision', 'Rev #', 2, 0, 25, 25, 25, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 5, 14, 'NrsMonitors', 'NrsMonitors', 'CRMonitorOn', 'CR Monitor On', 1, 1, 42, 42, 42, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 5, 14, 'NrsMonitors', 'NrsMonitors', 'CardLL', 'HR LL', 2, 1, 35, 35, 35, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 5, 14, 'NrsMonitors', 'NrsMonitors', 'CardHL', 'HR HL', 3, 1, 34, 34, 34, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 5, 14, 'NrsMonitors', 'NrsMonitors', 'RespLL', 'Resp LL', 4, 1, 31, 31, 31, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 5, 14, 'NrsMonitors', 'NrsMonitors', 'RespHL', 'Resp HL', 5, 1, 39, 39, 39, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 5, 14, 'NrsMonitors', 'NrsMonitors', 'ApneaDelay', 'Apnea Delay', 6, 1, 44, 44, 44, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 5, 15, 'NrsMonitors', 'NrsMonitors', 'O2SatMonitorOn', 'O2 Monitor On', 1, 1, 47, 47, 47, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 5, 15, 'NrsMonitors', 'NrsMonitors', 'O2LL', 'O2 LL', 2, 1, 42, 42, 42, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 5, 15, 'NrsMonitors', 'NrsMonitors', 'O2HL', 'O2 HL', 3, 1, 45, 45, 45, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 5, 16, 'NrsMonitors', 'NrsMonitors', 'UACMonitorOn', 'UAC Monitor On', 1, 1, 42, 42, 42, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 5, 16, 'NrsMonitors', 'NrsMonitors', 'SystLL', 'Syst LL', 2, 1, 37, 37, 37, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 5, 16, 'NrsMonitors', 'NrsMonitors', 'SysHL', 'Syst HL', 3, 1, 37, 37, 37, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 5, 16, 'NrsMonitors', 'NrsMonitors', 'DiasLL', 'Dias LL', 4, 1, 36, 36, 36, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 5, 16, 'NrsMonitors', 'NrsMonitors', 'DiasHL', 'Dias HL', 5, 1, 36, 36, 36, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 5, 16, 'NrsMonitors', 'NrsMonitors', 'MeanLL', 'Mean LL', 6, 1, 35, 35, 35, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 5, 16, 'NrsMonitors', 'NrsMonitors', 'MeanHL', 'Mean HL', 7, 1, 36, 36, 36, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (5, 5, 17, 'NrsMonitors', 'NrsMonitors', 'UpdatedBy', 'User ID', 1, 0, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 6, 18, 'O2View', 'O2View', 'DataDate', 'Date', 1, 1, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 6, 18, 'O2View', 'O2View', 'DataTime', 'Time', 2, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 6, 18, 'O2View', 'NrsVitals', 'O2Percent', 'O2 %', 3, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 6, 18, 'O2View', 'NrsVitals', 'O2Mode', 'Delivery Mode', 4, 1, 83, 83, 83, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 6, 18, 'O2View', 'NrsVitals', 'O2SatPre', 'O2 Sat Pre', 5, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 6, 18, 'O2View', 'NrsVitals', 'O2SatPost', 'O2 Sat Post', 6, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 6, 18, 'O2View', 'NrsVitals', 'TransCO2', 'TcCO2', 7, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentType', 'Vent Brand', 1, 1, 58, 58, 58, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentSN', 'Vent Barcode', 2, 1, 103, 103, 103, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'FlowRate', 'Flow Rate', 3, 1, 42, 42, 42, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'CPAPBackgroundRate', 'CPAP Background Rate', 4, 1, 68, 68, 68, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'O2CPAPValue', 'CPAP Value', 5, 1, 41, 41, 41, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'CPAPNasalProngsLength', 'Nasal Prongs Length', 6, 1, 45, 45, 45, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'NasalProngsSize', 'Nasal Prongs Size', 7, 1, 55, 55, 55, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'Intubated', 'Intubated', 8, 1, 51, 51, 51, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'IntubatedReason', 'Intubated Reason', 9, 1, 61, 61, 61, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentTidalVolume', 'Vent Tidal Volume', 10, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentMinVolume', 'Vent Min Volume', 11, 1, 41, 41, 41, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentRate', 'Vent Rate', 12, 1, 32, 32, 32, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentPEEP', 'Vent PEEP', 13, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'PeepLow', 'Peep Low', 14, 1, 42, 42, 42, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'PeepHigh', 'Peep High', 15, 1, 38, 38, 38, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'PressureSupport', 'Pressure Support (including PEEP)', 16, 1, 91, 91, 91, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentItime', 'Vent I.Time', 17, 1, 37, 37, 37, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'ITimePercent', 'i Time%', 18, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentPIP', 'PIP', 19, 1, 74, 74, 74, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'MAP', 'MAP', 20, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentDeltaP', 'HFOV Delta P', 21, 1, 48, 48, 48, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentHertz', 'HFOV Hertz', 22, 1, 39, 39, 39, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentWiggle', 'HFOV Wiggle', 23, 1, 43, 43, 43, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'NrsVitals', 'SuctionLocation', 'Suction Loc', 24, 1, 42, 42, 42, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'NrsVitals', 'SuctionMethod', 'Suction Meth', 25, 1, 42, 42, 42, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'NOOrdered', 'NO Ordered', 26, 1, 48, 48, 48, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'NOAnalyzed', 'NO Analyzed', 27, 1, 51, 51, 51, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'NO2Analyzed', 'NO2 Analyzed', 28, 1, 51, 51, 51, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'MethHGBLevel', 'Meth HGB Level', 29, 1, 42, 42, 42, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentTemp', 'Temperature', 30, 1, 69, 69, 69, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'TotalRate', 'Total Rate', 31, 1, 43, 43, 43, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VTSpontaneous', 'VT Spontaneous', 32, 1, 72, 72, 72, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VTExhaled', 'VT Exhaled', 33, 1, 57, 57, 57, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'ExpiratoryTime', 'Expiratory Time', 34, 1, 57, 57, 57, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VTExpCalc', 'VT Exp Calc', 35, 1, 51, 51, 51, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'IP', 'IP', 36, 1, 31, 31, 31, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'FiO2Calibration', 'FiO2 Calibration', 37, 1, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'OperationalVerification', 'Operational Verification', 38, 1, 64, 64, 64, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'BagPresent', 'Bag Present', 39, 1, 55, 55, 55, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentTubeTapedAt', 'Tube Taped At', 40, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'ETtubeRetaped', 'ET Tube Retaped', 41, 1, 59, 59, 59, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'ETtubeRetapeReasonID', 'ET Tube Retape Reason ID', 42, 1, 103, 103, 103, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'JetBackupPIP', 'Backup PIP', 43, 1, 47, 47, 47, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'JetBackupRate', 'Backup Rate', 44, 1, 47, 47, 47, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'NrsVitals', 'NasalAssessmentsID', 'Nasal Assessment', 45, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'NrsVitals', 'SuctionResultsID', 'Suction Results', 46, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'MaskSizeID', 'CPAP Mask Size', 47, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentMinVolumeLowAlarm', 'Minute Volume Low Alarm', 48, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentMinVolumeHighAlarm', 'Minute Volume High Alarm', 49, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'FlowRateID', 'Flow Rate Setting', 50, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VerifyNoLeak', 'Verified No Leak', 51, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'FiO2Analyzed', 'FiO2 Analyzed', 52, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'EDICatheter', 'EDI Catheter', 53, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'ByBagMask', 'By Bag/Mask', 54, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentServo', 'Servo', 55, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'VentIERatio', 'I/E Ratio', 56, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'JetBackupITime', 'Backup I Time', 57, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'JetBackupTemperature', 'Backup Temperature', 58, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'JetBackupIERatio', 'Backup I/E Ratio', 59, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'MapLow', 'Map Low', 60, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'MapHigh', 'Map High', 61, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'ServoLow', 'Servo Low', 62, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'ServoHigh', 'Servo High', 63, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'NasalCannulaType', 'Nasal Cannula Type', 64, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'NasalProngColor', 'Nasal Prong Color', 65, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'NAVALevel', 'NAVA Level', 66, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'EdiPeak', 'Edi Peak', 67, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'EdiMin', 'Edi Min', 68, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'EdiCatheterLocation', 'Edi Catheter Location', 69, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'ApneaTime', 'Apnea Time', 70, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 6, 19, 'O2View', 'InfantO2TherapyRunDetails', 'LeakPercent', 'Leak Percent', 71, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 6, 20, 'O2View', 'NrsBloodGases', 'Type', 'Gas Type', 1, 1, 35, 35, 35, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 6, 20, 'O2View', 'NrsBloodGases', 'Ph', 'Ph', 2, 1, 26, 26, 26, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 6, 20, 'O2View', 'NrsBloodGases', 'O2', 'O2', 3, 1, 26, 26, 26, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 6, 20, 'O2View', 'NrsBloodGases', 'CO2', 'CO2', 4, 1, 27, 27, 27, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 6, 20, 'O2View', 'NrsBloodGases', 'HCO3', 'HCO3', 5, 1, 37, 37, 37, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 6, 20, 'O2View', 'NrsBloodGases', 'Base', 'E/D', 6, 1, 16, 16, 16, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 6, 20, 'O2View', 'NrsBloodGases', 'BaseValue', 'Base Val', 7, 1, 29, 29, 29, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 7, 21, 'O2ViewNursingOff', 'O2View', 'DataDate', 'Date', 1, 1, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 7, 21, 'O2ViewNursingOff', 'O2View', 'DataTime', 'Time', 2, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 7, 21, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'O2Percent', 'O2 %', 3, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 7, 21, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'O2Mode', 'Delivery Mode', 4, 1, 83, 83, 83, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentType', 'Vent Brand', 1, 1, 58, 58, 58, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentSN', 'Vent Barcode', 2, 1, 103, 103, 103, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'FlowRate', 'Flow Rate', 3, 1, 42, 42, 42, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'CPAPBackgroundRate', 'CPAP Background Rate', 4, 1, 68, 68, 68, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'O2CPAPValue', 'CPAP Value', 5, 1, 41, 41, 41, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'CPAPNasalProngsLength', 'Nasal Prongs Length', 6, 1, 45, 45, 45, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NasalProngsSize', 'Nasal Prongs Size', 7, 1, 55, 55, 55, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'Intubated', 'Intubated', 8, 1, 51, 51, 51, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'IntubatedReason', 'Intubated Reason', 9, 1, 61, 61, 61, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentTidalVolume', 'Vent Tidal Volume', 10, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentMinVolume', 'Vent Min Volume', 11, 1, 41, 41, 41, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentRate', 'Vent Rate', 12, 1, 32, 32, 32, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentPEEP', 'Vent PEEP', 13, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'PeepLow', 'Peep Low', 14, 1, 42, 42, 42, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'PeepHigh', 'Peep High', 15, 1, 38, 38, 38, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'PressureSupport', 'Pressure Support (including PEEP)', 16, 1, 91, 91, 91, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentItime', 'Vent I.Time', 17, 1, 37, 37, 37, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ITimePercent', 'i Time%', 18, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentPIP', 'PIP', 19, 1, 74, 74, 74, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'MAP', 'MAP', 20, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentDeltaP', 'HFOV Delta P', 21, 1, 48, 48, 48, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentHertz', 'HFOV Hertz', 22, 1, 39, 39, 39, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentWiggle', 'HFOV Wiggle', 23, 1, 43, 43, 43, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NOOrdered', 'NO Ordered', 24, 1, 48, 48, 48, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NOAnalyzed', 'NO Analyzed', 25, 1, 51, 51, 51, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NO2Analyzed', 'NO2 Analyzed', 26, 1, 51, 51, 51, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'MethHGBLevel', 'Meth HGB Level', 27, 1, 42, 42, 42, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentTemp', 'Temperature', 28, 1, 69, 69, 69, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'TotalRate', 'Total Rate', 29, 1, 43, 43, 43, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VTSpontaneous', 'VT Spontaneous', 30, 1, 72, 72, 72, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VTExhaled', 'VT Exhaled', 31, 1, 57, 57, 57, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ExpiratoryTime', 'Expiratory Time', 32, 1, 57, 57, 57, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VTExpCalc', 'VT Exp Calc', 33, 1, 51, 51, 51, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'IP', 'IP', 34, 1, 31, 31, 31, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'FiO2Calibration', 'FiO2 Calibration', 35, 1, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'OperationalVerification', 'Operational Verification', 36, 1, 64, 64, 64, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'BagPresent', 'Bag Present', 37, 1, 55, 55, 55, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentTubeTapedAt', 'Tube Taped At', 38, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ETtubeRetaped', 'ET Tube Retaped', 39, 1, 59, 59, 59, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ETtubeRetapeReasonID', 'ET Tube Retape Reason ID', 40, 1, 103, 103, 103, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'JetBackupPIP', 'Backup PIP', 41, 1, 47, 47, 47, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'JetBackupRate', 'Backup Rate', 42, 1, 47, 47, 47, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'MaskSizeID', 'CPAP Mask Size', 43, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentMinVolumeLowAlarm', 'Minute Volume Low Alarm', 44, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentMinVolumeHighAlarm', 'Minute Volume High Alarm', 45, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'FlowRateID', 'Flow Rate Setting', 46, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VerifyNoLeak', 'Verified No Leak', 47, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'FiO2Analyzed', 'FiO2 Analyzed', 48, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'EDICatheter', 'EDI Catheter', 49, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ByBagMask', 'By Bag/Mask', 50, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentServo', 'Servo', 51, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'VentIERatio', 'I/E Ratio', 52, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'JetBackupITime', 'Backup I Time', 53, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'JetBackupTemperature', 'Backup Temperature', 54, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'JetBackupIERatio', 'Backup I/E Ratio', 55, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'MapLow', 'Map Low', 56, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'MapHigh', 'Map High', 57, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ServoLow', 'Servo Low', 58, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ServoHigh', 'Servo High', 59, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NasalCannulaType', 'Nasal Cannula Type', 60, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NasalProngColor', 'Nasal Prong Color', 61, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'NAVALevel', 'NAVA Level', 62, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'EdiPeak', 'Edi Peak', 63, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'EdiMin', 'Edi Min', 64, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'EdiCatheterLocation', 'Edi Catheter Location', 65, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'ApneaTime', 'Apnea Time', 66, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 7, 22, 'O2ViewNursingOff', 'InfantO2TherapyRunDetails', 'LeakPercent', 'Leak Percent', 67, 1, 75, 75, 75, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 7, 23, 'O2ViewNursingOff', 'NrsBloodGases', 'Type', 'Gas Type', 1, 1, 35, 35, 35, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 7, 23, 'O2ViewNursingOff', 'NrsBloodGases', 'Ph', 'Ph', 2, 1, 26, 26, 26, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 7, 23, 'O2ViewNursingOff', 'NrsBloodGases', 'O2', 'O2', 3, 1, 26, 26, 26, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 7, 23, 'O2ViewNursingOff', 'NrsBloodGases', 'CO2', 'CO2', 4, 1, 27, 27, 27, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 7, 23, 'O2ViewNursingOff', 'NrsBloodGases', 'HCO3', 'HCO3', 5, 1, 37, 37, 37, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 7, 23, 'O2ViewNursingOff', 'NrsBloodGases', 'Base', 'E/D', 6, 1, 16, 16, 16, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 7, 23, 'O2ViewNursingOff', 'NrsBloodGases', 'BaseValue', 'Base Val', 7, 1, 29, 29, 29, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 8, 24, 'NrsIntakes', 'NrsIntakes', 'DataTime', 'Time', 1, 0, 35, 35, 35, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 8, 24, 'NrsIntakes', 'NrsIntakes', 'Revision', 'Rev #', 2, 0, 23, 23, 23, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 8, 25, 'NrsIntakes', 'NrsIntakes', 'DietID', 'Diet', 1, 0, 88, 88, 88, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 8, 25, 'NrsIntakes', 'NrsIntakes', 'CaloriesPerOunce', 'Cals per oz', 2, 0, 27, 27, 27, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 8, 25, 'NrsIntakes', 'NrsIntakes', 'MethodID', 'Method', 3, 0, 60, 60, 60, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 8, 25, 'NrsIntakes', 'NrsIntakes', 'FeedingCues', 'Feeding Cues', 4, 1, 45, 45, 45, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 8, 25, 'NrsIntakes', 'NrsIntakes', 'FeedingQualities', 'Feeding Quality', 5, 1, 51, 51, 51, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 8, 25, 'NrsIntakes', 'NrsIntakes', 'FeedingInterventions', 'Feeding Interventions', 6, 1, 69, 69, 69, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 8, 25, 'NrsIntakes', 'NrsIntakes', 'FedBy', 'Fed By', 7, 1, 31, 31, 31, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 8, 26, 'NrsIntakes', 'NrsIntakes', 'Amount', 'Amount ml', 1, 1, 43, 43, 43, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 8, 26, 'NrsIntakes', 'NrsIntakes', 'BreastMinutes', 'Breast Minutes', 2, 0, 45, 45, 45, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 8, 26, 'NrsIntakes', 'NrsIntakes', 'ResidualsText', 'Resid type', 3, 1, 39, 39, 39, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 8, 26, 'NrsIntakes', 'NrsIntakes', 'ResidAmount', 'Resid ml', 4, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 8, 27, 'NrsIntakes', 'NrsIntakes', 'UpdatedBy', 'User ID', 1, 0, 46, 46, 46, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 9, 28, 'IntakeTotals', 'IntakeTotals', 'IntakeDateTime', 'Time', 1, 0, 35, 35, 35, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 9, 28, 'IntakeTotals', 'IntakeTotals', 'POml', 'PO ml', 2, 0, 30, 30, 30, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 9, 28, 'IntakeTotals', 'IntakeTotals', 'NgGtml', 'NG/GT ml', 3, 0, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 9, 28, 'IntakeTotals', 'IntakeTotals', 'TotalForTimeml', 'Total ml', 4, 0, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 9, 28, 'IntakeTotals', 'IntakeTotals', 'RunningTotalml', '24 hour ml', 5, 0, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 10, 29, 'NrsOutputs', 'NrsOutputs', 'DataTime', 'Time', 1, 0, 37, 37, 37, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 10, 29, 'NrsOutputs', 'NrsOutputs', 'Revision', 'Rev #', 2, 0, 23, 23, 23, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 10, 30, 'NrsOutputs', 'NrsOutputs', 'UrineSource', 'Urine collect', 1, 1, 37, 37, 37, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 10, 30, 'NrsOutputs', 'NrsOutputs', 'UrineCC', 'Urine ml', 2, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 10, 30, 'NrsOutputs', 'NrsOutputs', 'StoolSource', 'Stool collect', 3, 1, 36, 36, 36, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 10, 30, 'NrsOutputs', 'NrsOutputs', 'StoolType', 'Stool type', 4, 1, 35, 35, 35, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 10, 30, 'NrsOutputs', 'NrsOutputs', 'StoolCC', 'Stool ml', 5, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 10, 30, 'NrsOutputs', 'NrsOutputs', 'PeriCare', 'Peri Care', 6, 1, 41, 41, 41, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 10, 30, 'NrsOutputs', 'NrsOutputs', 'EmesisType', 'Emesis type', 7, 1, 41, 41, 41, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 10, 30, 'NrsOutputs', 'NrsOutputs', 'EmesisCC', 'Emesis ml', 8, 1, 41, 41, 41, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 10, 30, 'NrsOutputs', 'NrsOutputs', 'NGTubeType', 'Tube type', 9, 1, 31, 31, 31, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 10, 30, 'NrsOutputs', 'NrsOutputs', 'NGDrngMeth', 'Drain meth', 10, 1, 31, 31, 31, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 10, 30, 'NrsOutputs', 'NrsOutputs', 'NGOutputType', 'Output type', 11, 1, 38, 38, 38, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 10, 30, 'NrsOutputs', 'NrsOutputs', 'NGCC', 'Output ml', 12, 1, 38, 38, 38, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 10, 30, 'NrsOutputs', 'NrsOutputs', 'Hemofiltrate', 'Hemfl ml', 13, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 10, 31, 'NrsOutputs', 'NrsOutputs', 'CTCollector1Location', 'Loc', 1, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 10, 31, 'NrsOutputs', 'NrsOutputs', 'CTCollector1H2OPressure', 'H2O Press', 2, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 10, 31, 'NrsOutputs', 'NrsOutputs', 'CTCollector1DrngCharsText', 'Drng Type', 3, 1, 31, 31, 31, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 10, 31, 'NrsOutputs', 'NrsOutputs', 'CTCollector1Function', 'Func', 4, 1, 30, 30, 30, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 10, 31, 'NrsOutputs', 'NrsOutputs', 'CTCollector1CC', 'ml', 5, 1, 31, 31, 31, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 10, 32, 'NrsOutputs', 'NrsOutputs', 'CTCollector2Location', 'Loc', 1, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 10, 32, 'NrsOutputs', 'NrsOutputs', 'CTCollector2H2OPressure', 'H2O Press', 2, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 10, 32, 'NrsOutputs', 'NrsOutputs', 'CTCollector2DrngCharsText', 'Drng Type', 3, 1, 31, 31, 31, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 10, 32, 'NrsOutputs', 'NrsOutputs', 'CTCollector2Function', 'Func', 4, 1, 30, 30, 30, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 10, 32, 'NrsOutputs', 'NrsOutputs', 'CTCollector2CC', 'ml', 5, 1, 31, 31, 31, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (5, 10, 33, 'NrsOutputs', 'NrsOutputs', 'UpdatedBy', 'User ID', 1, 0, 49, 49, 49, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 11, 34, 'RespiratoryTherapy', 'NrsVitals', 'DataTime', 'Time', 1, 0, 47, 47, 47, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 11, 34, 'RespiratoryTherapy', 'NrsVitals', 'Revision', 'Rev #', 2, 0, 26, 26, 26, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 11, 35, 'RespiratoryTherapy', 'NrsVitals', 'O2SatPre', 'SaO2 (pre)', 1, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 11, 35, 'RespiratoryTherapy', 'NrsVitals', 'O2SatPost', 'SaO2 (post)', 2, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 11, 35, 'RespiratoryTherapy', 'NrsVitals', 'O2Percent', 'O2%', 3, 0, 27, 27, 27, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 11, 35, 'RespiratoryTherapy', 'NrsVitals', 'O2Mode', 'O2 Mode', 4, 0, 93, 93, 93, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 11, 36, 'RespiratoryTherapy', 'NrsVitals', 'UpdatedBy', 'User ID', 1, 0, 79, 79, 79, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 12, 37, 'NrsAssessCVResps', 'NrsAssessCVResps', 'DataTime', 'Time', 1, 0, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 12, 37, 'NrsAssessCVResps', 'NrsAssessCVResps', 'Revision', 'Rev #', 2, 0, 25, 25, 25, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 12, 38, 'NrsAssessCVResps', 'NrsAssessCVResps', 'RespColor', 'Color', 1, 1, 53, 53, 53, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 12, 38, 'NrsAssessCVResps', 'NrsAssessCVResps', 'RespEffort', 'Effort', 2, 1, 47, 47, 47, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 12, 38, 'NrsAssessCVResps', 'NrsAssessCVResps', 'RespRetractions', 'Retractions', 3, 1, 67, 67, 67, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 12, 38, 'NrsAssessCVResps', 'NrsAssessCVResps', 'RespBreathSounds', 'Breath Sounds', 4, 1, 67, 67, 67, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 12, 38, 'NrsAssessCVResps', 'NrsAssessCVResps', 'RespAirEntry', 'Air Entry', 5, 1, 30, 30, 30, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 12, 39, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVHeartSounds', 'Heart Sounds', 1, 1, 43, 43, 43, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 12, 39, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVMurmur', 'Murmur', 2, 1, 46, 46, 46, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 12, 39, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVRadialPulse', 'Radial Pulse', 3, 1, 38, 38, 38, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 12, 39, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVBrachialPulse', 'Brachial Pulse', 4, 1, 48, 48, 48, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 12, 39, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVFemoralPulse', 'Femoral Pulse', 5, 1, 48, 48, 48, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 12, 39, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVPedalPulse', 'Pedal Pulse', 6, 1, 44, 44, 44, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 12, 39, 'NrsAssessCVResps', 'NrsAssessCVResps', 'CVCapillaryRefill', 'Capillary Refill', 7, 1, 46, 46, 46, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 12, 40, 'NrsAssessCVResps', 'NrsAssessCVResps', 'UpdatedBy', 'User ID', 1, 0, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 13, 41, 'NrsAssessments', 'NrsAssessments', 'DataTime', 'Time', 1, 0, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 13, 41, 'NrsAssessments', 'NrsAssessments', 'Revision', 'Rev #', 2, 0, 25, 25, 25, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 13, 42, 'NrsAssessments', 'NrsAssessments', 'IntEdema', 'Edema', 1, 1, 40, 40, 40, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 13, 42, 'NrsAssessments', 'NrsAssessments', 'IntBreakdownText', 'Breakdown', 2, 1, 77, 77, 77, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 13, 42, 'NrsAssessments', 'NrsAssessments', 'IntRashText', 'Rash', 3, 1, 77, 77, 77, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 13, 42, 'NrsAssessments', 'NrsAssessments', 'IntHeadCirc', 'Head Circ', 4, 1, 32, 32, 32, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 13, 42, 'NrsAssessments', 'NrsAssessments', 'IntLength', 'Lgth', 5, 1, 29, 29, 29, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 13, 42, 'NrsAssessments', 'NrsAssessments', 'IntBPD', 'Biparietal', 6, 1, 52, 52, 52, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 13, 42, 'NrsAssessments', 'NrsAssessments', 'IntAbdominalGirth', 'Abd Girth', 7, 1, 29, 29, 29, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 13, 43, 'NrsAssessments', 'NrsAssessments', 'GIAbdomen', 'Abdomen', 1, 1, 53, 53, 53, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 13, 43, 'NrsAssessments', 'NrsAssessments', 'GIBowelSounds', 'Bowel Sounds', 2, 1, 20, 59, 59, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 13, 44, 'NrsAssessments', 'NrsAssessments', 'NeuroActivity', 'Activity', 1, 1, 40, 40, 40, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 13, 44, 'NrsAssessments', 'NrsAssessments', 'NeuroTone', 'Tone', 2, 1, 30, 30, 30, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 13, 44, 'NrsAssessments', 'NrsAssessments', 'NeuroMovements', 'Movement', 3, 1, 60, 60, 60, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 13, 44, 'NrsAssessments', 'NrsAssessments', 'NeuroReflexes', 'Reflexes', 4, 1, 48, 48, 48, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 13, 44, 'NrsAssessments', 'NrsAssessments', 'NeuroSutures', 'Sutures', 5, 1, 43, 43, 43, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 13, 44, 'NrsAssessments', 'NrsAssessments', 'NeuroFontanel', 'Fontanel', 6, 1, 48, 48, 48, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (4, 13, 44, 'NrsAssessments', 'NrsAssessments', 'NeuroCry', 'Cry', 7, 1, 23, 23, 23, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (5, 13, 45, 'NrsAssessments', 'NrsAssessments', 'UpdatedBy', 'User ID', 1, 0, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 14, 46, 'NrsNursingCares', 'NrsNursingCares', 'DataTime', 'Time', 1, 0, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 14, 46, 'NrsNursingCares', 'NrsNursingCares', 'Revision', 'Rev #', 2, 0, 25, 25, 25, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 14, 47, 'NrsNursingCares', 'NrsNursingCares', 'Bath', 'Bath', 1, 1, 38, 38, 38, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 14, 47, 'NrsNursingCares', 'NrsNursingCares', 'OralCaresID', 'Oral', 2, 1, 96, 96, 96, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 14, 47, 'NrsNursingCares', 'NrsNursingCares', 'Cord', 'Cord', 3, 1, 38, 38, 38, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 14, 47, 'NrsNursingCares', 'NrsNursingCares', 'Position', 'Position', 4, 1, 72, 72, 72, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 14, 47, 'NrsNursingCares', 'NrsNursingCares', 'Eye', 'Eye', 5, 1, 36, 36, 36, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 14, 47, 'NrsNursingCares', 'NrsNursingCares', 'ROM', 'ROM', 6, 1, 37, 37, 37, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 14, 47, 'NrsNursingCares', 'NrsNursingCares', 'PT', 'PT', 7, 1, 42, 42, 42, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 14, 48, 'NrsNursingCares', 'NrsNursingCares', 'UpdatedBy', 'User ID', 1, 0, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 15, 49, 'NrsWounds', 'NrsWounds', 'Revision', 'Rev #', 1, 0, 23, 23, 23, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 15, 50, 'NrsWounds', 'NrsWounds', 'Type', 'Type', 1, 1, 35, 35, 35, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 15, 50, 'NrsWounds', 'NrsWounds', 'Location', 'Loc', 2, 1, 36, 36, 36, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 15, 50, 'NrsWounds', 'NrsWounds', 'TubeDepth', 'Tube Depth cm', 3, 1, 36, 36, 36, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 15, 50, 'NrsWounds', 'NrsWounds', 'Dressing', 'Dressing', 4, 1, 49, 49, 49, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 15, 50, 'NrsWounds', 'NrsWounds', 'Appearance', 'Apprnce', 5, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 15, 50, 'NrsWounds', 'NrsWounds', 'Drainage', 'Drainage', 6, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 15, 51, 'NrsWounds', 'NrsWounds', 'UpdatedBy', 'User ID', 1, 0, 47, 47, 47, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 16, 52, 'NrsEnvironments', 'NrsEnvironments', 'DataTime', 'Time', 1, 0, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 16, 52, 'NrsEnvironments', 'NrsEnvironments', 'Revision', 'Rev #', 2, 0, 25, 25, 25, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 16, 53, 'NrsEnvironments', 'NrsEnvironments', 'DevEnvText', 'Dev/Env interventions', 1, 1, 115, 115, 115, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 16, 53, 'NrsEnvironments', 'NrsEnvironments', 'HumidityBed', 'Humidity % Env', 2, 1, 50, 50, 50, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 16, 53, 'NrsEnvironments', 'NrsEnvironments', 'ConchaTempBed', 'Humidifier temp to bed', 3, 1, 56, 56, 56, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 16, 53, 'NrsEnvironments', 'NrsEnvironments', 'PhototherapyText', 'Phototherapy', 4, 1, 81, 81, 81, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 16, 53, 'NrsEnvironments', 'NrsEnvironments', 'Lights', 'Lights', 5, 1, 57, 57, 57, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 16, 53, 'NrsEnvironments', 'NrsEnvironments', 'Lumens', 'Lumens', 6, 1, 54, 54, 54, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 16, 53, 'NrsEnvironments', 'NrsEnvironments', 'EyesCovered', 'Eyes covered', 7, 1, 53, 53, 53, 1, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 16, 54, 'NrsEnvironments', 'NrsEnvironments', 'UpdatedBy', 'User ID', 1, 0, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 17, 55, 'NrsParentCares', 'NrsParentCares', 'DataTime', 'Time', 1, 0, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 17, 55, 'NrsParentCares', 'NrsParentCares', 'Revision', 'Rev #', 2, 0, 25, 25, 25, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 17, 56, 'NrsParentCares', 'NrsParentCares', 'Person', 'Person Interacting', 1, 1, 79, 79, 79, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 17, 56, 'NrsParentCares', 'NrsParentCares', 'InteventionLength', 'Intervention Length of Time (minutes)', 2, 1, 92, 92, 92, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 17, 56, 'NrsParentCares', 'NrsParentCares', 'ParentProvidedsText', 'Care Provided', 3, 1, 274, 274, 274, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 17, 57, 'NrsParentCares', 'NrsParentCares', 'UpdatedBy', 'User ID', 1, 0, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 18, 58, 'NrsABs', 'NrsABs', 'DataTime', 'Time', 1, 0, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 18, 58, 'NrsABs', 'NrsABs', 'Revision', 'Rev #', 2, 0, 25, 25, 25, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 18, 59, 'NrsABs', 'NrsABs', 'EntryType', 'Entry Type', 1, 0, 70, 70, 70, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 18, 59, 'NrsABs', 'NrsABs', 'Observation', 'Summary Observations', 2, 1, 131, 131, 131, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 18, 59, 'NrsABs', 'NrsABs', 'HR', 'HR', 3, 1, 39, 39, 39, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 18, 59, 'NrsABs', 'NrsABs', 'Color', 'Color', 4, 1, 41, 41, 41, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 18, 59, 'NrsABs', 'NrsABs', 'LengthOfBrady', 'Length of bradycardia (seconds)', 5, 1, 64, 64, 64, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 18, 59, 'NrsABs', 'NrsABs', 'RespPattern', 'Resp. Pattern', 6, 1, 49, 49, 49, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 18, 59, 'NrsABs', 'NrsABs', 'Activity', 'Activity', 7, 1, 88, 88, 88, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 18, 59, 'NrsABs', 'NrsABs', 'Stimulation', 'Stimulat', 8, 1, 50, 50, 50, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 18, 59, 'NrsABs', 'NrsABs', 'SaO2', 'SaO2', 9, 1, 38, 38, 38, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (3, 18, 60, 'NrsABs', 'NrsABs', 'UpdatedBy', 'User ID', 1, 0, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'DataTime', 'Time', 1, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'Revision', 'Rev #', 2, 1, 25, 25, 25, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'DeliveryMode', 'Delivery Mode', 3, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'O2Percent', 'O2 Percent', 4, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentType', 'Vent Type', 5, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'Intubated', 'Intubated', 6, 1, 105, 105, 105, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'IntubatedReason', 'Intubated Reason', 7, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NOOrdered', 'NO Ordered', 8, 1, 78, 78, 78, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NOAnalyzed', 'NO Analyzed', 9, 1, 78, 78, 78, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NO2Analyzed', 'NO2 Analyzed', 10, 1, 78, 78, 78, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'FlowRate', 'Flow Rate', 11, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'FlowRateID', 'Flow Rate Setting', 12, 1, 105, 105, 105, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'O2CPAPValue', 'O2 CPAP Value', 13, 1, 69, 69, 69, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'CPAPNasalProngsLength', 'CPAP Nasal Prongs Length', 14, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NasalProngsSize', 'Nasal Prongs Size', 15, 1, 105, 105, 105, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NasalProngColor', 'Nasal Prong Color', 16, 1, 69, 69, 69, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NasalCannulaType', 'Nasal Cannula Type', 17, 1, 105, 105, 105, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MaskSizeID', 'CPAP Mask Size', 18, 1, 69, 69, 69, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VerifyNoLeak', 'Verified No Leak', 19, 1, 105, 105, 105, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentTemp', 'Vent Temp', 20, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ByBagMask', 'By Bag/Mask', 21, 1, 105, 105, 105, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ApneaTime', 'Apnea Time', 22, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'CPAPBackgroundRate', 'CPAP Background Rate', 23, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'EdiCatheter', 'EDI Catheter', 24, 1, 81, 81, 81, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'EdiCatheterLocation', 'Edi Catheter Location', 25, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'EdiMin', 'Edi Min', 26, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'EdiPeak', 'Edi Peak', 27, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ETtubeRetaped', 'ET Tube Retaped', 28, 1, 110, 110, 110, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ETtubeRetapeReasonID', 'ET Tube Retaped Reason', 29, 1, 193, 193, 193, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'IP', 'IP', 30, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ITimePercent', 'I Time Percent', 31, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'JetBackupIERatio', 'Backup I/E Ratio', 32, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'JetBackupItime', 'Backup I Time', 33, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'JetBackupPIP', 'Backup PIP', 34, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'JetBackupPEEP', 'Backup PEEP', 35, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'JetBackupRate', 'Backup Rate', 36, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'JetBackupTemperature', 'Backup Temperature', 37, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MAP', 'MAP', 38, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'LeakPercent', 'Leak %', 39, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MethHGBLevel', 'Meth HGB Level', 40, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NAVALevel', 'NAVA Level', 41, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PeepHigh', 'Peep High', 42, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PeepLow', 'Peep Low', 43, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PressureSupport', 'Pressure Support (including PEEP)', 44, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'TotalRate', 'Total Rate', 45, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentDeltaP', 'Vent Delta P', 46, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentHertz', 'Vent Hertz', 47, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentIERatio', 'I/E Ratio', 48, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentItime', 'Vent I Time', 49, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentMinVolume', 'Vent Minute Volume', 50, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentMinVolumeHighAlarm', 'Minute Volume High Alarm', 51, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentMinVolumeLowAlarm', 'Minute Volume Low Alarm', 52, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentPEEP', 'Vent PEEP', 53, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentPIP', 'Vent PIP', 54, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentRate', 'Vent Rate', 55, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentServo', 'Vent Servo', 56, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentTidalVolume', 'Vent Tidal Volume', 57, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentTubeSize', 'Vent Tube Size', 58, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentTubeTapedAt', 'Vent Tube Taped At', 59, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VTExhaled', 'VT Exhaled', 60, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VTExpCalc', 'VT Exp Calc', 61, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ExpiratoryTime', 'Expiratory Time', 62, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VTSpontaneous', 'VT Spontaneous', 63, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentWiggle', 'Wiggle', 64, 1, 49, 49, 49, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MeanPressure', 'Mean Pressure', 65, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'Sensitivity', 'Sensitivity', 66, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MinuteVolume', 'Minute Volume', 67, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PeakPressure', 'Peak Pressure', 68, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'GasTemp', 'Gas Temp', 69, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'Flow', 'Flow', 70, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PlateauPressure', 'Plateau Pressure', 71, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'FiO2Low', 'FiO2 Low', 72, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'FiO2High', 'FiO2 High', 73, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PressureLimitLow', 'Pressure Limit Low', 74, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PressureLimitHigh', 'Pressure Limit High', 75, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MapLow', 'Vent MAP Low Alarm', 76, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MapHigh', 'Vent MAP High Alarm', 77, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ServoLow', 'Vent Servo Low Alarm', 78, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'ServoHigh', 'Vent Servo High Alarm', 79, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'VentSN', 'Vent SN', 80, 1, 100, 100, 100, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'AnteriorApicalLeft', ' Anterior Apical Left', 81, 1, 97, 97, 97, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'AnteriorApicalRight', 'Anterior Apical Right', 82, 1, 97, 97, 97, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'AnteriorBasalLeft', 'Anterior Basal Left', 83, 1, 97, 97, 97, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'AnteriorBasalRight', 'Anterior Basal Right', 84, 1, 97, 97, 97, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PosteriorApicalLeft', 'Posterior Apical Left', 85, 1, 97, 97, 97, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PosteriorApicalRight', 'Posterior Apical Right', 86, 1, 97, 97, 97, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PosteriorBasalLeft', 'Posterior Basal Left', 87, 1, 97, 97, 97, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'PosteriorBasalRight', 'Posterior Basal Right', 88, 1, 97, 97, 97, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'Respirations', 'Respirations', 89, 1, 177, 177, 177, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MDI', 'MDI', 90, 1, 105, 105, 105, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'MedNeb', 'MedNeb', 91, 1, 105, 105, 105, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'NextRTCheckIn', 'Next RT Check In', 92, 1, 65, 65, 65, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'CircuitChangeDate', 'Circuit Change Date', 93, 1, 105, 105, 105, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'FiO2Calibration', 'FiO2 Calibration', 94, 1, 105, 105, 105, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'FiO2Analyzed', 'FiO2 Analyzed', 95, 1, 105, 105, 105, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'BagPresent', 'Bag/Mask Present', 96, 1, 105, 105, 105, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'OperationalVerification', 'Operational Verification', 97, 1, 105, 105, 105, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'Comments', 'Comments', 98, 1, 250, 250, 250, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 19, 61, 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetails', 'UpdatedBy', 'User ID', 99, 0, 60, 60, 60, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 20, 62, 'QuickView', 'QuickView', 'DataTime', 'Time', 1, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'QuickView', 'SumOfIVml', 'IVs', 1, 1, 37, 37, 37, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'QuickView', 'SumOfEnteralml', 'Enteral', 2, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'QuickView', 'SumOfBreastMinutes', 'Breast Mins', 3, 1, 37, 37, 37, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'QuickView', 'SumOfResiduals', 'Resid', 4, 1, 35, 35, 35, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'QuickView', 'UrineYesNoOrAmount', 'Urine', 5, 1, 35, 35, 35, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'QuickView', 'BMYesNo', 'BM', 6, 1, 21, 21, 21, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'Neoprofile', 'Glucose', 'Gluc', 7, 1, 28, 28, 28, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'NrsVitals1', 'TempPTAxillary', 'Temp PT Axlry', 8, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'NrsVitals1', 'HeartRate', 'HR', 9, 1, 24, 24, 24, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'NrsVitals1', 'Respirations', 'RR', 10, 1, 24, 24, 24, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'QuickView', 'BPSummary', 'BP      S/D M', 11, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'QuickView', 'O2SatsPrePost', 'O2 Sats Pre/Post', 12, 1, 50, 50, 50, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'InfantO2TherapyRunDetails', 'DeliveryMode', 'O2 Delivery', 13, 1, 45, 45, 45, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'InfantO2TherapyRunDetails', 'O2Percent', 'O2 %', 14, 1, 24, 24, 24, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'InfantO2TherapyRunDetails', 'VentPIP', 'PIP', 15, 1, 38, 38, 38, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'InfantO2TherapyRunDetails', 'VentPEEP', 'PEEP', 16, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'InfantO2TherapyRunDetails', 'VentRate', 'Vent Rate', 17, 1, 37, 37, 37, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'InfantO2TherapyRunDetails', 'PressureSupport', 'PS incl PEEP', 18, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'InfantO2TherapyRunDetails', 'MAP', 'MAP', 19, 1, 29, 29, 29, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'InfantO2TherapyRunDetails', 'FlowRate', 'Flow Rate', 20, 1, 32, 32, 32, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'NrsBloodGases', 'Type', 'Blood Gas Type', 21, 1, 36, 36, 36, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'NrsBloodGases', 'Ph', 'PH', 22, 1, 28, 28, 28, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'NrsBloodGases', 'CO2', 'PCO2', 23, 1, 35, 35, 35, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'NrsBloodGases', 'O2', 'O2', 24, 1, 26, 26, 26, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'QuickView', 'BaseExcess', 'Base Value', 25, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'NrsABs', 'EntryType', 'A&B', 26, 1, 29, 29, 29, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'NrsABs', 'HR', 'A&B HR', 27, 1, 29, 29, 29, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 20, 63, 'QuickView', 'NrsABs', 'Stimulation', 'A&B Stims', 28, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 21, 64, 'FlowsheetComments', 'FlowsheetComments', 'DataTime', 'Time', 1, 0, 35, 35, 35, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 21, 64, 'FlowsheetComments', 'FlowsheetComments', 'Revision', 'Rev #', 2, 0, 30, 30, 30, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 21, 64, 'FlowsheetComments', 'FlowsheetComments', 'UpdatedBy', 'User ID', 3, 0, 45, 45, 45, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 21, 64, 'FlowsheetComments', 'FlowsheetComments', 'SectionName', 'Section', 4, 0, 140, 140, 140, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 21, 64, 'FlowsheetComments', 'FlowsheetComments', 'Comments', 'Comments', 5, 0, 140, 1000, 450, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 22, 65, 'BP', 'BP', 'CuffSyst', 'Cuff Syst', 1, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 22, 65, 'BP', 'BP', 'CuffDias', 'Cuff Dias', 2, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 22, 65, 'BP', 'BP', 'CuffMean', 'Cuff Mean', 3, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 22, 65, 'BP', 'BP', 'ArtSyst', 'Art Syst', 4, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 22, 65, 'BP', 'BP', 'ArtDias', 'Art Dias', 5, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 22, 65, 'BP', 'BP', 'ArtMean', 'Art Mean', 6, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 22, 65, 'BP', 'BP', 'UACSyst', 'UAC Syst', 7, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 22, 65, 'BP', 'BP', 'UACDias', 'UAC Dias', 8, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 22, 65, 'BP', 'BP', 'UACMean', 'UAC Mean', 9, 1, 52, 52, 52, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 23, 66, 'EventsGrid', 'EventsGrid', 'DataTime', 'Time', 1, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 23, 67, 'EventsGrid', 'NrsVitals1', 'TempPTAxillary', 'Temp PT Axlry', 1, 1, 33, 33, 33, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 23, 67, 'EventsGrid', 'NrsVitals1', 'HeartRate', 'HR', 2, 1, 24, 24, 24, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 23, 67, 'EventsGrid', 'NrsVitals1', 'Respirations', 'RR', 3, 1, 24, 24, 24, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 23, 67, 'EventsGrid', 'NrsVitals1', 'BPText', 'BP readings', 4, 0, 113, 113, 113, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 23, 67, 'EventsGrid', 'NrsAssessCVResps', 'RespColor', 'Color', 5, 1, 53, 53, 53, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 23, 67, 'EventsGrid', 'NrsVitals', 'O2SatPre', 'SaO2 (pre)', 6, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (2, 23, 67, 'EventsGrid', 'NrsVitals', 'O2SatPost', 'SaO2 (post)', 7, 1, 34, 34, 34, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 24, 68, 'PatientNotes', 'PatientNotes', 'DailyID', 'Daily ID', 1, 1, 32, 34, 32, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 24, 68, 'PatientNotes', 'PatientNotes', 'NoteTime', 'Note Time', 2, 1, 40, 40, 40, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 24, 68, 'PatientNotes', 'PatientNotes', 'Revision', 'Rev #', 3, 1, 25, 25, 25, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 24, 68, 'PatientNotes', 'PatientNotes', 'NoteTypeDescription', 'Note Type', 4, 1, 100, 175, 124, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 24, 68, 'PatientNotes', 'PatientNotes', 'CreatedBy', 'Written By', 5, 1, 100, 180, 135, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 24, 68, 'PatientNotes', 'PatientNotes', 'CreatedFor', 'Written For', 6, 1, 100, 180, 135, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 24, 68, 'PatientNotes', 'PatientNotes', 'NoteComplete', 'Cmpl', 7, 1, 32, 35, 32, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 24, 68, 'PatientNotes', 'PatientNotes', 'SignedBy', 'Signed By', 8, 1, 100, 180, 120, 0, 1)
INSERT INTO GridColumnDefinitionsDRAFT (SplitIndex, GridID, SplitID, GridTable, DBTableName, DBColumnName, Caption, SortOrder, UserConfigurable, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive) VALUES (1, 24, 68, 'PatientNotes', 'PatientNotes', 'SignedDateTime', 'Signed At', 9, 1, 85, 85, 85, 0, 1)
GO
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,EntryType,Observation,HR,Color,LengthOfBrady,RespPattern,Activity,Stimulation,SaO2,UpdatedBy', 'Garvefen', '2026-12-14 18:42:24.463', 'NrsABs')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,RespColor,RespEffort,RespRetractions,RespBreathSounds,RespAirEntry,CVHeartSounds,CVMurmur,CVRadialPulse,CVBrachialPulse,CVFemoralPulse,CVPedalPulse,CVCapillaryRefill,UpdatedBy', 'Garvefen', '2026-12-14 18:42:26.923', 'NrsAssessCVResps')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,IntEdema,IntBreakdownText,IntRashText,IntHeadCirc,IntLength,IntBPD,IntAbdominalGirth,GIAbdomen,GIBowelSounds,NeuroActivity,NeuroTone,NeuroMovements,NeuroReflexes,NeuroSutures,NeuroFontanel,NeuroCry,UpdatedBy', 'Garvefen', '2026-12-14 18:42:29.473', 'NrsAssessments')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,DevEnvText,HumidityBed,ConchaTempBed,PhototherapyText,Lights,Lumens,EyesCovered,UpdatedBy', 'Garvefen', '2026-12-14 18:42:30.333', 'NrsEnvironments')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,DietID,CaloriesPerOunce,MethodID,FeedingCues,FeedingQualities,FeedingInterventions,FedBy,Amount,BreastMinutes,ResidualsText,ResidAmount,UpdatedBy', 'Garvefen', '2026-12-14 18:42:31.703', 'NrsIntakes')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'IntakeDateTime,POml,NgGtml,TotalForTimeml,RunningTotalml', 'Garvefen', '2026-12-14 18:42:31.830', 'IntakeTotals')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'IVIDUserAssigned,Revision,StartTime,StopTime,ComponentsDescription,BagHungBy,ContinuedFromID,UpdatedBy', 'Garvefen', '2026-12-14 18:42:32.220', 'NrsIVs')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,SiteCheck,Site,Rate,AmtOnPump,PumpZeroed,AmtInfusedLastHr,IVEntryTotal,UpdatedBy', 'Garvefen', '2026-12-14 18:42:32.400', 'NrsIVEntries')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,CRMonitorOn,CardLL,CardHL,RespLL,RespHL,ApneaDelay,O2SatMonitorOn,O2LL,O2HL,UACMonitorOn,SystLL,SysHL,DiasLL,DiasHL,MeanLL,MeanHL,UpdatedBy', 'Garvefen', '2026-12-14 18:42:34.237', 'NrsMonitors')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,Bath,OralCaresID,Cord,Position,Eye,ROM,PT,UpdatedBy', 'Garvefen', '2026-12-14 18:42:35.413', 'NrsNursingCares')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'Revision,Type,Location,TubeDepth,Dressing,Appearance,Drainage,UpdatedBy', 'Garvefen', '2026-12-14 18:42:36.390', 'NrsWounds')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataDate,DataTime,O2Percent,O2Mode,O2SatPre,O2SatPost,TransCO2,VentType,VentSN,FlowRate,CPAPBackgroundRate,O2CPAPValue,CPAPNasalProngsLength,NasalProngsSize,Intubated,IntubatedReason,VentTidalVolume,VentMinVolume,VentRate,VentPEEP,PeepLow,PeepHigh,PressureSupport,VentItime,ITimePercent,VentPIP,MAP,VentDeltaP,VentHertz,VentWiggle,SuctionLocation,SuctionMethod,NOOrdered,NOAnalyzed,NO2Analyzed,MethHGBLevel,VentTemp,TotalRate,VTSpontaneous,VTExhaled,ExpiratoryTime,VTExpCalc,IP,FiO2Calibration,OperationalVerification,BagPresent,VentTubeTapedAt,ETtubeRetaped,ETtubeRetapeReasonID,JetBackupPIP,JetBackupRate,NasalAssessmentsID,SuctionResultsID,MaskSizeID,VentMinVolumeLowAlarm,VentMinVolumeHighAlarm,FlowRateID,VerifyNoLeak,FiO2Analyzed,EDICatheter,ByBagMask,VentServo,VentIERatio,JetBackupITime,JetBackupTemperature,JetBackupIERatio,MapLow,MapHigh,ServoLow,ServoHigh,NasalCannulaType,NasalProngColor,NAVALevel,EdiPeak,EdiMin,EdiCatheterLocation,ApneaTime,LeakPercent,Type,Ph,O2,CO2,HCO3,Base,BaseValue', 'Garvefen', '2026-12-14 18:42:37.023', 'O2View')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,UrineSource,UrineCC,StoolSource,StoolType,StoolCC,PeriCare,EmesisType,EmesisCC,NGTubeType,NGDrngMeth,NGOutputType,NGCC,Hemofiltrate,CTCollector1Location,CTCollector1H2OPressure,CTCollector1DrngCharsText,CTCollector1Function,CTCollector1CC,CTCollector2Location,CTCollector2H2OPressure,CTCollector2DrngCharsText,CTCollector2Function,CTCollector2CC,UpdatedBy', 'Garvefen', '2026-12-14 18:42:41.143', 'NrsOutputs')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,Person,InteventionLength,ParentProvidedsText,UpdatedBy', 'Garvefen', '2026-12-14 18:42:41.620', 'NrsParentCares')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,IDVerified,TempPTAxillary,TempISC,SetTempISC,TempOfEnv,TempEnvID,HeartRate,Respirations,BPText,PainScore,SedationScore,ComfortText,TempCoolingSet,TempPtEsophagus,TempPtScalp,TempPtRectal,TempPTUnspecified,UpdatedBy', 'Garvefen', '2026-12-14 18:42:42.083', 'NrsVitals1')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,O2SatPre,O2SatPost,O2Percent,O2Mode,TransCO2,SuctionLocation,SuctionMethod,SuctionResultsID,NasalAssessmentsID,NIRSHead,NIRSKidney,UpdatedBy', 'Garvefen', '2026-12-14 18:42:42.733', 'NrsVitals')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,DeliveryMode,O2Percent,VentType,Intubated,IntubatedReason,NOOrdered,NOAnalyzed,NO2Analyzed,FlowRate,FlowRateID,O2CPAPValue,CPAPNasalProngsLength,NasalProngsSize,NasalProngColor,NasalCannulaType,MaskSizeID,VerifyNoLeak,VentTemp,ByBagMask,ApneaTime,CPAPBackgroundRate,EdiCatheter,EdiCatheterLocation,EdiMin,EdiPeak,ETtubeRetaped,ETtubeRetapeReasonID,IP,ITimePercent,JetBackupIERatio,JetBackupItime,JetBackupPIP,JetBackupPEEP,JetBackupRate,JetBackupTemperature,MAP,LeakPercent,MethHGBLevel,NAVALevel,PeepHigh,PeepLow,PressureSupport,TotalRate,VentDeltaP,VentHertz,VentIERatio,VentItime,VentMinVolume,VentMinVolumeHighAlarm,VentMinVolumeLowAlarm,VentPEEP,VentPIP,VentRate,VentServo,VentTidalVolume,VentTubeSize,VentTubeTapedAt,VTExhaled,VTExpCalc,ExpiratoryTime,VTSpontaneous,VentWiggle,MeanPressure,Sensitivity,MinuteVolume,PeakPressure,GasTemp,Flow,PlateauPressure,FiO2Low,FiO2High,PressureLimitLow,PressureLimitHigh,MapLow,MapHigh,ServoLow,ServoHigh,VentSN,AnteriorApicalLeft,AnteriorApicalRight,AnteriorBasalLeft,AnteriorBasalRight,PosteriorApicalLeft,PosteriorApicalRight,PosteriorBasalLeft,PosteriorBasalRight,Respirations,MDI,MedNeb,NextRTCheckIn,CircuitChangeDate,FiO2Calibration,FiO2Analyzed,BagPresent,OperationalVerification,Comments,UpdatedBy', 'Garvefen', '2026-12-14 18:42:43.750', 'InfantO2TherapyRunDetails')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,SumOfIVml,SumOfEnteralml,SumOfBreastMinutes,SumOfResiduals,UrineYesNoOrAmount,BMYesNo,Glucose,TempPTAxillary,HeartRate,Respirations,BPSummary,O2SatsPrePost,DeliveryMode,O2Percent,VentPIP,VentPEEP,VentRate,PressureSupport,MAP,FlowRate,Type,Ph,CO2,O2,BaseExcess,EntryType,HR,Stimulation', 'Garvefen', '2026-12-14 18:42:44.163', 'QuickView')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,O2SatPre,O2SatPost,O2Percent,O2Mode,UpdatedBy', 'Garvefen', '2026-12-14 18:42:44.470', 'RespiratoryTherapy')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,UpdatedBy,SectionName,Comments', 'Garvefen', '2026-12-14 18:42:44.763', 'FlowsheetComments')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,TempPTAxillary,HeartRate,Respirations,BPText,RespColor,O2SatPre,O2SatPost', 'Garvefen', '2026-12-14 18:42:45.167', 'EventsGrid')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DailyID,NoteTime,Revision,NoteTypeDescription,CreatedBy,CreatedFor,NoteComplete,SignedBy,SignedDateTime', 'Garvefen', '2026-12-14 18:42:45.453', 'PatientNotes')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'CuffSyst,CuffDias,CuffMean,ArtSyst,ArtDias,ArtMean,UACSyst,UACDias,UACMean', 'Garvefen', '2026-12-14 18:42:45.813', 'BP')
INSERT INTO GridColumnOrders (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataDate,DataTime,O2Percent,O2Mode,VentType,VentSN,FlowRate,CPAPBackgroundRate,O2CPAPValue,CPAPNasalProngsLength,NasalProngsSize,Intubated,IntubatedReason,VentTidalVolume,VentMinVolume,VentRate,VentPEEP,PeepLow,PeepHigh,PressureSupport,VentItime,ITimePercent,VentPIP,MAP,VentDeltaP,VentHertz,VentWiggle,NOOrdered,NOAnalyzed,NO2Analyzed,MethHGBLevel,VentTemp,TotalRate,VTSpontaneous,VTExhaled,ExpiratoryTime,VTExpCalc,IP,FiO2Calibration,OperationalVerification,BagPresent,VentTubeTapedAt,ETtubeRetaped,ETtubeRetapeReasonID,JetBackupPIP,JetBackupRate,MaskSizeID,VentMinVolumeLowAlarm,VentMinVolumeHighAlarm,FlowRateID,VerifyNoLeak,FiO2Analyzed,EDICatheter,ByBagMask,VentServo,VentIERatio,JetBackupITime,JetBackupTemperature,JetBackupIERatio,MapLow,MapHigh,ServoLow,ServoHigh,NasalCannulaType,NasalProngColor,NAVALevel,EdiPeak,EdiMin,EdiCatheterLocation,ApneaTime,LeakPercent,Type,Ph,O2,CO2,HCO3,Base,BaseValue', 'Garvefen', '2026-12-14 18:42:46.550', 'O2ViewNursingOff')
GO
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'IVIDUserAssigned,Revision,StartTime,StopTime,ComponentsDescription,BagHungBy,ContinuedFromID,UpdatedBy', 'Garvefen', '2026-12-14 18:42:22.177', 'NrsIVs')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,SiteCheck,Site,Rate,AmtOnPump,PumpZeroed,AmtInfusedLastHr,IVEntryTotal,UpdatedBy', 'Garvefen', '2026-12-14 18:42:22.230', 'NrsIVEntries')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,IDVerified,TempPTAxillary,TempISC,SetTempISC,TempOfEnv,TempEnvID,HeartRate,Respirations,BPText,PainScore,SedationScore,ComfortText,TempCoolingSet,TempPtEsophagus,TempPtScalp,TempPtRectal,TempPTUnspecified,UpdatedBy', 'Garvefen', '2026-12-14 18:42:22.317', 'NrsVitals1')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,O2SatPre,O2SatPost,O2Percent,O2Mode,TransCO2,SuctionLocation,SuctionMethod,SuctionResultsID,NasalAssessmentsID,NIRSHead,NIRSKidney,UpdatedBy', 'Garvefen', '2026-12-14 18:42:22.400', 'NrsVitals')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,CRMonitorOn,CardLL,CardHL,RespLL,RespHL,ApneaDelay,O2SatMonitorOn,O2LL,O2HL,UACMonitorOn,SystLL,SysHL,DiasLL,DiasHL,MeanLL,MeanHL,UpdatedBy', 'Garvefen', '2026-12-14 18:42:22.487', 'NrsMonitors')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataDate,DataTime,O2Percent,O2Mode,O2SatPre,O2SatPost,TransCO2,VentType,VentSN,FlowRate,CPAPBackgroundRate,O2CPAPValue,CPAPNasalProngsLength,NasalProngsSize,Intubated,IntubatedReason,VentTidalVolume,VentMinVolume,VentRate,VentPEEP,PeepLow,PeepHigh,PressureSupport,VentItime,ITimePercent,VentPIP,MAP,VentDeltaP,VentHertz,VentWiggle,SuctionLocation,SuctionMethod,NOOrdered,NOAnalyzed,NO2Analyzed,MethHGBLevel,VentTemp,TotalRate,VTSpontaneous,VTExhaled,ExpiratoryTime,VTExpCalc,IP,FiO2Calibration,OperationalVerification,BagPresent,VentTubeTapedAt,ETtubeRetaped,ETtubeRetapeReasonID,JetBackupPIP,JetBackupRate,NasalAssessmentsID,SuctionResultsID,MaskSizeID,VentMinVolumeLowAlarm,VentMinVolumeHighAlarm,FlowRateID,VerifyNoLeak,FiO2Analyzed,EDICatheter,ByBagMask,VentServo,VentIERatio,JetBackupITime,JetBackupTemperature,JetBackupIERatio,MapLow,MapHigh,ServoLow,ServoHigh,NasalCannulaType,NasalProngColor,NAVALevel,EdiPeak,EdiMin,EdiCatheterLocation,ApneaTime,LeakPercent,Type,Ph,O2,CO2,HCO3,Base,BaseValue', 'Garvefen', '2026-12-14 18:42:22.737', 'O2View')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataDate,DataTime,O2Percent,O2Mode,VentType,VentSN,FlowRate,CPAPBackgroundRate,O2CPAPValue,CPAPNasalProngsLength,NasalProngsSize,Intubated,IntubatedReason,VentTidalVolume,VentMinVolume,VentRate,VentPEEP,PeepLow,PeepHigh,PressureSupport,VentItime,ITimePercent,VentPIP,MAP,VentDeltaP,VentHertz,VentWiggle,NOOrdered,NOAnalyzed,NO2Analyzed,MethHGBLevel,VentTemp,TotalRate,VTSpontaneous,VTExhaled,ExpiratoryTime,VTExpCalc,IP,FiO2Calibration,OperationalVerification,BagPresent,VentTubeTapedAt,ETtubeRetaped,ETtubeRetapeReasonID,JetBackupPIP,JetBackupRate,MaskSizeID,VentMinVolumeLowAlarm,VentMinVolumeHighAlarm,FlowRateID,VerifyNoLeak,FiO2Analyzed,EDICatheter,ByBagMask,VentServo,VentIERatio,JetBackupITime,JetBackupTemperature,JetBackupIERatio,MapLow,MapHigh,ServoLow,ServoHigh,NasalCannulaType,NasalProngColor,NAVALevel,EdiPeak,EdiMin,EdiCatheterLocation,ApneaTime,LeakPercent,Type,Ph,O2,CO2,HCO3,Base,BaseValue', 'Garvefen', '2026-12-14 18:42:22.993', 'O2ViewNursingOff')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,DietID,CaloriesPerOunce,MethodID,FeedingCues,FeedingQualities,FeedingInterventions,FedBy,Amount,BreastMinutes,ResidualsText,ResidAmount,UpdatedBy', 'Garvefen', '2026-12-14 18:42:23.070', 'NrsIntakes')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'IntakeDateTime,POml,NgGtml,TotalForTimeml,RunningTotalml', 'Garvefen', '2026-12-14 18:42:23.110', 'IntakeTotals')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,UrineSource,UrineCC,StoolSource,StoolType,StoolCC,PeriCare,EmesisType,EmesisCC,NGTubeType,NGDrngMeth,NGOutputType,NGCC,Hemofiltrate,CTCollector1Location,CTCollector1H2OPressure,CTCollector1DrngCharsText,CTCollector1Function,CTCollector1CC,CTCollector2Location,CTCollector2H2OPressure,CTCollector2DrngCharsText,CTCollector2Function,CTCollector2CC,UpdatedBy', 'Garvefen', '2026-12-14 18:42:23.213', 'NrsOutputs')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,O2SatPre,O2SatPost,O2Percent,O2Mode,UpdatedBy', 'Garvefen', '2026-12-14 18:42:23.257', 'RespiratoryTherapy')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,RespColor,RespEffort,RespRetractions,RespBreathSounds,RespAirEntry,CVHeartSounds,CVMurmur,CVRadialPulse,CVBrachialPulse,CVFemoralPulse,CVPedalPulse,CVCapillaryRefill,UpdatedBy', 'Garvefen', '2026-12-14 18:42:23.330', 'NrsAssessCVResps')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,IntEdema,IntBreakdownText,IntRashText,IntHeadCirc,IntLength,IntBPD,IntAbdominalGirth,GIAbdomen,GIBowelSounds,NeuroActivity,NeuroTone,NeuroMovements,NeuroReflexes,NeuroSutures,NeuroFontanel,NeuroCry,UpdatedBy', 'Garvefen', '2026-12-14 18:42:23.407', 'NrsAssessments')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,Bath,OralCaresID,Cord,Position,Eye,ROM,PT,UpdatedBy', 'Garvefen', '2026-12-14 18:42:23.450', 'NrsNursingCares')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'Revision,Type,Location,TubeDepth,Dressing,Appearance,Drainage,UpdatedBy', 'Garvefen', '2026-12-14 18:42:23.483', 'NrsWounds')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,DevEnvText,HumidityBed,ConchaTempBed,PhototherapyText,Lights,Lumens,EyesCovered,UpdatedBy', 'Garvefen', '2026-12-14 18:42:23.523', 'NrsEnvironments')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,Person,InteventionLength,ParentProvidedsText,UpdatedBy', 'Garvefen', '2026-12-14 18:42:23.567', 'NrsParentCares')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,EntryType,Observation,HR,Color,LengthOfBrady,RespPattern,Activity,Stimulation,SaO2,UpdatedBy', 'Garvefen', '2026-12-14 18:42:23.617', 'NrsABs')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,DeliveryMode,O2Percent,VentType,Intubated,IntubatedReason,NOOrdered,NOAnalyzed,NO2Analyzed,FlowRate,FlowRateID,O2CPAPValue,CPAPNasalProngsLength,NasalProngsSize,NasalProngColor,NasalCannulaType,MaskSizeID,VerifyNoLeak,VentTemp,ByBagMask,ApneaTime,CPAPBackgroundRate,EdiCatheter,EdiCatheterLocation,EdiMin,EdiPeak,ETtubeRetaped,ETtubeRetapeReasonID,IP,ITimePercent,JetBackupIERatio,JetBackupItime,JetBackupPIP,JetBackupPEEP,JetBackupRate,JetBackupTemperature,MAP,LeakPercent,MethHGBLevel,NAVALevel,PeepHigh,PeepLow,PressureSupport,TotalRate,VentDeltaP,VentHertz,VentIERatio,VentItime,VentMinVolume,VentMinVolumeHighAlarm,VentMinVolumeLowAlarm,VentPEEP,VentPIP,VentRate,VentServo,VentTidalVolume,VentTubeSize,VentTubeTapedAt,VTExhaled,VTExpCalc,ExpiratoryTime,VTSpontaneous,VentWiggle,MeanPressure,Sensitivity,MinuteVolume,PeakPressure,GasTemp,Flow,PlateauPressure,FiO2Low,FiO2High,PressureLimitLow,PressureLimitHigh,MapLow,MapHigh,ServoLow,ServoHigh,VentSN,AnteriorApicalLeft,AnteriorApicalRight,AnteriorBasalLeft,AnteriorBasalRight,PosteriorApicalLeft,PosteriorApicalRight,PosteriorBasalLeft,PosteriorBasalRight,Respirations,MDI,MedNeb,NextRTCheckIn,CircuitChangeDate,FiO2Calibration,FiO2Analyzed,BagPresent,OperationalVerification,Comments,UpdatedBy', 'Garvefen', '2026-12-14 18:42:23.883', 'InfantO2TherapyRunDetails')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,SumOfIVml,SumOfEnteralml,SumOfBreastMinutes,SumOfResiduals,UrineYesNoOrAmount,BMYesNo,Glucose,TempPTAxillary,HeartRate,Respirations,BPSummary,O2SatsPrePost,DeliveryMode,O2Percent,VentPIP,VentPEEP,VentRate,PressureSupport,MAP,FlowRate,Type,Ph,CO2,O2,BaseExcess,EntryType,HR,Stimulation', 'Garvefen', '2026-12-14 18:42:23.967', 'QuickView')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,Revision,UpdatedBy,SectionName,Comments', 'Garvefen', '2026-12-14 18:42:24.000', 'FlowsheetComments')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'CuffSyst,CuffDias,CuffMean,ArtSyst,ArtDias,ArtMean,UACSyst,UACDias,UACMean', 'Garvefen', '2026-12-14 18:42:24.047', 'BP')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DataTime,TempPTAxillary,HeartRate,Respirations,BPText,RespColor,O2SatPre,O2SatPost', 'Garvefen', '2026-12-14 18:42:24.087', 'EventsGrid')
INSERT INTO GridColumnOrdersDRAFT (OrderType, ColOrder, UpdatedBy, UpdatedOn, GridTable) VALUES (0, 'DailyID,NoteTime,Revision,NoteTypeDescription,CreatedBy,CreatedFor,NoteComplete,SignedBy,SignedDateTime', 'Garvefen', '2026-12-14 18:42:24.133', 'PatientNotes')
GO
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'DailyID', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.337')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.407')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.413')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'NoteType', '', '', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.430')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'WrittenBy', '', '', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.437')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'WrittenFor', '', '', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.443')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'Complete', '', '', 10, 'Garvefen', '2026-12-14 18:42:18.450')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'SignedBy', '', '', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.457')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'SignedAt', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.463')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'SectionName', '', 'Section', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.470')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'Comments', '', 'Comments', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.477')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'FlowsheetComments', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.483')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'FlowsheetComments', 'Revision', '', 'Revision', 8, 'Garvefen', '2026-12-14 18:42:18.490')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'FlowsheetComments', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.493')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'FlowsheetComments', 'SectionName', '', 'Section', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.500')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'FlowsheetComments', 'Comments', '', 'Comments', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.507')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'Ph', '', 'Ph', 2, 2, 'Garvefen', '2026-12-14 18:42:18.513')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'CO2', '', 'CO2', 2, 1, 'mmhg', 'Garvefen', '2026-12-14 18:42:18.520')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'O2', '', 'O2', 2, 1, 'mmhg', 'Garvefen', '2026-12-14 18:42:18.523')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'HCO3', '', 'HCO3', 2, 1, 'mmol/L', 'Garvefen', '2026-12-14 18:42:18.530')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'Base', '', 'Base', 0, 'Garvefen', '2026-12-14 18:42:18.537')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'BaseValue', '', 'Base Value', 2, 1, 'mmol/L', 'Garvefen', '2026-12-14 18:42:18.547')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'Type', '', 'Type', 3, 'BloodGasType', 'Garvefen', '2026-12-14 18:42:18.553')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.560')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'EventsGrid', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.560')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfIVml', '', '', 2, 3, '', 'Garvefen', '2026-12-14 18:42:18.567')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfEnteralml', '', '', 2, 3, '', 'Garvefen', '2026-12-14 18:42:18.573')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfBreastMinutes', '', '', 2, 1, '', 'Garvefen', '2026-12-14 18:42:18.580')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfResiduals', '', '', 2, 3, '', 'Garvefen', '2026-12-14 18:42:18.587')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'UrineYesNoOrAmount', '', '', 0, 'Garvefen', '2026-12-14 18:42:18.593')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'BMYesNo', '', '', 10, 'Garvefen', '2026-12-14 18:42:18.600')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'BPSummary', '', '', 5, 0, 'Garvefen', '2026-12-14 18:42:18.607')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'O2SatsPrePost', '', '', 5, 0, 'Garvefen', '2026-12-14 18:42:18.613')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'DeliveryMode', '', '', 5, 0, 'Garvefen', '2026-12-14 18:42:18.620')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'BaseExcess', '', '', 5, 0, 'Garvefen', '2026-12-14 18:42:18.627')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'NrsIVsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:18.633')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'IVIDUserAssigned', 'IV ID', 'IV ID', 0, 4, 'Garvefen', '2026-12-14 18:42:18.640')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'Revision', '', 'Revision', 8, 'Garvefen', '2026-12-14 18:42:18.647')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'StartTime', 'Start Time', 'Start Time', 6, 'Garvefen', '2026-12-14 18:42:18.650')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'StopTime', 'Stop Time', 'Stop Time', 6, 'Garvefen', '2026-12-14 18:42:18.660')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'ComponentsDescription', 'Fluids', 'Fluids', 5, 2, 'Garvefen', '2026-12-14 18:42:18.667')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'BagHungBy', 'Bag Hung By', 'Bag Hung By', 5, 4, 'Garvefen', '2026-12-14 18:42:18.673')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'ContinuedFromID', 'Yesterday IV ID', 'Yesterday IV ID', 8, 'Garvefen', '2026-12-14 18:42:18.680')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.687')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'NrsIVEntriesID', '', '', 7, 'Garvefen', '2026-12-14 18:42:18.693')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:18.700')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.707')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.713')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'SiteCheck', 'Site Check', 'Site Check', 10, 'Garvefen', '2026-12-14 18:42:18.720')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'Site', '', 'Site', 4, 'IVSite', 'Garvefen', '2026-12-14 18:42:18.727')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'Rate', '', 'Rate', 2, 3, 'Garvefen', '2026-12-14 18:42:18.733')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'PumpZeroed', 'Pump Zeroed', 'Pump Zeroed', 10, 'Garvefen', '2026-12-14 18:42:18.740')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'AmtOnPump', 'Amount on Pump', 'Amount on Pump', 2, 3, 'Garvefen', '2026-12-14 18:42:18.747')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'AmtInfusedLastHr', 'Amount Infused', 'Amount Infused', 8, 'Garvefen', '2026-12-14 18:42:18.757')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'IVEntryTotal', '', 'Total', 8, 'Garvefen', '2026-12-14 18:42:18.763')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.770')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'NrsVital1sID', '', '', 7, 'Garvefen', '2026-12-14 18:42:18.777')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:18.783')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.790')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.797')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'IDVerified', 'Two ID Bands Present', 'Two ID Bands', 10, 'Garvefen', '2026-12-14 18:42:18.803')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPTUnspecified', 'Patient Temperature Location Unspecified', 'Temp PT', 2, 1, 'Garvefen', '2026-12-14 18:42:18.810')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPTAxillary', 'Patient Axillary Temperature', 'Temp PT Axlry', 2, 1, 'Garvefen', '2026-12-14 18:42:18.820')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempISC', 'Infant Servo Control Temperature Probe Reading', 'Temp ISC', 2, 1, 'Garvefen', '2026-12-14 18:42:18.827')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'SetTempISC', 'Infant Servo Control Set Temperature', 'Set Temp ISC', 2, 1, 'Garvefen', '2026-12-14 18:42:18.833')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempOfEnv', 'Environment Temperature Reading', 'Temp ENV', 2, 1, 'Garvefen', '2026-12-14 18:42:18.840')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempEnvID', 'Environment', 'ENV', 4, 'TempEnv', 'Garvefen', '2026-12-14 18:42:18.850')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'HeartRate', 'Heart Rate', 'HR', 2, 1, 'Garvefen', '2026-12-14 18:42:18.857')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'Respirations', 'Respiratory Rate', 'RR', 2, 2, 'Garvefen', '2026-12-14 18:42:18.863')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'BPText', 'Blood Pressure Readings', 'BP Readings', 5, 0, 'Garvefen', '2026-12-14 18:42:18.873')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, SpecialTypeModifier, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'PainScore', 'Pain Score', 'Pain Score', 5, 3, '', 'Garvefen', '2026-12-14 18:42:18.880')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, SpecialTypeModifier, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'SedationScore', 'Sedation Score', 'Sed Score', 5, 3, '', 'Garvefen', '2026-12-14 18:42:18.887')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'ComfortText', 'Comfort', 'Comfort', 4, 'Comfort', 'Garvefen', '2026-12-14 18:42:18.893')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempCoolingSet', 'Cooling Temperature Setting', 'Cooling Set Temp', 2, 1, 'Garvefen', '2026-12-14 18:42:18.903')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPtEsophagus', 'Patient Esophageal Temperature', 'Temp PT Esph', 2, 1, 'Garvefen', '2026-12-14 18:42:18.910')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPtScalp', 'Patient Scalp Temperature', 'Temp PT Sclp', 2, 1, 'Garvefen', '2026-12-14 18:42:18.920')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPtRectal', 'Patient Rectal Temperature', 'Temp PT Rectl', 2, 1, 'Garvefen', '2026-12-14 18:42:18.930')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.943')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'NrsVitalsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:18.957')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:18.973')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.983')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.993')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2SatPre', 'Pre-ductal Oxygen Saturation', 'SaO2(pre)', 2, 2, 'Garvefen', '2026-12-14 18:42:19.003')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2SatPost', 'Post-ductal Oxygen Saturation', 'SaO2(Post)', 2, 2, 'Garvefen', '2026-12-14 18:42:19.013')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2Percent', 'O2%', 'O2%', 2, 2, 'Garvefen', '2026-12-14 18:42:19.023')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2Mode', 'O2 Mode', 'O2 Mode', 5, 1, 'Garvefen', '2026-12-14 18:42:19.033')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'SuctionLocation', 'Suction Location', 'Suction Location', 4, 'O2SuctionLoc', 'Garvefen', '2026-12-14 18:42:19.040')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'SuctionMethod', 'Suction Method', 'Suction Method', 4, 'O2SuctionMeth', 'Garvefen', '2026-12-14 18:42:19.053')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'TransCO2', 'Transcutaneous CO2', 'TcCO2', 2, 1, 'Garvefen', '2026-12-14 18:42:19.060')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'NasalAssessmentsID', 'Nasal Assessments', 'Nasal Assessment', 4, 'NasalAssessments', 'Garvefen', '2026-12-14 18:42:19.073')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'SuctionResultsID', 'Suction Results', 'Suction Results', 4, 'SuctionResults', 'Garvefen', '2026-12-14 18:42:19.083')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'NIRSHead', 'Near Infrared Spectroscopy Brain Oxygenation', 'NIRS Head', 2, 2, 'Garvefen', '2026-12-14 18:42:19.097')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'NIRSKidney', 'Near Infrared Spectroscopy Kidney Oxygenation', 'NIRS Kidney', 2, 2, 'Garvefen', '2026-12-14 18:42:19.107')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:19.117')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'NrsMonitorsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:19.127')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:19.140')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:19.157')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:19.167')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'CRMonitorOn', 'Cardio Respiratory Monitor On', 'CR Monitor On', 10, 'Garvefen', '2026-12-14 18:42:19.177')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'CardLL', 'Heart Rate Low Alarm Limit', 'HR LL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.187')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'CardHL', 'Heart Rate High Alarm Limit', 'HR HL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.200')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'RespLL', 'Respiratory Rate Low Alarm Limit', 'Resp LL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.213')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'RespHL', 'Respiratory Rate High Alarm Limit', 'Resp HL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.233')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'ApneaDelay', 'Apnea Delay', 'Apnea Delay', 2, 1, 'Garvefen', '2026-12-14 18:42:19.243')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'O2SatMonitorOn', 'O2 Monitor On', 'O2 Monitor On', 10, 'Garvefen', '2026-12-14 18:42:19.253')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'O2LL', 'Oxygen Saturation Low Alarm Limit ', 'O2 LL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.263')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'O2HL', 'Oxygen Saturation High Alarm Limit', 'O2 HL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.273')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'UACMonitorOn', 'Umbilical Arterial Catheter Monitor On', 'UAC Monitor On', 10, 'Garvefen', '2026-12-14 18:42:19.283')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'SystLL', 'Systolic Pressure Low Alarm Limit', 'Syst LL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.293')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'SysHL', 'Systolic Pressure High Alarm Limit', 'Syst HL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.303')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'DiasLL', 'Diastolic Pressure Low Alarm Limit', 'Dias LL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.313')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'DiasHL', 'Diastolic Pressure High Alarm Limit', 'Dias HL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.323')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'MeanLL', 'Mean Pressure Low Alarm Limit', 'Mean LL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.333')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'MeanHL', 'Mean Pressure High Alarm Limit', 'Mean HL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.347')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:19.357')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetailsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:19.367')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:19.373')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:19.383')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:19.393')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'DeliveryMode', 'Delivery Mode', 'Delivery Mode', 3, 'O2DeliveryModes', 'Garvefen', '2026-12-14 18:42:19.400')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'O2Percent', 'O2 %', 'O2 Percent', 2, 0, 'Garvefen', '2026-12-14 18:42:19.407')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentType', 'Ventilator Brand', 'Vent Type', 3, 'VentType', 'Garvefen', '2026-12-14 18:42:19.417')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Intubated', '', 'Intubated', 10, 'Garvefen', '2026-12-14 18:42:19.423')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'IntubatedReason', 'Intubated Reason', 'Intubated Reason', 3, 'intubatedreason', 'Garvefen', '2026-12-14 18:42:19.433')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FlowRate', 'Flow Rate', 'Flow Rate', 2, 2, 'Garvefen', '2026-12-14 18:42:19.443')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FlowRateID', '', 'Flow Rate Setting', 3, 'FlowRateSetting', 'Garvefen', '2026-12-14 18:42:19.453')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'O2CPAPValue', 'CPAP Value', 'O2 CPAP Value', 2, 2, 'Garvefen', '2026-12-14 18:42:19.467')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'CPAPNasalProngsLength', 'Nasal Prongs Length', 'CPAP Nasal Prongs Length', 2, 2, 'Garvefen', '2026-12-14 18:42:19.473')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NasalProngsSize', 'Nasal Prongs Size', 'Nasal Prongs Size', 3, 'CPAPNasalProngSize', 'Garvefen', '2026-12-14 18:42:19.483')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NasalProngColor', 'Nasal Prong Color', 'Nasal Prong Color', 3, 'NasalProngColor', 'Garvefen', '2026-12-14 18:42:19.490')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NasalCannulaType', 'Nasal Cannula Type', 'Nasal Cannula Type', 3, 'NasalCannulaType', 'Garvefen', '2026-12-14 18:42:19.497')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MaskSizeID', '', 'CPAP Mask Size', 3, 'CPAPMaskSize', 'Garvefen', '2026-12-14 18:42:19.507')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VerifyNoLeak', '', 'Verified No Leak', 10, 'Garvefen', '2026-12-14 18:42:19.513')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTemp', 'Temperature', 'Vent Temp', 2, 2, 'Garvefen', '2026-12-14 18:42:19.520')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ByBagMask', '', 'By Bag/Mask', 10, 'Garvefen', '2026-12-14 18:42:19.530')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ApneaTime', '', 'Apnea Time', 2, 2, 'Garvefen', '2026-12-14 18:42:19.537')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'CPAPBackgroundRate', 'CPAP Background Rate', 'CPAP Background Rate', 2, 2, 'Garvefen', '2026-12-14 18:42:19.547')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiCatheter', '', 'EDI Catheter', 10, 'Garvefen', '2026-12-14 18:42:19.553')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiCatheterLocation', '', 'Edi Catheter Location', 2, 2, 'Garvefen', '2026-12-14 18:42:19.560')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiMin', '', 'Edi Min', 2, 1, 'Garvefen', '2026-12-14 18:42:19.570')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiPeak', '', 'Edi Peak', 2, 1, 'Garvefen', '2026-12-14 18:42:19.577')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ETtubeRetaped', 'Endotracheal Tube Retaped', 'ET Tube Retaped', 10, 'Garvefen', '2026-12-14 18:42:19.587')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ETtubeRetapeReasonID', 'Reason for Endotracheal Tube Retaping', 'ET Tube Retaped Reason', 3, 'ETTubeRetapeReasons', 'Garvefen', '2026-12-14 18:42:19.593')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'IP', 'Inspiratory Pressure', 'IP', 2, 2, 'Garvefen', '2026-12-14 18:42:19.603')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ITimePercent', 'Inspiratory Time %', 'I Time Percent', 2, 2, 'Garvefen', '2026-12-14 18:42:19.610')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupIERatio', '', 'Jet Backup I/E Ratio', 0, 15, 'Garvefen', '2026-12-14 18:42:19.617')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupItime', '', 'Jet Backup I Time', 2, 2, 'Garvefen', '2026-12-14 18:42:19.627')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupPIP', '', 'Jet Backup PIP', 2, 2, 'Garvefen', '2026-12-14 18:42:19.633')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupPEEP', '', 'Jet Backup PEEP', 2, 2, 'Garvefen', '2026-12-14 18:42:19.643')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupRate', '', 'Jet Backup Rate', 2, 2, 'Garvefen', '2026-12-14 18:42:19.650')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupTemperature', '', 'Jet Backup Temperature', 2, 2, 'Garvefen', '2026-12-14 18:42:19.657')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MAP', 'Mean Airway Pressure', 'MAP', 2, 2, 'Garvefen', '2026-12-14 18:42:19.663')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'LeakPercent', '', 'Leak %', 2, 1, 'Garvefen', '2026-12-14 18:42:19.670')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MethHGBLevel', 'Methemoglobinemia Level', 'Meth HGB Level', 2, 2, 'Garvefen', '2026-12-14 18:42:19.680')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NAVALevel', '', 'NAVA Level', 2, 1, 'Garvefen', '2026-12-14 18:42:19.687')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PeepHigh', 'Peep High', 'Peep High', 2, 2, 'Garvefen', '2026-12-14 18:42:19.697')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PeepLow', 'Peep Low', 'Peep Low', 2, 2, 'Garvefen', '2026-12-14 18:42:19.707')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PressureSupport', 'Pressure Support (including PEEP)', 'Pressure Support (including PEEP)', 2, 2, 'Garvefen', '2026-12-14 18:42:19.717')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'TotalRate', 'Total Rate', 'Total Rate', 2, 2, 'Garvefen', '2026-12-14 18:42:19.727')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentDeltaP', 'High Frequency Oscillator Ventilation Delta Pressure', 'Vent Delta P', 2, 2, 'Garvefen', '2026-12-14 18:42:19.733')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentHertz', 'High Frequency Oscillator Ventilation Hertz', 'Vent Hertz', 2, 2, 'Garvefen', '2026-12-14 18:42:19.743')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentIERatio', '', 'I/E Ratio', 0, 15, 'Garvefen', '2026-12-14 18:42:19.753')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentItime', 'Ventilator Inspiratory Time', 'Vent I Time', 2, 2, 'Garvefen', '2026-12-14 18:42:19.760')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentMinVolume', 'Ventilator Minute Volume', 'Vent Minute Volume', 2, 2, 'Garvefen', '2026-12-14 18:42:19.773')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentMinVolumeHighAlarm', '', 'Vent Minute Volume High Alarm', 2, 2, 'Garvefen', '2026-12-14 18:42:19.780')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentMinVolumeLowAlarm', '', 'Vent Minute Volume Low Alarm', 2, 2, 'Garvefen', '2026-12-14 18:42:19.790')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentPEEP', 'Ventilator Positive End Expiratory Pressure', 'Vent PEEP', 2, 2, 'Garvefen', '2026-12-14 18:42:19.800')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentPIP', 'Total Pressure Including PEEP', 'Vent PIP', 2, 2, 'Garvefen', '2026-12-14 18:42:19.807')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentRate', 'Ventilator Rate', 'Vent Rate', 2, 2, 'Garvefen', '2026-12-14 18:42:19.817')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentServo', '', 'Vent Servo', 2, 2, 'Garvefen', '2026-12-14 18:42:19.823')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTidalVolume', 'Ventilator Tidal Volume', 'Vent Tidal Volume', 2, 2, 'Garvefen', '2026-12-14 18:42:19.833')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTubeSize', '', 'Vent Tube Size', 2, 2, 'Garvefen', '2026-12-14 18:42:19.843')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTubeTapedAt', 'Endotracheal Tube Taped at', 'ET Tube Taped At', 2, 2, 'Garvefen', '2026-12-14 18:42:19.853')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VTExhaled', 'Tidal Volume Exhaled', 'VT Exhaled', 2, 2, 'Garvefen', '2026-12-14 18:42:19.863')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VTExpCalc', 'Tidal Volume Expiratory Calculation', 'VT Exp Calc', 2, 2, 'Garvefen', '2026-12-14 18:42:19.870')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ExpiratoryTime', 'Expiratory Time', 'Expiratory Time', 2, 2, 'Garvefen', '2026-12-14 18:42:19.880')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VTSpontaneous', 'Tidal Volume Spontaneous', 'VT Spontaneous', 2, 2, 'Garvefen', '2026-12-14 18:42:19.890')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentWiggle', 'High Frequency Oscillator Ventilation Wiggle', 'Vent Wiggle', 3, 'Wiggle', 'Garvefen', '2026-12-14 18:42:19.900')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NOOrdered', 'NO Ordered', 'NO Ordered', 2, 0, 'Garvefen', '2026-12-14 18:42:19.913')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NOAnalyzed', 'NO Analyzed', 'NO Analyzed', 2, 0, 'Garvefen', '2026-12-14 18:42:19.920')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NO2Analyzed', 'NO2 Analyzed', 'NO2 Analyzed', 2, 0, 'Garvefen', '2026-12-14 18:42:19.927')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MeanPressure', '', 'Mean Pressure', 2, 0, 'Garvefen', '2026-12-14 18:42:19.933')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Sensitivity', '', 'Sensitivity', 2, 0, 'Garvefen', '2026-12-14 18:42:19.943')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MinuteVolume', '', 'Minute Volume', 2, 0, 'Garvefen', '2026-12-14 18:42:19.950')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PeakPressure', '', 'Peak Pressure', 2, 0, 'Garvefen', '2026-12-14 18:42:19.957')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'GasTemp', '', 'Gas Temp', 2, 0, 'Garvefen', '2026-12-14 18:42:19.967')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Flow', '', 'Flow', 2, 0, 'Garvefen', '2026-12-14 18:42:19.973')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PlateauPressure', '', 'Plateau Pressure', 2, 0, 'Garvefen', '2026-12-14 18:42:19.983')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FiO2Low', '', 'FiO2 Low', 2, 0, 'Garvefen', '2026-12-14 18:42:19.993')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FiO2High', '', 'FiO2 High', 2, 0, 'Garvefen', '2026-12-14 18:42:20.003')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PressureLimitLow', '', 'Pressure Limit Low', 2, 0, 'Garvefen', '2026-12-14 18:42:20.013')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PressureLimitHigh', '', 'Pressure Limit High', 2, 0, 'Garvefen', '2026-12-14 18:42:20.027')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MapLow', '', 'Vent MAP Low Alarm', 2, 0, 'Garvefen', '2026-12-14 18:42:20.040')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MapHigh', '', 'Vent MAP High Alarm', 2, 0, 'Garvefen', '2026-12-14 18:42:20.053')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ServoLow', '', 'Vent Servo Low Alarm', 2, 0, 'Garvefen', '2026-12-14 18:42:20.063')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ServoHigh', '', 'Vent Servo High Alarm', 2, 0, 'Garvefen', '2026-12-14 18:42:20.073')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentSN', 'Ventilator Barcode', 'Vent Barcode', 0, 15, 'Garvefen', '2026-12-14 18:42:20.087')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'AnteriorApicalLeft', '', 'Anterior Apical Left', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.097')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'AnteriorApicalRight', '', 'Anterior Apical Right', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.107')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'AnteriorBasalLeft', '', 'Anterior Basal Left', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.117')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'AnteriorBasalRight', '', 'Anterior Basal Right', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.127')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PosteriorApicalLeft', '', 'Posterior Apical Left', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.137')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PosteriorApicalRight', '', 'Posterior Apical Right', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.147')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PosteriorBasalLeft', '', 'Posterior Basal Left', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.157')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PosteriorBasalRight', '', 'Posterior Basal Right', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.167')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Respirations', '', 'Respirations', 3, 'RespiratoryPattern', 'Garvefen', '2026-12-14 18:42:20.173')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MedNeb', '', 'MedNeb', 10, 'Garvefen', '2026-12-14 18:42:20.183')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MDI', '', 'MDI', 10, 'Garvefen', '2026-12-14 18:42:20.197')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NextRTCheckIn', '', 'Next RT Check In (Hours)', 2, 0, 'Garvefen', '2026-12-14 18:42:20.210')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'CircuitChangeDate', '', 'Circuit Change Date', 9, 'Garvefen', '2026-12-14 18:42:20.220')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FiO2Calibration', '', 'FiO2 Calibration', 10, 'Garvefen', '2026-12-14 18:42:20.227')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FiO2Analyzed', '', 'FiO2 Analyzed', 10, 'Garvefen', '2026-12-14 18:42:20.237')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'BagPresent', 'Resuscitation Bag Present', 'Bag/Mask Present', 10, 'Garvefen', '2026-12-14 18:42:20.247')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'OperationalVerification', 'Operational Verification', 'Operational Verification', 10, 'Garvefen', '2026-12-14 18:42:20.257')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Comments', '', 'Comments', 0, 2000, 'Garvefen', '2026-12-14 18:42:20.267')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:20.277')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'O2View', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:20.287')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'O2View', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:20.297')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'NrsIntakesID', '', '', 7, 'Garvefen', '2026-12-14 18:42:20.303')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:20.313')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:20.320')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:20.337')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'DietID', 'Diet', 'Diet', 5, 10, 'Garvefen', '2026-12-14 18:42:20.347')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'CaloriesPerOunce', 'Calories Per Ounce', 'Calories Per Ounce', 2, 3, 'Garvefen', '2026-12-14 18:42:20.357')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'MethodID', 'Method', 'Method', 3, 'FeedingMethods', 'Garvefen', '2026-12-14 18:42:20.373')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'FeedingCues', 'Feeding Cues', 'Feeding Cues', 4, 'FeedingCues', 'Garvefen', '2026-12-14 18:42:20.390')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'FeedingQualities', 'Feeding Qualities', 'Feeding Quality', 4, 'FeedingQualities', 'Garvefen', '2026-12-14 18:42:20.403')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'FeedingInterventions', 'Feeding Interventions', 'Feeding Interventions', 4, 'FeedingInterventions', 'Garvefen', '2026-12-14 18:42:20.413')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'FedBy', 'Fed By', 'Fed By', 4, 'FedBy', 'Garvefen', '2026-12-14 18:42:20.423')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'Amount', 'Amount ml', 'Amount ml', 2, 3, 'Garvefen', '2026-12-14 18:42:20.433')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'ResidualsText', 'Type of Residual', 'Resid Type', 4, 'Residual', 'Garvefen', '2026-12-14 18:42:20.440')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'BreastMinutes', 'Breast Minutes', 'Breast Minutes', 2, 1, 'Garvefen', '2026-12-14 18:42:20.447')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'ResidAmount', 'Amount of Residual', 'Resid ml', 2, 3, 'Garvefen', '2026-12-14 18:42:20.457')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:20.467')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'IntakeDateTime', '', 'Date/Time', 6, 'Garvefen', '2026-12-14 18:42:20.473')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'POml', 'Amount of Intake by Mouth', 'PO ml', 2, 4, 'Garvefen', '2026-12-14 18:42:20.483')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'NgGtml', 'Amount of Intake via Nasogastric Tube or Gastrostomy Tube', 'NG/GT ml', 2, 4, 'Garvefen', '2026-12-14 18:42:20.493')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'TotalForTimeCalories', 'Total Feed Intake', 'Total ml', 2, 4, 'Garvefen', '2026-12-14 18:42:20.503')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'RunningTotalml', 'Total Intake since start of flowsheet day', '24 hour ml', 2, 4, 'Garvefen', '2026-12-14 18:42:20.510')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'TotalForTimeml', 'Total Feed Intake', 'Total ml', 2, 4, 'Garvefen', '2026-12-14 18:42:20.520')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'NrsOutputsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:20.530')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:20.540')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:20.547')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:20.557')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'UrineSource', 'Urine Collection Method', 'Urine Collect', 3, 'UrineCollected', 'Garvefen', '2026-12-14 18:42:20.567')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'UrineCC', 'Amount of Urine', 'Urine ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.580')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'StoolSource', 'Stool Collection Method', 'Stool Collect', 3, 'StoolCollected', 'Garvefen', '2026-12-14 18:42:20.600')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'StoolType', 'Stool type', 'Stool Type', 4, 'StoolType', 'Garvefen', '2026-12-14 18:42:20.617')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'StoolCC', 'Amount of Stool', 'Stool ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.637')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'PeriCare', 'Perineal Care', 'Peri Care', 4, 'PeriCares', 'Garvefen', '2026-12-14 18:42:20.660')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'EmesisType', 'Emesis type', 'Emesis Type', 3, 'Emesis', 'Garvefen', '2026-12-14 18:42:20.673')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'EmesisCC', 'Amount of Emesis', 'Emesis ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.693')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'NGTubeType', 'Tube type', 'NG Tube Type', 3, 'NGTubeType', 'Garvefen', '2026-12-14 18:42:20.703')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'NGDrngMeth', 'Drainage Method', 'NG Drng Meth', 3, 'NGDrainage', 'Garvefen', '2026-12-14 18:42:20.713')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'NGOutputType', 'Output type', 'NG Output Type', 3, 'NGOutputType', 'Garvefen', '2026-12-14 18:42:20.727')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'NGCC', 'Amount of Output from Nasogastric Tube', 'NG ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.737')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'Hemofiltrate', '', 'Hemofiltrate ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.753')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1Location', 'Chest Tube Location', 'Chest Tube Left Location', 4, 'ChestTubeLocation', 'Garvefen', '2026-12-14 18:42:20.763')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1H2OPressure', 'Chest Tube Water Pressure Level', 'Chest Tube Left H2O Pressure', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.773')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1DrngCharsText', 'Drainage Type', 'Chest Tube Left Drng Type', 3, 'ChestTubeDrainage', 'Garvefen', '2026-12-14 18:42:20.783')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1Function', 'Chest Tube Function', 'Chest Tube Left Function', 4, 'ChestTubeFunction', 'Garvefen', '2026-12-14 18:42:20.790')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1CC', 'Amount of Chest Tube Output', 'Chest Tube Left ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.803')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2Location', 'Chest Tube Location', 'Chest Tube Right Location', 4, 'ChestTubeLocation', 'Garvefen', '2026-12-14 18:42:20.817')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2H2OPressure', 'Chest Tube Water Pressure Level', 'Chest Tube Right H2O Pressure', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.833')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2DrngCharsText', 'Drainage Type', 'Chest Tube Right Drng Type', 3, 'ChestTubeDrainage', 'Garvefen', '2026-12-14 18:42:20.847')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2Function', 'Chest Tube Function', 'Chest Tube Right Function', 4, 'ChestTubeFunction', 'Garvefen', '2026-12-14 18:42:20.860')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2CC', 'Amount of Chest Tube Output', 'Chest Tube Right ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.877')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:20.887')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'NrsAssessCVRespsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:20.900')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:20.910')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:20.923')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:20.937')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'RespColor', 'Color', 'Color', 4, 'Color', 'Garvefen', '2026-12-14 18:42:20.953')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'RespEffort', 'Effort', 'Effort', 4, 'Effort', 'Garvefen', '2026-12-14 18:42:20.963')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'RespRetractions', 'Retractions', 'Retractions', 4, 'Retraction', 'Garvefen', '2026-12-14 18:42:20.980')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'RespBreathSounds', 'Breath Sounds', 'Breath Sounds', 4, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.993')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'RespAirEntry', 'Air Entry', 'Air Entry', 3, 'AirEntry', 'Garvefen', '2026-12-14 18:42:21.010')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVHeartSounds', 'Heart Sounds', 'Heart Sounds', 4, 'HeartSounds', 'Garvefen', '2026-12-14 18:42:21.023')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVMurmur', 'Murmur', 'Murmur', 10, 'Garvefen', '2026-12-14 18:42:21.037')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVRadialPulse', 'Radial Pulse', 'Radial Pulse', 3, 'Pulse', 'Garvefen', '2026-12-14 18:42:21.050')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVBrachialPulse', 'Brachial Pulse', 'Brachial Pulse', 3, 'Pulse', 'Garvefen', '2026-12-14 18:42:21.070')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVFemoralPulse', 'Femoral Pulse', 'Femoral Pulse', 3, 'Pulse', 'Garvefen', '2026-12-14 18:42:21.083')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVPedalPulse', 'Pedal Pulse', 'Pedal Pulse', 3, 'Pulse', 'Garvefen', '2026-12-14 18:42:21.097')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVCapillaryRefill', 'Capillary Refill', 'Capillary Refill', 4, 'CapillaryRefill', 'Garvefen', '2026-12-14 18:42:21.110')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.120')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NrsAssessmentsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:21.133')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:21.147')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:21.157')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.173')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntTurgor', 'Turgor', 'Turgor', 3, 'Turgor', 'Garvefen', '2026-12-14 18:42:21.183')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntEdema', 'Edema', 'Edema', 4, 'Edema', 'Garvefen', '2026-12-14 18:42:21.193')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntBreakdownText', 'Breakdown', 'Breakdown', 4, 'Breakdown', 'Garvefen', '2026-12-14 18:42:21.200')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntRashText', 'Rash', 'Rash', 4, 'Rash', 'Garvefen', '2026-12-14 18:42:21.213')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntHeadCirc', 'Head Circumference', 'Head Circ', 2, 2, 'Garvefen', '2026-12-14 18:42:21.227')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntLength', 'Length (cm)', 'Length', 2, 2, 'Garvefen', '2026-12-14 18:42:21.240')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntAbdominalGirth', 'Abdominal Girth', 'Abd Girth', 2, 2, 'Garvefen', '2026-12-14 18:42:21.253')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntBPD', 'Biparietal Diameter', 'BPD', 2, 2, 'Garvefen', '2026-12-14 18:42:21.263')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'GiAbdomen', 'Abdomen', 'Abdomen', 4, 'Abdomen', 'Garvefen', '2026-12-14 18:42:21.270')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'GiBowelSounds', 'Bowel Sounds', 'Bowel Sounds', 3, 'Bowelsounds', 'Garvefen', '2026-12-14 18:42:21.280')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'GIOstomyAppl', 'Ostomy Appliance', 'Ostomy Appl', 3, 'OstomyAppl', 'Garvefen', '2026-12-14 18:42:21.287')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroActivity', 'Activity', 'Activity', 4, 'Activity', 'Garvefen', '2026-12-14 18:42:21.297')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroTone', 'Tone', 'Tone', 3, 'Tone', 'Garvefen', '2026-12-14 18:42:21.310')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroFontanel', 'Fontanel', 'Fontanel', 4, 'Fontanel', 'Garvefen', '2026-12-14 18:42:21.320')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroPupils', 'Pupils', 'Pupils', 2, 2, 'Garvefen', '2026-12-14 18:42:21.330')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroHandGrasp', 'Hand Grasp', 'Hand Grasp', 3, 'HandGrasp', 'Garvefen', '2026-12-14 18:42:21.337')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroMotorResp', 'Motor Response', 'Motor Response', 10, 'Garvefen', '2026-12-14 18:42:21.350')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroCry', 'Cry', 'Cry', 3, 'Cry', 'Garvefen', '2026-12-14 18:42:21.360')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroMovements', 'Movements', 'Movement', 4, 'NeuroMovements', 'Garvefen', '2026-12-14 18:42:21.370')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroReflexes', 'Reflexes', 'Reflex', 4, 'NeuroReflexes', 'Garvefen', '2026-12-14 18:42:21.377')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroSutures', 'Sutures', 'Sutures', 4, 'NeuroSutures', 'Garvefen', '2026-12-14 18:42:21.387')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.393')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'NrsNursingCaresID', '', '', 7, 'Garvefen', '2026-12-14 18:42:21.403')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:21.410')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:21.417')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.427')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'Bath', '', 'Bath', 10, 'Garvefen', '2026-12-14 18:42:21.433')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'OralCaresID', 'Oral Care Provided', 'Oral', 4, 'OralCares', 'Garvefen', '2026-12-14 18:42:21.443')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'Cord', '', 'Cord', 10, 'Garvefen', '2026-12-14 18:42:21.450')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'Position', '', 'Position', 4, 'Position', 'Garvefen', '2026-12-14 18:42:21.457')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'Eye', '', 'Eye', 10, 'Garvefen', '2026-12-14 18:42:21.467')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'ROM', 'Range of Motion', 'ROM', 10, 'Garvefen', '2026-12-14 18:42:21.473')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'PT', 'Physical Therapy', 'PT', 10, 'Garvefen', '2026-12-14 18:42:21.480')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.487')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'NrsWoundsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:21.493')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.503')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'Type', '', 'Type', 3, 'Wound', 'Garvefen', '2026-12-14 18:42:21.510')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'Location', '', 'Location', 3, 'WoundSite', 'Garvefen', '2026-12-14 18:42:21.517')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'TubeDepth', 'Tube depth in cm', 'Tube Depth cm', 2, 1, 'Garvefen', '2026-12-14 18:42:21.523')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'Dressing', '', 'Dressing', 4, 'Dressing', 'Garvefen', '2026-12-14 18:42:21.530')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'Appearance', '', 'Appearance', 4, 'WoundAppearance', 'Garvefen', '2026-12-14 18:42:21.540')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'Drainage', '', 'Drainage', 3, 'Drainage', 'Garvefen', '2026-12-14 18:42:21.547')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.550')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'NrsEnvironmentsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:21.560')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:21.567')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:21.573')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.583')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'DevEnvText', 'Developmental / Environmental Interventions', 'Dev/Env Interventions', 4, 'DevEnvIntervention', 'Garvefen', '2026-12-14 18:42:21.593')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'HumidityBed', 'Humidity % of Environment', 'Humidity % Env', 2, 2, 'Garvefen', '2026-12-14 18:42:21.603')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'ConchaTempBed', 'Humidifier temp to bed', 'Humidifier Temp To Bed', 2, 2, 'Garvefen', '2026-12-14 18:42:21.610')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'PhototherapyText', 'Phototherapy', 'Phototherapy', 4, 'PhotoTherapy', 'Garvefen', '2026-12-14 18:42:21.620')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'Lights', '', 'Lights', 3, 'Lights', 'Garvefen', '2026-12-14 18:42:21.627')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'Lumens', '', 'Lumens', 2, 2, 'Garvefen', '2026-12-14 18:42:21.637')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'EyesCovered', 'Eyes covered', 'Eyes Covered', 10, 'Garvefen', '2026-12-14 18:42:21.647')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.657')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'NrsParentCaresID', '', '', 7, 'Garvefen', '2026-12-14 18:42:21.667')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:21.673')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:21.683')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.693')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'Person', 'Person Interacting', 'Person Interacting', 4, 'People', 'Garvefen', '2026-12-14 18:42:21.700')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'InteventionLength', 'Intervention Length of Time (minutes)', 'Intervention Length of Time (Minutes)', 2, 1, 'min', 'Garvefen', '2026-12-14 18:42:21.710')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'ParentProvidedsText', 'Care Provided', 'Care Provided', 4, 'ParentCare', 'Garvefen', '2026-12-14 18:42:21.717')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.727')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'NrsABSID', '', '', 7, 'Garvefen', '2026-12-14 18:42:21.737')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:21.750')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:21.760')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.773')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'EntryType', 'Entry Type', 'Entry Type', 3, 'ABsEntryType', 'Garvefen', '2026-12-14 18:42:21.783')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'Observation', 'Summary Observations', 'Summary Observations', 4, 'ABsObservation', 'Garvefen', '2026-12-14 18:42:21.797')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'HR', 'Heart Rate', 'HR', 2, 1, 'Garvefen', '2026-12-14 18:42:21.807')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'Color', '', 'Color', 3, 'Color', 'Garvefen', '2026-12-14 18:42:21.820')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'LengthOfBrady', 'Length of bradycardia (seconds)', 'Length of Bradycardia', 2, 1, 'Garvefen', '2026-12-14 18:42:21.830')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'RespPattern', 'Respiratory Pattern', 'Respiratory Pattern', 3, 'RespiratoryPattern', 'Garvefen', '2026-12-14 18:42:21.843')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'Activity', '', 'Activity', 4, 'ABsActivity', 'Garvefen', '2026-12-14 18:42:21.857')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'Stimulation', 'Type of Stimulation', 'Stimulation', 4, 'Stimulation', 'Garvefen', '2026-12-14 18:42:21.870')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'SaO2', '', 'SaO2', 2, 1, 'Garvefen', '2026-12-14 18:42:21.880')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.890')
GO
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'Lipids', 'CaloriesPerMl', 'CaloriesPerMl', 2)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'Lipids', 'ConcentrationPercentage', 'ConcentrationPercentage', 1)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'ProblemCodes', 'StageOrGrade', 'StageOrGrade', 0)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'ProblemCodes', 'AgeAllowedLowLimit', 'AgeAllowedLowLimit', 0)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'ProblemCodes', 'AgeAllowedHighLimit', 'AgeAllowedHighLimit', 0)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'NoteLineCodes', 'SortSeq', 'Sort order', 0)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantAdmits', 'Weight', 'Weight', 2, 0)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantAdmits', 'WorkingWeight', 'Working weight', 2, 0)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'BirthWeight', 'Birth weight', 2, 0)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'BirthOrder', 'Birth order', 0)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'OutOfTotalBirths', 'Of total births', 0)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'Length', 'Length', 1)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'HeadCirc', 'Head circumference', 1)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'ApgarScore1Min', 'Apgar 1 minute', 0)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'ApgarScore5Min', 'Apgar 5 minutes', 0)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'ApgarScore10Min', 'Apgar 10 minutes', 0)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'CordVesselsCount', 'Cord vessels', 0)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'AbdominalGirth', 'Abdominal girth', 1)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'InfantLiveBirths', 'ChestGirth', 'Chest girth', 1)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, NumDecimalPlaces) VALUES ('GARV', 'DischargeInformation', 'FormulaAmount', 'Formula amount', 1)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, MaxTextLength) VALUES ('GARV', 'Infants', 'FirstName', 'Infant First Name', 0, 255)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, MaxTextLength) VALUES ('GARV', 'Infants', 'LastName', 'Infant Last Name', 0, 255)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, MaxTextLength) VALUES ('GARV', 'Infants', 'MedicalRecordNumber', 'Infant Medical Record Number', 0, 50)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, MaxTextLength) VALUES ('GARV', 'Mothers', 'CurrentFirstName', 'Mother First Name', 0, 255)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, Type, MaxTextLength) VALUES ('GARV', 'Mothers', 'CurrentLastName', 'Mother Last Name', 0, 255)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'DailyID', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.337')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.407')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.413')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'NoteType', '', '', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.430')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'WrittenBy', '', '', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.437')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'WrittenFor', '', '', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.443')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'Complete', '', '', 10, 'Garvefen', '2026-12-14 18:42:18.450')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'SignedBy', '', '', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.457')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'SignedAt', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.463')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'SectionName', '', 'Section', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.470')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'Patients', 'Comments', '', 'Comments', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.477')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'FlowsheetComments', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.483')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'FlowsheetComments', 'Revision', '', 'Revision', 8, 'Garvefen', '2026-12-14 18:42:18.490')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'FlowsheetComments', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.493')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'FlowsheetComments', 'SectionName', '', 'Section', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.500')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'FlowsheetComments', 'Comments', '', 'Comments', 0, 2000, 'Garvefen', '2026-12-14 18:42:18.507')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'Ph', '', 'Ph', 2, 2, 'Garvefen', '2026-12-14 18:42:18.513')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'CO2', '', 'CO2', 2, 1, 'mmhg', 'Garvefen', '2026-12-14 18:42:18.520')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'O2', '', 'O2', 2, 1, 'mmhg', 'Garvefen', '2026-12-14 18:42:18.523')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'HCO3', '', 'HCO3', 2, 1, 'mmol/L', 'Garvefen', '2026-12-14 18:42:18.530')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'Base', '', 'Base', 0, 'Garvefen', '2026-12-14 18:42:18.537')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'BaseValue', '', 'Base Value', 2, 1, 'mmol/L', 'Garvefen', '2026-12-14 18:42:18.547')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'Type', '', 'Type', 3, 'BloodGasType', 'Garvefen', '2026-12-14 18:42:18.553')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.560')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'EventsGrid', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.560')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfIVml', '', '', 2, 3, '', 'Garvefen', '2026-12-14 18:42:18.567')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfEnteralml', '', '', 2, 3, '', 'Garvefen', '2026-12-14 18:42:18.573')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfBreastMinutes', '', '', 2, 1, '', 'Garvefen', '2026-12-14 18:42:18.580')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfResiduals', '', '', 2, 3, '', 'Garvefen', '2026-12-14 18:42:18.587')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'UrineYesNoOrAmount', '', '', 0, 'Garvefen', '2026-12-14 18:42:18.593')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'BMYesNo', '', '', 10, 'Garvefen', '2026-12-14 18:42:18.600')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'BPSummary', '', '', 5, 0, 'Garvefen', '2026-12-14 18:42:18.607')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'O2SatsPrePost', '', '', 5, 0, 'Garvefen', '2026-12-14 18:42:18.613')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'DeliveryMode', '', '', 5, 0, 'Garvefen', '2026-12-14 18:42:18.620')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'BaseExcess', '', '', 5, 0, 'Garvefen', '2026-12-14 18:42:18.627')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'NrsIVsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:18.633')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'IVIDUserAssigned', 'IV ID', 'IV ID', 0, 4, 'Garvefen', '2026-12-14 18:42:18.640')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'Revision', '', 'Revision', 8, 'Garvefen', '2026-12-14 18:42:18.647')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'StartTime', 'Start Time', 'Start Time', 6, 'Garvefen', '2026-12-14 18:42:18.650')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'StopTime', 'Stop Time', 'Stop Time', 6, 'Garvefen', '2026-12-14 18:42:18.660')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'ComponentsDescription', 'Fluids', 'Fluids', 5, 2, 'Garvefen', '2026-12-14 18:42:18.667')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'BagHungBy', 'Bag Hung By', 'Bag Hung By', 5, 4, 'Garvefen', '2026-12-14 18:42:18.673')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'ContinuedFromID', 'Yesterday IV ID', 'Yesterday IV ID', 8, 'Garvefen', '2026-12-14 18:42:18.680')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVs', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.687')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'NrsIVEntriesID', '', '', 7, 'Garvefen', '2026-12-14 18:42:18.693')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:18.700')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.707')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.713')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'SiteCheck', 'Site Check', 'Site Check', 10, 'Garvefen', '2026-12-14 18:42:18.720')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'Site', '', 'Site', 4, 'IVSite', 'Garvefen', '2026-12-14 18:42:18.727')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'Rate', '', 'Rate', 2, 3, 'Garvefen', '2026-12-14 18:42:18.733')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'PumpZeroed', 'Pump Zeroed', 'Pump Zeroed', 10, 'Garvefen', '2026-12-14 18:42:18.740')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'AmtOnPump', 'Amount on Pump', 'Amount on Pump', 2, 3, 'Garvefen', '2026-12-14 18:42:18.747')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'AmtInfusedLastHr', 'Amount Infused', 'Amount Infused', 8, 'Garvefen', '2026-12-14 18:42:18.757')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'IVEntryTotal', '', 'Total', 8, 'Garvefen', '2026-12-14 18:42:18.763')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.770')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'NrsVital1sID', '', '', 7, 'Garvefen', '2026-12-14 18:42:18.777')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:18.783')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.790')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.797')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'IDVerified', 'Two ID Bands Present', 'Two ID Bands', 10, 'Garvefen', '2026-12-14 18:42:18.803')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPTUnspecified', 'Patient Temperature Location Unspecified', 'Temp PT', 2, 1, 'Garvefen', '2026-12-14 18:42:18.810')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPTAxillary', 'Patient Axillary Temperature', 'Temp PT Axlry', 2, 1, 'Garvefen', '2026-12-14 18:42:18.820')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempISC', 'Infant Servo Control Temperature Probe Reading', 'Temp ISC', 2, 1, 'Garvefen', '2026-12-14 18:42:18.827')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'SetTempISC', 'Infant Servo Control Set Temperature', 'Set Temp ISC', 2, 1, 'Garvefen', '2026-12-14 18:42:18.833')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempOfEnv', 'Environment Temperature Reading', 'Temp ENV', 2, 1, 'Garvefen', '2026-12-14 18:42:18.840')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempEnvID', 'Environment', 'ENV', 4, 'TempEnv', 'Garvefen', '2026-12-14 18:42:18.850')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'HeartRate', 'Heart Rate', 'HR', 2, 1, 'Garvefen', '2026-12-14 18:42:18.857')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'Respirations', 'Respiratory Rate', 'RR', 2, 2, 'Garvefen', '2026-12-14 18:42:18.863')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'BPText', 'Blood Pressure Readings', 'BP Readings', 5, 0, 'Garvefen', '2026-12-14 18:42:18.873')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, SpecialTypeModifier, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'PainScore', 'Pain Score', 'Pain Score', 5, 3, '', 'Garvefen', '2026-12-14 18:42:18.880')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, SpecialTypeModifier, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'SedationScore', 'Sedation Score', 'Sed Score', 5, 3, '', 'Garvefen', '2026-12-14 18:42:18.887')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'ComfortText', 'Comfort', 'Comfort', 4, 'Comfort', 'Garvefen', '2026-12-14 18:42:18.893')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempCoolingSet', 'Cooling Temperature Setting', 'Cooling Set Temp', 2, 1, 'Garvefen', '2026-12-14 18:42:18.903')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPtEsophagus', 'Patient Esophageal Temperature', 'Temp PT Esph', 2, 1, 'Garvefen', '2026-12-14 18:42:18.910')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPtScalp', 'Patient Scalp Temperature', 'Temp PT Sclp', 2, 1, 'Garvefen', '2026-12-14 18:42:18.920')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPtRectal', 'Patient Rectal Temperature', 'Temp PT Rectl', 2, 1, 'Garvefen', '2026-12-14 18:42:18.930')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.943')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'NrsVitalsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:18.957')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:18.973')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:18.983')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:18.993')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2SatPre', 'Pre-ductal Oxygen Saturation', 'SaO2(pre)', 2, 2, 'Garvefen', '2026-12-14 18:42:19.003')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2SatPost', 'Post-ductal Oxygen Saturation', 'SaO2(Post)', 2, 2, 'Garvefen', '2026-12-14 18:42:19.013')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2Percent', 'O2%', 'O2%', 2, 2, 'Garvefen', '2026-12-14 18:42:19.023')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2Mode', 'O2 Mode', 'O2 Mode', 5, 1, 'Garvefen', '2026-12-14 18:42:19.033')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'SuctionLocation', 'Suction Location', 'Suction Location', 4, 'O2SuctionLoc', 'Garvefen', '2026-12-14 18:42:19.040')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'SuctionMethod', 'Suction Method', 'Suction Method', 4, 'O2SuctionMeth', 'Garvefen', '2026-12-14 18:42:19.053')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'TransCO2', 'Transcutaneous CO2', 'TcCO2', 2, 1, 'Garvefen', '2026-12-14 18:42:19.060')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'NasalAssessmentsID', 'Nasal Assessments', 'Nasal Assessment', 4, 'NasalAssessments', 'Garvefen', '2026-12-14 18:42:19.073')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'SuctionResultsID', 'Suction Results', 'Suction Results', 4, 'SuctionResults', 'Garvefen', '2026-12-14 18:42:19.083')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'NIRSHead', 'Near Infrared Spectroscopy Brain Oxygenation', 'NIRS Head', 2, 2, 'Garvefen', '2026-12-14 18:42:19.097')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'NIRSKidney', 'Near Infrared Spectroscopy Kidney Oxygenation', 'NIRS Kidney', 2, 2, 'Garvefen', '2026-12-14 18:42:19.107')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:19.117')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'NrsMonitorsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:19.127')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:19.140')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:19.157')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:19.167')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'CRMonitorOn', 'Cardio Respiratory Monitor On', 'CR Monitor On', 10, 'Garvefen', '2026-12-14 18:42:19.177')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'CardLL', 'Heart Rate Low Alarm Limit', 'HR LL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.187')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'CardHL', 'Heart Rate High Alarm Limit', 'HR HL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.200')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'RespLL', 'Respiratory Rate Low Alarm Limit', 'Resp LL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.213')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'RespHL', 'Respiratory Rate High Alarm Limit', 'Resp HL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.233')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'ApneaDelay', 'Apnea Delay', 'Apnea Delay', 2, 1, 'Garvefen', '2026-12-14 18:42:19.243')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'O2SatMonitorOn', 'O2 Monitor On', 'O2 Monitor On', 10, 'Garvefen', '2026-12-14 18:42:19.253')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'O2LL', 'Oxygen Saturation Low Alarm Limit ', 'O2 LL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.263')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'O2HL', 'Oxygen Saturation High Alarm Limit', 'O2 HL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.273')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'UACMonitorOn', 'Umbilical Arterial Catheter Monitor On', 'UAC Monitor On', 10, 'Garvefen', '2026-12-14 18:42:19.283')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'SystLL', 'Systolic Pressure Low Alarm Limit', 'Syst LL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.293')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'SysHL', 'Systolic Pressure High Alarm Limit', 'Syst HL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.303')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'DiasLL', 'Diastolic Pressure Low Alarm Limit', 'Dias LL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.313')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'DiasHL', 'Diastolic Pressure High Alarm Limit', 'Dias HL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.323')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'MeanLL', 'Mean Pressure Low Alarm Limit', 'Mean LL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.333')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'MeanHL', 'Mean Pressure High Alarm Limit', 'Mean HL', 2, 1, 'Garvefen', '2026-12-14 18:42:19.347')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:19.357')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'InfantO2TherapyRunDetailsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:19.367')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:19.373')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:19.383')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:19.393')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'DeliveryMode', 'Delivery Mode', 'Delivery Mode', 3, 'O2DeliveryModes', 'Garvefen', '2026-12-14 18:42:19.400')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'O2Percent', 'O2 %', 'O2 Percent', 2, 0, 'Garvefen', '2026-12-14 18:42:19.407')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentType', 'Ventilator Brand', 'Vent Type', 3, 'VentType', 'Garvefen', '2026-12-14 18:42:19.417')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Intubated', '', 'Intubated', 10, 'Garvefen', '2026-12-14 18:42:19.423')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'IntubatedReason', 'Intubated Reason', 'Intubated Reason', 3, 'intubatedreason', 'Garvefen', '2026-12-14 18:42:19.433')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FlowRate', 'Flow Rate', 'Flow Rate', 2, 2, 'Garvefen', '2026-12-14 18:42:19.443')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FlowRateID', '', 'Flow Rate Setting', 3, 'FlowRateSetting', 'Garvefen', '2026-12-14 18:42:19.453')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'O2CPAPValue', 'CPAP Value', 'O2 CPAP Value', 2, 2, 'Garvefen', '2026-12-14 18:42:19.467')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'CPAPNasalProngsLength', 'Nasal Prongs Length', 'CPAP Nasal Prongs Length', 2, 2, 'Garvefen', '2026-12-14 18:42:19.473')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NasalProngsSize', 'Nasal Prongs Size', 'Nasal Prongs Size', 3, 'CPAPNasalProngSize', 'Garvefen', '2026-12-14 18:42:19.483')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NasalProngColor', 'Nasal Prong Color', 'Nasal Prong Color', 3, 'NasalProngColor', 'Garvefen', '2026-12-14 18:42:19.490')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NasalCannulaType', 'Nasal Cannula Type', 'Nasal Cannula Type', 3, 'NasalCannulaType', 'Garvefen', '2026-12-14 18:42:19.497')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MaskSizeID', '', 'CPAP Mask Size', 3, 'CPAPMaskSize', 'Garvefen', '2026-12-14 18:42:19.507')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VerifyNoLeak', '', 'Verified No Leak', 10, 'Garvefen', '2026-12-14 18:42:19.513')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTemp', 'Temperature', 'Vent Temp', 2, 2, 'Garvefen', '2026-12-14 18:42:19.520')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ByBagMask', '', 'By Bag/Mask', 10, 'Garvefen', '2026-12-14 18:42:19.530')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ApneaTime', '', 'Apnea Time', 2, 2, 'Garvefen', '2026-12-14 18:42:19.537')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'CPAPBackgroundRate', 'CPAP Background Rate', 'CPAP Background Rate', 2, 2, 'Garvefen', '2026-12-14 18:42:19.547')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiCatheter', '', 'EDI Catheter', 10, 'Garvefen', '2026-12-14 18:42:19.553')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiCatheterLocation', '', 'Edi Catheter Location', 2, 2, 'Garvefen', '2026-12-14 18:42:19.560')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiMin', '', 'Edi Min', 2, 1, 'Garvefen', '2026-12-14 18:42:19.570')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiPeak', '', 'Edi Peak', 2, 1, 'Garvefen', '2026-12-14 18:42:19.577')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ETtubeRetaped', 'Endotracheal Tube Retaped', 'ET Tube Retaped', 10, 'Garvefen', '2026-12-14 18:42:19.587')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ETtubeRetapeReasonID', 'Reason for Endotracheal Tube Retaping', 'ET Tube Retaped Reason', 3, 'ETTubeRetapeReasons', 'Garvefen', '2026-12-14 18:42:19.593')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'IP', 'Inspiratory Pressure', 'IP', 2, 2, 'Garvefen', '2026-12-14 18:42:19.603')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ITimePercent', 'Inspiratory Time %', 'I Time Percent', 2, 2, 'Garvefen', '2026-12-14 18:42:19.610')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupIERatio', '', 'Jet Backup I/E Ratio', 0, 15, 'Garvefen', '2026-12-14 18:42:19.617')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupItime', '', 'Jet Backup I Time', 2, 2, 'Garvefen', '2026-12-14 18:42:19.627')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupPIP', '', 'Jet Backup PIP', 2, 2, 'Garvefen', '2026-12-14 18:42:19.633')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupPEEP', '', 'Jet Backup PEEP', 2, 2, 'Garvefen', '2026-12-14 18:42:19.643')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupRate', '', 'Jet Backup Rate', 2, 2, 'Garvefen', '2026-12-14 18:42:19.650')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupTemperature', '', 'Jet Backup Temperature', 2, 2, 'Garvefen', '2026-12-14 18:42:19.657')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MAP', 'Mean Airway Pressure', 'MAP', 2, 2, 'Garvefen', '2026-12-14 18:42:19.663')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'LeakPercent', '', 'Leak %', 2, 1, 'Garvefen', '2026-12-14 18:42:19.670')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MethHGBLevel', 'Methemoglobinemia Level', 'Meth HGB Level', 2, 2, 'Garvefen', '2026-12-14 18:42:19.680')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NAVALevel', '', 'NAVA Level', 2, 1, 'Garvefen', '2026-12-14 18:42:19.687')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PeepHigh', 'Peep High', 'Peep High', 2, 2, 'Garvefen', '2026-12-14 18:42:19.697')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PeepLow', 'Peep Low', 'Peep Low', 2, 2, 'Garvefen', '2026-12-14 18:42:19.707')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PressureSupport', 'Pressure Support (including PEEP)', 'Pressure Support (including PEEP)', 2, 2, 'Garvefen', '2026-12-14 18:42:19.717')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'TotalRate', 'Total Rate', 'Total Rate', 2, 2, 'Garvefen', '2026-12-14 18:42:19.727')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentDeltaP', 'High Frequency Oscillator Ventilation Delta Pressure', 'Vent Delta P', 2, 2, 'Garvefen', '2026-12-14 18:42:19.733')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentHertz', 'High Frequency Oscillator Ventilation Hertz', 'Vent Hertz', 2, 2, 'Garvefen', '2026-12-14 18:42:19.743')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentIERatio', '', 'I/E Ratio', 0, 15, 'Garvefen', '2026-12-14 18:42:19.753')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentItime', 'Ventilator Inspiratory Time', 'Vent I Time', 2, 2, 'Garvefen', '2026-12-14 18:42:19.760')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentMinVolume', 'Ventilator Minute Volume', 'Vent Minute Volume', 2, 2, 'Garvefen', '2026-12-14 18:42:19.773')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentMinVolumeHighAlarm', '', 'Vent Minute Volume High Alarm', 2, 2, 'Garvefen', '2026-12-14 18:42:19.780')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentMinVolumeLowAlarm', '', 'Vent Minute Volume Low Alarm', 2, 2, 'Garvefen', '2026-12-14 18:42:19.790')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentPEEP', 'Ventilator Positive End Expiratory Pressure', 'Vent PEEP', 2, 2, 'Garvefen', '2026-12-14 18:42:19.800')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentPIP', 'Total Pressure Including PEEP', 'Vent PIP', 2, 2, 'Garvefen', '2026-12-14 18:42:19.807')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentRate', 'Ventilator Rate', 'Vent Rate', 2, 2, 'Garvefen', '2026-12-14 18:42:19.817')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentServo', '', 'Vent Servo', 2, 2, 'Garvefen', '2026-12-14 18:42:19.823')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTidalVolume', 'Ventilator Tidal Volume', 'Vent Tidal Volume', 2, 2, 'Garvefen', '2026-12-14 18:42:19.833')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTubeSize', '', 'Vent Tube Size', 2, 2, 'Garvefen', '2026-12-14 18:42:19.843')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTubeTapedAt', 'Endotracheal Tube Taped at', 'ET Tube Taped At', 2, 2, 'Garvefen', '2026-12-14 18:42:19.853')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VTExhaled', 'Tidal Volume Exhaled', 'VT Exhaled', 2, 2, 'Garvefen', '2026-12-14 18:42:19.863')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VTExpCalc', 'Tidal Volume Expiratory Calculation', 'VT Exp Calc', 2, 2, 'Garvefen', '2026-12-14 18:42:19.870')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ExpiratoryTime', 'Expiratory Time', 'Expiratory Time', 2, 2, 'Garvefen', '2026-12-14 18:42:19.880')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VTSpontaneous', 'Tidal Volume Spontaneous', 'VT Spontaneous', 2, 2, 'Garvefen', '2026-12-14 18:42:19.890')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentWiggle', 'High Frequency Oscillator Ventilation Wiggle', 'Vent Wiggle', 3, 'Wiggle', 'Garvefen', '2026-12-14 18:42:19.900')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NOOrdered', 'NO Ordered', 'NO Ordered', 2, 0, 'Garvefen', '2026-12-14 18:42:19.913')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NOAnalyzed', 'NO Analyzed', 'NO Analyzed', 2, 0, 'Garvefen', '2026-12-14 18:42:19.920')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NO2Analyzed', 'NO2 Analyzed', 'NO2 Analyzed', 2, 0, 'Garvefen', '2026-12-14 18:42:19.927')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MeanPressure', '', 'Mean Pressure', 2, 0, 'Garvefen', '2026-12-14 18:42:19.933')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Sensitivity', '', 'Sensitivity', 2, 0, 'Garvefen', '2026-12-14 18:42:19.943')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MinuteVolume', '', 'Minute Volume', 2, 0, 'Garvefen', '2026-12-14 18:42:19.950')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PeakPressure', '', 'Peak Pressure', 2, 0, 'Garvefen', '2026-12-14 18:42:19.957')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'GasTemp', '', 'Gas Temp', 2, 0, 'Garvefen', '2026-12-14 18:42:19.967')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Flow', '', 'Flow', 2, 0, 'Garvefen', '2026-12-14 18:42:19.973')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PlateauPressure', '', 'Plateau Pressure', 2, 0, 'Garvefen', '2026-12-14 18:42:19.983')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FiO2Low', '', 'FiO2 Low', 2, 0, 'Garvefen', '2026-12-14 18:42:19.993')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FiO2High', '', 'FiO2 High', 2, 0, 'Garvefen', '2026-12-14 18:42:20.003')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PressureLimitLow', '', 'Pressure Limit Low', 2, 0, 'Garvefen', '2026-12-14 18:42:20.013')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PressureLimitHigh', '', 'Pressure Limit High', 2, 0, 'Garvefen', '2026-12-14 18:42:20.027')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MapLow', '', 'Vent MAP Low Alarm', 2, 0, 'Garvefen', '2026-12-14 18:42:20.040')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MapHigh', '', 'Vent MAP High Alarm', 2, 0, 'Garvefen', '2026-12-14 18:42:20.053')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ServoLow', '', 'Vent Servo Low Alarm', 2, 0, 'Garvefen', '2026-12-14 18:42:20.063')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ServoHigh', '', 'Vent Servo High Alarm', 2, 0, 'Garvefen', '2026-12-14 18:42:20.073')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentSN', 'Ventilator Barcode', 'Vent Barcode', 0, 15, 'Garvefen', '2026-12-14 18:42:20.087')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'AnteriorApicalLeft', '', 'Anterior Apical Left', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.097')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'AnteriorApicalRight', '', 'Anterior Apical Right', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.107')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'AnteriorBasalLeft', '', 'Anterior Basal Left', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.117')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'AnteriorBasalRight', '', 'Anterior Basal Right', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.127')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PosteriorApicalLeft', '', 'Posterior Apical Left', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.137')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PosteriorApicalRight', '', 'Posterior Apical Right', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.147')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PosteriorBasalLeft', '', 'Posterior Basal Left', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.157')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PosteriorBasalRight', '', 'Posterior Basal Right', 3, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.167')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Respirations', '', 'Respirations', 3, 'RespiratoryPattern', 'Garvefen', '2026-12-14 18:42:20.173')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MedNeb', '', 'MedNeb', 10, 'Garvefen', '2026-12-14 18:42:20.183')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MDI', '', 'MDI', 10, 'Garvefen', '2026-12-14 18:42:20.197')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NextRTCheckIn', '', 'Next RT Check In (Hours)', 2, 0, 'Garvefen', '2026-12-14 18:42:20.210')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'CircuitChangeDate', '', 'Circuit Change Date', 9, 'Garvefen', '2026-12-14 18:42:20.220')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FiO2Calibration', '', 'FiO2 Calibration', 10, 'Garvefen', '2026-12-14 18:42:20.227')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FiO2Analyzed', '', 'FiO2 Analyzed', 10, 'Garvefen', '2026-12-14 18:42:20.237')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'BagPresent', 'Resuscitation Bag Present', 'Bag/Mask Present', 10, 'Garvefen', '2026-12-14 18:42:20.247')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'OperationalVerification', 'Operational Verification', 'Operational Verification', 10, 'Garvefen', '2026-12-14 18:42:20.257')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, MaxTextLength, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Comments', '', 'Comments', 0, 2000, 'Garvefen', '2026-12-14 18:42:20.267')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:20.277')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'O2View', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:20.287')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'O2View', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:20.297')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'NrsIntakesID', '', '', 7, 'Garvefen', '2026-12-14 18:42:20.303')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:20.313')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:20.320')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:20.337')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, SpecialType, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'DietID', 'Diet', 'Diet', 5, 10, 'Garvefen', '2026-12-14 18:42:20.347')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'CaloriesPerOunce', 'Calories Per Ounce', 'Calories Per Ounce', 2, 3, 'Garvefen', '2026-12-14 18:42:20.357')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'MethodID', 'Method', 'Method', 3, 'FeedingMethods', 'Garvefen', '2026-12-14 18:42:20.373')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'FeedingCues', 'Feeding Cues', 'Feeding Cues', 4, 'FeedingCues', 'Garvefen', '2026-12-14 18:42:20.390')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'FeedingQualities', 'Feeding Qualities', 'Feeding Quality', 4, 'FeedingQualities', 'Garvefen', '2026-12-14 18:42:20.403')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'FeedingInterventions', 'Feeding Interventions', 'Feeding Interventions', 4, 'FeedingInterventions', 'Garvefen', '2026-12-14 18:42:20.413')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'FedBy', 'Fed By', 'Fed By', 4, 'FedBy', 'Garvefen', '2026-12-14 18:42:20.423')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'Amount', 'Amount ml', 'Amount ml', 2, 3, 'Garvefen', '2026-12-14 18:42:20.433')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'ResidualsText', 'Type of Residual', 'Resid Type', 4, 'Residual', 'Garvefen', '2026-12-14 18:42:20.440')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'BreastMinutes', 'Breast Minutes', 'Breast Minutes', 2, 1, 'Garvefen', '2026-12-14 18:42:20.447')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'ResidAmount', 'Amount of Residual', 'Resid ml', 2, 3, 'Garvefen', '2026-12-14 18:42:20.457')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:20.467')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'IntakeDateTime', '', 'Date/Time', 6, 'Garvefen', '2026-12-14 18:42:20.473')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'POml', 'Amount of Intake by Mouth', 'PO ml', 2, 4, 'Garvefen', '2026-12-14 18:42:20.483')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'NgGtml', 'Amount of Intake via Nasogastric Tube or Gastrostomy Tube', 'NG/GT ml', 2, 4, 'Garvefen', '2026-12-14 18:42:20.493')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'TotalForTimeCalories', 'Total Feed Intake', 'Total ml', 2, 4, 'Garvefen', '2026-12-14 18:42:20.503')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'RunningTotalml', 'Total Intake since start of flowsheet day', '24 hour ml', 2, 4, 'Garvefen', '2026-12-14 18:42:20.510')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'TotalForTimeml', 'Total Feed Intake', 'Total ml', 2, 4, 'Garvefen', '2026-12-14 18:42:20.520')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'NrsOutputsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:20.530')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:20.540')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:20.547')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:20.557')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'UrineSource', 'Urine Collection Method', 'Urine Collect', 3, 'UrineCollected', 'Garvefen', '2026-12-14 18:42:20.567')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'UrineCC', 'Amount of Urine', 'Urine ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.580')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'StoolSource', 'Stool Collection Method', 'Stool Collect', 3, 'StoolCollected', 'Garvefen', '2026-12-14 18:42:20.600')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'StoolType', 'Stool type', 'Stool Type', 4, 'StoolType', 'Garvefen', '2026-12-14 18:42:20.617')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'StoolCC', 'Amount of Stool', 'Stool ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.637')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'PeriCare', 'Perineal Care', 'Peri Care', 4, 'PeriCares', 'Garvefen', '2026-12-14 18:42:20.660')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'EmesisType', 'Emesis type', 'Emesis Type', 3, 'Emesis', 'Garvefen', '2026-12-14 18:42:20.673')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'EmesisCC', 'Amount of Emesis', 'Emesis ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.693')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'NGTubeType', 'Tube type', 'NG Tube Type', 3, 'NGTubeType', 'Garvefen', '2026-12-14 18:42:20.703')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'NGDrngMeth', 'Drainage Method', 'NG Drng Meth', 3, 'NGDrainage', 'Garvefen', '2026-12-14 18:42:20.713')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'NGOutputType', 'Output type', 'NG Output Type', 3, 'NGOutputType', 'Garvefen', '2026-12-14 18:42:20.727')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'NGCC', 'Amount of Output from Nasogastric Tube', 'NG ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.737')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'Hemofiltrate', '', 'Hemofiltrate ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.753')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1Location', 'Chest Tube Location', 'Chest Tube Left Location', 4, 'ChestTubeLocation', 'Garvefen', '2026-12-14 18:42:20.763')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1H2OPressure', 'Chest Tube Water Pressure Level', 'Chest Tube Left H2O Pressure', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.773')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1DrngCharsText', 'Drainage Type', 'Chest Tube Left Drng Type', 3, 'ChestTubeDrainage', 'Garvefen', '2026-12-14 18:42:20.783')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1Function', 'Chest Tube Function', 'Chest Tube Left Function', 4, 'ChestTubeFunction', 'Garvefen', '2026-12-14 18:42:20.790')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1CC', 'Amount of Chest Tube Output', 'Chest Tube Left ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.803')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2Location', 'Chest Tube Location', 'Chest Tube Right Location', 4, 'ChestTubeLocation', 'Garvefen', '2026-12-14 18:42:20.817')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2H2OPressure', 'Chest Tube Water Pressure Level', 'Chest Tube Right H2O Pressure', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.833')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2DrngCharsText', 'Drainage Type', 'Chest Tube Right Drng Type', 3, 'ChestTubeDrainage', 'Garvefen', '2026-12-14 18:42:20.847')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2Function', 'Chest Tube Function', 'Chest Tube Right Function', 4, 'ChestTubeFunction', 'Garvefen', '2026-12-14 18:42:20.860')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2CC', 'Amount of Chest Tube Output', 'Chest Tube Right ml', 2, 3, 'ml', 'Garvefen', '2026-12-14 18:42:20.877')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:20.887')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'NrsAssessCVRespsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:20.900')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:20.910')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:20.923')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:20.937')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'RespColor', 'Color', 'Color', 4, 'Color', 'Garvefen', '2026-12-14 18:42:20.953')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'RespEffort', 'Effort', 'Effort', 4, 'Effort', 'Garvefen', '2026-12-14 18:42:20.963')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'RespRetractions', 'Retractions', 'Retractions', 4, 'Retraction', 'Garvefen', '2026-12-14 18:42:20.980')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'RespBreathSounds', 'Breath Sounds', 'Breath Sounds', 4, 'BreathSound', 'Garvefen', '2026-12-14 18:42:20.993')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'RespAirEntry', 'Air Entry', 'Air Entry', 3, 'AirEntry', 'Garvefen', '2026-12-14 18:42:21.010')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVHeartSounds', 'Heart Sounds', 'Heart Sounds', 4, 'HeartSounds', 'Garvefen', '2026-12-14 18:42:21.023')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVMurmur', 'Murmur', 'Murmur', 10, 'Garvefen', '2026-12-14 18:42:21.037')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVRadialPulse', 'Radial Pulse', 'Radial Pulse', 3, 'Pulse', 'Garvefen', '2026-12-14 18:42:21.050')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVBrachialPulse', 'Brachial Pulse', 'Brachial Pulse', 3, 'Pulse', 'Garvefen', '2026-12-14 18:42:21.070')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVFemoralPulse', 'Femoral Pulse', 'Femoral Pulse', 3, 'Pulse', 'Garvefen', '2026-12-14 18:42:21.083')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVPedalPulse', 'Pedal Pulse', 'Pedal Pulse', 3, 'Pulse', 'Garvefen', '2026-12-14 18:42:21.097')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'CVCapillaryRefill', 'Capillary Refill', 'Capillary Refill', 4, 'CapillaryRefill', 'Garvefen', '2026-12-14 18:42:21.110')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessCVResps', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.120')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NrsAssessmentsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:21.133')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:21.147')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:21.157')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.173')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntTurgor', 'Turgor', 'Turgor', 3, 'Turgor', 'Garvefen', '2026-12-14 18:42:21.183')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntEdema', 'Edema', 'Edema', 4, 'Edema', 'Garvefen', '2026-12-14 18:42:21.193')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntBreakdownText', 'Breakdown', 'Breakdown', 4, 'Breakdown', 'Garvefen', '2026-12-14 18:42:21.200')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntRashText', 'Rash', 'Rash', 4, 'Rash', 'Garvefen', '2026-12-14 18:42:21.213')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntHeadCirc', 'Head Circumference', 'Head Circ', 2, 2, 'Garvefen', '2026-12-14 18:42:21.227')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntLength', 'Length (cm)', 'Length', 2, 2, 'Garvefen', '2026-12-14 18:42:21.240')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntAbdominalGirth', 'Abdominal Girth', 'Abd Girth', 2, 2, 'Garvefen', '2026-12-14 18:42:21.253')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntBPD', 'Biparietal Diameter', 'BPD', 2, 2, 'Garvefen', '2026-12-14 18:42:21.263')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'GiAbdomen', 'Abdomen', 'Abdomen', 4, 'Abdomen', 'Garvefen', '2026-12-14 18:42:21.270')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'GiBowelSounds', 'Bowel Sounds', 'Bowel Sounds', 3, 'Bowelsounds', 'Garvefen', '2026-12-14 18:42:21.280')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'GIOstomyAppl', 'Ostomy Appliance', 'Ostomy Appl', 3, 'OstomyAppl', 'Garvefen', '2026-12-14 18:42:21.287')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroActivity', 'Activity', 'Activity', 4, 'Activity', 'Garvefen', '2026-12-14 18:42:21.297')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroTone', 'Tone', 'Tone', 3, 'Tone', 'Garvefen', '2026-12-14 18:42:21.310')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroFontanel', 'Fontanel', 'Fontanel', 4, 'Fontanel', 'Garvefen', '2026-12-14 18:42:21.320')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroPupils', 'Pupils', 'Pupils', 2, 2, 'Garvefen', '2026-12-14 18:42:21.330')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroHandGrasp', 'Hand Grasp', 'Hand Grasp', 3, 'HandGrasp', 'Garvefen', '2026-12-14 18:42:21.337')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroMotorResp', 'Motor Response', 'Motor Response', 10, 'Garvefen', '2026-12-14 18:42:21.350')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroCry', 'Cry', 'Cry', 3, 'Cry', 'Garvefen', '2026-12-14 18:42:21.360')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroMovements', 'Movements', 'Movement', 4, 'NeuroMovements', 'Garvefen', '2026-12-14 18:42:21.370')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroReflexes', 'Reflexes', 'Reflex', 4, 'NeuroReflexes', 'Garvefen', '2026-12-14 18:42:21.377')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'NeuroSutures', 'Sutures', 'Sutures', 4, 'NeuroSutures', 'Garvefen', '2026-12-14 18:42:21.387')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.393')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'NrsNursingCaresID', '', '', 7, 'Garvefen', '2026-12-14 18:42:21.403')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:21.410')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:21.417')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.427')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'Bath', '', 'Bath', 10, 'Garvefen', '2026-12-14 18:42:21.433')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'OralCaresID', 'Oral Care Provided', 'Oral', 4, 'OralCares', 'Garvefen', '2026-12-14 18:42:21.443')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'Cord', '', 'Cord', 10, 'Garvefen', '2026-12-14 18:42:21.450')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'Position', '', 'Position', 4, 'Position', 'Garvefen', '2026-12-14 18:42:21.457')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'Eye', '', 'Eye', 10, 'Garvefen', '2026-12-14 18:42:21.467')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'ROM', 'Range of Motion', 'ROM', 10, 'Garvefen', '2026-12-14 18:42:21.473')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'PT', 'Physical Therapy', 'PT', 10, 'Garvefen', '2026-12-14 18:42:21.480')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsNursingCares', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.487')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'NrsWoundsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:21.493')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.503')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'Type', '', 'Type', 3, 'Wound', 'Garvefen', '2026-12-14 18:42:21.510')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'Location', '', 'Location', 3, 'WoundSite', 'Garvefen', '2026-12-14 18:42:21.517')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'TubeDepth', 'Tube depth in cm', 'Tube Depth cm', 2, 1, 'Garvefen', '2026-12-14 18:42:21.523')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'Dressing', '', 'Dressing', 4, 'Dressing', 'Garvefen', '2026-12-14 18:42:21.530')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'Appearance', '', 'Appearance', 4, 'WoundAppearance', 'Garvefen', '2026-12-14 18:42:21.540')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'Drainage', '', 'Drainage', 3, 'Drainage', 'Garvefen', '2026-12-14 18:42:21.547')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.550')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'NrsEnvironmentsID', '', '', 7, 'Garvefen', '2026-12-14 18:42:21.560')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:21.567')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:21.573')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.583')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'DevEnvText', 'Developmental / Environmental Interventions', 'Dev/Env Interventions', 4, 'DevEnvIntervention', 'Garvefen', '2026-12-14 18:42:21.593')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'HumidityBed', 'Humidity % of Environment', 'Humidity % Env', 2, 2, 'Garvefen', '2026-12-14 18:42:21.603')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'ConchaTempBed', 'Humidifier temp to bed', 'Humidifier Temp To Bed', 2, 2, 'Garvefen', '2026-12-14 18:42:21.610')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'PhototherapyText', 'Phototherapy', 'Phototherapy', 4, 'PhotoTherapy', 'Garvefen', '2026-12-14 18:42:21.620')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'Lights', '', 'Lights', 3, 'Lights', 'Garvefen', '2026-12-14 18:42:21.627')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'Lumens', '', 'Lumens', 2, 2, 'Garvefen', '2026-12-14 18:42:21.637')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'EyesCovered', 'Eyes covered', 'Eyes Covered', 10, 'Garvefen', '2026-12-14 18:42:21.647')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.657')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'NrsParentCaresID', '', '', 7, 'Garvefen', '2026-12-14 18:42:21.667')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:21.673')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:21.683')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.693')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'Person', 'Person Interacting', 'Person Interacting', 4, 'People', 'Garvefen', '2026-12-14 18:42:21.700')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UOM, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'InteventionLength', 'Intervention Length of Time (minutes)', 'Intervention Length of Time (Minutes)', 2, 1, 'min', 'Garvefen', '2026-12-14 18:42:21.710')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'ParentProvidedsText', 'Care Provided', 'Care Provided', 4, 'ParentCare', 'Garvefen', '2026-12-14 18:42:21.717')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.727')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'NrsABSID', '', '', 7, 'Garvefen', '2026-12-14 18:42:21.737')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'DataDate', '', 'Date', 9, 'Garvefen', '2026-12-14 18:42:21.750')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'DataTime', '', 'Time', 6, 'Garvefen', '2026-12-14 18:42:21.760')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'Revision', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.773')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'EntryType', 'Entry Type', 'Entry Type', 3, 'ABsEntryType', 'Garvefen', '2026-12-14 18:42:21.783')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'Observation', 'Summary Observations', 'Summary Observations', 4, 'ABsObservation', 'Garvefen', '2026-12-14 18:42:21.797')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'HR', 'Heart Rate', 'HR', 2, 1, 'Garvefen', '2026-12-14 18:42:21.807')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'Color', '', 'Color', 3, 'Color', 'Garvefen', '2026-12-14 18:42:21.820')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'LengthOfBrady', 'Length of bradycardia (seconds)', 'Length of Bradycardia', 2, 1, 'Garvefen', '2026-12-14 18:42:21.830')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'RespPattern', 'Respiratory Pattern', 'Respiratory Pattern', 3, 'RespiratoryPattern', 'Garvefen', '2026-12-14 18:42:21.843')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'Activity', '', 'Activity', 4, 'ABsActivity', 'Garvefen', '2026-12-14 18:42:21.857')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'Stimulation', 'Type of Stimulation', 'Stimulation', 4, 'Stimulation', 'Garvefen', '2026-12-14 18:42:21.870')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'SaO2', '', 'SaO2', 2, 1, 'Garvefen', '2026-12-14 18:42:21.880')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'UpdatedBy', '', '', 8, 'Garvefen', '2026-12-14 18:42:21.890')
GO
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'Rate', 'Garvefen', '2026-12-14 18:42:46.720')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'AmtOnPump', 'Garvefen', '2026-12-14 18:42:46.737')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPTAxillary', 'Garvefen', '2026-12-14 18:42:46.747')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempISC', 'Garvefen', '2026-12-14 18:42:46.763')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'SetTempISC', 'Garvefen', '2026-12-14 18:42:46.777')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempOfEnv', 'Garvefen', '2026-12-14 18:42:46.793')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'HeartRate', 'Garvefen', '2026-12-14 18:42:46.810')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'Respirations', 'Garvefen', '2026-12-14 18:42:46.823')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempCoolingSet', 'Garvefen', '2026-12-14 18:42:46.840')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPtEsophagus', 'Garvefen', '2026-12-14 18:42:46.857')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPtScalp', 'Garvefen', '2026-12-14 18:42:46.873')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPtRectal', 'Garvefen', '2026-12-14 18:42:46.887')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPTUnspecified', 'Garvefen', '2026-12-14 18:42:46.897')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2SatPre', 'Garvefen', '2026-12-14 18:42:46.917')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2SatPost', 'Garvefen', '2026-12-14 18:42:46.930')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2Percent', 'Garvefen', '2026-12-14 18:42:46.940')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'TransCO2', 'Garvefen', '2026-12-14 18:42:46.957')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'NIRSHead', 'Garvefen', '2026-12-14 18:42:46.970')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'NIRSKidney', 'Garvefen', '2026-12-14 18:42:46.980')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'CardLL', 'Garvefen', '2026-12-14 18:42:46.990')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'CardHL', 'Garvefen', '2026-12-14 18:42:47.000')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'RespLL', 'Garvefen', '2026-12-14 18:42:47.013')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'RespHL', 'Garvefen', '2026-12-14 18:42:47.023')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'ApneaDelay', 'Garvefen', '2026-12-14 18:42:47.037')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'O2LL', 'Garvefen', '2026-12-14 18:42:47.047')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'O2HL', 'Garvefen', '2026-12-14 18:42:47.060')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'SystLL', 'Garvefen', '2026-12-14 18:42:47.070')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'SysHL', 'Garvefen', '2026-12-14 18:42:47.083')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'DiasLL', 'Garvefen', '2026-12-14 18:42:47.093')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'DiasHL', 'Garvefen', '2026-12-14 18:42:47.107')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'MeanLL', 'Garvefen', '2026-12-14 18:42:47.117')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'MeanHL', 'Garvefen', '2026-12-14 18:42:47.130')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FlowRate', 'Garvefen', '2026-12-14 18:42:47.143')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'CPAPBackgroundRate', 'Garvefen', '2026-12-14 18:42:47.157')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'O2CPAPValue', 'Garvefen', '2026-12-14 18:42:47.170')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'CPAPNasalProngsLength', 'Garvefen', '2026-12-14 18:42:47.187')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTidalVolume', 'Garvefen', '2026-12-14 18:42:47.200')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentMinVolume', 'Garvefen', '2026-12-14 18:42:47.217')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentRate', 'Garvefen', '2026-12-14 18:42:47.230')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentPEEP', 'Garvefen', '2026-12-14 18:42:47.240')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PeepLow', 'Garvefen', '2026-12-14 18:42:47.253')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PeepHigh', 'Garvefen', '2026-12-14 18:42:47.270')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PressureSupport', 'Garvefen', '2026-12-14 18:42:47.283')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentItime', 'Garvefen', '2026-12-14 18:42:47.297')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ITimePercent', 'Garvefen', '2026-12-14 18:42:47.307')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentPIP', 'Garvefen', '2026-12-14 18:42:47.320')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MAP', 'Garvefen', '2026-12-14 18:42:47.337')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentDeltaP', 'Garvefen', '2026-12-14 18:42:47.350')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentHertz', 'Garvefen', '2026-12-14 18:42:47.367')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NOOrdered', 'Garvefen', '2026-12-14 18:42:47.380')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NOAnalyzed', 'Garvefen', '2026-12-14 18:42:47.393')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NO2Analyzed', 'Garvefen', '2026-12-14 18:42:47.407')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MethHGBLevel', 'Garvefen', '2026-12-14 18:42:47.420')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTemp', 'Garvefen', '2026-12-14 18:42:47.433')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'TotalRate', 'Garvefen', '2026-12-14 18:42:47.450')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VTSpontaneous', 'Garvefen', '2026-12-14 18:42:47.463')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VTExhaled', 'Garvefen', '2026-12-14 18:42:47.477')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ExpiratoryTime', 'Garvefen', '2026-12-14 18:42:47.487')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VTExpCalc', 'Garvefen', '2026-12-14 18:42:47.500')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'IP', 'Garvefen', '2026-12-14 18:42:47.513')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTubeTapedAt', 'Garvefen', '2026-12-14 18:42:47.527')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupPIP', 'Garvefen', '2026-12-14 18:42:47.537')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupRate', 'Garvefen', '2026-12-14 18:42:47.550')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentMinVolumeLowAlarm', 'Garvefen', '2026-12-14 18:42:47.563')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentMinVolumeHighAlarm', 'Garvefen', '2026-12-14 18:42:47.577')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentServo', 'Garvefen', '2026-12-14 18:42:47.590')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupITime', 'Garvefen', '2026-12-14 18:42:47.603')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupTemperature', 'Garvefen', '2026-12-14 18:42:47.610')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MapLow', 'Garvefen', '2026-12-14 18:42:47.623')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MapHigh', 'Garvefen', '2026-12-14 18:42:47.633')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ServoLow', 'Garvefen', '2026-12-14 18:42:47.647')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ServoHigh', 'Garvefen', '2026-12-14 18:42:47.657')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NAVALevel', 'Garvefen', '2026-12-14 18:42:47.673')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiPeak', 'Garvefen', '2026-12-14 18:42:47.683')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiMin', 'Garvefen', '2026-12-14 18:42:47.693')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiCatheterLocation', 'Garvefen', '2026-12-14 18:42:47.700')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ApneaTime', 'Garvefen', '2026-12-14 18:42:47.710')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'LeakPercent', 'Garvefen', '2026-12-14 18:42:47.717')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'Ph', 'Garvefen', '2026-12-14 18:42:47.727')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'O2', 'Garvefen', '2026-12-14 18:42:47.733')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'CO2', 'Garvefen', '2026-12-14 18:42:47.740')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'HCO3', 'Garvefen', '2026-12-14 18:42:47.750')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'BaseValue', 'Garvefen', '2026-12-14 18:42:47.757')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'O2Percent', 'Garvefen', '2026-12-14 18:42:47.767')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'CaloriesPerOunce', 'Garvefen', '2026-12-14 18:42:47.787')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'Amount', 'Garvefen', '2026-12-14 18:42:47.797')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'BreastMinutes', 'Garvefen', '2026-12-14 18:42:47.803')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'ResidAmount', 'Garvefen', '2026-12-14 18:42:47.817')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'POml', 'Garvefen', '2026-12-14 18:42:47.827')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'NgGtml', 'Garvefen', '2026-12-14 18:42:47.837')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'TotalForTimeml', 'Garvefen', '2026-12-14 18:42:47.850')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'RunningTotalml', 'Garvefen', '2026-12-14 18:42:47.860')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'UrineCC', 'Garvefen', '2026-12-14 18:42:47.873')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'StoolCC', 'Garvefen', '2026-12-14 18:42:47.880')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'EmesisCC', 'Garvefen', '2026-12-14 18:42:47.893')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'NGCC', 'Garvefen', '2026-12-14 18:42:47.903')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'Hemofiltrate', 'Garvefen', '2026-12-14 18:42:47.917')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1H2OPressure', 'Garvefen', '2026-12-14 18:42:47.927')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1CC', 'Garvefen', '2026-12-14 18:42:47.943')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2H2OPressure', 'Garvefen', '2026-12-14 18:42:47.953')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2CC', 'Garvefen', '2026-12-14 18:42:47.963')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntHeadCirc', 'Garvefen', '2026-12-14 18:42:47.983')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntLength', 'Garvefen', '2026-12-14 18:42:47.993')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntBPD', 'Garvefen', '2026-12-14 18:42:48.010')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntAbdominalGirth', 'Garvefen', '2026-12-14 18:42:48.023')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'TubeDepth', 'Garvefen', '2026-12-14 18:42:48.040')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'HumidityBed', 'Garvefen', '2026-12-14 18:42:48.053')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'ConchaTempBed', 'Garvefen', '2026-12-14 18:42:48.067')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'Lumens', 'Garvefen', '2026-12-14 18:42:48.080')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'InteventionLength', 'Garvefen', '2026-12-14 18:42:48.090')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'HR', 'Garvefen', '2026-12-14 18:42:48.107')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'LengthOfBrady', 'Garvefen', '2026-12-14 18:42:48.117')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'SaO2', 'Garvefen', '2026-12-14 18:42:48.133')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupPEEP', 'Garvefen', '2026-12-14 18:42:48.147')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTubeSize', 'Garvefen', '2026-12-14 18:42:48.160')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MeanPressure', 'Garvefen', '2026-12-14 18:42:48.170')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Sensitivity', 'Garvefen', '2026-12-14 18:42:48.180')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MinuteVolume', 'Garvefen', '2026-12-14 18:42:48.190')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PeakPressure', 'Garvefen', '2026-12-14 18:42:48.207')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'GasTemp', 'Garvefen', '2026-12-14 18:42:48.227')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Flow', 'Garvefen', '2026-12-14 18:42:48.233')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PlateauPressure', 'Garvefen', '2026-12-14 18:42:48.247')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FiO2Low', 'Garvefen', '2026-12-14 18:42:48.260')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FiO2High', 'Garvefen', '2026-12-14 18:42:48.270')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PressureLimitLow', 'Garvefen', '2026-12-14 18:42:48.280')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PressureLimitHigh', 'Garvefen', '2026-12-14 18:42:48.293')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NextRTCheckIn', 'Garvefen', '2026-12-14 18:42:48.310')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfIVml', 'Garvefen', '2026-12-14 18:42:48.323')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfEnteralml', 'Garvefen', '2026-12-14 18:42:48.337')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfBreastMinutes', 'Garvefen', '2026-12-14 18:42:48.350')
INSERT INTO ValueRanges (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfResiduals', 'Garvefen', '2026-12-14 18:42:48.363')
GO
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'Rate', 'Garvefen', '2026-12-14 18:42:48.377')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIVEntries', 'AmtOnPump', 'Garvefen', '2026-12-14 18:42:48.393')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPTAxillary', 'Garvefen', '2026-12-14 18:42:48.403')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempISC', 'Garvefen', '2026-12-14 18:42:48.417')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'SetTempISC', 'Garvefen', '2026-12-14 18:42:48.430')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempOfEnv', 'Garvefen', '2026-12-14 18:42:48.440')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'HeartRate', 'Garvefen', '2026-12-14 18:42:48.453')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'Respirations', 'Garvefen', '2026-12-14 18:42:48.467')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempCoolingSet', 'Garvefen', '2026-12-14 18:42:48.480')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPtEsophagus', 'Garvefen', '2026-12-14 18:42:48.490')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPtScalp', 'Garvefen', '2026-12-14 18:42:48.503')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPtRectal', 'Garvefen', '2026-12-14 18:42:48.513')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals1', 'TempPTUnspecified', 'Garvefen', '2026-12-14 18:42:48.523')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2SatPre', 'Garvefen', '2026-12-14 18:42:48.547')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2SatPost', 'Garvefen', '2026-12-14 18:42:48.557')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'O2Percent', 'Garvefen', '2026-12-14 18:42:48.567')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'TransCO2', 'Garvefen', '2026-12-14 18:42:48.577')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'NIRSHead', 'Garvefen', '2026-12-14 18:42:48.590')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsVitals', 'NIRSKidney', 'Garvefen', '2026-12-14 18:42:48.603')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'CardLL', 'Garvefen', '2026-12-14 18:42:48.617')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'CardHL', 'Garvefen', '2026-12-14 18:42:48.627')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'RespLL', 'Garvefen', '2026-12-14 18:42:48.637')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'RespHL', 'Garvefen', '2026-12-14 18:42:48.643')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'ApneaDelay', 'Garvefen', '2026-12-14 18:42:48.653')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'O2LL', 'Garvefen', '2026-12-14 18:42:48.667')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'O2HL', 'Garvefen', '2026-12-14 18:42:48.680')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'SystLL', 'Garvefen', '2026-12-14 18:42:48.690')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'SysHL', 'Garvefen', '2026-12-14 18:42:48.700')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'DiasLL', 'Garvefen', '2026-12-14 18:42:48.710')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'DiasHL', 'Garvefen', '2026-12-14 18:42:48.723')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'MeanLL', 'Garvefen', '2026-12-14 18:42:48.733')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsMonitors', 'MeanHL', 'Garvefen', '2026-12-14 18:42:48.743')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FlowRate', 'Garvefen', '2026-12-14 18:42:48.757')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'CPAPBackgroundRate', 'Garvefen', '2026-12-14 18:42:48.770')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'O2CPAPValue', 'Garvefen', '2026-12-14 18:42:48.773')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'CPAPNasalProngsLength', 'Garvefen', '2026-12-14 18:42:48.783')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTidalVolume', 'Garvefen', '2026-12-14 18:42:48.790')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentMinVolume', 'Garvefen', '2026-12-14 18:42:48.800')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentRate', 'Garvefen', '2026-12-14 18:42:48.810')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentPEEP', 'Garvefen', '2026-12-14 18:42:48.820')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PeepLow', 'Garvefen', '2026-12-14 18:42:48.833')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PeepHigh', 'Garvefen', '2026-12-14 18:42:48.843')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PressureSupport', 'Garvefen', '2026-12-14 18:42:48.857')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentItime', 'Garvefen', '2026-12-14 18:42:48.863')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ITimePercent', 'Garvefen', '2026-12-14 18:42:48.870')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentPIP', 'Garvefen', '2026-12-14 18:42:48.877')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MAP', 'Garvefen', '2026-12-14 18:42:48.887')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentDeltaP', 'Garvefen', '2026-12-14 18:42:48.893')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentHertz', 'Garvefen', '2026-12-14 18:42:48.900')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NOOrdered', 'Garvefen', '2026-12-14 18:42:48.910')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NOAnalyzed', 'Garvefen', '2026-12-14 18:42:48.917')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NO2Analyzed', 'Garvefen', '2026-12-14 18:42:48.927')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MethHGBLevel', 'Garvefen', '2026-12-14 18:42:48.940')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTemp', 'Garvefen', '2026-12-14 18:42:48.950')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'TotalRate', 'Garvefen', '2026-12-14 18:42:48.967')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VTSpontaneous', 'Garvefen', '2026-12-14 18:42:48.980')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VTExhaled', 'Garvefen', '2026-12-14 18:42:48.990')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ExpiratoryTime', 'Garvefen', '2026-12-14 18:42:49.000')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VTExpCalc', 'Garvefen', '2026-12-14 18:42:49.010')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'IP', 'Garvefen', '2026-12-14 18:42:49.020')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTubeTapedAt', 'Garvefen', '2026-12-14 18:42:49.033')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupPIP', 'Garvefen', '2026-12-14 18:42:49.043')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupRate', 'Garvefen', '2026-12-14 18:42:49.050')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentMinVolumeLowAlarm', 'Garvefen', '2026-12-14 18:42:49.063')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentMinVolumeHighAlarm', 'Garvefen', '2026-12-14 18:42:49.073')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentServo', 'Garvefen', '2026-12-14 18:42:49.087')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupITime', 'Garvefen', '2026-12-14 18:42:49.097')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupTemperature', 'Garvefen', '2026-12-14 18:42:49.113')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MapLow', 'Garvefen', '2026-12-14 18:42:49.123')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MapHigh', 'Garvefen', '2026-12-14 18:42:49.133')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ServoLow', 'Garvefen', '2026-12-14 18:42:49.143')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ServoHigh', 'Garvefen', '2026-12-14 18:42:49.153')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NAVALevel', 'Garvefen', '2026-12-14 18:42:49.163')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiPeak', 'Garvefen', '2026-12-14 18:42:49.177')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiMin', 'Garvefen', '2026-12-14 18:42:49.187')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'EdiCatheterLocation', 'Garvefen', '2026-12-14 18:42:49.197')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'ApneaTime', 'Garvefen', '2026-12-14 18:42:49.203')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'LeakPercent', 'Garvefen', '2026-12-14 18:42:49.213')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'Ph', 'Garvefen', '2026-12-14 18:42:49.223')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'O2', 'Garvefen', '2026-12-14 18:42:49.233')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'CO2', 'Garvefen', '2026-12-14 18:42:49.243')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'HCO3', 'Garvefen', '2026-12-14 18:42:49.250')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsBloodGases', 'BaseValue', 'Garvefen', '2026-12-14 18:42:49.263')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'O2Percent', 'Garvefen', '2026-12-14 18:42:49.273')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'CaloriesPerOunce', 'Garvefen', '2026-12-14 18:42:49.283')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'Amount', 'Garvefen', '2026-12-14 18:42:49.297')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'BreastMinutes', 'Garvefen', '2026-12-14 18:42:49.307')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsIntakes', 'ResidAmount', 'Garvefen', '2026-12-14 18:42:49.320')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'POml', 'Garvefen', '2026-12-14 18:42:49.327')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'NgGtml', 'Garvefen', '2026-12-14 18:42:49.337')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'TotalForTimeml', 'Garvefen', '2026-12-14 18:42:49.347')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'IntakeTotals', 'RunningTotalml', 'Garvefen', '2026-12-14 18:42:49.357')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'UrineCC', 'Garvefen', '2026-12-14 18:42:49.367')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'StoolCC', 'Garvefen', '2026-12-14 18:42:49.380')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'EmesisCC', 'Garvefen', '2026-12-14 18:42:49.390')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'NGCC', 'Garvefen', '2026-12-14 18:42:49.400')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'Hemofiltrate', 'Garvefen', '2026-12-14 18:42:49.410')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1H2OPressure', 'Garvefen', '2026-12-14 18:42:49.420')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector1CC', 'Garvefen', '2026-12-14 18:42:49.433')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2H2OPressure', 'Garvefen', '2026-12-14 18:42:49.447')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsOutputs', 'CTCollector2CC', 'Garvefen', '2026-12-14 18:42:49.460')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntHeadCirc', 'Garvefen', '2026-12-14 18:42:49.470')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntLength', 'Garvefen', '2026-12-14 18:42:49.480')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntBPD', 'Garvefen', '2026-12-14 18:42:49.490')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsAssessments', 'IntAbdominalGirth', 'Garvefen', '2026-12-14 18:42:49.503')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsWounds', 'TubeDepth', 'Garvefen', '2026-12-14 18:42:49.517')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'HumidityBed', 'Garvefen', '2026-12-14 18:42:49.527')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'ConchaTempBed', 'Garvefen', '2026-12-14 18:42:49.537')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsEnvironments', 'Lumens', 'Garvefen', '2026-12-14 18:42:49.550')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsParentCares', 'InteventionLength', 'Garvefen', '2026-12-14 18:42:49.563')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'HR', 'Garvefen', '2026-12-14 18:42:49.570')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'LengthOfBrady', 'Garvefen', '2026-12-14 18:42:49.583')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'NrsABs', 'SaO2', 'Garvefen', '2026-12-14 18:42:49.597')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'JetBackupPEEP', 'Garvefen', '2026-12-14 18:42:49.610')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'VentTubeSize', 'Garvefen', '2026-12-14 18:42:49.620')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MeanPressure', 'Garvefen', '2026-12-14 18:42:49.633')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Sensitivity', 'Garvefen', '2026-12-14 18:42:49.643')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'MinuteVolume', 'Garvefen', '2026-12-14 18:42:49.657')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PeakPressure', 'Garvefen', '2026-12-14 18:42:49.667')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'GasTemp', 'Garvefen', '2026-12-14 18:42:49.680')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'Flow', 'Garvefen', '2026-12-14 18:42:49.693')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PlateauPressure', 'Garvefen', '2026-12-14 18:42:49.707')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FiO2Low', 'Garvefen', '2026-12-14 18:42:49.717')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'FiO2High', 'Garvefen', '2026-12-14 18:42:49.730')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PressureLimitLow', 'Garvefen', '2026-12-14 18:42:49.743')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'PressureLimitHigh', 'Garvefen', '2026-12-14 18:42:49.757')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'InfantO2TherapyRunDetails', 'NextRTCheckIn', 'Garvefen', '2026-12-14 18:42:49.767')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfIVml', 'Garvefen', '2026-12-14 18:42:49.777')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfEnteralml', 'Garvefen', '2026-12-14 18:42:49.783')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfBreastMinutes', 'Garvefen', '2026-12-14 18:42:49.793')
INSERT INTO ValueRangesDRAFT (OrgID, RangeTableName, RangeColumnName, UpdatedBy, UpdatedOn) VALUES ('GARV', 'QuickView', 'SumOfResiduals', 'Garvefen', '2026-12-14 18:42:49.807')
GO
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Oral Airway', 'NOOrdered', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Oral Airway', 'NOAnalyzed', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Oral Airway', 'NO2Analyzed', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Mask (bagging)', 'NOOrdered', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Mask (bagging)', 'NOAnalyzed', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Mask (bagging)', 'NO2Analyzed', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Aerosol', 'NOOrdered', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Aerosol', 'NOAnalyzed', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Aerosol', 'NO2Analyzed', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Hood', 'NOOrdered', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Hood', 'NOAnalyzed', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Hood', 'NO2Analyzed', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('LFNC', 'FlowRate', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('LFNC', 'FlowRateID', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('LFNC', 'NOOrdered', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('LFNC', 'NOAnalyzed', 4, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('LFNC', 'NO2Analyzed', 5, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFNC', 'FlowRate', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFNC', 'FlowRateID', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFNC', 'NOOrdered', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFNC', 'NOAnalyzed', 4, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFNC', 'NO2Analyzed', 5, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal cannula', 'FlowRate', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal cannula', 'FlowRateID', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal cannula', 'NOOrdered', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal cannula', 'NOAnalyzed', 4, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal cannula', 'NO2Analyzed', 5, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Vapotherm', 'FlowRate', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Vapotherm', 'FlowRateID', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Vapotherm', 'VentTemp', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Vapotherm', 'NOOrdered', 4, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Vapotherm', 'NOAnalyzed', 5, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Vapotherm', 'NO2Analyzed', 6, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HHNC', 'FlowRate', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HHNC', 'FlowRateID', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HHNC', 'VentTemp', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HHNC', 'NOOrdered', 4, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HHNC', 'NOAnalyzed', 5, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HHNC', 'NO2Analyzed', 6, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'FlowRate', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'FlowRateID', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'O2CPAPValue', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'CPAPNasalProngsLength', 4, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'NasalProngsSize', 5, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'NasalProngColor', 6, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'NasalCannulaType', 7, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'MaskSizeID', 8, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'VerifyNoLeak', 9, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'VentTemp', 10, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'ByBagMask', 11, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'NOOrdered', 12, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'NOAnalyzed', 13, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'NO2Analyzed', 14, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'FlowRate', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'FlowRateID', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'O2CPAPValue', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'CPAPNasalProngsLength', 4, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'NasalProngsSize', 5, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'NasalProngColor', 6, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'NasalCannulaType', 7, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'MaskSizeID', 8, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'VerifyNoLeak', 9, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'VentTemp', 10, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'ByBagMask', 11, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'NOOrdered', 12, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'NOAnalyzed', 13, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'NO2Analyzed', 14, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VentPIP', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VentPEEP', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'CPAPBackgroundRate', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'FlowRate', 4, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'FlowRateID', 5, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'TotalRate', 6, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'IP', 7, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VentItime', 8, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'PeepLow', 9, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'PeepHigh', 10, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'CPAPNasalProngsLength', 11, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'ExpiratoryTime', 12, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VTExpCalc', 13, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VTSpontaneous', 14, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VTExhaled', 15, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'NasalProngColor', 16, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'NasalCannulaType', 17, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'EDICatheter', 18, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'EdiCatheterLocation', 19, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'NAVALevel', 20, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'EdiPeak', 21, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'EdiMin', 22, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'ApneaTime', 23, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VentMinVolume', 24, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'LeakPercent', 25, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'NOOrdered', 26, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'NOAnalyzed', 27, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'NO2Analyzed', 28, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentPIP', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentPEEP', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentRate', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'PressureSupport', 4, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentTemp', 5, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'CPAPBackgroundRate', 6, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'FlowRate', 7, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'FlowRateID', 8, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'MAP', 9, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentTidalVolume', 10, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentMinVolume', 11, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentMinVolumeLowAlarm', 12, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentMinVolumeHighAlarm', 13, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentItime', 14, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'PeepLow', 15, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'PeepHigh', 16, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'MethHGBLevel', 17, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'TotalRate', 18, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'IP', 19, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'ExpiratoryTime', 20, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VTExpCalc', 21, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'ITimePercent', 22, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VTSpontaneous', 23, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VTExhaled', 24, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentTubeSize', 25, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentTubeTapedAt', 26, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'ETtubeRetaped', 27, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'ETtubeRetapeReasonID', 28, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'EDICatheter', 29, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'EdiCatheterLocation', 30, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'NAVALevel', 31, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'EdiPeak', 32, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'EdiMin', 33, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'ApneaTime', 34, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'NOOrdered', 35, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'NOAnalyzed', 36, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'NO2Analyzed', 37, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentPIP', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentRate', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentDeltaP', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentServo', 4, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentTemp', 5, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentItime', 6, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'MAP', 7, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'FlowRate', 8, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentIERatio', 9, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'PressureSupport', 10, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'MethHGBLevel', 11, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'JetBackupPIP', 12, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'JetBackupPEEP', 13, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'JetBackupRate', 14, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'JetBackupItime', 15, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'JetBackupTemperature', 16, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'JetBackupIERatio', 17, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentTubeSize', 18, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentTubeTapedAt', 19, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'ETtubeRetaped', 20, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'ETtubeRetapeReasonID', 21, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet vent', 'NOOrdered', 22, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet vent', 'NOAnalyzed', 23, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet vent', 'NO2Analyzed', 24, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentPIP', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentPEEP', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentRate', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'PressureSupport', 4, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentTemp', 5, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'CPAPBackgroundRate', 6, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'FlowRate', 7, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'FlowRateID', 8, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'MAP', 9, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentTidalVolume', 10, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentMinVolume', 11, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentMinVolumeLowAlarm', 12, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentMinVolumeHighAlarm', 13, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentItime', 14, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'PeepLow', 15, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'PeepHigh', 16, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'MethHGBLevel', 17, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'TotalRate', 18, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'IP', 19, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'ExpiratoryTime', 20, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VTExpCalc', 21, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'ITimePercent', 22, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VTSpontaneous', 23, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VTExhaled', 24, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentTubeSize', 25, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentTubeTapedAt', 26, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'ETtubeRetaped', 27, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'ETtubeRetapeReasonID', 28, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'EDICatheter', 29, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'EdiCatheterLocation', 30, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'NAVALevel', 31, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'EdiPeak', 32, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'EdiMin', 33, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'ApneaTime', 34, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'NOOrdered', 35, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'NOAnalyzed', 36, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'NO2Analyzed', 37, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentPIP', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentPEEP', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentRate', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'PressureSupport', 4, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentTemp', 5, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'CPAPBackgroundRate', 6, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'FlowRate', 7, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'FlowRateID', 8, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'MAP', 9, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentTidalVolume', 10, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentMinVolume', 11, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentMinVolumeLowAlarm', 12, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentMinVolumeHighAlarm', 13, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentItime', 14, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'PeepLow', 15, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'PeepHigh', 16, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'MethHGBLevel', 17, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'TotalRate', 18, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'IP', 19, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'ExpiratoryTime', 20, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VTExpCalc', 21, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'ITimePercent', 22, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VTSpontaneous', 23, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VTExhaled', 24, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentTubeSize', 25, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentTubeTapedAt', 26, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'ETtubeRetaped', 27, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'ETtubeRetapeReasonID', 28, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'EDICatheter', 29, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'EdiCatheterLocation', 30, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'NAVALevel', 31, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'EdiPeak', 32, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'EdiMin', 33, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'ApneaTime', 34, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'NOOrdered', 35, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'NOAnalyzed', 36, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'NO2Analyzed', 37, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'MAP', 1, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentHertz', 2, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentDeltaP', 3, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentWiggle', 4, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'ITimePercent', 5, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'FlowRate', 6, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'FlowRateID', 7, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentPIP', 8, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentPEEP', 9, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentRate', 10, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentTemp', 11, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'TotalRate', 12, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'MethHGBLevel', 13, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentTubeSize', 14, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentTubeTapedAt', 15, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'ETtubeRetaped', 16, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'ETtubeRetapeReasonID', 16, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'NOOrdered', 17, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'NOAnalyzed', 18, 1)
INSERT INTO O2Relationships (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'NO2Analyzed', 19, 1)
GO
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Oral Airway', 'NOOrdered', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Oral Airway', 'NOAnalyzed', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Oral Airway', 'NO2Analyzed', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Mask (bagging)', 'NOOrdered', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Mask (bagging)', 'NOAnalyzed', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Mask (bagging)', 'NO2Analyzed', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Aerosol', 'NOOrdered', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Aerosol', 'NOAnalyzed', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Aerosol', 'NO2Analyzed', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Hood', 'NOOrdered', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Hood', 'NOAnalyzed', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Hood', 'NO2Analyzed', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('LFNC', 'FlowRate', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('LFNC', 'FlowRateID', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('LFNC', 'NOOrdered', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('LFNC', 'NOAnalyzed', 4, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('LFNC', 'NO2Analyzed', 5, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFNC', 'FlowRate', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFNC', 'FlowRateID', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFNC', 'NOOrdered', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFNC', 'NOAnalyzed', 4, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFNC', 'NO2Analyzed', 5, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal cannula', 'FlowRate', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal cannula', 'FlowRateID', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal cannula', 'NOOrdered', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal cannula', 'NOAnalyzed', 4, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal cannula', 'NO2Analyzed', 5, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Vapotherm', 'FlowRate', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Vapotherm', 'FlowRateID', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Vapotherm', 'VentTemp', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Vapotherm', 'NOOrdered', 4, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Vapotherm', 'NOAnalyzed', 5, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Vapotherm', 'NO2Analyzed', 6, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HHNC', 'FlowRate', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HHNC', 'FlowRateID', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HHNC', 'VentTemp', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HHNC', 'NOOrdered', 4, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HHNC', 'NOAnalyzed', 5, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HHNC', 'NO2Analyzed', 6, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'FlowRate', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'FlowRateID', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'O2CPAPValue', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'CPAPNasalProngsLength', 4, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'NasalProngsSize', 5, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'NasalProngColor', 6, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'NasalCannulaType', 7, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'MaskSizeID', 8, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'VerifyNoLeak', 9, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'VentTemp', 10, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'ByBagMask', 11, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'NOOrdered', 12, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'NOAnalyzed', 13, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('CPAP', 'NO2Analyzed', 14, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'FlowRate', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'FlowRateID', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'O2CPAPValue', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'CPAPNasalProngsLength', 4, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'NasalProngsSize', 5, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'NasalProngColor', 6, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'NasalCannulaType', 7, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'MaskSizeID', 8, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'VerifyNoLeak', 9, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'VentTemp', 10, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'ByBagMask', 11, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'NOOrdered', 12, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'NOAnalyzed', 13, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('BCPAP', 'NO2Analyzed', 14, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VentPIP', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VentPEEP', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'CPAPBackgroundRate', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'FlowRate', 4, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'FlowRateID', 5, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'TotalRate', 6, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'IP', 7, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VentItime', 8, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'PeepLow', 9, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'PeepHigh', 10, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'CPAPNasalProngsLength', 11, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'ExpiratoryTime', 12, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VTExpCalc', 13, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VTSpontaneous', 14, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VTExhaled', 15, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'NasalProngColor', 16, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'NasalCannulaType', 17, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'EDICatheter', 18, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'EdiCatheterLocation', 19, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'NAVALevel', 20, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'EdiPeak', 21, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'EdiMin', 22, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'ApneaTime', 23, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'VentMinVolume', 24, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'LeakPercent', 25, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'NOOrdered', 26, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'NOAnalyzed', 27, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Nasal vent', 'NO2Analyzed', 28, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentPIP', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentPEEP', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentRate', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'PressureSupport', 4, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentTemp', 5, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'CPAPBackgroundRate', 6, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'FlowRate', 7, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'FlowRateID', 8, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'MAP', 9, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentTidalVolume', 10, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentMinVolume', 11, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentMinVolumeLowAlarm', 12, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentMinVolumeHighAlarm', 13, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentItime', 14, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'PeepLow', 15, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'PeepHigh', 16, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'MethHGBLevel', 17, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'TotalRate', 18, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'IP', 19, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'ExpiratoryTime', 20, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VTExpCalc', 21, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'ITimePercent', 22, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VTSpontaneous', 23, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VTExhaled', 24, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentTubeSize', 25, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'VentTubeTapedAt', 26, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'ETtubeRetaped', 27, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'ETtubeRetapeReasonID', 28, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'EDICatheter', 29, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'EdiCatheterLocation', 30, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'NAVALevel', 31, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'EdiPeak', 32, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'EdiMin', 33, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'ApneaTime', 34, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'NOOrdered', 35, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'NOAnalyzed', 36, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure vent', 'NO2Analyzed', 37, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentPIP', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentRate', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentDeltaP', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentServo', 4, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentTemp', 5, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentItime', 6, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'MAP', 7, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'FlowRate', 8, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentIERatio', 9, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'PressureSupport', 10, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'MethHGBLevel', 11, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'JetBackupPIP', 12, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'JetBackupPEEP', 13, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'JetBackupRate', 14, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'JetBackupItime', 15, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'JetBackupTemperature', 16, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'JetBackupIERatio', 17, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentTubeSize', 18, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'VentTubeTapedAt', 19, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'ETtubeRetaped', 20, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet Vent', 'ETtubeRetapeReasonID', 21, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet vent', 'NOOrdered', 22, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet vent', 'NOAnalyzed', 23, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Jet vent', 'NO2Analyzed', 24, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentPIP', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentPEEP', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentRate', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'PressureSupport', 4, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentTemp', 5, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'CPAPBackgroundRate', 6, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'FlowRate', 7, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'FlowRateID', 8, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'MAP', 9, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentTidalVolume', 10, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentMinVolume', 11, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentMinVolumeLowAlarm', 12, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentMinVolumeHighAlarm', 13, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentItime', 14, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'PeepLow', 15, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'PeepHigh', 16, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'MethHGBLevel', 17, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'TotalRate', 18, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'IP', 19, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'ExpiratoryTime', 20, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VTExpCalc', 21, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'ITimePercent', 22, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VTSpontaneous', 23, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VTExhaled', 24, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentTubeSize', 25, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'VentTubeTapedAt', 26, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'ETtubeRetaped', 27, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'ETtubeRetapeReasonID', 28, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'EDICatheter', 29, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'EdiCatheterLocation', 30, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'NAVALevel', 31, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'EdiPeak', 32, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'EdiMin', 33, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'ApneaTime', 34, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'NOOrdered', 35, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'NOAnalyzed', 36, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Pressure support', 'NO2Analyzed', 37, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentPIP', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentPEEP', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentRate', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'PressureSupport', 4, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentTemp', 5, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'CPAPBackgroundRate', 6, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'FlowRate', 7, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'FlowRateID', 8, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'MAP', 9, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentTidalVolume', 10, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentMinVolume', 11, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentMinVolumeLowAlarm', 12, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentMinVolumeHighAlarm', 13, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentItime', 14, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'PeepLow', 15, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'PeepHigh', 16, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'MethHGBLevel', 17, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'TotalRate', 18, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'IP', 19, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'ExpiratoryTime', 20, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VTExpCalc', 21, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'ITimePercent', 22, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VTSpontaneous', 23, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VTExhaled', 24, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentTubeSize', 25, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'VentTubeTapedAt', 26, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'ETtubeRetaped', 27, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'ETtubeRetapeReasonID', 28, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'EDICatheter', 29, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'EdiCatheterLocation', 30, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'NAVALevel', 31, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'EdiPeak', 32, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'EdiMin', 33, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'ApneaTime', 34, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'NOOrdered', 35, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'NOAnalyzed', 36, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('Volume vent', 'NO2Analyzed', 37, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'MAP', 1, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentHertz', 2, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentDeltaP', 3, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentWiggle', 4, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'ITimePercent', 5, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'FlowRate', 6, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'FlowRateID', 7, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentPIP', 8, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentPEEP', 9, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentRate', 10, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentTemp', 11, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'TotalRate', 12, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'MethHGBLevel', 13, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentTubeSize', 14, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'VentTubeTapedAt', 15, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'ETtubeRetaped', 16, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'ETtubeRetapeReasonID', 16, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'NOOrdered', 17, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'NOAnalyzed', 18, 1)
INSERT INTO O2RelationshipsDRAFT (DeliveryMode, ColumnName, SortOrder, CurrentlyActive) VALUES ('HFO', 'NO2Analyzed', 19, 1)
GO

-- The O2 details screen (frmO2Therapy, Vitals 2's O2 Mode button) also takes Vitals 2's respiratory treatment and TcPO2,
-- which the builder's set-up lacks: their columns, column descriptions and column definitions on the NrsVitals grid,
-- inactive (out of any split, as MakeColumnInactive leaves a column), so the screen finds them and hides them.
ALTER TABLE NrsVitals ADD RespiratoryTreatment nvarchar(500) NULL, InternalRespiratoryTreatment varchar(500) NULL, TcPO2 float NULL
GO
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode) VALUES ('GARV', 'NrsVitals', 'RespiratoryTreatment', 'Respiratory Treatment', 'Resp Treatment', 4, 'RespiratoryTreatment')
INSERT INTO NNMColumnDescriptions (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsVitals', 'TcPO2', 'Transcutaneous PO2', 'TcPO2', 2, 1)
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, FlowsheetListCode) VALUES ('GARV', 'NrsVitals', 'RespiratoryTreatment', 'Respiratory Treatment', 'Resp Treatment', 4, 'RespiratoryTreatment')
INSERT INTO NNMColumnDescriptionsDRAFT (OrgID, NNMTableName, NNMColumnName, ShortDescription, PrintLabel, Type, NumDecimalPlaces) VALUES ('GARV', 'NrsVitals', 'TcPO2', 'Transcutaneous PO2', 'TcPO2', 2, 1)
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable, ActiveDateHistory) VALUES (16, -1, -1, 999, 'NrsVitals', 'NrsVitals', 'RespiratoryTreatment', 'Resp Treatment', 52, 52, 52.0, 0, 0, 1, '<DocumentElement><History><StartDateTime>0001-01-01T00:00:00</StartDateTime><endDateTime>2000-01-01T07:00:00</endDateTime></History></DocumentElement>')
INSERT INTO GridColumnDefinitions (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable, ActiveDateHistory) VALUES (16, -1, -1, 999, 'NrsVitals', 'NrsVitals', 'TcPO2', 'TcPO2', 34, 34, 34.0, 0, 0, 1, '<DocumentElement><History><StartDateTime>0001-01-01T00:00:00</StartDateTime><endDateTime>2000-01-01T07:00:00</endDateTime></History></DocumentElement>')
INSERT INTO GridColumnDefinitionsDRAFT (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable, ActiveDateHistory) VALUES (4, -1, -1, 999, 'NrsVitals', 'NrsVitals', 'RespiratoryTreatment', 'Resp Treatment', 52, 52, 52.0, 0, 0, 1, '<DocumentElement><History><StartDateTime>0001-01-01T00:00:00</StartDateTime><endDateTime>2000-01-01T07:00:00</endDateTime></History></DocumentElement>')
INSERT INTO GridColumnDefinitionsDRAFT (GridID, SplitID, SplitIndex, SortOrder, GridTable, DBTableName, DBColumnName, Caption, MinWidth, MaxWidth, Proportion, CopyForward, CurrentlyActive, UserConfigurable, ActiveDateHistory) VALUES (4, -1, -1, 999, 'NrsVitals', 'NrsVitals', 'TcPO2', 'TcPO2', 34, 34, 34.0, 0, 0, 1, '<DocumentElement><History><StartDateTime>0001-01-01T00:00:00</StartDateTime><endDateTime>2000-01-01T07:00:00</endDateTime></History></DocumentElement>')
GO
-- A code-list type row for each list the flowsheet columns name, as FlowsheetInactiveColumnBuilder.AddFlowsheetCodesList
-- writes one (TypeID and CodeType the list's name, UserMaintainable its default): the column's "Edit Flowsheet Codes"
-- (FlowsheetGrid EditFlowsheetCodes) and the grid designer's new column read them. The three system lists have their own tables.
INSERT INTO NursingFlowsheetCodeTypes (TypeID, CodeType) SELECT DISTINCT FlowsheetListCode, FlowsheetListCode FROM NNMColumnDescriptions WHERE FlowsheetListCode IS NOT NULL AND FlowsheetListCode NOT IN ('Formulas', 'FeedingMethods', 'O2DeliveryModes')
GO
