Imports System.ComponentModel
Namespace NNM
''' <summary>
''' {Reports.InfantID, Sites.StaffID, LookupValue.Category, AuditTypeEnum.Value}
''' </summary>
Public Enum CrystalReportAuditTypeEnum
    ''' <summary>
    ''' NoAuditing is 0, the value of any unassigned variable of this type.
    ''' </summary>
    NoAuditing
    SingleInfant
    MultipleInfants
End Enum
End Namespace
