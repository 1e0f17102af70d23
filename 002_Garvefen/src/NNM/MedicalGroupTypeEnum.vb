' One-letter string codes for medical group types, held as module constants.
Namespace NNM
Public Module MedicalGroupTypeEnum
    Public Const DoctorsMedicalGroup As String = "D"
    Public Const PersonnelAgencies As String = "P"
End Module
End Namespace
