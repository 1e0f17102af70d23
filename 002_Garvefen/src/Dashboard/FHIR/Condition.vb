Imports System.Xml.Serialization
Namespace Dashboard.FHIR
Public Class Condition
    Inherits DomainResource
    ''' <summary>
    ''' Order sets the FHIR element sequence. onset and abatement are written only in their dateTime
    ''' forms.
    ''' </summary>
    <XmlElement(Order:=1)>
    Public identifier() As Identifier
    <XmlElement(Order:=2)>
    Public clinicalStatus As Code(Of ConditionClinicalStatus)
    <XmlElement(Order:=3)>
    Public severity As CodeableConcept
    <XmlElement(Order:=4)>
    Public code As CodeableConcept
    <XmlElement(Order:=5)>
    Public subject As Reference
    '* Onset[x] 0..1 dateTime, Age, Period, Range, string Estimated or actual date,  date è clinical opinion, or age when the condition became clinically apparent
    <XmlElement(Order:=6)>
    Public onsetdateTime As DateTimeType
    '* Abatement[x] 0..1 dateTime Date || boolean || Period || Range || string Date è clinical opinion, or age when the condition has gone
    <XmlElement(Order:=7)>
    Public abatementDateTime As DateTimeType
    '* assertedDate 0..1 dateTime Date record was believed accurate
    <XmlElement(Order:=8)>
    Public assertedDate As DateType

    ''' <summary>
    ''' Appends one coding and keeps the earlier ones. The system URI is the ProblemCodeType's
    ''' description, and code is created if it is Nothing.
    ''' </summary>
    Public Sub SetCode(codeValue As String, codeType As ProblemCodeType)
        If code Is Nothing Then code = New CodeableConcept
        With code
            If .coding Is Nothing Then
                ReDim .coding(0)
            Else
                ' For example, with one existing coding the array grows to two and the new coding
                ' goes at index 1.
                ReDim Preserve .coding(.coding.Count)
            End If
            .coding(.coding.Count - 1) = New Coding
            With .coding(.coding.Count - 1)
                .code = StringType.BuildString(codeValue)
                .system = URIType.BuildURI(modFlowsheetEnums.EnumExtensions.GetDescriptionFromValueISO(Of ProblemCodeType)(codeType))
            End With
        End With
    End Sub
End Class
End Namespace
