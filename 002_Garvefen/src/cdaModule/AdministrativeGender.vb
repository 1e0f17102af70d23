' Builds the administrativeGenderCode element for a gender value, pairing an enumeration with its
' string code and a fixed code system identifier. Setting Gender keeps the enum and its string
' code in step. ToXML writes either a nullFlavor or the code and code system. HasData lets callers
' skip the element when nothing is set.
Imports System.Xml
Imports Garvefen.cdaModule

Namespace cdaModule
Public Class AdministrativeGender
    Implements IToXML
    Private Const _codeSystem As String = "2.16.840.1.113883.5.1"
    Friend ReadOnly Property CodeSystem As String
        Get
            Return _codeSystem
        End Get
    End Property
    ''' <summary>
    ''' Assigns the field directly rather than through Gender. The string code therefore stays
    ''' Nothing until Gender is set, and ToXML then writes codeSystem with no code.
    ''' </summary>
    Friend Sub New()
        _gender = CDAEnumerations.AdministrativeGenderCode.notSpecified
    End Sub

    Private _gender As CDAEnumerations.AdministrativeGenderCode
    Friend Property Gender As CDAEnumerations.AdministrativeGenderCode
        Get
            Return _gender
        End Get
        Set(value As CDAEnumerations.AdministrativeGenderCode)
            _gender = value
            ' Caching the converted string here means ToXML never converts; the two fields only
            ' stay consistent if every write goes through this setter.
            _genderCode = CDAEnumerations.ConvertEnumerationToString(value)
        End Set
    End Property
    Private _genderCode As String
    Protected ReadOnly Property GenderCode As String
        Get
            Return _genderCode
        End Get
    End Property
    Public Property NullFlavor As String
    Friend Function ToXML(xmlDoc As XmlDocument) As XmlElement Implements IToXML.ToXML
        Dim xmlNode As XmlElement
        xmlNode = xmlDoc.CreateElement("administrativeGenderCode")
        ' A NullFlavor wins over any gender: the element then carries only nullFlavor, without
        ' code or codeSystem.
        If Not Me.NullFlavor = "" Then
            xmlNode.SetAttribute("nullFlavor", Me.NullFlavor)
            Return xmlNode
        Else
            ' A Nothing code compares equal to "" in Visual Basic, so an unset code is skipped
            ' rather than written empty.
            If Me.GenderCode <> "" Then
                xmlNode.SetAttribute("code", Me.GenderCode)
            End If
            xmlNode.SetAttribute("codeSystem", Me.CodeSystem)
            Return xmlNode
        End If

    End Function
    Friend Function HasData() As Boolean Implements IToXML.HasData
        ' Tests the enumeration's underlying number, so a gender whose value is 0 counts as unset
        ' unless a NullFlavor is given.
        If Not Me.Gender = 0 Then
            Return True
        ElseIf Not Me.NullFlavor = "" Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
End Namespace
