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
    ''' <summary>
    ''' The name the grid printing uses for NoAuditing.
    ''' </summary>
    SkipAudit = NoAuditing
End Enum
End Namespace
