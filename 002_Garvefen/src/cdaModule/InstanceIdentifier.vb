' Writes an identifier element, by default named id, from a root, an optional extension and an
' optional assigning authority name, each as an attribute only when present. HasData reports
' whether any of the three is set, so callers can skip an empty identifier.
Imports System.Xml
Imports Garvefen.cdaModule

Namespace cdaModule
Public Class InstanceIdentifier
    Implements IToXML

    Friend Property Root As String
    Friend Property Extension As String
    Public Property TagName As String

    Public Overloads Property AssigningAuthorityName As String
    Public Sub New()
        Me.New("id")
    End Sub
    Public Sub New(tagName As String)
        MyBase.New()
        Me.TagName = tagName
        ' Root and Extension start as "" but AssigningAuthorityName starts as Nothing. The <> ""
        ' tests treat Nothing as empty, so both cases are skipped alike.
        Me.Root = ""
        Me.Extension = ""
    End Sub

    Friend Function ToXML(xmlDoc As XmlDocument) As XmlElement Implements IToXML.ToXML
        Dim xmlNode As XmlElement
        xmlNode = xmlDoc.CreateElement(Me.TagName)
        If Not String.IsNullOrEmpty(Me.Extension) Then
            xmlNode.SetAttribute("extension", Me.Extension)
        End If
        If Not String.IsNullOrEmpty(Me.Root) Then
            xmlNode.SetAttribute("root", Me.Root)
        End If
        If Me.AssigningAuthorityName <> "" Then
            xmlNode.SetAttribute("assigningAuthorityName", Me.AssigningAuthorityName)
        End If
        Return xmlNode
    End Function

    ''' <summary>
    ''' TagName doesn't count; an identifier with only a tag name is empty.
    ''' </summary>
    Friend Function HasData() As Boolean Implements IToXML.HasData
        If Me.Extension <> "" Then
            Return True
        ElseIf Me.Root <> "" Then
            Return True
        ElseIf Me.AssigningAuthorityName <> "" Then
            Return True
        Else
            Return False
        End If

    End Function
End Class
End Namespace
