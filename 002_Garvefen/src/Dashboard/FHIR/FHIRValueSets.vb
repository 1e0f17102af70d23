' Maps coded FHIR values onto enum members whose Description attribute holds the exact code text.
' Callers read that attribute, not the member name, to get the value written out. The delegate at
' the top sets the shape of a callback that turns one DataRow into a Resource.
Imports System.ComponentModel

Namespace Dashboard.FHIR

''' <summary>
''' Any method that takes one DataRow and returns a Resource fits here, so the row-to-resource
''' mapping lives in whichever method is passed.
''' </summary>
Public Delegate Function DerivedTypeFactoryMethodDelegate(ByVal dr As DataRow) As Resource

Public Enum IdentifierUse
    <Description("usual")> usual
    <Description("official")> official
    <Description("temp")> temp
    ''' <summary>
    ''' The member is capitalised but its code is "secondary", so ToString on the member does not
    ''' give the code.
    ''' </summary>
    <Description("secondary")> Secondary
End Enum

Public Enum ConditionClinicalStatus
    <Description("active")> active
    <Description("recurrence")> recurrence
    <Description("inactive")> inactive
    <Description("remission")> remission
    <Description("resolved")> resolved
End Enum

Public Enum ConditionVerificationStatus
    <Description("provisional")> Provisional
    <Description("differential")> Differential
    <Description("confirmed")> Confirmed
    <Description("refuted")> Refuted
    <Description("entered-in-error")> EnteredInError
    <Description("unknown")> Unknown
End Enum

Public Enum MedicationOrderStatus
    <Description("active")> Active
    <Description("on-hold")> OnHold
    <Description("completed")> Completed
    <Description("entered-in-error")> EnteredInError
    <Description("stopped")> Stopped
    <Description("draft")> Draft
End Enum

Public Enum ObservationStatus
    <Description("registered")> registered
    <Description("preliminary")> preliminary
    <Description("final")> final
    <Description("amended")> amended
    <Description("cancelled")> cancelled
    <Description("entered-in-error")> EnteredInError
    <Description("unknown")> unknown
End Enum

Public Enum AdministrativeGender
    <Description("male")> male
    <Description("female")> female
    <Description("other")> other
    <Description("unknown")> unknown
End Enum

Public Enum BundleType
    <Description("document")> Document
    <Description("message")> Message
    <Description("transaction")> Transaction
    <Description("transaction-response")> TransactionResponse
    <Description("batch")> Batch
    <Description("batch-response")> BatchResponse
    ''' <summary>
    ''' Member names need not echo the code: HistoryList carries "history" and SearchResults carries
    ''' "searchset".
    ''' </summary>
    <Description("history")> HistoryList
    <Description("searchset")> SearchResults
    <Description("collection")> Collection
End Enum

Public Enum ProblemCodeType
    ''' <summary>
    ''' These descriptions hold code-system URIs rather than short codes, so they identify a coding
    ''' system, not a code within one.
    ''' </summary>
    <Description("http://hl7.org/fhir/sid/icd-10")> ICD_10
    <Description("http://hl7.org/fhir/sid/icd-9-cm")> ICD_9
    <Description("http://snomed.info/sct")> SNOMED
End Enum

Public Enum QuantityComparator
    ''' <summary>
    ''' Each description is already XML-escaped (&amp;lt; stands for &lt;), so it is entity text,
    ''' not the bare comparison symbol.
    ''' </summary>
    <Description("&lt;")> LessThan
    <Description("&lt;=")> LessThanOrEqualTo
    <Description("&gt;=")> GreaterThanOrEqualTo
    <Description("&gt;")> GreaterThan
End Enum

'https://www.hl7.org/fhir/valueset-identifier-use.html
<URL("http://hl7.org/fhir/v2/0203")> Public Enum IdentifierTypeCode
    <Description("MR")> MedicalRecordNumber
    <Description("AN")> AccountNumber
    <Description("SID")> SpecimenID
End Enum

End Namespace
