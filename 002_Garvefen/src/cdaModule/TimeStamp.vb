' Holds a single point in time, or a null flavor, under a chosen tag name, and writes it as an
' element with a value or nullFlavor attribute. It matches the HasData and ToXML shape used by the
' other types, so IntervalOfTime can call it the same way.
Imports System.Xml
Imports Garvefen.cdaModule

Namespace cdaModule
Public Class TimeStamp

    Public Property NullFlavor As String
    Public Property Value As CDADateTime
    Public Property TagName As String

    Public Sub New()
        Me.New("value")
    End Sub

    Public Sub New(tagName As String)
        MyBase.New()
        Me.TagName = tagName
        Me.Value = New CDADateTime
    End Sub

    Public Function HasData() As Boolean
        ' A Value equal to Date.MinValue counts as unset. With no null flavor either, the function
        ' reaches its end and returns False, the Boolean default.
        If Me.Value <> Date.MinValue Then
            Return True
        ElseIf Not Me.NullFlavor = "" Then
            Return True
        End If
    End Function

    Public Function ToXML(xmlDoc As XmlDocument) As XmlElement
        Dim xmlNode As XmlElement
        xmlNode = xmlDoc.CreateElement(Me.TagName)
        If Not Me.NullFlavor = "" Then
            xmlNode.SetAttribute("nullFlavor", Me.NullFlavor)
            Return xmlNode
        Else
            ' With no null flavor and an unset date, the element is written empty, so callers
            ' check HasData first.
            If Me.Value <> Date.MinValue Then
                xmlNode.SetAttribute("value", Me.Value.ToHL7DateTimeStamp)
            End If
            Return xmlNode
        End If

    End Function
End Class
End Namespace
