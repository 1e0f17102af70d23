Imports System.Xml.Serialization

Namespace Dashboard.FHIR
 Public Class DateTimeType
    Implements IXmlSerializable
    Public Property value As New DateTime

    ' This constructor is used by the serializer.
    Public Sub New()
    End Sub

    Public Sub New(value As DateTime)
        Me.value = value
    End Sub

    ''' <summary>
    ''' Unlike DateType.BuildDate, the time of day is kept.
    ''' </summary>
    Public Shared Function BuildDateTime(value As DateTime) As DateTimeType
        Return New DateTimeType(value)
    End Function
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        reader.MoveToContent()
        ' CDate throws when the value attribute does not parse as a date.
        Me.value = CDate(reader.GetAttribute("value"))
        ' This is read before ReadStartElement moves past the start tag. A self-closing element
        ' has no end tag to consume.
        Dim isEmptyElement As Boolean = reader.IsEmptyElement
        ' Read next element.
        reader.ReadStartElement()
        If Not isEmptyElement Then reader.ReadEndElement()
    End Sub

    ''' <summary>
    ''' A default DateTime writes no value attribute, which leaves an empty element.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' WriteStartElement is called by the serializer prior to
        ' calling this method and WriteEndElement is called after
        ' control returns. Therefore, just write the attributes and
        ' the element value.
        If value <> Nothing Then writer.WriteAttributeString("value", value.ToStrISODateTimeFmt)

    End Sub
End Class

End Namespace
