' Holds one Boolean that XmlSerializer writes as the value attribute of its owning element, e.g.
' Patient's active becomes <active value="true"/>.
Imports System.Xml.Serialization

Namespace Dashboard.FHIR
    <Serializable()>
    Public Class BooleanType
        <XmlAttribute()>
        Public Property value As Boolean

        Public Sub New(value As Boolean)
            Me.value = value
        End Sub
        Public Sub New()
        End Sub
        Public Shared Function BuildBoolean(value As Boolean) As BooleanType
            Return New BooleanType(value)
        End Function

    End Class
End Namespace
