' Shared constants for NICU handling: the calculated-field key text and the patient ID value of
' -1.
Namespace Dashboard.FHIR
Public Class Constants
    Public Const CalculatedFieldForNICUPKValue As String = "NICU"
    Public Const PatientIDForNICUField As Integer = -1
End Class
End Namespace
