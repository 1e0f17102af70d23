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
INSERT INTO MedicalStaff (MedicalStaffID, StaffCategory, LastName, FirstName, Active) VALUES ('admin', 'D', 'Administrator', 'System', 1)
INSERT INTO SecurityInfo (MedStaffID, PrimaryOrgID, ActiveFlag, NumberFailedLogins, LockedOut, NormalRoleID, Salt, PasswordHash) VALUES ('admin', 'GARV', 1, 0, 0, 1, 'xI17k5m52/RpDGkd0NUYPA==', 'wQSpP/dUtMsgOyo7xfp7U5OVV1ZsKpohaDMy58zaPYs=')

-- The flowsheet grids that LoadCache links as parent and child (FlowsheetGridDefinitions.SetupParentChildGridRelationships)
-- and Patient Central's notes grid, live and draft, so that a first start loads its caches and opens Patient Central;
-- their splits and columns are set up in the grid designer.
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (1, 1, 'NrsIntakes', 'NrsIntakes', 'Intakes')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (1, 2, 'IntakeTotals', 'IntakeTotals', 'Intake Totals')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (1, 3, 'NrsIVs', 'NrsIVs', 'IVs')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (1, 4, 'NrsIVEntries', 'NrsIVEntries', 'IV Entries')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (1, 5, 'NrsNursingCares', 'NrsNursingCares', 'Nursing Cares')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (1, 6, 'NrsWounds', 'NrsWounds', 'Wounds')
INSERT INTO GridDefinitions (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (2, 1, 'PatientNotes', 'PatientNotes', 'Notes')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (1, 1, 'NrsIntakes', 'NrsIntakes', 'Intakes')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (1, 2, 'IntakeTotals', 'IntakeTotals', 'Intake Totals')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (1, 3, 'NrsIVs', 'NrsIVs', 'IVs')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (1, 4, 'NrsIVEntries', 'NrsIVEntries', 'IV Entries')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (1, 5, 'NrsNursingCares', 'NrsNursingCares', 'Nursing Cares')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (1, 6, 'NrsWounds', 'NrsWounds', 'Wounds')
INSERT INTO GridDefinitionsDRAFT (TabID, OrderWithinTab, TableName, GridTable, Caption) VALUES (2, 1, 'PatientNotes', 'PatientNotes', 'Notes')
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
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowGlobalTemplates', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowGlobalTextCommentTemplates', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowInsertAppendForPhysicalExams', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('allownotecopy', '0', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('AllowOneLogin', '0', 0)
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
    UpdatedOn datetime NULL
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
    UpdatedOn datetime NULL
)

INSERT INTO FeatureLocks (FeatureName, FeatureDescription, IsLocked, PatientID) VALUES ('frmEventFlowsheetsSetup', 'Event Flowsheet Setup', 0, 0)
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
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('QuickAdmitFields', 'InfantGender;InfantFirstName;InfantLastName;DOB;InfantBirthWeight;GA;InfantMRN;UltimateDeliveryMethod;MotherFirstName;MotherLastName;AmDT;DeptID;AdmitDocID;AdmitWeight;AdmitWorkingWeight;Pedia;InfantReferredByAdmit', 0)
INSERT INTO Settings (Setting, CurrentValue, Attributes) VALUES ('QuickAdmitFieldsDraft', 'InfantGender;InfantFirstName;InfantLastName;DOB;InfantBirthWeight;GA;InfantMRN;UltimateDeliveryMethod;MotherFirstName;MotherLastName;AmDT;DeptID;AdmitDocID;AdmitWeight;AdmitWorkingWeight;Pedia;InfantReferredByAdmit', 0)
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
ALTER TABLE GridDefinitions ADD RevisionLimitStrategy int NULL
GO
ALTER TABLE GridDefinitions ADD RequireCommentForRevision bit NOT NULL DEFAULT 0
GO
ALTER TABLE GridDefinitions ADD LastMovedToProductionBy nvarchar(15) NULL
GO
ALTER TABLE GridDefinitions ADD LastMovedToProductionOn datetime NULL
GO
ALTER TABLE GridDefinitionsDRAFT ADD IDColumnName nvarchar(50) NULL
GO
ALTER TABLE GridDefinitionsDRAFT ADD AllowDefaultColumnValues bit NOT NULL DEFAULT 0
GO
ALTER TABLE GridDefinitionsDRAFT ADD AllowPersonalColumnOrder bit NOT NULL DEFAULT 0
GO
ALTER TABLE GridDefinitionsDRAFT ADD CopyForwardStrategy int NULL
GO
ALTER TABLE GridDefinitionsDRAFT ADD RevisionLimitStrategy int NULL
GO
ALTER TABLE GridDefinitionsDRAFT ADD RequireCommentForRevision bit NOT NULL DEFAULT 0
GO
ALTER TABLE GridDefinitionsDRAFT ADD LastMovedToProductionBy nvarchar(15) NULL
GO
ALTER TABLE GridDefinitionsDRAFT ADD LastMovedToProductionOn datetime NULL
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
    ShowMostRecentTime bit NOT NULL DEFAULT 1,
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
    ShowMostRecentTime bit NOT NULL DEFAULT 1,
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
    ActiveDateHistory nvarchar(2000) NULL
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
    ActiveDateHistory nvarchar(2000) NULL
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
    StartTime varchar(11) NULL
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
    Formulas bit NOT NULL DEFAULT 0,
    InfantAdmitResuscitations bit NOT NULL DEFAULT 0,
    Infants bit NOT NULL DEFAULT 0,
    MaternalComplications bit NOT NULL DEFAULT 0,
    MaternalMedications bit NOT NULL DEFAULT 0,
    MedicationCodes bit NOT NULL DEFAULT 0,
    medicationroutes bit NOT NULL DEFAULT 0,
    ProblemCodes bit NOT NULL DEFAULT 0,
    ProcedureCodes bit NOT NULL DEFAULT 0,
    SystemUse bit NOT NULL DEFAULT 0
)

CREATE TABLE FeedingMethods (
    FeedingMethodID nvarchar(50) NOT NULL PRIMARY KEY,
    Description nvarchar(max) NULL,
    Intakes nvarchar(255) NULL,
    Type int NULL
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
    VTSpontaneous nvarchar(255) NULL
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
    Color bit NOT NULL DEFAULT 0,
    DataDate datetime NULL,
    DataTime varchar(11) NULL,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EntryType nvarchar(255) NULL,
    EventFlowsheetID int NULL,
    HR bit NOT NULL DEFAULT 0,
    InternalActivity nvarchar(255) NULL,
    InternalObservation nvarchar(255) NULL,
    InternalRespPattern nvarchar(255) NULL,
    LengthOfBrady bit NOT NULL DEFAULT 0,
    LongComments nvarchar(max) NULL,
    MonitorAudit nvarchar(255) NULL,
    Observation bit NOT NULL DEFAULT 0,
    RespPattern bit NOT NULL DEFAULT 0,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    SaO2 bit NOT NULL DEFAULT 0,
    Stimulation bit NOT NULL DEFAULT 0,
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
    VerifiedOn datetime NULL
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
    ZincMgPerDeciliter nvarchar(255) NULL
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
    StartDate datetime NULL,
    StartTime varchar(11) NULL,
    StopDate datetime NULL,
    StopTime varchar(11) NULL,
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
    Albumin bit NOT NULL DEFAULT 0,
    BagHungBy nvarchar(50) NULL,
    BloodProduct bit NOT NULL DEFAULT 0,
    BloodUnitNumber nvarchar(255) NULL,
    CalciumGluconate bit NOT NULL DEFAULT 0,
    CalciumGluconateUnit nvarchar(50) NULL,
    ComponentsDescription nvarchar(max) NULL,
    continuedfromid nvarchar(50) NULL,
    DataDateTime datetime NULL,
    EarlyHyperal bit NOT NULL DEFAULT 0,
    EntityDateTime datetime NULL,
    EntityID float NULL,
    EventFlowsheetID int NULL,
    Heparin bit NOT NULL DEFAULT 0,
    HyperalBagVolume bit NOT NULL DEFAULT 0,
    HyperalDextrosePct bit NOT NULL DEFAULT 0,
    HyperalHeparin bit NOT NULL DEFAULT 0,
    HyperalProteinGrams bit NOT NULL DEFAULT 0,
    InternalBloodProduct nvarchar(255) NULL,
    IVIDUserAssigned nvarchar(255) NULL,
    KAcetate bit NOT NULL DEFAULT 0,
    KAcetateUnit nvarchar(50) NULL,
    KCL bit NOT NULL DEFAULT 0,
    KCLUnit nvarchar(50) NULL,
    LipidsID bit NOT NULL DEFAULT 0,
    LongComments nvarchar(max) NULL,
    MedicationConcentration bit NOT NULL DEFAULT 0,
    MedicationConcentrationUOM nvarchar(50) NULL,
    MedicationGivenID int NULL,
    MedicationGivenIDs nvarchar(255) NULL,
    MonitorAudit nvarchar(255) NULL,
    NaAcetate bit NOT NULL DEFAULT 0,
    NaAcetateUnit nvarchar(50) NULL,
    NaCL bit NOT NULL DEFAULT 0,
    NaCLUnit nvarchar(50) NULL,
    NormalSaline nvarchar(255) NULL,
    Revised bit NOT NULL DEFAULT 0,
    Revision int NULL,
    SolutionDextrosePct bit NOT NULL DEFAULT 0,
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
    Operator nvarchar(255) NULL,
    SortOrder int NULL,
    Value1 nvarchar(255) NULL,
    Value2 float NULL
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
    Active bit NOT NULL DEFAULT 1,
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
    AdmissionTime varchar(11) NULL,
    AssignedLocation nvarchar(255) NULL,
    AssignedLocation1 nvarchar(255) NULL,
    AssignedLocation2 nvarchar(255) NULL,
    AssignedRoom nvarchar(255) NULL,
    BandNumber nvarchar(255) NULL,
    BirthDate datetime NULL,
    BirthOrder int NULL,
    BirthTime varchar(11) NULL,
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
    MsgTime varchar(11) NULL,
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
    FDISP int NULL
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
    Comments nvarchar(max) NULL
)

CREATE TABLE ListInfantMotherBirth (
    ListInfantMotherBirthID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OrgID nvarchar(50) NULL,
    PatientID int NULL,
    BirthDate datetime NULL,
    BirthHospitalID nvarchar(50) NULL,
    BirthOrder int NULL,
    BirthWeight float NULL,
    FirstName nvarchar(255) NULL,
    InfantMedRecordNum nvarchar(255) NULL,
    LastName nvarchar(255) NULL,
    MotherID int NULL,
    OutOfTotalBirths int NULL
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
    OrderDetails nvarchar(max) NULL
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
    Score int NULL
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
    FHHProblemListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    FHHProblem nvarchar(255) NULL,
    ListID int NULL
)

CREATE TABLE FHHProblemStatusList (
    FHHProblemStatusListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    FHHProblemStatus nvarchar(55) NULL,
    ListID int NULL,
    SNOMED nvarchar(20) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE FHHRelativeList (
    FHHRelativeListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    FHHRelative nvarchar(55) NULL,
    ListID int NULL,
    RelationDegree float NULL,
    SNOMED nvarchar(20) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE FHHStatusList (
    FHHStatusListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    FHHStatus nvarchar(55) NULL,
    ListID int NULL,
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
    MedicationAllergyReactionListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    ListID int NULL,
    Reaction nvarchar(100) NULL,
    UpdatedBy nvarchar(50) NULL,
    UpdatedOn datetime NULL
)

CREATE TABLE MedicationAllergySeverityList (
    MedicationAllergySeverityListID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    ListID int NULL,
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
ALTER TABLE NursingFlowsheetCodes ADD DeleteNotAllowed bit NULL, InactiveNotAllowed bit NULL, WorkingSelectFlag bit NULL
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
SELECT n.*, t.NoteTypeDescription, cf.FullNameLastFirstMiddle AS CreatedFor
FROM PatientNotes n LEFT JOIN NoteTypes t ON t.NoteTypeID = n.NoteTypeID
     LEFT JOIN MedicalStaff cf ON cf.MedicalStaffID = n.CreatedForUserID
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
SELECT i.*, f.FormulaName, f.MotherMilkPercent, f.DonorMilkPercent, f.FormulaPercent, m.Description, m.Type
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
