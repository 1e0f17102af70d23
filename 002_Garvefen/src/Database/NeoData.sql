-- NeoData database schema (the Dashboard plug-in's database, the one neodata.cfg names; its name is neodata, as the
-- plug-in's set-up of change tracking names it), SQL Server dialect: the tables the plug-in and NeoData/ read.
-- Create it on the SQL Server stand-in:
--   mono stubs/SqlServer/bin/Debug/net48/SqlServer.exe --data DIR --init neodata 002_Garvefen/src/Database/NeoData.sql
-- The dashboard's set-up tables (DashboardPanelClasses, DashboardPanelDefinitionMappings, DashboardMeasures) are made
-- by NDDashboardPlugin.PerformInitialDataLoad.

CREATE TABLE Pregnancies (
    PregnancyID int IDENTITY(1,1) PRIMARY KEY
)

CREATE TABLE Patients (
    PatientID int IDENTITY(1,1) PRIMARY KEY,
    PregnancyID int NULL,
    MedRecNum varchar(50) NULL,
    LastName varchar(50) NULL,
    FirstName varchar(50) NULL,
    Sex varchar(20) NULL,
    Twin varchar(10) NULL,
    BirthDate datetime NULL,
    GestAge int NULL,
    GestAgeDays int NULL,
    Address1 varchar(100) NULL,
    Address2 varchar(100) NULL,
    City varchar(50) NULL,
    State varchar(20) NULL,
    Zip varchar(20) NULL,
    County varchar(50) NULL
)

CREATE TABLE CurrentPatients (
    PatientID int PRIMARY KEY
)

CREATE TABLE Admissions (
    AdmitID int IDENTITY(1,1) PRIMARY KEY,
    PatientID int NOT NULL,
    HospitalID int NULL,
    AdmitDate datetime NULL
)

CREATE TABLE DailyInfo (
    DailyInfoID int IDENTITY(1,1) PRIMARY KEY,
    PatientID int NOT NULL,
    [Date] datetime NOT NULL,
    DailyWeight float NULL,
    DailyLength float NULL,
    DailyHC float NULL,
    DailyAbCirc float NULL,
    HeartRate varchar(20) NULL,
    RespRate varchar(20) NULL,
    FiO2 float NULL,
    FiO2Max float NULL,
    PainScore int NULL,
    Support varchar(50) NULL,
    TotalFluids float NULL
)

CREATE TABLE Medications (
    MedicationID int IDENTITY(1,1) PRIMARY KEY,
    PatientID int NOT NULL,
    Medication varchar(100) NULL,
    Dose varchar(100) NULL,
    StartDate datetime NULL
)

CREATE TABLE Diagnoses (
    DiagnosisID int IDENTITY(1,1) PRIMARY KEY,
    PatientID int NOT NULL,
    Diagnosis varchar(200) NULL,
    Severity varchar(50) NULL,
    ICD10 varchar(20) NULL,
    ICD9 varchar(20) NULL,
    SNOMED varchar(20) NULL,
    StartDate datetime NULL,
    EndDate datetime NULL,
    InactiveDate datetime NULL
)

CREATE TABLE Users (
    UserName varchar(50) PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1
)

CREATE TABLE InteropSettings (
    Setting varchar(100) PRIMARY KEY,
    CurrentValue varchar(500) NULL
)
GO
