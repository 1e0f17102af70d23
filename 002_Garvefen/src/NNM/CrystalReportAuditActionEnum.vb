Imports System.ComponentModel
Namespace NNM
''' <summary>
''' {Reports.InfantID, Sites.StaffID, LookupValue.Category, AuditActionType.Value}
''' </summary>
Public Enum CrystalReportAuditActionEnum
    ''' <summary>
    ''' Implicit values: Copy is 0, Print is 1 and View is 2.
    ''' </summary>
    Copy
    Print
    View
End Enum
End Namespace
