' Builds FHIR bundles by appending resources as entries, and answers queries over a serialized
' bundle held as an XmlDocument. The query helpers use absolute XPath from an unprefixed Bundle
' root, so they match only documents whose elements carry no namespace. GetPatientsInDocument
' feeds IsForPatient, and the observation lookups search by the coding code that
' NeoDataFunctions.BuildObservation writes.
Imports System.Xml.Serialization
Imports System.Xml
Namespace Dashboard.FHIR
Public Class Bundle
    Inherits Resource
    '// http://www.hl7.org/implement/standards/fhir/datatypes.html#
    '// Clinical FHIR resources are partitioned into 2 groups:  Foundation, and Specialized.
    '// Foundation
    '// Foundation resources can be used in cross-domain fashion - used pretty much the same way regardless of the domain.
    '//Resource ( //Element ( id ?), //Metadata (url ?, version ?, profileName ?, meta ?, text ?, extension*, contained*), implicitRules ?, language ?)
    '// Specialized - Specialized resources are (too) domain-specific to be re-used between domains.

    <XmlElement(Order:=1)>
    Public type As Code(Of BundleType)
    <XmlElement(Order:=2)>
    Public entry() As BundleEntry

    ''' <summary>
    ''' Grows entry by exactly one slot per call and fills the last slot, so resources keep
    ''' insertion order; e.g. with 2 entries, ReDim Preserve entry(2) makes 3 slots and index 2 gets
    ''' the new entry.
    ''' </summary>
    Public Sub AddResource(res As Resource)
        If entry Is Nothing Then
            ReDim entry(0)
        Else
            ReDim Preserve entry(entry.Count)
        End If
        entry(entry.Count - 1) = New BundleEntry
        entry(entry.Count - 1).resource = res
    End Sub

    ''' <summary>
    ''' True when the bundle's own id value attribute contains NICU; the XPath contains() test is
    ''' case-sensitive, so 'nicu' does not match.
    ''' </summary>
    Public Shared Function IsForNICU(xmlDoc As XmlDocument) As Boolean
        Dim searchString = "/Bundle/id[contains(@value,'NICU')]"
        Dim testNode = xmlDoc.SelectSingleNode(searchString)
        If testNode Is Nothing Then Return False
        Return True
    End Function

    ''' <summary>
    ''' True only when the document references exactly one distinct patient and that patient is
    ''' ptID; e.g. references to Patient/2 and Patient/3 give {2,3} and return False.
    ''' </summary>
    Public Shared Function IsForPatient(xmlDoc As XmlDocument, ptID As Integer) As Boolean
        Dim patients = Bundle.GetPatientsInDocument(xmlDoc)
        If patients.Count <> 1 OrElse Not patients.Contains(ptID) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Collects distinct numeric patient ids from every subject reference in the document, in
    ''' first-seen order; 'Patient/12' yields 12, while non-Patient or non-numeric references are
    ''' skipped. Each matched reference element needs a value attribute.
    ''' </summary>
    Public Shared Function GetPatientsInDocument(xmlDoc As XmlDocument) As List(Of Integer)
        Dim searchString = "//subject/reference"
        Dim xNodes = xmlDoc.SelectNodes(searchString)
        Dim retList As New List(Of Integer)
        If xNodes.Count = 0 Then Return retList
        For Each xNode As XmlNode In xNodes
            Dim ptRef = xNode.Attributes("value").InnerText
            If ptRef.StartsWith("Patient/") Then
                Dim tmp = ptRef.Split("/"c)(1)
                If IsNumeric(tmp) Then
                    If Not retList.Contains(CInt(tmp)) Then
                        Call retList.Add(CInt(tmp))
                    End If
                End If
            End If
        Next

        Return retList
    End Function

#Region "Aggregate Functions"

    Public Shared Function GetObservationNodeByID(doc As XmlDocument, observationID As String) As XmlNode
        Return GetResourceNodeByID(doc, "Observation", observationID)
    End Function

    ''' <summary>
    ''' Climbs three levels from the matching coding code to the Observation element; the first
    ''' match in document order wins.
    ''' </summary>
    Public Shared Function GetObservationNodeByFieldName(doc As XmlDocument, fieldName As String) As XmlNode
        Dim searchString = "/Bundle/entry/resource/Observation/code/coding/code[@value='" & fieldName & _
            "']/../../.." ' xpath check for... /Bundle/entry/resource/<fhirResourceType>/<FieldName>/..
        Return doc.SelectSingleNode(searchString)
    End Function

    ''' <summary>
    ''' Returns "" when no observation has that code; a found observation is expected to carry a
    ''' valueString element.
    ''' </summary>
    Public Shared Function GetObservationValue(doc As XmlDocument, fieldName As String) As String
        Dim xNode = Bundle.GetObservationNodeByFieldName(doc, fieldName)
        If xNode Is Nothing Then Return ""
        Return xNode.SelectSingleNode("valueString").Attributes("value").InnerText
    End Function

    Public Shared Function GetResourceNodeByID(doc As XmlDocument, fhirResourceType As String, entryID As String) As XmlNode
        Dim searchString = "/Bundle/entry/resource/" & fhirResourceType & "/id[@value='" & entryID & _
            "']/.."
        Return doc.SelectSingleNode(searchString)
    End Function

#End Region

End Class
End Namespace
