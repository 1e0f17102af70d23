' Fills an HL7DefaultMap with fixed inbound mapping lines for three message kinds: ADT, lab
' results and birth results. Each of the three Friend Shared functions takes the map to fill and
' an HL7ADO, and hands one line at a time to ado.AddInterfaceDefaultMapLines. No state is kept
' between calls; the only things touched are the map and the HL7ADO passed in. Each function walks
' one If/ElseIf chain and stops at the first line the HL7ADO rejects. So the caller gets True only
' if every line was added, and on False the map may already hold the lines that came before the
' failure.
Namespace HL7
Partial Public Class clsHL7DataLoad

    ''' <summary>
    ''' Loads the ADT default lines for message header, next of kin, patient and visit segments into
    ''' mapToAddTo. Calls run in written order. The first call that returns False ends the chain, so
    ''' no later lines are added. In every call, the first three integers follow HL7 v2 field and
    ''' component positions. For example, "PID", 5, 1 is the first component (family name) of PID
    ''' field 5 (patient name). The same numbers can be checked against the next-of-kin and visit
    ''' lines.
    ''' </summary>
    Friend Shared Function LoadDefaultADTInboundMapLines( _
        ByVal mapToAddTo As HL7DefaultMap, _
        ByVal ado As HL7ADO) As Boolean
        '------------------------------------------------------------
        ' Purpose: just a bunch of static assignments

        Dim bRtn As Boolean

        ' Each call passes, in order, the map, a segment ID, three integers, an option text, a
        ' target name, a further integer and ten Boolean flags. Every line in this file leaves the
        ' third integer at 0. MSH-1 is the field separator and MSH-2 holds the encoding
        ' characters; in the standard they are the two header fields read positionally rather than
        ' by splitting.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 1, 0, 0, "", "MessageHeader", 10, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 2, 0, 0, "", "ControlCharacters", 20, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "MsgDate", 30, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "MsgTime", 30, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 1, 0, "", "MessageType", 40, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 2, 0, "", "Trigger", 50, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 10, 0, 0, "", "MessageControlID", 5, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 11, 0, 0, "", "ProcessingID", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 12, 0, 0, "", "HL7Version", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 2, 1, 0, "", "MotherLastName", 150, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 2, 2, 0, "", "MotherFirstName", 160, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 2, 3, 0, "", "MotherMiddleName", 165, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 3, 0, 0, "", "NextofKinRelationship", 170, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 4, 1, 0, "", "MotherAddress", 180, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 4, 2, 0, "", "MotherAddress2", 190, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 4, 3, 0, "", "MotherCity", 200, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 4, 4, 0, "", "MotherState", 210, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 4, 5, 0, "", "MotherZip", 220, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 4, 6, 0, "", "MotherCountry", 225, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 5, 1, 0, "", "MotherPhone", 228, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 16, 0, 0, "HISFormat=yyyyMMdd", "MotherBirthDate", 230, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 33, 1, 0, "", "NextOfKinIdentifierID", 240, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NK1", 33, 5, 0, "", "NextOfKinIdentifierType", 250, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 3, 1, 0, "", "MedRecId", 70, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 4, 1, 0, "", "BandNumber", 140, True, True, True, True, True, True, True, True, False, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 1, 0, "", "LastName", 80, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 2, 0, "", "FirstName", 90, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 3, 0, "", "MiddleName", 95, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 7, 0, 0, "HISFormat=yyyyMMdd", "BirthDate", 100, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", 0, 0, 0, "", "BirthTime", 100, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 8, 0, 0, "", "Sex", 110, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 18, 1, 0, "", "HospitalID", 120, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 24, 0, 0, "", "MultipleBirth", 130, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 25, 0, 0, "", "BirthOrder", 140, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


            'Changed NHIS to Visit#. It was mapped already, but was not in the list other than here.
            'So, it was not mapped by default.
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 2, 1, 0, "", "SecondaryID", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 3, 1, 0, "", "AssignedLocation", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", 0, 0, 0, "", "AssignedLocation1", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", 0, 0, 0, "", "AssignedLocation2", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", 0, 0, 0, "", "AssignedRoom", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 6, 1, 0, "", "PriorLocation", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", 0, 0, 0, "", "PriorRoom", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 44, 0, 0, "HISFormat=yyyyMMddHHmm", "AdmissionDate", 270, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 44, 0, 0, "HISFormat=yyyyMMddHHmm", "AdmissionTime", 270, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False

        Else
            bRtn = True
        End If

        ' A False result does not say which line failed, and the lines added before the failure
        ' stay in the map.
        Return bRtn

    End Function


    ''' <summary>
    ''' Loads the lab result default lines: header, notes (NTE), order (OBR), observations (OBX),
    ''' patient (PID) and visit (PV1). It has the same stop-at-first-failure chain and the same
    ''' all-or-False result as the ADT function. The MSH lines match the ADT set exactly. The PID
    ''' set leaves out MiddleName and BirthTime, and there are no NK1 lines.
    ''' </summary>
    Friend Shared Function LoadDefaultLabInboundMapLines( _
            ByVal mapToAddTo As HL7DefaultMap, _
            ByVal ado As HL7ADO) As Boolean
        '------------------------------------------------------------
        ' Purpose: just a bunch of static assignments

        Dim bRtn As Boolean

        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 1, 0, 0, "", "MessageHeader", 10, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 2, 0, 0, "", "ControlCharacters", 20, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "MsgDate", 30, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "MsgTime", 30, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 1, 0, "", "MessageType", 40, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 2, 0, "", "Trigger", 50, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 10, 0, 0, "", "MessageControlID", 5, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 11, 0, 0, "", "ProcessingID", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 12, 0, 0, "", "HL7Version", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NTE", 1, 0, 0, "", "NteID", 290, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NTE", 3, 0, 0, "", "Comment", 300, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 3, 1, 0, "", "SessionNum", 160, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 4, 1, 0, "", "LabNameID", 170, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "LabDate", 180, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "LabTime", 180, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "SpecimenCollectDate", 180, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 15, 0, 0, "", "SpecimenSource", 182, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 16, 1, 0, "", "PhysicianofRecordID", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 16, 2, 0, "", "PhysicianofRecordLastName", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 16, 3, 0, "", "PhysicianofRecordFirstName", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 22, 0, 0, "HISFormat=yyyyMMddHHmm", "ReportReleaseDateTime", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 25, 0, 0, "", "ResultStatusOBR", 190, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 1, 0, 0, "ValueType=NOT AD", "ObxID", 200, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 2, 0, 0, "ValueType=NOT AD", "DataType", 210, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 3, 0, 0, "ValueType=AD", "LabAddress", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 3, 1, 0, "ValueType=NOT AD", "LabType", 220, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 4, 0, 0, "ValueType=AD", "LabAddress2", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 5, 0, 0, "ValueType=AD", "LabCity", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 5, 0, 0, "ValueType=NOT AD", "Result", 230, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 6, 0, 0, "ValueType=AD", "LabState", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 6, 1, 0, "ValueType=NOT AD", "Units", 240, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 7, 0, 0, "ValueType=NOT AD", "ReferenceRange", 250, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 7, 0, 0, "ValueType=AD", "LabZip", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 8, 0, 0, "ValueType=NOT AD", "AbnormalFlags", 260, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 11, 0, 0, "ValueType=NOT AD", "ResultStatus", 270, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 13, 4, 0, "", "LabMnemonicOBX", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 14, 0, 0, "HISFormat=yyyyMMddHHmm, ValueType=NOT AD", "ObservationDate", 280, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 14, 0, 0, "HISFormat=yyyyMMddHHmm,ValueType=NOT AD", "ObservationTime", 280, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 15, 1, 0, "", "LabMnemonic", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 15, 2, 0, "", "LabName", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 3, 1, 0, "", "MedRecId", 70, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 4, 1, 0, "", "BandNumber", 140, True, True, True, True, True, True, True, True, False, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 1, 0, "", "LastName", 80, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 2, 0, "", "FirstName", 90, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 7, 0, 0, "HISFormat=yyyyMMdd", "BirthDate", 100, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 8, 0, 0, "", "Sex", 110, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 18, 1, 0, "", "HospitalID", 120, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 24, 0, 0, "", "MultipleBirth", 130, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 25, 0, 0, "", "BirthOrder", 140, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 3, 1, 0, "", "AssignedLocation", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 3, 2, 0, "", "AssignedRoom", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False

        Else
            ' Set only after every lab line was added.
            bRtn = True
        End If

        ' As in the ADT loader, False leaves whatever lines were added before the failing call.
        Return bRtn

    End Function


    ''' <summary>
    ''' Loads the birth result default lines. Its targets mostly use the BTH prefix, while its MSH,
    ''' PID and PV1 targets use the same names as the other maps. It uses the same If/ElseIf chain,
    ''' so the first rejected line stops loading and returns False.
    ''' </summary>
    Friend Shared Function LoadDefaultBirthInboundMapLines( _
        ByVal mapToAddTo As HL7DefaultMap, _
        ByVal ado As HL7ADO) As Boolean
        '------------------------------------------------------------
        ' Purpose: just a bunch of static assignments

        Dim bRtn As Boolean

        ' These nine header lines are identical to those in the ADT and lab functions.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 1, 0, 0, "", "MessageHeader", 10, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 2, 0, 0, "", "ControlCharacters", 20, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "MsgDate", 30, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "MsgTime", 30, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 1, 0, "", "MessageType", 40, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, 2, 0, "", "Trigger", 50, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 10, 0, 0, "", "MessageControlID", 5, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 11, 0, 0, "", "ProcessingID", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 12, 0, 0, "", "HL7Version", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NTE", 1, 0, 0, "", "BTHNteID", 300, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "NTE", 3, 0, 0, "", "BTHComment", 310, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "BTHMessageDate", 180, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 7, 0, 0, "HISFormat=yyyyMMddHHmm", "BTHMessageTime", 180, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 16, 1, 0, "", "BTHPhysicianofRecordID", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 16, 3, 0, "", "BTHPhysicianofRecordFirstName", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 16, 2, 0, "", "BTHPhysicianofRecordLastName", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 22, 0, 0, "HISFormat=yyyyMMddHHmm", "BTHReportReleaseDateTime", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 25, 0, 0, "", "BTHResultStatusOBR", 190, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 1, 0, 0, "", "BTHObxID", 200, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 2, 0, 0, "", "BTHDataType", 210, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 3, 1, 0, "", "BTHHospitalCode", 220, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 3, 2, 0, "", "BTHDescription", 230, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 5, 0, 0, "", "BTHValue", 240, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 6, 1, 0, "", "BTHUnits", 250, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 7, 0, 0, "", "BTHReferenceRange", 260, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 8, 0, 0, "", "BTHAbnormalFlags", 270, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 11, 0, 0, "", "BTHResultStatus", 280, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 14, 0, 0, "HISFormat=yyyyMMddHHmm, ValueType=NOT AD", "BTHObservationDate", 290, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 14, 0, 0, "HISFormat=yyyyMMddHHmm,ValueType=NOT AD", "BTHObservationTime", 290, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


            'Changed NHIS to Visit#. It was mapped already, but was not in the list other than here.
            'So, it was not mapped by default.
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 2, 1, 0, "", "SecondaryID", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 3, 1, 0, "", "MedRecId", 70, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 4, 1, 0, "", "BandNumber", 140, True, True, True, True, True, True, True, True, False, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 1, 0, "", "LastName", 80, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, 2, 0, "", "FirstName", 90, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 7, 0, 0, "HISFormat=yyyyMMdd", "BirthDate", 100, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 7, 0, 0, "HISFormat=yyyyMMdd", "BirthTime", 100, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 8, 0, 0, "", "Sex", 110, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 18, 1, 0, "", "HospitalID", 120, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 24, 0, 0, "", "MultipleBirth", 130, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 25, 0, 0, "", "BirthOrder", 140, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False


        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 3, 1, 0, "", "AssignedLocation", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False
        ElseIf Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PV1", 3, 2, 0, "", "AssignedRoom", 0, True, True, True, True, True, True, True, True, True, True) Then
            bRtn = False

        Else
            ' Reached only when every birth line was accepted.
            bRtn = True
        End If

        ' The caller sees one Boolean for the whole set. On False, lines added before the failing
        ' call stay in the map.
        Return bRtn

    End Function

End Class
End Namespace
