''' <summary>
''' Read-only patient record exposing IDs, a name, an optional birth time and the active admission
''' as an IAdmit.
''' </summary>
Public Interface IInfant

        ReadOnly Property PatientID() As Integer

        ReadOnly Property BirthDateTime() As Date?

        ReadOnly Property OrgID() As String

        ReadOnly Property FullName() As String

        ReadOnly Property ActiveAdmission() As IAdmit

End Interface
