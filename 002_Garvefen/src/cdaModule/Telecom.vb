' Writes a contact point element whose value attribute is either a prefixed number or a raw Value,
' with a use attribute taken from the number type. The constructor sets the prefix to "tel" and
' the type to Unknown, so a caller may set only Number. NullFlavor overrides everything else.
Imports System.Xml
Imports Garvefen.cdaModule

Namespace cdaModule
Public Class Telecom
    Implements IToXML
    Public Sub New()
        Me.New("telecom")
    End Sub
    Public Sub New(tagName As String)
        MyBase.New()
        Me.TagName = tagName
        Me.TypePrefix = "tel"
        Me.Number = ""
        Me.NumberType = CDAEnumerations.PhoneNumberType.Unknown
    End Sub

    Public Property Number As String
    Public Property TypePrefix As String

    Public Property NumberType As CDAEnumerations.PhoneNumberType
    Public Property Value As String
    Public Property TagName As String
    Public Property NullFlavor As String
    Friend Function ToXML(xmlDoc As XmlDocument) As XmlElement Implements IToXML.ToXML
        Dim xmlNode As XmlElement
        xmlNode = xmlDoc.CreateElement(Me.TagName)
        If Not Me.NullFlavor = "" Then
            xmlNode.SetAttribute("nullFlavor", Me.NullFlavor)
            Return xmlNode
        Else
            If Not String.IsNullOrEmpty(Me.Number) Then
                ' TypePrefix "tel" and Number "123" give value="tel:123".
                xmlNode.SetAttribute("value", Me.TypePrefix & ":" & Me.Number)
            End If
            If Not String.IsNullOrEmpty(Me.Value) Then
                ' When both Number and Value are set, this second SetAttribute replaces the first,
                ' so Value takes precedence.
                xmlNode.SetAttribute("value", Me.Value)
            End If
            ' Unknown is the constructor's default and means no use attribute is written.
            If Me.NumberType <> CDAEnumerations.PhoneNumberType.Unknown Then
                xmlNode.SetAttribute("use", CDAEnumerations.ConvertEnumerationToString(Me.NumberType))
            End If
            Return xmlNode
        End If

    End Function
    ''' <summary>
    ''' Number, Value or NullFlavor makes the contact count as present.
    ''' </summary>
    Public Function HasData() As Boolean Implements IToXML.HasData
        ' NumberType is ignored here because the constructor always gives it a value.
        If Not String.IsNullOrEmpty(Me.Number) Then
            Return True
        ElseIf Not String.IsNullOrEmpty(Me.Value) Then
            Return True
        ElseIf Not String.IsNullOrEmpty(Me.NullFlavor) Then
            Return True
        Else
            Return False
        End If
    End Function


End Class
End Namespace
