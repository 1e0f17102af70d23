' Enumerations for document engine error severity, output destination, and patient-and-day batch
' scope.
Namespace Flowsheet

Public Enum DocEngineErrType
    Warning
    AskToContinue
    MustExit
End Enum

Public Enum DocumentOutputTypeEnum
    Print
    Preview
    Export
    HL7Interface
End Enum

Public Enum DocumentBatchTypeEnum
    OnePatientOneDay
    OnePatientMultiDays
    AllPatientsOneDay
End Enum


End Namespace
