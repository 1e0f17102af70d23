Imports System.Xml.Serialization

Namespace Dashboard.FHIR
''' <summary>
''' Only members that carry XmlElement are serialized. The other FHIR elements listed are notes
''' only.
''' </summary>
Public Class MedicationRequest
    Inherits DomainResource
    '* identifier 0..* Identifier External identifier
    <XmlElement(Order:=1)>
    Public identifier() As Identifier
    '* status 1..1 code active | on-hold | completed | entered-in-error |  stopped | draft
    <XmlElement(Order:=2)>
    Public status As Code(Of MedicationOrderStatus)
    '* medication[x] 1..1 CodeableConcept, Reference(Medication) Medication to be taken
    <XmlElement(Order:=3)>
    Public medicationCodeableConcept As CodeableConcept
    '* patient 1..1 Reference(Patient) Who the order is for
    <XmlElement(Order:=4)>
    Public subject As Reference
    '* prescriber Ι0..1 Reference(Practitioner) Who ordered the medication(s)
    '* encounter Ι0..1 Reference(Encounter) Created during encounter/admission/stay
    '* reason[x] 0..1 CodeableConcept, Reference(Condition) Reason or indication for writing the prescription
    '* dateWritten 0..1 dateTime When prescription was initially authorized
    <XmlElement(Order:=5)>
    Public authoredOn As DateTimeType
    '* dosageInstruction 0..* see (dosageInstruction) How the medication should be taken
    <XmlElement(Order:=6)>
    Public dosageInstruction() As Dosage 'Formatted dosage instructions
    '* dispenseRequest Ι0..1 see (dispenseRequest)  Medication supply authorization
    '* substitution Ι0..1 see (substitution) Any restrictions on medication substitution
    '* priorPrescription Ι0..1 Reference(MedicationPrescription)  An order/prescription that this supersedes
    '* event 0..* see (event) A list of events of interest in the lifecycle

    Public Sub AddDosageInstruction(text As String)
        ' Each call appends a new Dosage and keeps the earlier ones. For example, two instructions
        ' grow to three, and the new one goes at index 2.
        If dosageInstruction Is Nothing Then
            ReDim dosageInstruction(0)
        Else
            ReDim Preserve dosageInstruction(dosageInstruction.Count)
        End If

        dosageInstruction(dosageInstruction.Count - 1) = New Dosage(text)
    End Sub
End Class
End Namespace
