' Builds XML elements for entities (generic entities, living subjects, persons, organizations,
' manufactured materials) and for participations (generic participants and record targets), and
' translates the enumerations they use into code strings. Each concrete ToXML first calls its
' base's ToXMLBase, which creates an element named by TagName and adds the shared children; the
' subclass then appends its own children and attributes, so base output always comes first. Most
' parts are written only when their HasData reports content or their string is non-empty, and each
' HasData override ORs the base result with the subclass's own fields. EntityBase keeps the name
' object and its declared type in step, so the name type has to be set through NameType before any
' name data is assigned.
Imports Garvefen.cdaModule.CDAEnumerations
Imports System.Xml

Namespace cdaModule
#Region "Entity Classes"
''' <summary>
''' Base for the entity classes: holds the shared id, code, quantity, name, description, template
''' ids and class code, and writes them through ToXMLBase; concrete classes supply ToXML and may
''' widen HasData.
''' </summary>
Public MustInherit Class EntityBase
    ' used as a base for all specific entity classes, do not use directly

    Private _id As InstanceIdentifier
    Private _code As CodedWithEquivalents
    Private _quantity As PhysicalQuantity
    Private _name As IEntityName
    ''' <summary>
    ''' Protected so subclasses can read it, but assigning it directly skips InitName and leaves
    ''' _name of the old class, after which the DirectCast in the Name getter fails; subclasses set
    ''' it through NameType instead.
    ''' </summary>
    Protected _nameType As Type
    Private _description As String

    Private _tagName As String
    Private _classCode As String

    ''' <summary>
    ''' When non-empty, ToXMLBase writes this text as an XML comment placed as the element's first
    ''' child.
    ''' </summary>
    Private _XMLComment As String

    Public MustOverride Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As XmlElement


    Friend Property Id() As InstanceIdentifier
        Get
            Return _id
        End Get
        Set(ByVal value As InstanceIdentifier)
            _id = value
        End Set
    End Property
    Public Property Code() As CodedWithEquivalents
        Get
            Return _code
        End Get
        Set(ByVal Code_ As CodedWithEquivalents)
            _code = Code_
        End Set
    End Property
    Public Property Quantity() As PhysicalQuantity
        Get
            Return _quantity
        End Get
        Set(ByVal value As PhysicalQuantity)
            _quantity = value
        End Set
    End Property
    ''' <summary>
    ''' The getter compares _nameType by its type name and casts _name to the matching class, so a
    ''' name stored through the setter must be of the class NameType declares. Any other _nameType
    ''' raises NotSupportedException.
    ''' </summary>
    Public Overridable Property Name() As IEntityName
        Get
            Dim returnVal As IEntityName

            Select Case _nameType.ToString
                Case GetType(EntityName).ToString
                    returnVal = DirectCast(_name, EntityName)
                Case GetType(PersonName).ToString
                    returnVal = DirectCast(_name, PersonName)
                Case GetType(OrganizationName).ToString
                    returnVal = DirectCast(_name, OrganizationName)
                Case Else
                    Throw New NotSupportedException("Invalid Entity NameType.  Supported types: EntityName, PersonName, OrganizationName")
            End Select

            Return returnVal
        End Get
        Set(ByVal EntityName_ As IEntityName)
            _name = EntityName_
        End Set

    End Property
    ''' <summary>
    ''' Setting the type always replaces _name with a new empty object, so name data entered earlier
    ''' is dropped. For example, Person's constructor sets PersonName here after the base
    ''' constructor has already made an EntityName, and name parts are filled in only after that.
    ''' </summary>
    Protected Property NameType As Type
        Get
            Return _nameType
        End Get
        Set(value As Type)
            _nameType = value
            InitName()
        End Set
    End Property

    ''' <summary>
    ''' Creates the empty name object matching _nameType; called by the constructor and the NameType
    ''' setter, and throws NotSupportedException for any type other than the three name classes.
    ''' </summary>
    Private Sub InitName()
        Select Case _nameType.ToString
            Case GetType(EntityName).ToString
                _name = New EntityName
            Case GetType(PersonName).ToString
                _name = New PersonName
            Case GetType(OrganizationName).ToString
                _name = New OrganizationName

            Case Else
                Throw New NotSupportedException("Invalid Entity NameType.  Supported types: EntityName, PersonName, OrganizationName")
        End Select

    End Sub
    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal Description_ As String)
            _description = Description_
        End Set
    End Property


    Public Property TagName As String
        Get
            Return _tagName
        End Get
        Set(value As String)
            _tagName = value
        End Set
    End Property

    Public Property ClassCode As String
        Get
            Return _classCode
        End Get
        Set(value As String)
            _classCode = value
        End Set
    End Property
    Public Property TemplateIds As New isoCollection(Of InstanceIdentifier)

    Public Property XMLComment As String
        Get
            Return _XMLComment
        End Get
        Set(value As String)
            _XMLComment = value
        End Set
    End Property

    ' for internal use only 
    Friend Sub New()
        Me.New("entity")
    End Sub
    ''' <summary>
    ''' Every child part is created empty here so that ToXMLBase and HasData can call HasData on
    ''' them without null checks; the name starts as an EntityName until a subclass changes
    ''' NameType.
    ''' </summary>
    Public Sub New(ByVal tagName As String)
        Me.TagName = tagName
        Id = New InstanceIdentifier
        Code = New CodedWithEquivalents
        Quantity = New PhysicalQuantity
        _nameType = GetType(EntityName)
        InitName()
        TemplateIds = New isoCollection(Of InstanceIdentifier)
    End Sub

    ''' <summary>
    ''' Wraps the given root in an InstanceIdentifier tagged "templateId" and adds it to
    ''' TemplateIds; each call adds one entry, even when the same root was added before.
    ''' </summary>
    Public Sub AddTemplateId(ByVal templateId As String)

        Dim ii As New InstanceIdentifier("templateId")
        ii.Root = templateId
        TemplateIds.Add(ii)
    End Sub
    ''' <summary>
    ''' Children are appended in a fixed order: template ids, id, code, quantity, name, then
    ''' description, with classCode as an attribute and the XML comment moved to the front.
    ''' Subclasses append to the returned element, so their parts always follow these.
    ''' </summary>
    Protected Function ToXMLBase(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim node As Xml.XmlElement = xmlDoc.CreateElement(TagName)

        For Each ii As InstanceIdentifier In TemplateIds
            If ii.HasData Then
                node.AppendChild(ii.ToXML(xmlDoc))
            End If
        Next


        If Id.HasData Then
            node.AppendChild(Id.ToXML(xmlDoc))
        End If

        ' add code if any data exists in the object 
        ' this allows for a user to add 'specifics' without having data in any of the 
        ' base node (except for any required info).  For example, a Person always needs
        ' a name (even an empty one), but no other data is required... should be able to
        ' add just the gender or dates (if needed) and skip everything else if desired. 
        ' addtondlty, if none of the child nodes has data, exclude the code in any case
        ' hmmmm..  better be an option here, since some things, like an INSTANCE of an
        ' entity/material might be used where no code is needed..  
        If Code.HasData Then
            node.AppendChild(Code.ToXML(xmlDoc))
        End If
        If Quantity.HasData Then
            node.AppendChild(Quantity.ToXML(xmlDoc))
        End If
        If ClassCode <> "" Then
            node.SetAttribute("classCode", ClassCode)
        End If

        ' The name is cast to its declared class before its HasData and ToXML are called; a
        ' _nameType outside these three cases writes no name.
        Select Case _nameType.ToString
            Case GetType(EntityName).ToString
                If DirectCast(_name, EntityName).HasData Then
                    node.AppendChild(DirectCast(_name, EntityName).ToXML(xmlDoc))
                End If
            Case GetType(PersonName).ToString
                If DirectCast(_name, PersonName).HasData Then
                    node.AppendChild(DirectCast(_name, PersonName).ToXML(xmlDoc))
                End If
            Case GetType(OrganizationName).ToString
                If DirectCast(_name, OrganizationName).HasData Then
                    node.AppendChild(DirectCast(_name, OrganizationName).ToXML(xmlDoc))
                End If
        End Select

        If Description <> "" Then
            node.AppendChild(XMLHelpers.CreateElementWithValue(xmlDoc, "description", Description))
        End If

        If XMLComment <> "" Then
            node.PrependChild(xmlDoc.CreateComment(XMLComment))
        End If

        Return node
    End Function

    ''' <summary>
    ''' Returns True as soon as any shared part holds data. Template ids, class code, tag name and
    ''' XML comment are not counted, so an entity with only those set reports False.
    ''' </summary>
    Public Overridable Function HasData() As Boolean
        If Id.HasData Then Return True

        If Code.HasData Then Return True
        If Quantity.HasData Then Return True
        If Name.HasData Then Return True
        If Description <> "" Then Return True

        Return False
    End Function


End Class

''' <summary>
''' Concrete entity with no parts beyond the base, so its element is exactly what ToXMLBase
''' produces.
''' </summary>
Public Class Entity
    Inherits EntityBase
    Friend Sub New()
        Me.New("entity")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
    End Sub

    Public Overrides Function ToXML(xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Return MyBase.ToXMLBase(xmlDoc)
    End Function

End Class

Public Class LivingSubject
    Inherits EntityBase

    ' there are some shared properties that are not yet implemented here 
    ' that could/should be added to this class when needed.

    '  Id           
    '   code

    '  languageCommunication
    '   manufacturerOrganization
    '  desc
    '  existenceTime
    '  riskCode
    '   handlingCode
    '   addr
    '   telecom
    '   name


    Public Property Gender As AdministrativeGender
        Get
            Return _gender
        End Get
        Set(value As AdministrativeGender)
            _gender = value
        End Set
    End Property

    ''' <summary>
    ''' A date equal to DateTime.MinValue is treated as unset by ToXML and HasData.
    ''' </summary>
    Public Property BirthTime As CDADateTime
        Get
            Return _birthTime
        End Get
        Set(value As CDADateTime)
            _birthTime = value
        End Set
    End Property

    Public Property DeceasedIndicator As Boolean?
        Get
            Return _deceasedIndicator
        End Get
        Set(value As Boolean?)
            _deceasedIndicator = value
        End Set
    End Property

    Public Property DeceasedTime As CDADateTime
        Get
            Return _deceasedTime
        End Get
        Set(value As CDADateTime)
            _deceasedTime = value
        End Set
    End Property

    Public Property MultipleBirthInd As Boolean?
        Get
            Return _multipleBirthInd
        End Get
        Set(value As Boolean?)
            _multipleBirthInd = value
        End Set
    End Property

    ''' <summary>
    ''' Zero means unset: ToXML writes multipleBirthOrderNumber only when this is non-zero, so an
    ''' order number of 0 is never emitted.
    ''' </summary>
    Public Property MultipleBirthOrderNumber As Integer
        Get
            Return _multipleBirthOrderNumber
        End Get
        Set(value As Integer)
            _multipleBirthOrderNumber = value
        End Set
    End Property

    Public Property OrganDonorInd As Boolean?
        Get
            Return _organDonorInd
        End Get
        Set(value As Boolean?)
            _organDonorInd = value
        End Set
    End Property


    Private _gender As AdministrativeGender
    Private _birthTime As CDADateTime
    Private _deceasedIndicator As Boolean?
    Private _deceasedTime As CDADateTime
    Private _multipleBirthInd As Boolean?
    Private _multipleBirthOrderNumber As Integer
    Private _organDonorInd As Boolean?


    Public Sub New()
        Me.New("LivingSubject")
    End Sub
    ''' <summary>
    ''' The three nullable flags start as Nothing, meaning not stated; ToXML and HasData use Nothing
    ''' to decide whether a flag is present.
    ''' </summary>
    Public Sub New(tagName As String)
        MyBase.New(tagName)
        Gender = New AdministrativeGender
        BirthTime = New CDADateTime
        DeceasedIndicator = Nothing
        DeceasedTime = New CDADateTime
        MultipleBirthInd = Nothing
        MultipleBirthOrderNumber = 0
        OrganDonorInd = Nothing

    End Sub
    ''' <summary>
    ''' Appends the living-subject parts after the base children; the child elements come as gender,
    ''' birthTime, deceasedTime, then multipleBirthOrderNumber, while the three flags become
    ''' attributes on the same element.
    ''' </summary>
    Public Overrides Function ToXML(xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim node As Xml.XmlElement = MyBase.ToXMLBase(xmlDoc)

        If Gender.HasData Then
            node.AppendChild(Gender.ToXML(xmlDoc))
        End If
        If BirthTime <> DateTime.MinValue Then
            node.AppendChild(XMLHelpers.CreateElementWithValue(xmlDoc, "birthTime", BirthTime.ToHL7DateTimeStamp))
        End If

        ' Only a True flag is written, as deceasedInd="true" via XmlConvert; False writes nothing,
        ' although HasData still counts a set False as data.
        If DeceasedIndicator IsNot Nothing Then
            If DeceasedIndicator.Value = True Then
                node.SetAttribute("deceasedInd", XmlConvert.ToString(DeceasedIndicator.Value))
            End If
        End If
        If DeceasedTime <> Date.MinValue Then
            node.AppendChild(XMLHelpers.CreateElementWithValue(xmlDoc, "deceasedTime", DeceasedTime.ToHL7DateTimeStamp))
        End If
        ' Unlike deceasedInd, both values are written here: False gives multipleBirthInd="false",
        ' and only Nothing leaves the attribute off.
        If MultipleBirthInd IsNot Nothing Then
            node.SetAttribute("multipleBirthInd", XmlConvert.ToString(MultipleBirthInd.Value))
        End If

        If MultipleBirthOrderNumber <> 0 Then
            node.AppendChild(XMLHelpers.CreateElementWithValue(xmlDoc, "multipleBirthOrderNumber", MultipleBirthOrderNumber.ToString))
        End If

        If OrganDonorInd IsNot Nothing Then
            node.SetAttribute("organDonorInd", XmlConvert.ToString(OrganDonorInd.Value))

        End If

        Return node
    End Function

    ''' <summary>
    ''' Checks the base parts first, then each living-subject field with the same unset markers
    ''' ToXML uses: Gender.HasData, MinValue dates, Nothing flags and a zero order number.
    ''' </summary>
    Public Overrides Function HasData() As Boolean
        If MyBase.HasData = True Then Return True

        If Gender.HasData Then Return True
        If BirthTime <> Date.MinValue Then Return True
        If DeceasedIndicator IsNot Nothing Then Return True
        If DeceasedTime <> Date.MinValue Then Return True
        If MultipleBirthInd IsNot Nothing Then Return True
        If MultipleBirthOrderNumber <> 0 Then Return True
        If OrganDonorInd IsNot Nothing Then Return True


        Return False
    End Function


End Class

''' <summary>
''' A living subject whose name is a PersonName; it adds no XML or data of its own beyond what
''' LivingSubject writes.
''' </summary>
Public Class Person
    Inherits LivingSubject

    Public Sub New()
        Me.New("person")
    End Sub
    Public Sub New(tagName As String)
        MyBase.New(tagName)
        NameType = GetType(PersonName)

    End Sub
    ''' <summary>
    ''' Every name part is overwritten, so parts not passed are reset to "" or notSpecified; for
    ''' example SetName(lastName:="X") also clears a first name set earlier. It relies on Name being
    ''' the PersonName the constructor created through NameType.
    ''' </summary>
    Public Sub SetName(Optional ByVal prefix As String = "", Optional ByVal prefixQualifier As CDAEnumerations.NamePartQualifier = NamePartQualifier.notSpecified, Optional ByVal firstName As String = "", Optional ByVal middleName As String = "", Optional ByVal lastName As String = "", Optional ByVal suffix As String = "", Optional ByVal suffixQualifier As NamePartQualifier = NamePartQualifier.notSpecified)
        With Name
            .Prefix = prefix
            .PrefixQualifier = prefixQualifier
            .FirstName = firstName
            .MiddleName = middleName
            .LastName = lastName


            .Suffix = suffix
            .SuffixQualifier = suffixQualifier

        End With


    End Sub

    Public Overloads Overrides Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim node As System.Xml.XmlElement = MyBase.ToXML(xmlDoc)

        Return node
    End Function

    Public Overrides Function HasData() As Boolean
        If MyBase.HasData = True Then Return True

        Return False
    End Function

End Class

''' <summary>
''' Entity whose name is an OrganizationName and which also carries a postal address and a telecom
''' entry, both created empty by the constructor.
''' </summary>
Public Class Organization
    Inherits EntityBase
    Private _address As PostalAddress
    Public Property Address() As PostalAddress
        Get
            Return _address
        End Get
        Set(value As PostalAddress)
            _address = value
        End Set

    End Property

    Private _phoneNumber As Telecom
    Public Property PhoneNumber() As Telecom
        Get
            Return _phoneNumber
        End Get
        Set(ByVal value As Telecom)
            _phoneNumber = value
        End Set
    End Property

    Public Sub New()
        Me.New("organization")
    End Sub

    Public Sub New(tagName As String)
        MyBase.New(tagName)
        NameType = GetType(OrganizationName)
        Address = New PostalAddress
        PhoneNumber = New Telecom
    End Sub
    ''' <summary>
    ''' Sets the single name string on the OrganizationName created by the constructor.
    ''' </summary>
    Public Sub SetName(ByVal name As String)
        Me.Name.Name = name
    End Sub

    ''' <summary>
    ''' Overwrites all five address fields, so omitted arguments clear any value set earlier.
    ''' </summary>
    Public Sub SetAddress(Optional ByVal addLine1 As String = "", Optional ByVal addLine2 As String = "", Optional ByVal city As String = "", Optional ByVal state As String = "", Optional ByVal zip As String = "")
        With Address
            .StreetAddress1 = addLine1
            .StreetAddress2 = addLine2
            .City = city
            .State = state
            .PostalCode = zip
        End With
    End Sub

    ''' <summary>
    ''' The telecom element is appended before the address element, after all base children; each is
    ''' written only if it holds data.
    ''' </summary>
    Public Overloads Overrides Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim node As System.Xml.XmlElement = MyBase.ToXMLBase(xmlDoc)


        If PhoneNumber.HasData Then
            node.AppendChild(PhoneNumber.ToXML(xmlDoc))
        End If



        If Address.HasData Then
            node.AppendChild(Address.ToXML(xmlDoc))
        End If


        Return node
    End Function

    ''' <summary>
    ''' Address and phone number count as data in addition to the base parts.
    ''' </summary>
    Public Overrides Function HasData() As Boolean
        If MyBase.HasData = True Then Return True
        If Address.HasData Then Return True
        If PhoneNumber.HasData Then Return True

        Return False
    End Function

End Class

''' <summary>
''' Entity that adds an optional lot number; an empty string means no lot number.
''' </summary>
Public Class ManufacturedMaterial
    Inherits EntityBase
    Private _lotNumber As String
    Public Property LotNumber() As String
        Get
            Return _lotNumber
        End Get
        Set(ByVal value As String)
            _lotNumber = value
        End Set
    End Property


    Public Sub New()
        Me.New("manufacturedMaterial")
    End Sub
    Public Sub New(tagName As String)
        MyBase.New(tagName)
        LotNumber = ""
    End Sub

    ''' <summary>
    ''' The lotNumber element follows all base children and is written only when LotNumber is
    ''' non-empty.
    ''' </summary>
    Public Overloads Overrides Function ToXML(ByVal xmlDoc As XmlDocument) As XmlElement
        Dim node As XmlElement = MyBase.ToXMLBase(xmlDoc)
        If LotNumber <> "" Then
            node.AppendChild(XMLHelpers.CreateElementWithInnerText(xmlDoc, "lotNumber", LotNumber, False))
        End If
        Return node
    End Function
    Public Overrides Function HasData() As Boolean
        If MyBase.HasData = True Then Return True
        If LotNumber <> "" Then Return True
        Return False

    End Function
End Class


''' <summary>
''' Groups the enumerations and their code translations; the translators are private and reached
''' only through ConvertEnumerationToString.
''' </summary>
Public Class CDAEnumerations
#Region "Participant Enumerations"
    ' these will be assigned to the TypeCode property of the PerformerParticipant objects 
    Public Enum PerformerTypeCode
        ''' <summary>
        ''' notSpecified is 0, the enum's default value, and its translation is "", so an unset
        ''' value produces no code.
        ''' </summary>
        notSpecified = 0
        performer
        primaryPerformer
        secondaryPerformer
    End Enum

#End Region

#Region "Person Name Enumerations"
    ' these will be assigned to the Qualifier properties of the PersonName Prefix and Suffix names 
    Public Enum NamePartQualifier
        notSpecified = 0
        academic
        initial
        legalStatus
    End Enum
#End Region

#Region "Gender"
    Public Enum AdministrativeGenderCode
        notSpecified = 0
        male
        female
        undifferentiated
    End Enum
#End Region

#Region "Entity Status Code"
    Public Enum EntityStatus
        notSpecified = 0
        active
        inactive
    End Enum
#End Region

#Region "Entity Determiner"
    Public Enum EntityDeterminer
        notSpecified = 0
        instance
        kind
    End Enum
#End Region

#Region "Problem Status"
    ''' <summary>
    ''' Unlike the enumerations above there is no notSpecified member, so the default value 0 is
    ''' Active and an unset ProblemStatusCode translates to the Active code rather than to "".
    ''' </summary>
    Public Enum ProblemStatusCode
        Active
        Inactive
        Chronic
        Intermittent
        Recurrent
        RuleOut
        RuledOut
        Resolved
    End Enum
#End Region

#Region "Result Type Hierarchy"

    ''' <summary>
    ''' Also has no notSpecified member: the default value 0 is Hematology, and Unknown maps to the
    ''' literal "UNK" rather than to "".
    ''' </summary>
    Public Enum ResultTypeCode
        Hematology
        Chemistry
        Serology
        Virology
        Toxicology
        Microbiology
        Imaging
        XRay
        Ultrasound
        CT
        MRI
        Angiography
        CardiacEcho
        NuclearMedicine
        Pathology
        Procedure
        Unknown


    End Enum
#End Region

#Region "Entity Telecom"
    ''' <summary>
    ''' Home is the default value 0, so an unset PhoneNumberType translates to "HV"; Unknown maps to
    ''' "".
    ''' </summary>
    Public Enum PhoneNumberType
        Home
        Work
        Mobile
        Unknown
    End Enum
#End Region

#Region "Translation Functions"
#Region "Persons Name"

    ''' <summary>
    ''' Returns the two-letter qualifier code, e.g. academic gives "AC"; notSpecified and any value
    ''' outside the enum fall to Case Else and give "".
    ''' </summary>
    Private Shared Function TranslateNamePartQualifierToCode(ByVal toTranslate As NamePartQualifier) As String
        ' notSpecified,
        ' academic,
        ' initial,
        ' legalStatus

        Select Case toTranslate
            Case NamePartQualifier.academic
                Return "AC"

            Case NamePartQualifier.initial
                Return "IN"

            Case NamePartQualifier.legalStatus
                Return "LS"
            Case Else
                Return ""
        End Select


    End Function
#End Region

#Region "Gender"
    ''' <summary>
    ''' Maps male to "M", female to "F" and undifferentiated to "UN"; notSpecified and out-of-range
    ''' values give "".
    ''' </summary>
    Private Shared Function TranslateAdministrativeGenderCode(ByVal toTranslate As AdministrativeGenderCode) As String
        '    male
        '    female
        '    undifferentiated

        Select Case toTranslate

            Case AdministrativeGenderCode.notSpecified
                Return ""
            Case AdministrativeGenderCode.female
                Return "F"
            Case AdministrativeGenderCode.male
                Return "M"
            Case AdministrativeGenderCode.undifferentiated
                Return "UN"

            Case Else
                Return ""
        End Select

    End Function
#End Region

#Region "Entity Status"
    ''' <summary>
    ''' Returns the member's own name in lower case for active and inactive, and "" otherwise.
    ''' </summary>
    Private Shared Function TranslateEntityStatusCode(ByVal toTranslate As EntityStatus) As String
        Select Case toTranslate
            Case EntityStatus.notSpecified
                Return ""
            Case EntityStatus.active
                Return "active"
            Case EntityStatus.inactive
                Return "inactive"
            Case Else
                Return ""
        End Select

    End Function

#End Region

#Region "Entity Determiner"
    ''' <summary>
    ''' Returns "INSTANCE" or "KIND" in upper case; notSpecified and anything else give "".
    ''' </summary>
    Private Shared Function TranslateEntityDeterminerCode(ByVal toTranslate As EntityDeterminer) As String
        ' Enum EntityDeterminer
        ' 0 notSpecified
        '1 instance
        '2 kind
        '   (class of)
        Select Case toTranslate
            Case EntityDeterminer.notSpecified
                Return ""
            Case EntityDeterminer.instance
                Return "INSTANCE"
            Case EntityDeterminer.kind
                Return "KIND"
            Case Else
                Return ""
        End Select
    End Function

#End Region

#Region "Performer"
    ''' <summary>
    ''' Maps each performer kind to its code, e.g. primaryPerformer to "PPRF"; notSpecified gives
    ''' "".
    ''' </summary>
    Private Shared Function TranslatePerformerTypeCode(ByVal toTranslate As PerformerTypeCode) As String
        ' notSpecified = 0
        ' performer
        ' primaryPerformer
        ' secondaryPerformer
        Select Case toTranslate
            Case PerformerTypeCode.notSpecified
                Return ""

            Case PerformerTypeCode.performer
                Return "PRF"
            Case PerformerTypeCode.primaryPerformer
                Return "PPRF"
            Case PerformerTypeCode.secondaryPerformer
                Return "SPRF"


            Case Else
                Return ""
        End Select


    End Function

#End Region

#Region "Problem Status"

    ''' <summary>
    ''' Returns a fixed numeric code string for each status. The cases are listed in a different
    ''' order from the enum, so a new member must be added here explicitly or it falls to Case Else
    ''' and yields "".
    ''' </summary>
    Private Shared Function TranslateProblemStatusCode(ByVal toTranslate As ProblemStatusCode) As String
        Select Case toTranslate
            Case ProblemStatusCode.Active
                Return "55561003"
            Case ProblemStatusCode.Chronic
                Return "90734009"
            Case ProblemStatusCode.Inactive
                Return "73425007"
            Case ProblemStatusCode.Intermittent
                Return "7087005"
            Case ProblemStatusCode.Recurrent
                Return "255227004"
            Case ProblemStatusCode.Resolved
                Return "413322009"
            Case ProblemStatusCode.RuledOut
                Return "410516002"
            Case ProblemStatusCode.RuleOut
                Return "415684004"

            Case Else
                Return ""

        End Select

    End Function

#End Region

#Region "Result Type"
    ''' <summary>
    ''' Every member has its own case, including Procedure, which follows Pathology in the enum; an
    ''' integer cast to the enum outside its range yields "".
    ''' </summary>
    Private Shared Function TranslateResultTypeCode(ByVal toTranslate As ResultTypeCode) As String
        '    Hematology
        '    Chemistry
        '    Serology
        '    Virology
        '    Toxicology
        '    Microbiology

        Select Case toTranslate
            Case ResultTypeCode.Hematology
                Return "252275004"

            Case ResultTypeCode.Chemistry
                Return "275711006"

            Case ResultTypeCode.Serology
                Return "68793005"

            Case ResultTypeCode.Virology
                Return "395124008"

            Case ResultTypeCode.Toxicology
                Return "69200006"

            Case ResultTypeCode.Microbiology
                Return "19851009"

            Case ResultTypeCode.Imaging
                Return "363679005"

            Case ResultTypeCode.XRay
                Return "363680008"

            Case ResultTypeCode.Ultrasound
                Return "16310003"

            Case ResultTypeCode.CT
                Return "77477000"

            Case ResultTypeCode.MRI
                Return "113091000"

            Case ResultTypeCode.Angiography
                Return "77343006"

            Case ResultTypeCode.CardiacEcho
                Return "40701008"

            Case ResultTypeCode.NuclearMedicine
                Return "371572003"

            Case ResultTypeCode.Pathology
                Return "108257001"

            Case ResultTypeCode.Unknown
                Return "UNK"

            Case ResultTypeCode.Procedure
                Return "71388002"

            Case Else
                Return ""

        End Select


    End Function
#End Region

#Region "Phone Number Type"
    ''' <summary>
    ''' Work maps to "WP" and Mobile to "MC"; Unknown and out-of-range values give "".
    ''' </summary>
    Private Shared Function TranslatePhoneNumberType(ByVal toTranslate As PhoneNumberType) As String
        ' home, work , mobile 

        Select Case toTranslate
            Case PhoneNumberType.Home
                Return "HV"

            Case PhoneNumberType.Work
                Return "WP"

            Case PhoneNumberType.Mobile
                Return "MC"

            Case PhoneNumberType.Unknown
                Return ""

            Case Else
                Return ""
        End Select


    End Function
#End Region


    ''' <summary>
    ''' Dispatches on the exact runtime type of the boxed value, so only these eight enum types are
    ''' translated. Any other value, such as the Integer 5, falls through and returns its ToString,
    ''' "5". A Nothing argument fails at the first GetType call.
    ''' </summary>
    Public Shared Function ConvertEnumerationToString(ByVal enumValue As Object) As String
        '  takes in enumeration value and returns the correct string 

        ' check types 
        If enumValue.GetType Is GetType(CDAEnumerations.NamePartQualifier) Then
            Return TranslateNamePartQualifierToCode(DirectCast(enumValue, CDAEnumerations.NamePartQualifier))
        ElseIf enumValue.GetType Is GetType(CDAEnumerations.AdministrativeGenderCode) Then
            Return TranslateAdministrativeGenderCode(DirectCast(enumValue, CDAEnumerations.AdministrativeGenderCode))
        ElseIf enumValue.GetType Is GetType(CDAEnumerations.EntityStatus) Then
            Return TranslateEntityStatusCode(DirectCast(enumValue, CDAEnumerations.EntityStatus))
        ElseIf enumValue.GetType Is GetType(CDAEnumerations.EntityDeterminer) Then
            Return TranslateEntityDeterminerCode(DirectCast(enumValue, CDAEnumerations.EntityDeterminer))
        ElseIf enumValue.GetType Is GetType(CDAEnumerations.PerformerTypeCode) Then
            Return TranslatePerformerTypeCode(DirectCast(enumValue, CDAEnumerations.PerformerTypeCode))
        ElseIf enumValue.GetType Is GetType(CDAEnumerations.ProblemStatusCode) Then
            ' The last three branches convert through CInt before casting, which yields the same
            ' enum value as the DirectCast used above.
            Return TranslateProblemStatusCode(CType(CInt(enumValue), CDAEnumerations.ProblemStatusCode))
        ElseIf enumValue.GetType Is GetType(CDAEnumerations.ResultTypeCode) Then
            Return TranslateResultTypeCode(CType(CInt(enumValue), CDAEnumerations.ResultTypeCode))
        ElseIf enumValue.GetType Is GetType(CDAEnumerations.PhoneNumberType) Then
            Return TranslatePhoneNumberType(CType(CInt(enumValue), CDAEnumerations.PhoneNumberType))

        Else
            Return enumValue.ToString
        End If


    End Function
#End Region

End Class
#End Region

#Region "Participation Classes"

''' <summary>
''' Base for participation elements: holds the type code, id, template ids and XML comment and
''' writes them through ToXMLBase, which subclasses call before appending their role element.
''' </summary>
Public MustInherit Class ParticipationBase
    Private _id As InstanceIdentifier
    Private _tagName As String
    Private _typeCode As String
    Private _XMLComment As String

    Public MustOverride Function ToXML(ByVal xmlDoc As System.Xml.XmlDocument) As XmlElement
    ''' <summary>
    ''' Friend, so code outside the assembly cannot replace the id; the constructor sets it to an
    ''' empty InstanceIdentifier so ToXMLBase and HasData never see Nothing.
    ''' </summary>
    Friend Property Id() As InstanceIdentifier
        Get
            Return _id
        End Get
        Set(ByVal value As InstanceIdentifier)
            _id = value
        End Set
    End Property

    ''' <summary>
    ''' This is how we tell what participation role this is.... 
    ''' 
    'Attribute and Element Name                       Tag name                 Default Tag Name
    'Primary Performer	                                performer            performer
    'Secondary Performer	                            performer            performer
    '
    'Information recorder 	                            informant            informant
    'Entity from which information was received	        informant            informant
    'Entity associated with participation	    entity the role represents	participantRole
    '

    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>

    Public Property TagName As String
        Get
            Return _tagName
        End Get
        Set(value As String)
            _tagName = value
        End Set
    End Property


    Public Property TypeCode() As String
        Get
            Return _typeCode
        End Get
        Set(ByVal value As String)
            _typeCode = value
        End Set
    End Property
    Public Property TemplateIds As New isoCollection(Of InstanceIdentifier)

    Public Property XMLComment As String
        Get
            Return _XMLComment
        End Get
        Set(value As String)
            _XMLComment = value
        End Set
    End Property


    Friend Sub New()
        Me.New("participation")
    End Sub
    Public Sub New(ByVal tagName As String)
        Me.TagName = tagName
        _id = New InstanceIdentifier
        TemplateIds = New isoCollection(Of InstanceIdentifier)
    End Sub

    Public Sub AddTemplateId(ByVal templateId As String)
        Dim ii As New InstanceIdentifier("templateId")
        ii.Root = templateId
        TemplateIds.Add(ii)
    End Sub

    ''' <summary>
    ''' Sets the typeCode attribute only when it is non-empty, then adds template ids and the id,
    ''' and moves the XML comment to the front; subclass children are appended after these.
    ''' </summary>
    Protected Function ToXMLBase(ByVal xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlElement
        Dim node As Xml.XmlElement = xmlDoc.CreateElement(TagName)
        If TypeCode <> "" Then node.SetAttribute("typeCode", TypeCode)

        For Each ii As InstanceIdentifier In TemplateIds
            If ii.HasData Then
                node.AppendChild(ii.ToXML(xmlDoc))
            End If
        Next

        If Id.HasData Then node.AppendChild(Id.ToXML(xmlDoc))

        If XMLComment <> "" Then
            node.PrependChild(xmlDoc.CreateComment(XMLComment))
        End If

        Return node
    End Function

    ''' <summary>
    ''' Template ids and the XML comment do not count as data, so an empty TypeCode with an empty id
    ''' reports False.
    ''' </summary>
    Public Overridable Function HasData() As Boolean
        If Id.HasData Then Return True
        If TypeCode <> "" Then Return True
        Return False
    End Function

End Class
''' <summary>
''' Wraps one ParticipantRole, which the constructor creates empty.
''' </summary>
Public Class Participant
    Inherits ParticipationBase
    Public Property ParticipantRole() As ParticipantRole

    ' for passing participations  from the documentation (participant in template classes)
    ' that can be incorrectly identifed by the HL7 international document model parser.
    '   example:  the documentation has been specified 
    '   <participant>
    '       <particapantRole/> missing in the model
    '       <participant/>
    '   </participant>


    Friend Sub New()
        Me.New("participant")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
        ParticipantRole = New ParticipantRole
    End Sub

    ''' <summary>
    ''' The role element is appended after the base children only when the role holds data, so an
    ''' empty role leaves just the participation element.
    ''' </summary>
    Public Overrides Function ToXML(ByVal xmlDoc As XmlDocument) As XmlElement
        Dim node As XmlElement = MyBase.ToXMLBase(xmlDoc)
        If ParticipantRole.HasData Then node.AppendChild(ParticipantRole.ToXML(xmlDoc))
        Return node
    End Function


End Class

''' <summary>
''' Wraps a patient role under a recordTarget element by default.
''' </summary>
Public Class RecordTargetParticipant
    Inherits ParticipationBase

    Public Property PatientRole As PatientRole
    ''' <summary>
    ''' Replaces the role object outright; the previous role and its data are no longer referenced
    ''' by this participant.
    ''' </summary>
    Public Sub SetPatientRole(ByVal pr As PatientRole)
        PatientRole = pr
    End Sub

    Public Sub New()
        Me.New("recordTarget")
    End Sub
    Public Sub New(ByVal tagName As String)
        MyBase.New(tagName)
        PatientRole = New PatientRole
    End Sub


    ''' <summary>
    ''' Unlike Participant, the role is appended whenever it is not Nothing, even if it holds no
    ''' data, so a recordTarget carries its role element after the base children.
    ''' </summary>
    Public Overrides Function ToXML(ByVal xmlDoc As XmlDocument) As XmlElement
        Dim node As XmlElement = MyBase.ToXMLBase(xmlDoc)
        ' should just be the patientRole (or if needed other types descending from the RoleBase object
        If PatientRole IsNot Nothing Then node.AppendChild(PatientRole.ToXML(xmlDoc))
        Return node
    End Function

    ''' <summary>
    ''' Counts the base parts first and then the patient role's own data.
    ''' </summary>
    Public Overrides Function HasData() As Boolean
        If MyBase.HasData = True Then Return True
        If PatientRole.HasData = True Then Return True
        Return False
    End Function
End Class

#End Region


End Namespace
