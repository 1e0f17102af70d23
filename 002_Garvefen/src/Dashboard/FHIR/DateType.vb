Imports System.Xml.Serialization
Namespace Dashboard.FHIR
 Public Class DateType
    Implements IXmlSerializable
    Public Property value As New Date

    Public Sub New()
    End Sub

    Public Sub New(value As Date)
        Me.value = value
    End Sub

    Public Shared Function BuildDate(value As Date) As DateType
        ' The time is dropped. For example, 2010-11-30 14:05 becomes 2010-11-30 00:00.
        Return New DateType(value.Date)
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
    ''' A default Date writes no value attribute, which leaves an empty element.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' WriteStartElement is called by the serializer prior to
        ' calling this method and WriteEndElement is called after
        ' control returns. Therefore, just write the attributes and
        ' the element value.
        If value <> Nothing Then writer.WriteAttributeString("value", value.ToStrISODateFmt)

    End Sub
End Class


End Namespace
