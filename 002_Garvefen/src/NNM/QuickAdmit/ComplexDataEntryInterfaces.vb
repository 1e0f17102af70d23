' Contracts for complex Quick Admit entries: field definition and control-strategy setup, and a
' required-condition check that reports the failing field through ByRef ErrFieldName. Separate
' interfaces supply standalone required checks and disallowed checks with a reason.
Namespace NNM.QuickAdmit

    Public Interface IComplexDataEntry
        Sub SetFieldDef(ByVal FieldDef As FieldDef)
        Sub CreateCtlStrategy(ByVal EnvData As ComplexEnvData)
        Function MeetsIsRequiredCondition(ByVal Entity As QuickAdmitData, ByRef ErrFieldName As String) As Boolean
    End Interface
    Public Interface IComplexIsRequired
        Function IsRequired() As Boolean
    End Interface
    Public Interface IComplexIsDisallowed
        Function IsDisallowed() As Boolean
        Function GetDisallowedReason() As String
    End Interface
End Namespace
