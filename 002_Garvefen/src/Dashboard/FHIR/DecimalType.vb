' Holds a Double that XmlSerializer writes as the value attribute of its owning element, the FHIR
' primitive form.
Imports System.Xml.Serialization
Namespace Dashboard.FHIR
 Public Class DecimalType
    <XmlAttribute()>
    Public Property value As Double
    Public Sub New()

    End Sub
    Public Sub New(value As Double)
        Me.value = value
    End Sub
    Public Shared Function BuildDecimal(value As Double) As DecimalType
        Return New DecimalType(value)
    End Function


End Class
End Namespace
