' Converts FHIR objects to and from XML text with XmlSerializer, and reads value attributes from
' nodes found by XPath. SerializeResourceToXMLDoc builds on the text serializer, and
' DeserializeFromXML reverses it for the same target type.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Reflection
Imports System.Xml
Namespace Dashboard.FHIR
 Public Class FHIRUtilities
    ''' <summary>
    ''' Returns "" when the type carries no URLAttribute.
    ''' </summary>
    Public Shared Function GetURLAttribute(t As Type) As String
        Dim att As URLAttribute = DirectCast(Attribute.GetCustomAttribute(t, GetType(URLAttribute)), URLAttribute)
        If att Is Nothing Then Return ""
        Return att.url
    End Function

    ''' <summary>
    ''' Output is indented with no XML declaration; the namespace list holding only an empty name
    ''' keeps the serializer from adding its default xsi and xsd declarations.
    ''' </summary>
    Public Shared Function SerializeResourceToXmlText(obj As Object, targetType As Type) As String
        Dim s As New XmlSerializer(targetType)
        Dim writer As New FHIRStringWriter
        Dim xmlSettings As XmlWriterSettings
        xmlSettings = New XmlWriterSettings()
        xmlSettings.Indent = True
        xmlSettings.OmitXmlDeclaration = True
        Dim xmlnsEmpty As New XmlSerializerNamespaces(New XmlQualifiedName() {XmlQualifiedName.Empty})
        Dim xw As XmlWriter = XmlWriter.Create(writer, xmlSettings)
        s.Serialize(xw, obj, xmlnsEmpty)
        Return writer.ToString()
    End Function

    Public Shared Function SerializeResourceToXMLDoc(obj As Object, targetType As Type) As XmlDocument
        Dim doc As New XmlDocument
        doc.InnerXml = SerializeResourceToXmlText(obj, targetType)
        Return doc
    End Function

    Public Shared Function DeserializeFromXML(xmlText As String, targetType As Type) As Object
        Dim s As New XmlSerializer(targetType)
        Dim sr As New StringReader(xmlText)
        Return s.Deserialize(sr)
    End Function

    ''' <summary>
    ''' Returns "" when the XPath finds nothing; a found node must have a value attribute.
    ''' </summary>
    Public Shared Function SearchForStringValue(nodeToSearch As XmlNode, xpath As String) As String
        Dim xNode = nodeToSearch.SelectSingleNode(xpath)
        If xNode Is Nothing Then Return ""
        Return xNode.Attributes("value").InnerText
    End Function

End Class
End Namespace
