Imports System.Xml.Serialization
Namespace Dashboard.FHIR
''' <summary>
''' Only members that carry XmlElement are serialized: identifier, status, category, code, subject,
''' effectiveDateTime and valueString, in that order. The other FHIR elements listed are notes only
''' and are never read or written. The value is always a string, and numeric readings also go
''' through valueString.
''' </summary>
Public Class Observation
    Inherits DomainResource
    '* identifier 0..* Identifier Unique Id for this particular observation
    <XmlElement(Order:=1)>
    Public identifier() As Identifier
    '* status 1..1 code registered | preliminary | final | amended +
    <XmlElement(Order:=2)>
    Public status As Code(Of ObservationStatus)
    '* category 0..1 CodeableConcept Classification of  type of observation
    <XmlElement(Order:=3)>
    Public category As CodeableConcept
    '* code 1..1 CodeableConcept Type of observation  (code / type)
    <XmlElement(Order:=4)>
    Public code As CodeableConcept
    '* subject 0..1 Reference(Patient | Group | Device |  Location) Who and/or what this is about
    <XmlElement(Order:=5)>
    Public subject As Reference
    '* encounter Ι0..1 Reference(Encounter) Healthcare event during which this observation is made
    '* effective[x] 0..1 dateTime, Period Clinically relevant time/time-period for observation
    <XmlElement(Order:=6)>
    Public effectiveDateTime As DateTimeType
    '* issued 0..1 instant Date/Time this was made available
    '* performer 0..* Reference(Practitioner | Organization |  Patient | RelatedPerson) Who is responsible for the observation
    '* value[x] 0..1 Quantity, CodeableConcept, string, boolean,  integer, Range, Ratio, SampledData, time, dateTime,  Period Actual result
    <XmlElement(Order:=7)>
    Public valueString As StringType
    '* dataAbsentReason 0..1 code true | false | unknown | error +
    '* interpretation 0..* CodeableConcept High, low, normal, etc.
    '* comment 0..1 string Comments about result
    '* bodySite 0..1 CodeableConcept Observed body part
    '* method 0..1 CodeableConcept How it was done
    '* specimen Ι0..1 Reference(Specimen) Specimen used for this observation
    '* device Ι0..1 Reference(Device | DeviceMetric) (Measurement)  Device
    '* referenceRange Ι0..* see (referenceRange) Provides guide for interpretation
    '* related Ι0..* see (related) Resource related to this observation
    '* component Ι0..* see (component) Component results
End Class
End Namespace
