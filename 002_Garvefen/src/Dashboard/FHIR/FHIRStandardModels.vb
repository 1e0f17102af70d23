' Defines FHIR data types as classes that XmlSerializer converts to and from XML, with element
' order fixed by the Order values on each member. Most types rely on attribute-driven
' serialization, while Period, BundleEntry and FHIREnum implement IXmlSerializable and read and
' write their own XML. Builder functions such as BuildAddress, BuildHumanName and BuildQuantity
' wrap plain strings and numbers in the StringType, URIType and DecimalType wrappers, and leave
' members unset for empty inputs. FHIREnum and Identifier.SetType map enum values to and from
' description strings, and BundleEntry chooses a resource class from the element name it reads.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace Dashboard.FHIR

    ''' <summary>
    ''' XmlInclude lets XmlSerializer accept an Observation wherever a Resource is declared, such as
    ''' BundleEntry.resource.
    ''' </summary>
    <Serializable()>
    <XmlInclude(GetType(Observation))>
    Public Class Resource
        <XmlElement(Order:=1)>
        Public Property id As StringType
    End Class

    <Serializable()>
    Public MustInherit Class DomainResource
        Inherits Resource
        <XmlElement(Order:=1)>
        Public Property text As String
    End Class

    Public Class Period
        Inherits Element
        Implements IXmlSerializable

        ''' <summary>
        ''' ReadXml fills this from the start child, and WriteXml writes it without a check, so it
        ''' must be set before serializing.
        ''' </summary>
        Public startDateTime As DateTimeType
        ''' <summary>
        ''' Optional: ReadXml leaves it Nothing when no end element follows start, and WriteXml then
        ''' omits end.
        ''' </summary>
        Public endDateTime As DateTimeType


        ''' <summary>
        ''' Returning Nothing from GetSchema is the usual IXmlSerializable pattern; the schema is
        ''' not taken from here.
        ''' </summary>
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function
        ''' <summary>
        ''' XmlSerializer has already placed the reader on the period element, so reading descends
        ''' to start, lets DateTimeType consume that element, and then reads end only if end is the
        ''' next element.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            reader.ReadToDescendant("start")

            reader.MoveToContent()
            startDateTime = New DateTimeType
            startDateTime.ReadXml(reader)
            ' MoveToContent skips whitespace, so end is found only when it directly follows start;
            ' an end placed before start would not be read.
            If reader.MoveToContent = XmlNodeType.Element AndAlso reader.LocalName = "end" Then
                endDateTime = New DateTimeType()
                endDateTime.ReadXml(reader)
            End If
            ' Consumes the closing period tag so that the caller's reader continues after this
            ' element.
            If reader.MoveToContent = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
        End Sub
        ''' <summary>
        ''' XmlSerializer writes the enclosing element, so only the start and end children are
        ''' written here.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            writer.WriteStartElement("start")

            startDateTime.WriteXml(writer)

            writer.WriteEndElement()
            If endDateTime Is Nothing = False Then
                writer.WriteStartElement("end")
                endDateTime.WriteXml(writer)
                writer.WriteEndElement()
            End If
        End Sub
    End Class

    <Serializable()>
    Public Class Identifier
        Inherits Element
        ''' <summary>
        ''' Members serialize in the order use, type, system, value, period, as set by Order 1 to 5.
        ''' </summary>
        <XmlElement("use", Order:=1)>
        Public use As Code(Of IdentifierUse)
        <XmlElement("type", Order:=2)>
        Public type As CodeableConcept
        <XmlElement("system", Order:=3)>
        Public system As URIType
        <XmlElement("value", Order:=4)>
        Public value As StringType

        <XmlElement(Order:=5)>
        Public period As Period

        Public Sub New()

        End Sub
        ''' <summary>
        ''' Wraps idValue as the identifier value and builds type as a coding for codeType.
        ''' </summary>
        Public Sub New(idValue As String, codeType As IdentifierTypeCode)
            Me.value = StringType.BuildString(idValue)
            Me.SetType(codeType)
        End Sub
        ''' <summary>
        ''' Replaces any earlier type with a fresh CodeableConcept on each call, so earlier codings
        ''' are discarded and the new Coding lands in the last array slot.
        ''' </summary>
        Public Sub SetType(codeType As IdentifierTypeCode)
            Me.type = New CodeableConcept
            With Me.type
                If .coding Is Nothing Then
                    ReDim .coding(0)
                Else
                    ReDim .coding(.coding.Count)
                End If
                .coding(.coding.Count - 1) = New Coding()
                With .coding(.coding.Count - 1)
                    ' system is the URL carried by the URLAttribute on IdentifierTypeCode, and
                    ' code is the description text of the enum value, not its name.
                    .system = URIType.BuildURI(FHIRUtilities.GetURLAttribute(GetType(IdentifierTypeCode)))
                    .code = StringType.BuildString(modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of IdentifierTypeCode)(codeType))
                End With

            End With
        End Sub


    End Class

    Public Class CodeableConcept
        Inherits Element

        ''' <summary>
        ''' XmlElement on an array writes each Coding as a repeated coding element with no wrapping
        ''' array element.
        ''' </summary>
        <XmlElement("coding", Order:=1)>
        Public coding As Coding()

        <XmlElement(Order:=2)>
        Public text As StringType
    End Class
    Public Class Coding
        Inherits Element
        <XmlElement(Order:=1)>
        Public system As URIType
        <XmlElement(Order:=2)>
        Public version As StringType
        <XmlElement(Order:=3)>
        Public code As StringType
        <XmlElement(Order:=4)>
        Public display As StringType
        <XmlElement(Order:=5)>
        Public userSelected As BooleanType
    End Class
    ''' <summary>
    ''' Postal address whose line array is written as repeated line elements; country is a plain
    ''' String, unlike the wrapper-typed members.
    ''' </summary>
    <Serializable()>
    Public Class Address
        Inherits Element
        ''' <summary>
        ''' Text representation of the address
        ''' </summary>
        <XmlElement(Order:=1)>
        Public text As StringType
        ''' <summary>
        ''' Street name, number, direction &amp; P.O. Box etc.
        ''' </summary>
        <XmlElement("line", Order:=2)>
        Public line As StringType()
        ''' <summary>
        ''' Name of city, town etc.
        ''' </summary>
        <XmlElement(Order:=3)>
        Public city As StringType
        ''' <summary>
        ''' District name (aka county)
        ''' </summary>
        <XmlElement(Order:=4)>
        Public district As StringType
        ''' <summary>
        ''' sub-unit of country (abbreviations ok)
        ''' </summary>
        <XmlElement(Order:=5)>
        Public state As StringType
        ''' <summary>
        ''' Postal code for area
        ''' </summary>
        <XmlElement(Order:=6)>
        Public postalCode As StringType
        ''' <summary>
        ''' Country (can be ISO 3166 3 letter code)
        ''' </summary>
        <XmlElement(Order:=7)>
        Public country As String

        ''' <summary>
        ''' Each argument is wrapped only when non-empty; a Nothing string compares equal to "" in
        ''' VB, so it counts as empty. When all five inputs are empty the result is Nothing instead
        ''' of an empty Address, so callers must check it. For example, ("1 Main St", "Flat 2",
        ''' "Leeds", "", "LS1") gives two lines, a city and a postalCode, and leaves state unset.
        ''' </summary>
        Public Shared Function BuildAddress(line1 As String, line2 As String, city As String, state As String, zipCode As String) As Address
            Dim myAddress As New Address()
            Dim isEmpty As Boolean = True
            If line1 <> "" Then
                ' ReDim Preserve on an array that is still Nothing creates a one-slot array.
                ReDim Preserve myAddress.line(0)
                myAddress.line(0) = StringType.BuildString(line1)
                isEmpty = False
            End If
            If line2 <> "" Then
                ReDim Preserve myAddress.line(1)
                myAddress.line(1) = StringType.BuildString(line2)
                isEmpty = False
            End If
            If city <> "" Then
                myAddress.city = StringType.BuildString(city)
                isEmpty = False
            End If
            If state <> "" Then
                myAddress.state = StringType.BuildString(state)
                isEmpty = False
            End If
            If zipCode <> "" Then
                myAddress.postalCode = StringType.BuildString(zipCode)
                isEmpty = False
            End If
            If isEmpty Then
                myAddress = Nothing
            End If
            Return myAddress
        End Function
    End Class

    <Serializable()>
    Public Class HumanName
        Inherits Element
        <XmlElement(Order:=1)>
        Public Property text As StringType
        <XmlElement(Order:=2)>
        Public family() As StringType
        <XmlElement(Order:=3)>
        Public given() As StringType
        <XmlElement(Order:=4)>
        Public prefix() As StringType
        <XmlElement(Order:=5)>
        Public suffix() As StringType

        ''' <summary>
        ''' First and middle names go into given, in that order, and the last name goes into family.
        ''' With no first name, the middle name takes slot 0, so given has no gap. Unlike
        ''' BuildAddress, this returns an empty HumanName rather than Nothing when all inputs are
        ''' empty. Example: ("Ann", "", "Lee") gives given [Ann] and family [Lee].
        ''' </summary>
        Public Shared Function BuildHumanName(firstName As String, middleName As String, lastName As String) As HumanName
            Dim myHN As New HumanName()
            With myHN
                If firstName <> "" Then
                    ReDim Preserve .given(0)
                    .given(0) = StringType.BuildString(firstName)
                End If
                If middleName <> "" Then
                    ' Whether a first name was stored decides if the middle name goes to slot 1 or
                    ' slot 0.
                    If .given Is Nothing = False Then
                        ReDim Preserve .given(1)
                        .given(1) = StringType.BuildString(middleName)
                    Else
                        ReDim Preserve .given(0)
                        .given(0) = StringType.BuildString(middleName)
                    End If
                End If
                If lastName <> "" Then
                    ReDim Preserve .family(0)
                    .family(0) = StringType.BuildString(lastName)
                End If
            End With
            Return myHN
        End Function
    End Class

    ''' <summary>
    ''' FHIREnum subclass used as the member type for coded fields such as Identifier.use and
    ''' SimpleQuantity.comparator.
    ''' </summary>
    Public Class Code(Of T)
        Inherits FHIREnum(Of T)
        Sub New()
            MyBase.New()
        End Sub
        Public Sub New(value As T)
            MyBase.New()
            Me.value = value
        End Sub
    End Class

    Public Class Reference
        Inherits Element
        <XmlElement(Order:=1)>
        Public reference As StringType
        <XmlElement(Order:=2)>
        Public display As StringType

        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Builds a relative reference of the form TypeName/id from the runtime type and the id
        ''' Value. For example, an Observation whose id Value is "42" gives "Observation/42". When
        ''' id is Nothing the reference stays Nothing, and a Nothing referenceObject throws on the
        ''' first member access.
        ''' </summary>
        Public Sub New(referenceObject As Resource)
            MyBase.New()
            If referenceObject.id Is Nothing = False Then
                Dim typeName As String = referenceObject.GetType.ToString
                ' Keeps only the last dotted segment of the full type name, e.g.
                ' "Garvefen.Dashboard.FHIR.Observation" becomes "Observation".
                Dim typeShortName = typeName.Split(".").Last
                Dim ID As String = referenceObject.id.Value
                Me.reference = StringType.BuildString(typeShortName & "/" & ID)
            End If
        End Sub
    End Class

    Public Class Dosage
        Inherits Element
        <XmlElement(Order:=1)>
        Public text As StringType '	string	0..1	Free text dosage instructions e.g. SIG
        <XmlElement(Order:=2)>
        Public additionalInstructionsCodeableConcept As CodeableConcept '	CodeableConcept	0..1	Supplemental instructions - e.g. "with meals"
        <XmlElement(Order:=3)>
        Public route As CodeableConcept '0..1 CodeableConcept Dosage.route - how drug should enter body
        <XmlElement(Order:=4)>
        Public method As CodeableConcept '0..1 CodeableConcept Dosage.method - technique for administering medication
        <XmlElement(Order:=5)>
        Public doseQuantity As SimpleQuantity '0..1 SimpleQuantity Amount of medication per dose
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(text As String)
            MyBase.New()
            Me.text = StringType.BuildString(text)
        End Sub
        ''' <summary>
        ''' Not Shared, so it needs an existing instance; it returns a new Dosage equal to one built
        ''' by New Dosage(text).
        ''' </summary>
        Public Function BuildDosageInstructions(text As String) As Dosage
            Return New Dosage(text)

        End Function
    End Class

    Public Class SimpleQuantity
        Inherits Element
        <XmlElement(Order:=1)>
        Public value As DecimalType 'decimal	0..1	Numerical value (with implicit precision)
        <XmlElement(Order:=2)>
        Public comparator As Code(Of QuantityComparator) '	code	0..1	< | <= | >= | > - how to understand the value
        <XmlElement(Order:=3)>
        Public unit As StringType '	string	0..1	Unit representation
        <XmlElement(Order:=4)>
        Public system As URIType '	uri	0..1	System that defines coded unit form

        Public Sub New()
            MyBase.New()
        End Sub


        ''' <summary>
        ''' value is always set. unit and system are set only when non-empty, so BuildQuantity(1.45,
        ''' "kg", "") gives value 1.45 and unit kg, and leaves system Nothing.
        ''' </summary>
        Public Shared Function BuildQuantity(value As Double, unit As String, system As String) As SimpleQuantity
            Dim myQty As New SimpleQuantity()
            With myQty
                .value = DecimalType.BuildDecimal(value)
                If unit <> "" Then
                    .unit = StringType.BuildString(unit)
                End If
                If system <> "" Then
                    .system = URIType.BuildURI(system)
                End If
            End With
            Return myQty
        End Function
    End Class

    Public Class BundleEntry
        Inherits Element
        Implements IXmlSerializable

        ''' <summary>
        ''' Because the class implements IXmlSerializable, XmlSerializer calls ReadXml and WriteXml,
        ''' and this member's XmlElement settings do not shape the output.
        ''' </summary>
        <XmlElement(Order:=1, [Namespace]:="")>
        Public resource As Resource
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' The concrete resource type is found from the name of the element inside "resource". For
        ''' example, an Observation element maps to Garvefen.Dashboard.FHIR.Observation. A name with
        ''' no matching type here gives Nothing from Type.GetType.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            reader.MoveToContent()
            reader.MoveToContent()
            ' Moves down to the resource child. The following Read steps to its first inner node,
            ' and MoveToContent skips whitespace to reach the resource element itself.
            reader.ReadToDescendant("resource")
            If reader.Read Then
                reader.MoveToContent()
                Dim ResourceName As String = reader.Name
                Dim ResourceType As Type = Type.GetType(GetType(BundleEntry).Namespace & "." & ResourceName)
                ' ReadOuterXml returns the whole inner element and moves past it, leaving the
                ' reader at the closing resource tag.
                resource = FHIRUtilities.DeserializeFromXML(reader.ReadOuterXml, ResourceType)
            End If

            ' These two calls close resource and then the entry element, which requires a single
            ' resource element directly followed by those end tags.
            reader.ReadEndElement()
            reader.ReadEndElement()


        End Sub

        ''' <summary>
        ''' The resource is serialized to text using its runtime type and written raw inside a
        ''' resource element. WriteRaw does not escape, so that text must already be well-formed
        ''' XML. A Nothing resource writes an empty entry.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            If resource Is Nothing = False Then
                Dim myXml As String = FHIRUtilities.SerializeResourceToXmlText(resource, resource.GetType())
                writer.WriteStartElement("resource")
                writer.WriteRaw(myXml)
                writer.WriteEndElement()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Holds a URL string on a type. Identifier.SetType reads it from IdentifierTypeCode, through
    ''' FHIRUtilities.GetURLAttribute, to fill Coding.system.
    ''' </summary>
    Public Class URLAttribute
        Inherits Attribute


        Public Property url As String

        Public Sub New(url As String)
            Me.url = url
        End Sub
    End Class

    ''' <summary>
    ''' Holds one enum value and serializes it as a value attribute that contains the value's
    ''' description text.
    ''' </summary>
    Public Class FHIREnum(Of T)
        Implements IXmlSerializable

        Public Property value As T

        Public Sub New()
        End Sub
        Public Sub New(value As T)
            Me.value = value
        End Sub


        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads the value attribute, maps that description back to T, and then consumes the
        ''' element. ReadEndElement runs only for a non-empty element, since a self-closing element
        ''' such as use value="x" has no end tag.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            reader.MoveToContent()
            Dim myValue As Object = reader.GetAttribute("value")
            myValue = modFlowsheetEnums.EnumExtensions.GetValueFromDescriptionISO(Of T)(myValue.ToString)
            Me.value = CType(myValue, T)
            ' IsEmptyElement must be captured before ReadStartElement moves the reader off the
            ' element.
            Dim isEmptyElement As Boolean = reader.IsEmptyElement
            reader.ReadStartElement()
            If Not isEmptyElement Then
                reader.ReadEndElement()
            End If
        End Sub
        ''' <summary>
        ''' Only the attribute is written here; XmlSerializer supplies the enclosing element, named
        ''' after the member, for example use.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            writer.WriteAttributeString("value", modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of T)(Me.value))

        End Sub
    End Class


End Namespace
