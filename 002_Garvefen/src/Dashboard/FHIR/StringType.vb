' Holds one string that XmlSerializer writes as the value attribute of its owning element;
' BuildString and the constructor are equivalent.
Imports System.Xml.Serialization
Namespace Dashboard.FHIR
 <Serializable()>
Public Class StringType
    <XmlAttribute()>
    Public value As String
    Public Sub New()

    End Sub
    Public Sub New(value As String)
        Me.value = value
    End Sub
    Public Shared Function BuildString(value As String) As StringType
        Return New StringType(value)
    End Function
End Class
End Namespace
