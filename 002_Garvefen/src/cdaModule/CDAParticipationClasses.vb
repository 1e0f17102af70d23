' Participation elements of a CDA document are modeled as classes built on ParticipationBase, and
' most of them wrap one role object. Each ToXML starts from the element made by ToXMLBase and then
' appends its own children in a fixed order: an optional time, then codes, then the role element
' built by that role's own ToXML. HasData checks the base first and then each part in turn,
' returning True on the first part with content, so callers can leave out participants that carry
' nothing. Most constructors give each part an empty default, so a new participant serializes
' without any role data being set.
Option Explicit On
Imports System.Xml

Namespace cdaModule
''' <summary>
''' Represents an author in a CDA R1.0 document.
''' </summary>
''' <remarks></remarks>
Public Class AuthorParticipant
    Inherits ParticipationBase
    Public Property AuthorRole As AuthorRole
    Public Property TimeAuthored As DateTime

    Public Sub New()
        ' The parameterless form chains here with the element name "author"; passing another tag
        ' name reuses the same content under a different element.
        MyClass.New("author")
    End Sub

    Public Sub New(tagName As String)
        MyBase.New(tagName)

        ' DateTime.MinValue marks "no time"; ToXML and HasData both test against it, so leaving
        ' the property unset omits the time element.
        Me.TimeAuthored = DateTime.MinValue
        Me.AuthorRole = New AuthorRole()
    End Sub

    ''' <summary>
    ''' Designed for use by XPath2XMLConverter.
    ''' </summary>
    ''' <param name="auth"></param>
    ''' <remarks></remarks>
    Public Sub SetAuthorRole(auth As AuthorRole)
        ' Replaces the default role built in the constructor; AuthorRole is a class, so later
        ' changes to auth show up in this participant's output.
        Me.AuthorRole = auth
    End Sub

    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement
        Dim bodyRoot As XmlElement = MyBase.ToXMLBase(xmlDoc)

        If Me.TimeAuthored <> DateTime.MinValue Then
            ' The zzz offset comes out with a colon, such as +02:00, and Replace strips it to
            ' +0200, so the stamp reads yyyyMMddHHmmss+0200.
            bodyRoot.AppendChild(XMLHelpers.CreateElementWithValue(xmlDoc, "time", Me.TimeAuthored.ToString("yyyyMMddHHmmsszzz").Replace(":", "")))
        End If

        ' Unlike the custodian, the role is appended whenever it is set, even if it holds no data,
        ' so an author element carries the default assignedAuthor child.
        If Me.AuthorRole IsNot Nothing Then
            bodyRoot.AppendChild(Me.AuthorRole.ToXML(xmlDoc))
        End If

        Return bodyRoot
    End Function

    Public Overrides Function HasData() As Boolean
        ' Each branch returns on the first part with content, so the order only decides which
        ' checks run, not the result.
        If MyBase.HasData Then
            Return True
        ElseIf Me.TimeAuthored <> Date.MinValue Then
            Return True
        ElseIf Me.AuthorRole.HasData Then
            Return True
        Else
            Return False
        End If
    End Function

End Class

''' <summary>
''' Represents an custodian in a CDA R1.0 document.
''' </summary>
Public Class CustodianParticitant
    Inherits ParticipationBase
    Public Property AssignedCustodianRole As CustodianRole

    Public Sub New()
        MyClass.New("custodian")
    End Sub

    Public Sub New(tagName As String)
        MyBase.New(tagName)
        ' Created with the tag "assignedCustodian"; the role's own constructor adds an empty
        ' representedCustodianOrganization.
        Me.AssignedCustodianRole = New CustodianRole("assignedCustodian")

    End Sub

    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement
        Dim bodyRoot As XmlElement = MyBase.ToXMLBase(xmlDoc)

        ' The custodian role is serialized only when it has data, so an empty custodian
        ' participant yields just the base element.
        If Me.AssignedCustodianRole.HasData Then
            bodyRoot.AppendChild(Me.AssignedCustodianRole.ToXML(xmlDoc))
        End If

        Return bodyRoot
    End Function

    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.AssignedCustodianRole.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class

''' <summary>
''' Represents an authenticator in a CDA R1.0 document.
''' </summary>
Public Class AuthenticatorParticipant
    Inherits ParticipationBase
    Public Property AssignedEntityRole As AssignedEntityRole
    Public Property TimeAuthenticated As DateTime
    Public Property SignatureCode As CodedSimple

    Public Sub New()
        MyClass.New("authenticator")
    End Sub

    Public Sub New(tagName As String)
        MyBase.New(tagName)
        ' Date.MinValue is the same sentinel used for the author time: unset means no time
        ' element.
        Me.TimeAuthenticated = Date.MinValue
        Me.AssignedEntityRole = New AssignedEntityRole("assignedEntity")
        Me.SignatureCode = New CodedSimple("signatureCode")
        ' Every authenticator starts with signature code "S", and LegalAutheticatorParticipant
        ' inherits this default through its constructor chain.
        Me.SignatureCode.Code = "S"
    End Sub

    ''' <summary>
    ''' Designed for use by XPath2XMLConverter.
    ''' </summary>
    ''' <param name="auth"></param>
    Public Sub SetAuthenticatorRole(auth As AssignedEntityRole)
        Me.AssignedEntityRole = auth
    End Sub

    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement
        Dim bodyRoot As XmlElement = MyBase.ToXMLBase(xmlDoc)

        If Me.TimeAuthenticated <> DateTime.MinValue Then
            ' Same stamp as the author time; for example, an offset of -05:00 is written as -0500.
            bodyRoot.AppendChild(XMLHelpers.CreateElementWithValue(xmlDoc, "time", Me.TimeAuthenticated.ToString("yyyyMMddHHmmsszzz").Replace(":", "")))
        End If

        ' Checks for Nothing first, since SignatureCode is a public settable property.
        If SignatureCode IsNot Nothing AndAlso SignatureCode.HasData Then
            bodyRoot.AppendChild(SignatureCode.ToXML(xmlDoc))
        End If

        ' Output order is time, then signatureCode, then assignedEntity.
        If Me.AssignedEntityRole IsNot Nothing Then
            bodyRoot.AppendChild(Me.AssignedEntityRole.ToXML(xmlDoc))
        End If

        Return bodyRoot
    End Function

    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.TimeAuthenticated <> Date.MinValue Then
            Return True
        ElseIf Me.SignatureCode.HasData Then
            Return True
        ElseIf Me.AssignedEntityRole.HasData Then
            Return True
        Else
            Return False
        End If
    End Function

End Class

''' <summary>
''' Represents a legal authenticator in a CDA R1.0 document.
''' </summary>
Public Class LegalAutheticatorParticipant
    Inherits AuthenticatorParticipant

    Public Sub New()
        ' Only the element name differs; all content and serialization come from
        ' AuthenticatorParticipant.
        MyClass.New("legalAuthenticator")
    End Sub

    Public Sub New(tagName As String)
        MyBase.New(tagName)
    End Sub
End Class

''' <summary>
''' Represents a performer in a CDA R1.0 document.
''' </summary>
''' <remarks></remarks>
Public Class PerformerParticipant
    Inherits ParticipationBase
    Public Property FunctionCode As CodedWithEquivalents
    Public Property Time As IntervalOfTime
    Public Property TypeCode As CDAEnumerations.PerformerTypeCode
    Public Property AssignedEntity As AssignedEntityRole

    Public Sub New()
        MyClass.New("performer")
    End Sub

    Public Sub New(tagName As String)
        MyBase.New(tagName)
        Me.FunctionCode = New CodedWithEquivalents("functionCode")
        Me.Time = New IntervalOfTime()
        ' notSpecified is the starting value; ToXML writes the typeCode attribute only when
        ' TypeCode differs from Nothing, which for an enumeration means its zero value.
        Me.TypeCode = CDAEnumerations.PerformerTypeCode.notSpecified
        Me.AssignedEntity = New AssignedEntityRole("assignedEntity")

        ' These three template identifiers are added to every performer whichever constructor is
        ' used, because the parameterless one chains here.
        Me.AddTemplateId("2.16.840.1.113883.3.88.11.83.18")
        Me.AddTemplateId("2.16.840.1.113883.3.88.11.83.4")
        Me.AddTemplateId("1.3.6.1.4.1.19376.1.5.3.1.2.3")
    End Sub

    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement
        Dim bodyRoot As XmlElement = MyBase.ToXMLBase(xmlDoc)

        If Me.TypeCode <> Nothing Then
            bodyRoot.SetAttribute("typeCode", CDAEnumerations.ConvertEnumerationToString(Me.TypeCode))
        End If

        ' Each child is appended only when it has data, in the order functionCode, time,
        ' assignedEntity.
        If Me.FunctionCode.HasData Then
            bodyRoot.AppendChild(Me.FunctionCode.ToXML(xmlDoc))
        End If

        If Me.Time.HasData Then
            bodyRoot.AppendChild(Me.Time.ToXML(xmlDoc))
        End If

        If Me.AssignedEntity.HasData Then
            bodyRoot.AppendChild(Me.AssignedEntity.ToXML(xmlDoc))
        End If

        Return bodyRoot
    End Function

    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.TypeCode <> Nothing Then
            Return True
        ElseIf Me.FunctionCode.HasData Then
            Return True
        ElseIf Me.Time.HasData Then
            Return True
        ElseIf Me.AssignedEntity.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class

Public Class SpecimenParticipant
    Inherits ParticipationBase
    Public Sub New()
        MyClass.New("specimen")
        ' TypeCode "SPC" is set only by the parameterless constructor; New(tagName) does not set
        ' it.
        Me.TypeCode = "SPC"
    End Sub

    Public Sub New(tagName As String)
        MyBase.New(tagName)

    End Sub

    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement

        ' Has no content of its own beyond the base element, so its output depends entirely on
        ' ToXMLBase.
        Return MyBase.ToXMLBase(xmlDoc)
    End Function
End Class

Public Class ProductParticipant
    Inherits ParticipationBase

    Public Sub New()
        MyClass.New("product")
        ' As with specimens, only the parameterless constructor assigns "PRD".
        Me.TypeCode = "PRD"
    End Sub

    Public Sub New(tagName As String)
        MyBase.New(tagName)
    End Sub

    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement

        Return MyBase.ToXMLBase(xmlDoc)
    End Function
End Class

''' <summary>
''' Represents a consumable in a CDA R1.0 document.
''' </summary>
''' <remarks></remarks>
Public Class ConsumableParticipant
    Inherits ParticipationBase
    Private _prod As New ManufacturedProductRole
    Public Property Product As ManufacturedProductRole
        Get
            Return _prod
        End Get
        Set(value As ManufacturedProductRole)
            _prod = value
        End Set
    End Property
    Public Sub New()
        MyClass.New("consumable")
    End Sub

    Public Sub New(tagName As String)
        MyBase.New(tagName)

        ' Here the tagName constructor sets "CSM", so every consumable gets it, whichever
        ' constructor is used.
        Me.TypeCode = "CSM"
        Me.Product = New ManufacturedProductRole

    End Sub

    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement
        Dim bodyRoot As XmlElement = MyBase.ToXMLBase(xmlDoc)

        ' The product role is omitted when empty, which leaves only the base element.
        If Me.Product.HasData Then
            bodyRoot.AppendChild(Me.Product.ToXML(xmlDoc))
        End If


        Return bodyRoot
    End Function

    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.Product.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class

End Namespace
