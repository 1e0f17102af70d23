' Holds a coded concept (code, code system details, display name, original text) and writes it as
' one XML element whose tag name the caller picks. The constructors set every string to "" so the
' emptiness tests in HasData and ToXML agree. SetCodeValues fills the code fields in one call,
' HasData decides whether the element is worth emitting, and ToXML builds it. A NullFlavor
' replaces all other content.
Imports System.Xml
Imports Garvefen.cdaModule

Namespace cdaModule
Public Class ConceptDescriptor
    Implements IToXML

    Public Property Code As String
    Public Property CodeSystem As String
    Public Property CodeSystemName As String
    Public Property CodeSystemVersion As String
    Public Property DisplayName As String
    Public Property OriginalText As String

    Public Property TagName As String

    Public Property NullFlavor As String

    Public Sub New()
        Me.New("code")
    End Sub
    ''' <summary>
    ''' Passing a tag other than "code" lets the same type serve any coded element.
    ''' </summary>
    Public Sub New(tagName As String)
        MyBase.New()

        Me.TagName = tagName
        Me.Code = ""
        Me.CodeSystem = ""
        Me.CodeSystemName = ""
        Me.CodeSystemVersion = ""
        Me.DisplayName = ""
        Me.OriginalText = ""
        Me.NullFlavor = ""

    End Sub
    ''' <summary>
    ''' Each omitted argument resets its property to "", so a call that passes only code clears any
    ''' earlier display name. TagName and NullFlavor are left as they are.
    ''' </summary>
    Public Sub SetCodeValues(Optional code As String = "", Optional codeSystem As String = "", Optional codeSystemName As String = "", Optional codeSystemVersion As String = "", Optional displayName As String = "", Optional originalText As String = "")
        Me.Code = code
        Me.CodeSystem = codeSystem
        Me.CodeSystemName = codeSystemName
        Me.CodeSystemVersion = codeSystemVersion
        Me.DisplayName = displayName
        Me.OriginalText = originalText
    End Sub

    ''' <summary>
    ''' CodeSystem, CodeSystemName and CodeSystemVersion don't count here: a descriptor with only a
    ''' code system set reports no data.
    ''' </summary>
    Public Function HasData() As Boolean Implements IToXML.HasData
        If Not Me.Code = "" Then
            Return True
        ElseIf Not Me.DisplayName = "" Then
            Return True
        ElseIf Not Me.OriginalText = "" Then
            Return True
        ElseIf Not Me.NullFlavor = "" Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Overridable Function ToXML(xmlDoc As XmlDocument) As XmlElement Implements IToXML.ToXML
        Dim xmlnode As XmlElement
        xmlnode = xmlDoc.CreateElement(Me.TagName)
        ' With NullFlavor set, the element carries that attribute only and all code values are
        ' dropped.
        If Not Me.NullFlavor = "" Then
            xmlnode.SetAttribute("nullFlavor", Me.NullFlavor)
            Return xmlnode
        Else
            ' Each attribute appears only when its value is non-empty, so a descriptor with only
            ' Code "X" yields an element with just code="X".
            If Not String.IsNullOrEmpty(Me.Code) Then
                xmlnode.SetAttribute("code", Me.Code)
            End If
            If Not String.IsNullOrEmpty(Me.CodeSystem) Then
                xmlnode.SetAttribute("codeSystem", Me.CodeSystem)
            End If
            If Not String.IsNullOrEmpty(Me.CodeSystemName) Then
                xmlnode.SetAttribute("codeSystemName", Me.CodeSystemName)
            End If
            If Not String.IsNullOrEmpty(Me.CodeSystemVersion) Then
                xmlnode.SetAttribute("codeSystemVersion", Me.CodeSystemVersion)
            End If
            If Not String.IsNullOrEmpty(Me.DisplayName) Then
                ' The writer escapes & in attribute values on output, so an &amp; left in place
                ' would serialize as &amp;amp;.
                If Me.DisplayName.Contains("&amp;") OrElse Me.DisplayName.Contains("&lt;") OrElse Me.DisplayName.Contains("&gt;") Then
                    ' This replaces the stored DisplayName, so the decoded text persists after the
                    ' call and later calls find no entity to decode.
                    Me.DisplayName = Me.DisplayName.ToXMLDecodedString
                End If
                xmlnode.SetAttribute("displayName", Me.DisplayName)

            End If
            If Not String.IsNullOrEmpty(Me.OriginalText) Then
                ' The original text goes into a child element rather than an attribute, after all
                ' attributes are set.
                xmlnode.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "originalText", Me.OriginalText, True))
            End If
            Return xmlnode
        End If
    End Function

End Class
End Namespace
