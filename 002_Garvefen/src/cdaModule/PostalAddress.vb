' Holds a street address in five string fields and renders it either as a multi-line display
' string or as an address element with one child per non-empty field. The constructor sets each
' field to "" so all tests agree. ToString, ToXML and HasData check the same five fields in the
' same order.
Imports System.Text
Imports System.Xml
Imports Garvefen.cdaModule

Namespace cdaModule
Public Class PostalAddress
    Implements IToXML

    Friend Property StreetAddress1 As String
    Friend Property StreetAddress2 As String
    Friend Property City As String
    Friend Property State As String
    Friend Property PostalCode As String

    Public Property TagName As String

    Public Sub New()
        Me.New("addr")
    End Sub
    Public Sub New(tagName As String)
        MyBase.New()
        Me.TagName = tagName
        Me.StreetAddress1 = ""
        Me.StreetAddress2 = ""
        Me.City = ""
        Me.State = ""
        Me.PostalCode = ""
    End Sub

    ''' <summary>
    ''' Street lines each end with a line break, then city, state and postal code share the last
    ''' line. StreetAddress1 "1 A St", City "C", State "S" and PostalCode "9" give "1 A St", a
    ''' newline, then "C, S 9".
    ''' </summary>
    Friend Overloads Function ToString() As String
        Dim str As New Text.StringBuilder
        If Not String.IsNullOrEmpty(Me.StreetAddress1) Then
            str.AppendLine(Me.StreetAddress1)
        End If
        If Not String.IsNullOrEmpty(Me.StreetAddress2) Then
            str.AppendLine(Me.StreetAddress2)
        End If
        If Not String.IsNullOrEmpty(Me.City) Then
            str.Append(Me.City)
        End If
        If Not String.IsNullOrEmpty(Me.State) Then
            ' The comma only appears between city and state, so a state with no city starts the
            ' line without a separator.
            If Not String.IsNullOrEmpty(Me.City) Then
                str.Append(", ")
            End If
            str.Append(Me.State).Append(" ")
        End If
        If Not String.IsNullOrEmpty(Me.PostalCode) Then
            str.Append(Me.PostalCode)
        End If
        Return str.ToString
    End Function
    Friend Function ToXML(xmlDoc As XmlDocument) As XmlElement Implements IToXML.ToXML
        Dim xmlNode As XmlElement
        xmlNode = xmlDoc.CreateElement(Me.TagName)
        If Not String.IsNullOrEmpty(Me.StreetAddress1) Then
            ' Both street lines use the same element name, so their order in the output is the
            ' only thing that tells them apart.
            xmlNode.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "streetAddressLine", Me.StreetAddress1, False))
        End If
        If Not String.IsNullOrEmpty(Me.StreetAddress2) Then
            xmlNode.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "streetAddressLine", Me.StreetAddress2, False))
        End If
        If Not String.IsNullOrEmpty(Me.City) Then
            xmlNode.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "city", Me.City, False))
        End If
        If Not String.IsNullOrEmpty(Me.State) Then
            xmlNode.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "state", Me.State, False))
        End If
        If Not String.IsNullOrEmpty(Me.PostalCode) Then
            xmlNode.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "postalCode", Me.PostalCode, False))
        End If
        Return xmlNode
    End Function
    ''' <summary>
    ''' Any one non-empty field makes the address present; TagName doesn't count.
    ''' </summary>
    Public Function HasData() As Boolean Implements IToXML.HasData
        If Not String.IsNullOrEmpty(Me.StreetAddress1) Then
            Return True
        ElseIf Not String.IsNullOrEmpty(Me.StreetAddress2) Then
            Return True
        ElseIf Not String.IsNullOrEmpty(Me.City) Then
            Return True
        ElseIf Not String.IsNullOrEmpty(Me.State) Then
            Return True
        ElseIf Not String.IsNullOrEmpty(Me.PostalCode) Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
End Namespace
