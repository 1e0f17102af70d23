' Builds four default HL7 interface maps by adding one map line per segment position through
' HL7ADO.AddInterfaceDefaultMapLines: three for outgoing vaccination-update, patient-registration
' and financial messages, and one for incoming monitor observations. Each function takes the
' HL7DefaultMap to fill and the HL7ADO that adds to it, then calls the adder once per line in a
' fixed sequence. A line pairs a segment name and field and component numbers with a rule string
' and a field name. The rule strings used here are Literal= for a fixed value, HISFormat= for a
' date pattern, MaxLength= and the empty string. Every function stops at the first failed add and
' returns False; otherwise it returns True.
Namespace HL7
Partial Public Class clsHL7DataLoad

    ''' <summary>
    ''' Fills mapToAddTo with the VXU^V04 vaccination-update layout: the header, patient identity
    ''' and address, an ORC order-control line and the RXA administration fields. It returns False
    ''' on the first add that fails, and it removes none of the lines already added.
    ''' </summary>
    Friend Shared Function LoadDefaultImmunizationOutboundMapLines(ByVal mapToAddTo As HL7DefaultMap, ByVal ado As HL7ADO) As Boolean

        ' MSH-1 and MSH-2 hold the field separator and the encoding characters themselves, so both
        ' are fixed literals. The trailing numbers 10 and 20 are passed with the same values for
        ' these two lines in every map in this class.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 1, 0, 0, "Literal=|", "MessageHeader", 10) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 2, 0, 0, "Literal=^~\&", "ControlCharacters", 20) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 3, 0, 0, "Literal=NeoData", "SendingApplication") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 4, 0, 0, "Literal=Garvefen", "SendingFacility") Then Return False
        ' The pattern yyyyMMddHHmm gives a 12-digit value with no seconds: 4 digits for the year,
        ' then 2 each for month, day, hour on a 24-hour clock and minute. The problems and billing
        ' maps use the 14-digit yyyyMMddHHmmss instead.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "MessageDateTime") Then Return False
        ' Components 1 and 2 of MSH-9 are separate lines, so once the components are joined with
        ' the ^ declared in MSH-2, the field reads VXU^V04.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 1, 0, "Literal=VXU", "MDMMessageType") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 2, 0, "Literal=V04", "MDMTrigger") Then Return False
        ' MSH-10 to MSH-12 carry no rule, so nothing here fixes their values. In this map
        ' MessageControlID gets 30, while the problems and billing maps give it 5 and give 30 to
        ' MessageDateTime.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 10, 0, 0, "", "MessageControlID", 30) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 11, 0, 0, "", "ProcessingID") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 12, 0, 0, "", "HL7Version") Then Return False

        ' An empty segment with zero field and component numbers registers the SecondaryID name
        ' without tying it to any position; the problems and billing maps place it at PID-2
        ' instead.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", 0, 0, 0, "", "SecondaryID") Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 3, 1, 0, "", "MedRecId") Then Return False
        ' PID-3 is split between component 1, the record number from MedRecId, and component 5,
        ' the fixed identifier type MR. Components 2 to 4 stay empty, so the field reads
        ' number^^^^MR.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 3, 5, 0, "Literal=MR", "MRNIdentifier") Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 1, 0, "", "LastName") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 2, 0, "", "FirstName") Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "BirthDate", 100) Then Return False
        ' The rule MaxLength=1 sets a one-character limit on PID-8, which suits HL7's
        ' single-letter sex codes.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 8, 0, 0, "MaxLength=1", "Sex", 110) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 11, 1, 0, "", "Address1") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 11, 2, 0, "", "Address2") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 11, 3, 0, "", "City") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 11, 4, 0, "", "State") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 11, 5, 0, "", "Zip") Then Return False
        ' Phone, like SecondaryID above, is registered with no segment or position here, whereas
        ' the problems map puts it at PID-13 component 1.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", 0, 0, 0, "", "Phone") Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 18, 1, 0, "", "HospitalID") Then Return False

        ' ORC-1 has no rule, so this line fixes no order-control value. Its name is the only one
        ' in the class that contains a space.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "ORC", 1, 0, 0, "", "Order Control") Then Return False


        ' RXA-1 and RXA-2, the give sub-ID counter and the administration sub-ID counter, are
        ' fixed at 0 and 1.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 1, 0, 0, "Literal=0", "RxaID") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 2, 0, 0, "Literal=1", "AdminSubIDCounter") Then Return False
        ' The start and the end of administration both use component 1 and the 12-digit minute
        ' pattern.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 3, 1, 0, "HISFormat=yyyyMMddHHmm", "ImmDateTime") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 4, 1, 0, "HISFormat=yyyyMMddHHmm", "ImmEndDateTime") Then Return False
        ' RXA-5 is a coded element: the code goes in component 1, the text in component 2 and the
        ' fixed system CVX in component 3, giving code^text^CVX. RXA-17 below has the same
        ' three-part shape with MVX for the manufacturer.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 5, 1, 0, "", "CVXCode") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 5, 2, 0, "", "Immunization") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 5, 3, 0, "Literal=CVX", "ImmunizationCodingSystem") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 6, 0, 0, "", "Amount") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 7, 1, 0, "", "ImmUnits") Then Return False
        ' The units go to RXA-7 component 1 and the coding system ISO+ to component 3, leaving
        ' component 2 empty, so the field reads units^^ISO+.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 7, 3, 0, "Literal=ISO+", "UnitsCodingSystem") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 15, 0, 0, "", "LotNumber") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 17, 1, 0, "", "ManufacturerCode") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 17, 2, 0, "", "ManufacturerName") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 17, 3, 0, "Literal=MVX", "ManufacturerCodingSystem") Then Return False
        ' RXA-21 is fixed at A, the HL7 action code for adding a record.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "RXA", 21, 0, 0, "Literal=A", "ActionCode") Then Return False

        Return True

    End Function

    ''' <summary>
    ''' Fills mapToAddTo with the ADT^A04 layout: the header, an EVN event, full patient identity
    ''' and address, a PV1 visit line and the DG1 diagnosis fields. It uses the same early return on
    ''' failure as the immunization map.
    ''' </summary>
    Friend Shared Function LoadDefaultProblemsOutboundMapLines(ByVal mapToAddTo As HL7DefaultMap, ByVal ado As HL7ADO) As Boolean

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 1, 0, 0, "Literal=|", "MessageHeader", 10) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 2, 0, 0, "Literal=^~\&", "ControlCharacters", 20) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 3, 0, 0, "Literal=NeoData", "SendingApplication") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 4, 0, 0, "Literal=Garvefen", "SendingFacility") Then Return False
        ' The message time here keeps seconds, giving 14 digits from yyyyMMddHHmmss, while the
        ' birth date and diagnosis dates below stay at 12 digits.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmmss", "MessageDateTime", 30) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 1, 0, "Literal=ADT", "MDMMessageType", 40) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 2, 0, "Literal=A04", "MDMTrigger", 50) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 10, 0, 0, "", "MessageControlID", 5) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 11, 0, 0, "", "ProcessingID") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 12, 0, 0, "", "HL7Version") Then Return False

        ' EVN-1 repeats the A04 trigger that MSH-9 sets, but as a separate literal, so changing
        ' the trigger means changing both lines. EVN-2 uses the same 14-digit pattern as MSH-7.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "EVN", 1, 0, 0, "Literal=A04", "ADTEVNTrigger") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "EVN", 2, 0, 0, "HISFormat=yyyyMMddHHmmss", "ADTEVNMessageDateTime") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "EVN", 4, 0, 0, "Literal=U", "EVNEventReasonCode") Then Return False


        ' Here SecondaryID is placed at PID-2 component 1, unlike the immunization map, where it
        ' has no position.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 2, 1, 0, "", "SecondaryID") Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 3, 1, 0, "", "MedRecId") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 3, 5, 0, "Literal=MR", "MRNIdentifier") Then Return False

        ' BandNumber is the only line in this map that passes ten explicit flags. All of them are
        ' True except the ninth. The billing map's AutoRuleName passes ten flags with only the
        ' tenth False, so keep the flag order when editing either call.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 4, 1, 0, "", "BandNumber", 140, True, True, True, True, True, True, True, True, False, True) Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 1, 0, "", "LastName", 80) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 2, 0, "", "FirstName", 90) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "BirthDate", 100) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 8, 0, 0, "MaxLength=1", "Sex", 110) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 11, 1, 0, "", "Address1") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 11, 2, 0, "", "Address2") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 11, 3, 0, "", "City") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 11, 4, 0, "", "State") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 11, 5, 0, "", "Zip") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 13, 1, 0, "", "Phone") Then Return False
        ' The PID-16 marital status is fixed by this line to the literal S rather than mapped from
        ' a named value.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 16, 0, 0, "Literal=S", "MaritalStatus") Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 18, 1, 0, "", "HospitalID", 120) Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 1, 0, 0, "Literal=1", "PV1ID") Then Return False
        ' PV1-1 is the set ID, fixed at 1, and the PV1-2 patient class is fixed at U.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 2, 0, 0, "Literal=U", "PatientClass", 130) Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "DG1", 1, 0, 0, "Literal=1", "DG1ID") Then Return False
        ' DG1-2 is fixed at I9 and DG1-3 takes the ICD9 value. ICD10 on the next line is
        ' registered with no segment or position, so this map places it nowhere in DG1.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "DG1", 2, 0, 0, "Literal=I9", "DiagCodeMethod") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "DG1", 3, 0, 0, "", "ICD9") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", 0, 0, 0, "", "ICD10") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "DG1", 4, 0, 0, "", "Diagnosis") Then Return False
        ' StartDate and DiagTime are both mapped to DG1-5 with the same 12-digit pattern, so the
        ' two names share one field position.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "DG1", 5, 0, 0, "HISFormat=yyyyMMddHHmm", "StartDate") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "DG1", 5, 0, 0, "HISFormat=yyyyMMddHHmm", "DiagTime") Then Return False
        ' DG1-6, the diagnosis type, is fixed at F.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "DG1", 6, 0, 0, "Literal=F", "DiagType") Then Return False

        Return True

    End Function

    ''' <summary>
    ''' Fills mapToAddTo with the DFT^P03 financial-transaction layout: the header, EVN, a shorter
    ''' PID without address or phone, and the FT1 charge fields. It uses the same early return on
    ''' failure as the other maps.
    ''' </summary>
    Friend Shared Function LoadDefaultBillingOutboundMapLines(ByVal mapToAddTo As HL7DefaultMap, ByVal ado As HL7ADO) As Boolean

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 1, 0, 0, "Literal=|", "MessageHeader", 10) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 2, 0, 0, "Literal=^~\&", "ControlCharacters", 20) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 3, 0, 0, "Literal=NeoData", "SendingApplication") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 4, 0, 0, "Literal=Garvefen", "SendingFacility") Then Return False
        ' Uses the same 14-digit header time as the problems map.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmmss", "MessageDateTime", 30) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 1, 0, "Literal=DFT", "MDMMessageType", 40) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 2, 0, "Literal=P03", "MDMTrigger", 50) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 10, 0, 0, "", "MessageControlID", 5) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 11, 0, 0, "", "ProcessingID") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 12, 0, 0, "", "HL7Version") Then Return False

        ' EVN-1 repeats P03 from MSH-9 as a separate literal, so both must change together. Unlike
        ' the problems map, there is no EVN-4 line here.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "EVN", 1, 0, 0, "Literal=P03", "ADTEVNTrigger") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "EVN", 2, 0, 0, "HISFormat=yyyyMMddHHmmss", "ADTEVNMessageDateTime") Then Return False


        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 2, 1, 0, "", "SecondaryID") Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 3, 1, 0, "", "MedRecId") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 3, 5, 0, "Literal=MR", "MRNIdentifier") Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 1, 0, "", "LastName", 80) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 2, 0, "", "FirstName", 90) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "BirthDate", 100) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 8, 0, 0, "MaxLength=1", "Sex", 110) Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 18, 1, 0, "", "HospitalID", 120) Then Return False


        ' The FT1 set ID and transaction ID carry no rule, so nothing in this map fixes their
        ' values.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "FT1", 1, 0, 0, "", "FTSetID") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "FT1", 2, 0, 0, "", "TransactionID") Then Return False
        ' TransactionDate uses yyyyMMdd, which gives 8 digits with no time. It is the only
        ' date-only pattern in this class.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "FT1", 4, 0, 0, "HISFormat=yyyyMMdd", "TransactionDate") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "FT1", 6, 0, 0, "", "TransType") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "FT1", 7, 1, 0, "", "TransactionCode") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "FT1", 7, 2, 0, "", "TransactionDescription") Then Return False
        ' AutoRuleName passes 0 in the number position along with ten flags, all True except the
        ' last; the BandNumber call in the problems map has its False flag in the ninth place
        ' instead.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "FT1", 9, 0, 0, "", "AutoRuleName", 0, True, True, True, True, True, True, True, True, True, False) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "FT1", 10, 0, 0, "", "TransQuantity") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "FT1", 16, 0, 0, "", "AssignedPatientLocation") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "FT1", 19, 0, 0, "", "DiagnosisCode") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "FT1", 20, 0, 0, "", "PerformedBy") Then Return False
        ' FT1-25 splits the procedure into code and description in components 1 and 2, with no
        ' coding-system component, unlike the CVX and MVX fields in the immunization map.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "FT1", 25, 1, 0, "", "ProcedureCode") Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "FT1", 25, 2, 0, "", "ProcedureDescription") Then Return False

        Return True

    End Function

    ''' <summary>
    ''' Fills mapToAddTo for incoming monitor messages: the header, PID identifiers, PV1 location,
    ''' the OBR observation time and the OBX result fields. Unlike the three outbound maps, it sets
    ''' no Literal rule, so no value is fixed by this map; HISFormat is the only rule it uses.
    ''' </summary>
    Friend Shared Function LoadDefaultMonitorsInboundMapLines(ByVal mapToAddTo As HL7DefaultMap, ByVal ado As HL7ADO) As Boolean

        '-----------------------------------HEADER LINES-----------------------------------------
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 1, 0, 0, "", "MessageHeader", 10) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 2, 0, 0, "", "ControlCharacters", 20) Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "MsgDate", 30) Then Return False
        ' MsgDate and MsgTime both map MSH-7 with the same 12-digit pattern and the same number
        ' 30, so one field feeds two names.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "MsgTime", 30) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 1, 0, "", "MessageType", 40) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 2, 0, "", "Trigger", 50) Then Return False
        ' MessageControlID gets 5, the lowest number in this map, as it does in the problems and
        ' billing maps.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 10, 0, 0, "", "MessageControlID", 5) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 11, 0, 0, "", "ProcessingID") Then Return False

        '-----------------------------------PATIENT IDENTIFICATION-----------------------------------------
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 3, 1, 0, "", "MedRecId", 70) Then Return False
        ' Only component 1 of PID-3 and of PID-18 is mapped; names, birth date and address have no
        ' line in this map.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 18, 1, 0, "", "HospitalID", 120) Then Return False

        '-----------------------------------PATIENT VISIT-----------------------------------------
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 3, 1, 0, "", "AssignedLocation") Then Return False
        ' PV1-3 is split so that component 1 goes to AssignedLocation and component 2 to
        ' AssignedRoom.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 3, 2, 0, "", "AssignedRoom") Then Return False

        '-----------------------------------OBSERVATION REQUEST-----------------------------------------
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "ObservationDateTimeOBR", 180) Then Return False
        '-----------------------------------OBSERVATION/RESULT-----------------------------------------
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 1, 0, 0, "", "MonObxID", 200) Then Return False
        ' The numbers passed in this map rise with segment and field order, from 5 and 10 in MSH
        ' to 280 at OBX-14. They leave gaps, such as 210, 250 and 260, between the OBX lines.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 3, 1, 0, "", "MonObservationIdentifier", 220) Then Return False
        ' OBX-5 is mapped as a whole field, while OBX-3 and OBX-6 take only component 1.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 5, 0, 0, "", "MonResult", 230) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 6, 1, 0, "", "MonUnits", 240) Then Return False

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 11, 0, 0, "", "MonResultStatus", 270) Then Return False
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 14, 0, 0, "HISFormat=yyyyMMddHHmm, ", "MonObservationDateTime", 280) Then Return False


        ' Reached only when every add above has succeeded.
        Return True

    End Function

End Class
End Namespace
