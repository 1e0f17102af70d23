' Holds a URI as plain text that XmlSerializer writes as the value attribute; construction does no
' parsing or validation.
Imports System.Xml.Serialization

Namespace Dashboard.FHIR
    Public Class URIType
        <XmlAttribute()>
        Public Property value As String 'of type anyURI
        Public Sub New()

        End Sub
        Public Sub New(value As String)
            Me.value = value
        End Sub
        Public Shared Function BuildURI(value As String) As URIType
            Return New URIType(value)
        End Function

    End Class
End Namespace
