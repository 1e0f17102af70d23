' Declares the serialized field order of a FHIR patient and reads common values back out of a
' serialized patient document. Each reader uses an absolute XPath from an unprefixed Patient root
' through FHIRUtilities.SearchForStringValue, so a missing element gives "".
Imports System.Xml.Serialization
Imports System.Xml
Namespace Dashboard.FHIR
Public Class Patient
    Inherits DomainResource
    <XmlElement(Order:=1)>
    Public identifier() As Identifier
    <XmlElement(Order:=2)>
    Public Property active As BooleanType
    <XmlElement("name", Order:=3)>
    Public name() As HumanName

    <XmlElement("gender", Order:=4)>
    Public gender As FHIREnum(Of AdministrativeGender)
    <XmlElement("birthDate", Order:=5)>
    Public birthDate As DateType

    <XmlElement("address", Order:=6)>
    Public address() As Address

    Public Shared Function GetPatientLastName(ptDoc As XmlDocument) As String
        Return FHIRUtilities.SearchForStringValue(ptDoc, "/Patient/name/family[1]")
    End Function

    Public Shared Function GetPatientFirstName(ptDoc As XmlDocument) As String
        Return FHIRUtilities.SearchForStringValue(ptDoc, "/Patient/name/given[1]")
    End Function

    ''' <summary>
    ''' Finds the identifier whose type coding code contains the MedicalRecordNumber description,
    ''' climbs from that code to the identifier and reads its value; BuildPatient writes this shape.
    ''' </summary>
    Public Shared Function GetPatientMRN(ptDoc As XmlDocument) As String
        Dim mrnTypeValue = modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of IdentifierTypeCode)(IdentifierTypeCode.MedicalRecordNumber)
        Return FHIRUtilities.SearchForStringValue(ptDoc, "/Patient/identifier/type/coding/code[contains(@value,'" & mrnTypeValue & "')]/../../../value")
    End Function

    ''' <summary>
    ''' Returns Nothing, the default Date, when birthDate is missing or does not parse, since an
    ''' empty string fails TryParse.
    ''' </summary>
    Public Shared Function GetPatientDOB(ptDoc As XmlDocument) As Date
        Dim tmpDate As Date
        If Date.TryParse(FHIRUtilities.SearchForStringValue(ptDoc, "/Patient/birthDate"), tmpDate) Then
            Return tmpDate
        Else
            Return Nothing
        End If
    End Function

    Public Shared Function GetPatientGender(ptDoc As XmlDocument) As String
        Return FHIRUtilities.SearchForStringValue(ptDoc, "/Patient/gender")
    End Function
End Class
End Namespace
