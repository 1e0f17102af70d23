' Single-letter string codes for staff categories, one constant per category, compared as strings
' rather than enum values.
Namespace NNM
    Public Module StaffCategoryEnum
        Public Const Doctors As String = "D"
        Public Const Nurses As String = "N"
        Public Const Technicians As String = "T"
        Public Const UnitSecretaries As String = "U"
        Public Const AncillaryServiceStaff As String = "A"
    End Module
End Namespace
