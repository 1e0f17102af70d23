' A CDA section builds itself into a CDADocument, generates its derived text, and validates
' itself.
Option Strict On
Option Explicit On
Namespace cdaModule.CDASections
    Public Interface ICDASection
        Sub BuildSectionAndAddToDocument(ByVal doc As CDADocument)
        Function GenerateDerivedText() As String
        Function Validate(ByVal doc As CDADocument) As Boolean
    End Interface
End Namespace
