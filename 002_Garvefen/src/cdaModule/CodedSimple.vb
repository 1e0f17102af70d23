Namespace cdaModule

    ''' <summary>
    ''' A concept code with one code system and no translations.
    ''' </summary>
    Public Class CodedSimple
        Inherits ConceptDescriptor
       
        Public Sub New()
            ' Defaults to tag "code" with an empty code system, name and version.
            Me.New("code", "", "", "")
        End Sub
        ''' <param name="tagName">The tagName of the element</param>
        Public Sub New(ByVal tagName As String)
            ' Leaves the code system, name and version at the base class defaults.
            MyBase.New(tagName)
        End Sub

        ''' <summary>
        ''' Constructor that sets up a conceptdescriptor with a single code.
        ''' </summary>
        ''' <param name="tagName">The tagName of the element</param>
        ''' <param name="codeSystem">The numeric code system (ie 2.16.800.1.113883...) built from the OID (object identifiers).  This must be an OID</param>
        ''' <param name="codeSystemName">The name of the code system, such as LOINC, SNOMED, etc.</param>
        ''' <param name="codeSystemVersion">Codes sometimes have versions.  If the version is blank, it will not appear in the final CDA</param>
        Public Sub New(ByVal tagName As String, ByVal codeSystem As String, ByVal codeSystemName As String, ByVal codeSystemVersion As String)
            MyBase.New(tagName)
            Me.CodeSystem = codeSystem
            Me.CodeSystemName = codeSystemName
            Me.CodeSystemVersion = codeSystemVersion
        End Sub
    End Class

End Namespace
