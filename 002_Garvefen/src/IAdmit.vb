''' <summary>
''' Read-only admission view: a numeric ID and an optional admit time.
''' </summary>
Public Interface IAdmit

    ReadOnly Property AdmitID As Double
    ReadOnly Property AdmitDateTime As Date?

End Interface
