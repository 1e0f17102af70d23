Namespace cdaModule

    ''' <summary>
    ''' A concept code whose element can carry translation child elements for equivalent codes in
    ''' other systems.
    ''' </summary>
    Public Class CodedWithEquivalents
        Inherits ConceptDescriptor

        Private _translations As isoCollection(Of ConceptDescriptor)

        ''' <summary>
        ''' CDA concept codes can contain a collection of translations that are equivolent coding (e.g. ICD9 to equivolent ICD10 codes)
        ''' </summary>
        ''' <value>A collection of equivalent translations of this one code to another code</value>
        Public Property Translations() As isoCollection(Of ConceptDescriptor)
            Get
                Return _translations
            End Get
            Set(value As isoCollection(Of ConceptDescriptor))
                Me._translations = value
            End Set
        End Property

        Public Sub New()
            Me.New("code")

        End Sub
        Public Sub New(ByVal tagName As String)
            MyBase.New(tagName)
            Translations = New isoCollection(Of ConceptDescriptor)
        End Sub

        ''' <summary>
        ''' Add a translation to another code system
        ''' </summary>
        ''' <param name="newItem"></param>
        ''' <remarks></remarks>
        Public Sub AddTranslation(ByVal newItem As ConceptDescriptor)
            ' The TagName of the passed object itself becomes "translation", which changes it
            ' wherever else that object is used. Items added straight to Translations keep their
            ' tag.
            newItem.TagName = "translation"
            Translations.Add(newItem)

        End Sub

        Public Overrides Function ToXML(xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
            'Call the inherited method to generate the standard code
            Dim xmlElement As System.Xml.XmlElement = MyBase.ToXML(xmlDoc)

            'Add translations if they exist
            For Each item In Translations
                ' Each translation is appended after the base element's content. Translations must
                ' not be set to Nothing, or this loop throws.
                xmlElement.AppendChild(item.ToXML(xmlDoc))
            Next

            Return xmlElement
        End Function
    End Class

End Namespace
