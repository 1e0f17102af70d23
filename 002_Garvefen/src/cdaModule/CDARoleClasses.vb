' Role elements that sit between a CDA participation and the person, organization, material or
' entity it names are modeled on RoleBase. RoleBase.ToXMLBase builds the element with its comment,
' template identifiers, id and classCode, and each subclass ToXML appends its own children after
' that, usually address, then telecom, then the played entity. HasData in each class checks the id
' first and then each part, returning True on the first part with content, and ToXML uses the
' parts' HasData to leave out empty children. The tag-name constructors give each part an empty
' default, while the constructors that take an entity chain to them and then swap in the supplied
' object.
Option Explicit On
Imports System.Xml

Namespace cdaModule
''' <summary>
''' Base role type for CDA R1.0 documents.
''' </summary>
Public MustInherit Class RoleBase

    ''' <summary>
    ''' Declared Friend, so only code in this assembly sets the identifier; it starts as an empty
    ''' InstanceIdentifier and is written only when it has data.
    ''' </summary>
    Friend Property Id As InstanceIdentifier
    Public Property TagName As String
    Public Property ClassCode As String
    Public Property TemplateIds As isoCollection(Of InstanceIdentifier)
    Public Property XMLComment As String

    Friend Sub New()
        ' The bare "role" tag name is only a fallback, since the subclasses pass their own element
        ' names.
        MyClass.New("role")
    End Sub

    Public Sub New(tagName As String)
        Me.TagName = tagName

        Me.Id = New InstanceIdentifier()

        Me.TemplateIds = New isoCollection(Of InstanceIdentifier)()
    End Sub

    Public Sub AddTemplateId(templateId As String)
        ' Builds a templateId element whose root is the given string; repeated calls add more
        ' elements, duplicates included.
        Dim iid As New InstanceIdentifier("templateId")
        iid.Root = templateId

        Me.TemplateIds.Add(iid)
    End Sub

    ''' <summary>
    ''' Builds the shared start of every role element, which subclasses then extend by appending
    ''' children, so anything added here comes before their content.
    ''' </summary>
    Protected Overloads Function ToXMLBase(xmlDoc As XmlDocument) As XmlElement
        Dim roleRoot As XmlElement = xmlDoc.CreateElement(Me.TagName)


        ' Template ids are written before the id, and empty ones are skipped.
        For Each iid As InstanceIdentifier In Me.TemplateIds
            If iid.HasData Then
                roleRoot.AppendChild(iid.ToXML(xmlDoc))
            End If
        Next

        If Me.Id.HasData Then
            roleRoot.AppendChild(Me.Id.ToXML(xmlDoc))
        End If

        ' In VB the <> "" test also treats Nothing as empty, so an unset ClassCode adds no
        ' attribute.
        If Me.ClassCode <> "" Then
            roleRoot.SetAttribute("classCode", Me.ClassCode)
        End If

        If Me.XMLComment <> "" Then
            ' PrependChild puts the comment ahead of the template ids and id already appended, so
            ' it ends up as the first child.
            roleRoot.PrependChild(xmlDoc.CreateComment(XMLComment))
        End If

        Return roleRoot
    End Function

    Public MustOverride Function ToXML(xmlDoc As XmlDocument) As XmlElement
    ''' <summary>
    ''' Only the id counts at this level; template ids and classCode alone do not make a role report
    ''' data.
    ''' </summary>
    Public Overridable Function HasData() As Boolean
        If Me.Id.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class

Public Class PatientRole
    Inherits RoleBase
    Public Property ConfidentialityCode As CodedWithEquivalents
    Public Property Patient As Person
    Public Property Address As PostalAddress
    Public Property PhoneNumber As Telecom


    Friend Sub New()
        MyClass.New("patientRole")
    End Sub

    Public Sub New(tagName As String)
        MyBase.New(tagName)

        ' PatientRole() chains here with "patientRole", so every part exists as an empty object.
        Me.ConfidentialityCode = New CodedWithEquivalents()
        Me.Patient = New Person("patient")
        Me.Address = New PostalAddress("addr")
        Me.PhoneNumber = New Telecom("telecom")
    End Sub
    Public Sub New(pt As Person)
        MyClass.New("patientRole")
        ' The Person passed in replaces the default patient made by the chained constructor; the
        ' other parts keep their empty defaults.
        Me.Patient = pt
    End Sub
    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement
        Dim roleRoot As XmlElement = MyBase.ToXMLBase(xmlDoc)

        If Me.ConfidentialityCode.HasData Then
            roleRoot.AppendChild(Me.ConfidentialityCode.ToXML(xmlDoc))
        End If

        If Me.Address.HasData Then
            roleRoot.AppendChild(Me.Address.ToXML(xmlDoc))
        End If

        ' When no phone data is present, NullFlavor "UNK" is set on the stored Telecom itself, so
        ' the change lasts after this call and the telecom element is always written.
        If Not Me.PhoneNumber.HasData Then
            Me.PhoneNumber.NullFlavor = "UNK"
        End If

        ' Child order is confidentialityCode, addr, telecom, then patient.
        roleRoot.AppendChild(Me.PhoneNumber.ToXML(xmlDoc))

        If Me.Patient.HasData Then
            roleRoot.AppendChild(Me.Patient.ToXML(xmlDoc))
        End If

        Return roleRoot
    End Function

    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.ConfidentialityCode.HasData Then
            Return True
        ElseIf Me.Address.HasData Then
            Return True
        ElseIf Me.PhoneNumber.HasData Then
            Return True
        ElseIf Me.Patient.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class

''' <summary>
''' Represents an author in a CDA R1.0 document.
''' </summary>
Public Class AuthorRole
    Inherits RoleBase
    Public Property Author As Person
    Public Property Address As PostalAddress
    Public Property PhoneNumber As Telecom

    Friend Sub New()
        MyClass.New("assignedAuthor")
    End Sub

    Public Sub New(tagName As String)
        MyBase.New(tagName)
        ' The author person is serialized under assignedPerson; the address and phone use their
        ' parameterless constructors.
        Me.Author = New Person("assignedPerson")
        Me.Address = New PostalAddress()
        Me.PhoneNumber = New Telecom()
    End Sub

    Public Sub New(auth As Person)
        MyClass.New("assignedAuthor")
        ' Replaces the default person; as with PatientRole, the other parts stay as empty
        ' defaults.
        Me.Author = auth
    End Sub

    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement
        Dim roleRoot As XmlElement = MyBase.ToXMLBase(xmlDoc)

        If Me.Address.HasData Then
            roleRoot.AppendChild(Me.Address.ToXML(xmlDoc))
        End If

        ' Child order is addr, telecom, then assignedPerson; unlike PatientRole, an empty telecom
        ' is left out.
        If Me.PhoneNumber.HasData Then
            roleRoot.AppendChild(Me.PhoneNumber.ToXML(xmlDoc))
        End If

        If Me.Author.HasData Then
            roleRoot.AppendChild(Me.Author.ToXML(xmlDoc))
        End If

        Return roleRoot
    End Function

    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.Author.HasData Then
            Return True
        ElseIf Me.Address.HasData Then
            Return True
        ElseIf Me.PhoneNumber.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
''' <summary>
''' Represents a custodian organization
''' </summary>
Public Class CustodianRole
    Inherits RoleBase
    Public Property Custodian As Organization

    Public Sub New()
        MyClass.New("assignedCustodian")
    End Sub
    Public Sub New(tagName As String)
        MyBase.New(tagName)

        ' An empty organization under representedCustodianOrganization; New(org) swaps it for the
        ' caller's object.
        Me.Custodian = New Organization("representedCustodianOrganization")

    End Sub
    Public Sub New(org As Organization)
        MyClass.New("assignedCustodian")
        Me.Custodian = org
    End Sub
    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement
        Dim roleRoot As XmlElement = MyBase.ToXMLBase(xmlDoc)

        ' The organization is the only child beyond the base element, and it is added only when it
        ' has data.
        If Me.Custodian.HasData Then
            roleRoot.AppendChild(Me.Custodian.ToXML(xmlDoc))
        End If
        Return roleRoot
    End Function
    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.Custodian.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class

''' <summary>
''' Represents an Assigned Entity in a CDA R1.0 document.
''' </summary>
Public Class AssignedEntityRole
    Inherits RoleBase
    Public Property AssignedEntityPerson As Person
    Public Property RepresentedOrganization As Organization

    Public Property Address As PostalAddress
    Public Property PhoneNumber As Telecom

    Friend Sub New()
        MyClass.New("assignedEntity")

    End Sub
    Public Sub New(tagName As String)
        MyBase.New(tagName)
        Me.AssignedEntityPerson = New Person("assignedPerson")
        ' Both a person and an organization exist by default, and either one or both may be
        ' written.
        Me.RepresentedOrganization = New Organization("representedOrganization")
        Me.Address = New PostalAddress()
        Me.PhoneNumber = New Telecom()
    End Sub
    Public Sub New(pr As Person)
        MyClass.New("assignedEntity")
        ' Only the person is replaced; RepresentedOrganization stays the empty default from the
        ' chained constructor.
        Me.AssignedEntityPerson = pr
    End Sub

    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement
        Dim roleRoot As XmlElement = MyBase.ToXMLBase(xmlDoc)

        If Me.Address.HasData Then
            roleRoot.AppendChild(Me.Address.ToXML(xmlDoc))
        End If

        If Me.PhoneNumber.HasData Then
            roleRoot.AppendChild(Me.PhoneNumber.ToXML(xmlDoc))
        End If

        ' The Nothing checks mean that a person or organization set to Nothing is skipped rather
        ' than serialized.
        If Me.AssignedEntityPerson IsNot Nothing AndAlso Me.AssignedEntityPerson.HasData Then
            roleRoot.AppendChild(Me.AssignedEntityPerson.ToXML(xmlDoc))
        End If

        If Me.RepresentedOrganization IsNot Nothing AndAlso Me.RepresentedOrganization.HasData Then
            roleRoot.AppendChild(Me.RepresentedOrganization.ToXML(xmlDoc))
        End If


        Return roleRoot
    End Function

    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.Address.HasData Then
            Return True
        ElseIf Me.PhoneNumber.HasData Then
            Return True
        ElseIf Me.AssignedEntityPerson IsNot Nothing AndAlso Me.AssignedEntityPerson.HasData Then
            Return True
        ElseIf Me.RepresentedOrganization.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
''' <summary>
''' Represents a manufactured product.
''' </summary>
''' <remarks></remarks>
Public Class ManufacturedProductRole
    Inherits RoleBase
    Public Property Material As ManufacturedMaterial

    Public Sub New()
        MyClass.New("manufacturedProduct")
    End Sub

    Public Sub New(tagName As String)
        MyBase.New(tagName)

        Me.Material = New ManufacturedMaterial()

    End Sub

    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement
        Dim roleRoot As XmlElement = MyBase.ToXMLBase(xmlDoc)

        ' The material is the only child beyond the base element and is left out when empty.
        If Me.Material.HasData Then
            roleRoot.AppendChild(Me.Material.ToXML(xmlDoc))
        End If

        Return roleRoot
    End Function

    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.Material.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class

Public Class SpecimenRole
    Inherits RoleBase
    Friend Sub New()
        ' Shares its default element name with SpecimenParticipant, but this class adds no content
        ' beyond template ids, id and classCode.
        MyClass.New("specimen")
    End Sub
    Public Sub New(tagName As String)
        MyBase.New(tagName)

    End Sub

    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement

        ' HasData is not overridden, so a specimen role reports data only when its id has data.
        Return MyBase.ToXMLBase(xmlDoc)
    End Function
End Class


''' <summary>
''' Represents a participating role in a CDA R1.0 document.
''' </summary>
''' <remarks></remarks>
Public Class ParticipantRole
    Inherits RoleBase
    ''' <summary>
    ''' Typed as EntityBase, so any EntityBase subclass can be set; the constructor starts it as an
    ''' Entity named playingEntity.
    ''' </summary>
    Public Property PlayingEntity As EntityBase
    Public Property Address As PostalAddress
    Public Property PhoneNumber As Telecom

    Friend Sub New()
        MyClass.New("participantRole")
    End Sub

    Public Sub New(tagName As String)
        MyBase.New(tagName)

        Me.PlayingEntity = New Entity("playingEntity")
        Me.Address = New PostalAddress()
        Me.PhoneNumber = New Telecom()
    End Sub

    Public Overrides Function ToXML(xmlDoc As XmlDocument) As XmlElement
        Dim roleRoot As XmlElement = MyBase.ToXMLBase(xmlDoc)


        ' Child order is addr, telecom, then playingEntity, and each is written only when it has
        ' data.
        If Me.Address.HasData Then
            roleRoot.AppendChild(Me.Address.ToXML(xmlDoc))
        End If

        If Me.PhoneNumber.HasData Then
            roleRoot.AppendChild(Me.PhoneNumber.ToXML(xmlDoc))
        End If

        If Me.PlayingEntity.HasData Then
            roleRoot.AppendChild(Me.PlayingEntity.ToXML(xmlDoc))
        End If


        Return roleRoot
    End Function

    Public Overrides Function HasData() As Boolean
        If MyBase.HasData Then
            Return True
        ElseIf Me.Address.HasData Then
            Return True
        ElseIf Me.PhoneNumber.HasData Then
            Return True
        ElseIf Me.PlayingEntity.HasData Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
End Namespace
