' Builds the catalogue of HL7 fields that the interface layer can map, by handing one row at a
' time to the HL7ADO object's AddInterfaceFieldsAvailable method. Each row pairs a group label and
' an internal field name with a display label, a position text such as "NK1-4.3", and that same
' position split into field, component and subcomponent integers. It also passes a value type, the
' segment name or names, and four Booleans. The method keeps no state of its own: everything it
' registers goes through the ado argument. It stops at the first row the ado rejects, and its
' Boolean result tells the caller whether the whole list got through.
Namespace HL7
Partial Public Class clsHL7DataLoad
#Region "HL7 Message Handling"
    ''' <summary>
    ''' Every line has the form "If Not call Then Return False", so rows are sent strictly top to
    ''' bottom and the first False ends the method at once. Rows after a failure never reach ado.
    ''' Rows before it have already been sent, and nothing here takes them back. The caller learns
    ''' only True or False, never which row failed. Because the method is Shared, it needs no
    ''' instance of clsHL7DataLoad. The ado parameter is dereferenced on the first line without a
    ''' check, so passing Nothing raises a NullReferenceException there.
    ''' </summary>
    Friend Shared Function LoadInterfaceFieldsAvailable(ByVal ado As HL7ADO) As Boolean
        ' This row shows the argument shape that every row below uses. The arguments are group
        ' label, field name, display label, position text, the constant "ALL", three position
        ' numbers, value type, a Boolean that is False on every row, segment name, then four
        ' trailing Booleans. Here "PV1-1" becomes 1, 0, 0; a zero in a numeric slot lines up with
        ' a level the position text leaves out. The first trailing Boolean is True, as it is on
        ' the other set-ID rows and on several MSH rows.
        If Not ado.AddInterfaceFieldsAvailable("Admission Information", "PV1ID", "PV1 Set ID", "PV1-1", "ALL", 1, 0, 0, "ID", False, "PV1", True, False, False, True) Then Return False
        ' PatientClass and PV1ID set the third trailing Boolean to False. The rest of the
        ' Admission Information block sets it to True.
        If Not ado.AddInterfaceFieldsAvailable("Admission Information", "PatientClass", "PatientClass", "PV1-2", "ALL", 2, 0, 0, "String", False, "PV1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Admission Information", "AssignedLocation", "Assigned Department", "PV1-3", "ALL", 3, 1, 0, "String", False, "PV1", False, False, True, True) Then Return False
        ' AssignedRoom has empty position text and passes 0, 0, 0, so this list gives it no
        ' location inside a segment. It still names PV1 as its segment. Several Document Header
        ' and Billing rows further down follow the same empty-position pattern.
        If Not ado.AddInterfaceFieldsAvailable("Admission Information", "AssignedRoom", "Assigned Room", "", "ALL", 0, 0, 0, "String", False, "PV1", False, False, True, True) Then Return False
        ' AssignedLocation1 and AssignedLocation2 set the last trailing Boolean to False, unlike
        ' the rows around them. That False also appears on the middle-name, country, band-number,
        ' alternative-ID, account-number and Primary Attending rows.
        If Not ado.AddInterfaceFieldsAvailable("Admission Information", "AssignedLocation1", "Assigned Location 1", "", "ALL", 0, 0, 0, "String", False, "PV1", False, False, True, False) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Admission Information", "AssignedLocation2", "Assigned Location 2", "", "ALL", 0, 0, 0, "String", False, "PV1", False, False, True, False) Then Return False
        ' AdmissionDate and AdmissionTime both point at PV1-44, as 44, 0, 0. They differ only in
        ' name, label and the type string, "Date" against "Time", so one position yields two rows.
        ' The same Date/Time pairing recurs for OBR-7, OBX-14, MSH-7, PID-7 and DG1-5.
        If Not ado.AddInterfaceFieldsAvailable("Admission Information", "AdmissionDate", "Admission Date", "PV1-44", "ALL", 44, 0, 0, "Date", False, "PV1", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Admission Information", "AdmissionTime", "Admission Time", "PV1-44", "ALL", 44, 0, 0, "Time", False, "PV1", False, False, True, True) Then Return False
        ' PriorLocation and PriorRoom split PV1-6 by component. For example, "PV1-6" with
        ' component 1 gives 6, 1, 0, and component 2 gives 6, 2, 0. The field number stays the
        ' same, and only the second numeric slot tells the two rows apart.
        If Not ado.AddInterfaceFieldsAvailable("Admission Information", "PriorLocation", "Prior Location", "PV1-6", "ALL", 6, 1, 0, "String", False, "PV1", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Admission Information", "PriorRoom", "Prior Room", "PV1-6", "ALL", 6, 2, 0, "String", False, "PV1", False, False, True, True) Then Return False

        ' NTE-1 and NTE-3 are registered here under "Birth Data Comment" with BTH-prefixed names.
        ' The same positions are registered again under "Lab Comment" as NteID and Comment. Only
        ' the group label and the field name tell the two pairs apart, so renaming either pair
        ' changes which row a lookup finds.
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Comment", "BTHNteID", "Comment Set ID", "NTE-1", "ALL", 1, 0, 0, "ID", False, "NTE", True, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Comment", "BTHComment", "Comment", "NTE-3", "ALL", 3, 0, 0, "String", False, "NTE", False, False, True, True) Then Return False

        ' The birth physician rows read OBR-16 one component deep. The ID is at component 1, the
        ' first name at component 3 and the last name at component 2, so first name comes before
        ' last name in the list even though its component number is higher. The numeric arguments
        ' set the position, not the order of the lines.
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Information", "BTHPhysicianofRecordID", "Physician of Record ID ", "OBR-16.1", "ALL", 16, 1, 0, "String", False, "OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Information", "BTHPhysicianofRecordFirstName", "Physician of Record First Name ", "OBR-16.3", "ALL", 16, 3, 0, "String", False, "OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Information", "BTHPhysicianofRecordLastName", "Physician of Record Last Name ", "OBR-16.2", "ALL", 16, 2, 0, "String", False, "OBR", False, False, True, True) Then Return False
        ' Both OBR-22 and OBR-25 are also registered under "Lab Information" with the same
        ' positions and flags. Only the BTH prefix and the group label differ.
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Information", "BTHReportReleaseDateTime", "Report Release Date/Time", "OBR-22", "ALL", 22, 0, 0, "DateTime", False, "OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Information", "BTHResultStatusOBR", "Message Result Status", "OBR-25", "ALL", 25, 0, 0, "String", False, "OBR", False, False, True, True) Then Return False
        ' BTHMessageDate and BTHMessageTime split OBR-7 into a "Date" row and a "Time" row,
        ' following the same pairing as the admission date and time.
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Information", "BTHMessageDate", "Message Date", "OBR-7", "ALL", 7, 0, 0, "Date", False, "OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Information", "BTHMessageTime", "Message Time", "OBR-7", "ALL", 7, 0, 0, "Time", False, "OBR", False, False, True, True) Then Return False

        ' This row opens the Birth Data Value block. Its OBX positions largely match the Lab Value
        ' block further down: set ID, 11, 14 split into date and time, 2, 3.1, 5, 6.1, 7 and 8,
        ' with the names prefixed BTH. An edit to one block does not carry over to the other.
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Value", "BTHObxID", "OBX Set ID", "OBX-1", "ALL", 1, 0, 0, "ID", False, "OBR", True, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Value", "BTHResultStatus", "Value Result Status", "OBX-11", "ALL", 11, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Value", "BTHObservationDate", "Observation Date", "OBX-14", "ALL", 14, 0, 0, "Date", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Value", "BTHObservationTime", "Observation Time", "OBX-14", "ALL", 14, 0, 0, "Time", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Value", "BTHDataType", "Data Type", "OBX-2", "ALL", 2, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Value", "BTHHospitalCode", "Hospital Code", "OBX-3.1", "ALL", 3, 1, 0, "String", False, "OBX", False, False, True, True) Then Return False
        ' BTHDescription reads OBX-3 at component 2, and BTHHospitalCode reads the same field at
        ' component 1. The Lab Value block registers only the component-1 row, as LabType.
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Value", "BTHDescription", "Description", "OBX-3.2", "ALL", 3, 2, 0, "String", False, "OBX", False, False, True, True) Then Return False
        ' BTHValue passes an empty value type, while its neighbours pass "String". Result,
        ' MonResult and DailyDataResult do the same for OBX-5.
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Value", "BTHValue", "Observation Value", "OBX-5", "ALL", 5, 0, 0, "", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Value", "BTHUnits", "Units", "OBX-6.1", "ALL", 6, 1, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Value", "BTHReferenceRange", "Reference Range", "OBX-7", "ALL", 7, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Birth Data Value", "BTHAbnormalFlags", "Abnormal Flags", "OBX-8", "ALL", 8, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False

        ' The HL7 group holds EVN and MSH rows. The MDM and ADT trigger rows both read EVN-1 but
        ' differ in the trailing Booleans. MDMEVNTrigger passes False, True, True, True, and
        ' ADTEVNTrigger passes False, True, False, True. The third flag is the one that differs.
        If Not ado.AddInterfaceFieldsAvailable("HL7", "MDMEVNTrigger", "Trigger Event (EVN)", "EVN-1", "ALL", 1, 0, 0, "String", False, "EVN", False, True, True, True) Then Return False
        ' MDMEVNMessageDateTime and ADTEVNMessageDateTime both read EVN-2 as "DateTime". The MDM
        ' row passes False, False, True, True, and the ADT row passes False, True, False, True.
        If Not ado.AddInterfaceFieldsAvailable("HL7", "MDMEVNMessageDateTime", "Message Date/Time (EVN)", "EVN-2", "ALL", 2, 0, 0, "DateTime", False, "EVN", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("HL7", "ADTEVNTrigger", "Trigger (EVN)", "EVN-1", "ALL", 1, 0, 0, "String", False, "EVN", False, True, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("HL7", "ADTEVNMessageDateTime", "Message Date/Time (EVN)", "EVN-2", "ALL", 2, 0, 0, "DateTime", False, "EVN", False, True, False, True) Then Return False
        ' EVN-4 is registered only in the ADT flag pattern: False, True, False, True. It has no
        ' MDM counterpart.
        If Not ado.AddInterfaceFieldsAvailable("HL7", "EVNEventReasonCode", "Event Reason Code (EVN)", "EVN-4", "ALL", 4, 0, 0, "String", False, "EVN", False, True, False, True) Then Return False
        ' MessageHeader, MessageControlID, ControlCharacters, MessageDateTime, MessageType and
        ' Trigger set the first trailing Boolean to True. ProcessingID, HL7Version,
        ' SendingFacility, MsgDate and MsgTime leave it False, so the first flag is not tied to
        ' the MSH segment itself.
        If Not ado.AddInterfaceFieldsAvailable("HL7", "MessageHeader", "Message Header", "MSH-1", "ALL", 1, 0, 0, "String", False, "MSH", True, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("HL7", "MessageControlID", "Message Control ID", "MSH-10", "ALL", 10, 0, 0, "String", False, "MSH", True, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("HL7", "ProcessingID", "Processing ID", "MSH-11", "ALL", 11, 0, 0, "String", False, "MSH", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("HL7", "HL7Version", "HL7 Version", "MSH-12", "ALL", 12, 0, 0, "String", False, "MSH", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("HL7", "ControlCharacters", "Encoding/Control Characters", "MSH-2", "ALL", 2, 0, 0, "String", False, "MSH", True, False, True, True) Then Return False
        ' SendingApplication reads MSH-3 whole and sets the second trailing Boolean, as the MDM
        ' message-type and MDM trigger rows do.
        If Not ado.AddInterfaceFieldsAvailable("HL7", "SendingApplication", "Sending Application", "MSH-3", "ALL", 3, 0, 0, "String", False, "MSH", False, True, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("HL7", "SendingFacility", "Sending Facility", "MSH-4", "ALL", 4, 0, 0, "String", False, "MSH", False, False, True, True) Then Return False
        ' MSH-7 is registered three times: MsgDate as "Date", MsgTime as "Time" and
        ' MessageDateTime as "DateTime", all at 7, 0, 0. Only MessageDateTime sets the first
        ' trailing Boolean.
        If Not ado.AddInterfaceFieldsAvailable("HL7", "MsgDate", "Message Date", "MSH-7", "ALL", 7, 0, 0, "Date", False, "MSH", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("HL7", "MsgTime", "Message Time", "MSH-7", "ALL", 7, 0, 0, "Time", False, "MSH", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("HL7", "MessageDateTime", "Message Date/Time (MSH)", "MSH-7", "ALL", 7, 0, 0, "DateTime", False, "MSH", True, False, True, True) Then Return False
        ' MDMMessageType reads MSH-9 whole, as 9, 0, 0. MessageType and Trigger split the same
        ' field into components 1 and 2. For example, "MSH-9.2" gives 9, 2, 0 for Trigger.
        If Not ado.AddInterfaceFieldsAvailable("HL7", "MDMMessageType", "Message Type", "MSH-9", "ALL", 9, 0, 0, "String", False, "MSH", False, True, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("HL7", "MessageType", "Message Type", "MSH-9.1", "ALL", 9, 1, 0, "String", False, "MSH", True, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("HL7", "Trigger", "Trigger Event", "MSH-9.2", "ALL", 9, 2, 0, "String", False, "MSH", True, False, True, True) Then Return False
        ' MDMTrigger repeats Trigger's position, 9, 2, 0. It differs in its flags: first False and
        ' second True, where Trigger has the reverse.
        If Not ado.AddInterfaceFieldsAvailable("HL7", "MDMTrigger", "Trigger Event (MSH)", "MSH-9.2", "ALL", 9, 2, 0, "String", False, "MSH", False, True, True, True) Then Return False

        ' The Lab Address rows use OBX-3 through OBX-7 at component 0. Lab Value uses those same
        ' field numbers for the hospital code, result, units and reference range. Within this
        ' list, only the group label and the field name separate the two meanings of a given OBX
        ' position.
        If Not ado.AddInterfaceFieldsAvailable("Lab Address", "LabName", "Testing Lab Name", "OBX-15.1", "ALL", 15, 1, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Address", "LabMnemonic", "Testing Lab Mnemonic", "OBX-15.2", "ALL", 15, 2, 0, "String", False, "OBX", False, False, True, True) Then Return False
        ' LabAddress reads OBX-3 as a whole field, giving 3, 0, 0. LabType under Lab Value reads
        ' OBX-3 at component 1.
        If Not ado.AddInterfaceFieldsAvailable("Lab Address", "LabAddress", "Testing Lab Address", "OBX-3", "ALL", 3, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Address", "LabAddress2", "Testing Lab Address 2", "OBX-4", "ALL", 4, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Address", "LabCity", "Testing Lab City", "OBX-5", "ALL", 5, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Address", "LabState", "Testing Lab State", "OBX-6", "ALL", 6, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Address", "LabZip", "Testing Lab Zip", "OBX-7", "ALL", 7, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False

        ' Lab Comment registers NTE-1 and NTE-3 with the same position numbers, type and flags as
        ' the Birth Data Comment rows higher up.
        If Not ado.AddInterfaceFieldsAvailable("Lab Comment", "NteID", "Comment Set ID", "NTE-1", "ALL", 1, 0, 0, "ID", False, "NTE", True, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Comment", "Comment", "Comment", "NTE-3", "ALL", 3, 0, 0, "String", False, "NTE", False, False, True, True) Then Return False

        ' The Lab Information block reads OBR fields under unprefixed names. Its first row is
        ' SpecimenSource at OBR-15 as a whole field.
        If Not ado.AddInterfaceFieldsAvailable("Lab Information", "SpecimenSource", "Specimen Source", "OBR-15", "ALL", 15, 0, 0, "String", False, "OBR", False, False, True, True) Then Return False
        ' Physician reads OBR-16 whole, as 16, 0, 0. The three rows after it go two levels deeper
        ' into the same field.
        If Not ado.AddInterfaceFieldsAvailable("Lab Information", "Physician", "Physician of Record", "OBR-16", "ALL", 16, 0, 0, "String", False, "OBR", False, False, True, True) Then Return False
        ' These three rows are the only ones in the list that use the third numeric slot. For
        ' example, "OBR-16.1.2" gives 16, 1, 2 for the first name. Compare the birth physician
        ' rows, which reach first and last name one level shallower, at 16, 3, 0 and 16, 2, 0.
        If Not ado.AddInterfaceFieldsAvailable("Lab Information", "PhysicianofRecordID", "Physician of Record ID ", "OBR-16.1.1", "ALL", 16, 1, 1, "String", False, "OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Information", "PhysicianofRecordFirstName", "Physician of Record First Name ", "OBR-16.1.2", "ALL", 16, 1, 2, "String", False, "OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Information", "PhysicianofRecordLastName", "Physician of Record Last Name ", "OBR-16.1.3", "ALL", 16, 1, 3, "String", False, "OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Information", "ReportReleaseDateTime", "Report Release Date/Time", "OBR-22", "ALL", 22, 0, 0, "DateTime", False, "OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Information", "ResultStatusOBR", "Lab Result Status", "OBR-25", "ALL", 25, 0, 0, "String", False, "OBR", False, False, True, True) Then Return False
        ' SessionNum reads OBR-3 at component 1 and is labelled "Specimen ID".
        If Not ado.AddInterfaceFieldsAvailable("Lab Information", "SessionNum", "Specimen ID", "OBR-3.1", "ALL", 3, 1, 0, "String", False, "OBR", False, False, True, True) Then Return False
        ' OBRUniversalServiceID reads OBR-4 as a whole field, 4, 0, 0. LabNameID on the next line
        ' reads the first component of the same field, 4, 1, 0.
        If Not ado.AddInterfaceFieldsAvailable("Lab Information", "OBRUniversalServiceID", "Order ID", "OBR-4", "ALL", 4, 0, 0, "String", False, "OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Information", "LabNameID", "Lab Panel Type", "OBR-4-1", "ALL", 4, 1, 0, "String", False, "OBR", False, False, True, True) Then Return False
        ' OBR-7 is split three ways in this block: LabDate as "Date", LabTime as "Time" and
        ' SpecimenCollectDate as "DateTime", all at 7, 0, 0.
        If Not ado.AddInterfaceFieldsAvailable("Lab Information", "LabDate", "Lab Date", "OBR-7", "ALL", 7, 0, 0, "Date", False, "OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Information", "LabTime", "Lab Time", "OBR-7", "ALL", 7, 0, 0, "Time", False, "OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Information", "SpecimenCollectDate", "Specimen Collection Date/Time", "OBR-7", "ALL", 7, 0, 0, "DateTime", False, "OBR", False, False, True, True) Then Return False

        ' This row opens the Lab Value block. The set-ID row sets the first trailing Boolean to
        ' True, as the Birth Data, Monitor and Daily Data set-ID rows do.
        If Not ado.AddInterfaceFieldsAvailable("Lab Value", "ObxID", "OBX Set ID", "OBX-1", "ALL", 1, 0, 0, "ID", False, "OBR", True, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Value", "ResultStatus", "Value Result Status", "OBX-11", "ALL", 11, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False
        ' LabMnemonicOBX reads OBX-13 at component 4, so it passes 13, 4, 0. No other row in the
        ' list reads OBX-13.
        If Not ado.AddInterfaceFieldsAvailable("Lab Value", "LabMnemonicOBX", "Performing Lab Mnemonic", "OBX-13-4", "ALL", 13, 4, 0, "String", False, "OBX", False, False, True, True) Then Return False
        ' ObservationDate and ObservationTime split OBX-14 into "Date" and "Time" rows. The
        ' Monitor and Daily Data blocks register OBX-14 once, as "DateTime".
        If Not ado.AddInterfaceFieldsAvailable("Lab Value", "ObservationDate", "Observation Date", "OBX-14", "ALL", 14, 0, 0, "Date", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Value", "ObservationTime", "Observation Time", "OBX-14", "ALL", 14, 0, 0, "Time", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Value", "DataType", "Value Type", "OBX-2", "ALL", 2, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Value", "LabType", "Hospital Code", "OBX-3.1", "ALL", 3, 1, 0, "String", False, "OBX", False, False, True, True) Then Return False
        ' Result passes an empty value type, as BTHValue does.
        If Not ado.AddInterfaceFieldsAvailable("Lab Value", "Result", "Observation Value", "OBX-5", "ALL", 5, 0, 0, "", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Value", "Units", "Units", "OBX-6.1", "ALL", 6, 1, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Value", "ReferenceRange", "Reference Range", "OBX-7", "ALL", 7, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Lab Value", "AbnormalFlags", "Abnormal Flags", "OBX-8", "ALL", 8, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False

        ' Panel Information holds a single row: OBR-7 as "DateTime", the same position the Lab
        ' Information date, time and collection rows read.
        If Not ado.AddInterfaceFieldsAvailable("Panel Information", "ObservationDateTimeOBR", "Observation Date/Time", "OBR-7", "ALL", 7, 0, 0, "DateTime", False, "OBR", False, False, True, True) Then Return False

        ' Monitor Value is a shorter OBX block. It has set ID, status, OBX-3.1 identifier, one
        ' "DateTime" row for OBX-14, the value and the units at OBX-6.1.
        If Not ado.AddInterfaceFieldsAvailable("Monitor Value", "MonObxID", "OBX Set ID", "OBX-1", "ALL", 1, 0, 0, "ID", False, "OBR", True, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Monitor Value", "MonResultStatus", "Value Result Status", "OBX-11", "ALL", 11, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Monitor Value", "MonObservationIdentifier", "Observation Identifier", "OBX-3.1", "ALL", 3, 1, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Monitor Value", "MonObservationDateTime", "Observation Date/Time", "OBX-14", "ALL", 14, 0, 0, "DateTime", False, "OBX", False, False, True, True) Then Return False
        ' MonResult passes an empty value type, as the other observation-value rows at OBX-5 do.
        If Not ado.AddInterfaceFieldsAvailable("Monitor Value", "MonResult", "Observation Value", "OBX-5", "ALL", 5, 0, 0, "", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Monitor Value", "MonUnits", "Units", "OBX-6.1", "ALL", 6, 1, 0, "String", False, "OBX", False, False, True, True) Then Return False

        ' Daily Data Value repeats the Monitor Value positions with a DailyData prefix but has no
        ' units row.
        If Not ado.AddInterfaceFieldsAvailable("Daily Data Value", "DailyDataObxID", "OBX Set ID", "OBX-1", "ALL", 1, 0, 0, "ID", False, "OBR", True, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Daily Data Value", "DailyDataResultStatus", "Value Result Status", "OBX-11", "ALL", 11, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Daily Data Value", "DailyDataObservationIdentifier", "Observation Identifier", "OBX-3.1", "ALL", 3, 1, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Daily Data Value", "DailyDataObservationDateTime", "Observation Date/Time", "OBX-14", "ALL", 14, 0, 0, "DateTime", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Daily Data Value", "DailyDataResult", "Observation Value", "OBX-5", "ALL", 5, 0, 0, "", False, "OBX", False, False, True, True) Then Return False

        ' The Maternal Information block reads NK1. NK1-2 is split into last, first and middle
        ' name at components 1 to 3. NK1-4 is split into address parts at components 1 to 6. For
        ' example, MotherCity is "NK1-4.3", which gives 4, 3, 0.
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "MotherBirthDate", "Mother Birth Date", "NK1-16", "ALL", 16, 0, 0, "Date", False, "NK1", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "MotherLastName", "Mother Last Name", "NK1-2.1", "ALL", 2, 1, 0, "String", False, "NK1", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "MotherFirstName", "Mother First Name", "NK1-2.2", "ALL", 2, 2, 0, "String", False, "NK1", False, False, True, True) Then Return False
        ' MotherMiddleName sets the last trailing Boolean to False, as MotherCountry does. The
        ' other Maternal Information rows set it True.
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "MotherMiddleName", "Mother Middle Name", "NK1-2.3", "ALL", 2, 3, 0, "String", False, "NK1", False, False, True, False) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "NextofKinRelationship", "Next of Kin Relationship", "NK1-3", "ALL", 3, 0, 0, "String", False, "NK1", False, False, True, True) Then Return False
        ' NextOfKinIdentifierType reads NK1-33 at component 5 and is listed before
        ' NextOfKinIdentifierID at component 1. As everywhere in this list, the numbers set the
        ' position, and line order affects only the order in which ado receives the rows.
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "NextOfKinIdentifierType", "Next of Kin Identifier Type", "NK1-33.5", "ALL", 33, 5, 0, "String", False, "NK1", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "NextOfKinIdentifierID", "Next of Kin Identifier ID", "NK1-33-1", "ALL", 33, 1, 0, "String", False, "NK1", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "MotherAddress", "Mother Address Line 1", "NK1-4.1", "ALL", 4, 1, 0, "String", False, "NK1", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "MotherAddress2", "Mother Address Line 2", "NK1-4.2", "ALL", 4, 2, 0, "String", False, "NK1", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "MotherCity", "Mother City", "NK1-4.3", "ALL", 4, 3, 0, "String", False, "NK1", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "MotherState", "Mother State", "NK1-4.4", "ALL", 4, 4, 0, "String", False, "NK1", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "MotherZip", "Mother Zip", "NK1-4.5", "ALL", 4, 5, 0, "String", False, "NK1", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "MotherCountry", "Mother Country", "NK1-4.6", "ALL", 4, 6, 0, "String", False, "NK1", False, False, True, False) Then Return False
        ' MotherPhone reads only the first component of NK1-5.
        If Not ado.AddInterfaceFieldsAvailable("Maternal Information", "MotherPhone", "Mother Phone", "NK1-5.1", "ALL", 5, 1, 0, "String", False, "NK1", False, False, True, True) Then Return False

        ' The Document Header rows pass the segment argument as one string holding two names,
        ' "TXA, OBR". DepartmentID further down adds a third, MSH. How that string is split, if at
        ' all, is decided inside AddInterfaceFieldsAvailable. The first three rows give OBR
        ' position text, and the rows after them give TXA positions.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "ServiceDateTime", "Service Date/Time", "OBR-6", "ALL", 6, 0, 0, "DateTime", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DictationDateTime", "Dictation Date/Time", "OBR-7", "ALL", 7, 0, 0, "DateTime", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "TranscriptionDateTime", "Transcription Date/Time", "OBR-8", "ALL", 8, 0, 0, "DateTime", False, "TXA, OBR", False, False, True, True) Then Return False
        ' TXASetID passes "Number" as its type where other set-ID rows pass "ID". Like them, it
        ' sets the first trailing Boolean.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "TXASetID", "Set ID", "TXA-1", "ALL", 1, 0, 0, "Number", False, "TXA, OBR", True, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "TranscriptionistID", "Transcriptionist Code", "TXA-11", "ALL", 11, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DocumentID", "Unique Document Number", "TXA-12", "ALL", 12, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        ' Revision has no position text and passes 0, 0, 0, like most of the signer and attending
        ' rows further down.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "Revision", "Document Revision Number", "", "ALL", 0, 0, 0, "Number", False, "TXA, OBR", False, False, True, True) Then Return False
        ' DepartmentID is the only Document Header row whose segment string lists MSH in addition
        ' to TXA and OBR.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DepartmentID", "Department ID", "TXA-15", "ALL", 15, 0, 0, "String", False, "TXA, OBR, MSH", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DocumentCompletionStatus", "Document Completion Status", "TXA-17", "ALL", 17, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        ' The availability, confidentiality, storage and content-presentation rows set the second
        ' trailing Boolean to True. The other TXA rows in this block leave it False. The positions
        ' are listed as 19, 18, 2, 20, 3, 6 rather than in numeric order.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DocumentAvailabilityStatus", "Document Availability Status", "TXA-19", "ALL", 19, 0, 0, "String", False, "TXA, OBR", False, True, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DocumentConfidentialityStatus", "Document Confidentiality Status", "TXA-18", "ALL", 18, 0, 0, "String", False, "TXA, OBR", False, True, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DocumentType", "Document Type", "TXA-2", "ALL", 2, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DocumentStorageStatus", "Document Storage Status", "TXA-20", "ALL", 20, 0, 0, "String", False, "TXA, OBR", False, True, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DocumentContentPresentation", "Document Content Presentation", "TXA-3", "ALL", 3, 0, 0, "String", False, "TXA, OBR", False, True, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DocumentDateTime", "Document Date/Time", "TXA-6", "ALL", 6, 0, 0, "DateTime", False, "TXA, OBR", False, False, True, True) Then Return False

        ' The three CurrentAttending rows here, and the three name rows further down, set the
        ' third trailing Boolean to False. The Admit, Daily, Discharge and Primary attending
        ' blocks set it True.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "CurrentAttendingUserID", "Relevant Attending User ID", "", "ALL", 9, 0, 0, "String", False, "TXA, OBR", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "CurrentAttendingNPI", "Relevant Attending NPI", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "CurrentAttendingDictationCode", "Relevant Attending Dictation Code", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, False, True) Then Return False

        ' The Preparer rows are split across the list. User ID, NPI and dictation code are
        ' registered here, and the first, last and full name rows come later in their own group of
        ' lines.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PreparerUserID", "Preparer User ID", "", "ALL", 5, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PreparerNPI", "Preparer NPI", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PreparerDictationCode", "Preparer Dictation Code", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False

        ' LastTransmittedByUserName reads TXA-22 at component 1, giving 22, 1, 0.
        ' LastTransmittedOn has no position text.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "LastTransmittedByUserName", "Sender User Name", "TXA-22.1", "ALL", 22, 1, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "LastTransmittedOn", "Last Sent Time", "", "ALL", 0, 0, 0, "DateTime", False, "TXA, OBR", False, False, True, True) Then Return False
        ' The primary signer rows (UserID to FullName) and the secondary signer rows further down
        ' use the same seven suffixes. Primary sets the third trailing Boolean to True throughout.
        ' Secondary sets it True only on its NPI and dictation-code rows.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PrimarySignerUserID", "Primary Signer User ID", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PrimarySignerNPI", "Primary Signer NPI", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PrimarySignerDictationCode", "Primary Signer Dictation Code", "TXA-9.1", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PrimarySignedOn", "Primary Signed On", "", "ALL", 0, 0, 0, "DateTime", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PrimarySignerFirstName", "Primary Signer First Name", "TXA-9.3", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PrimarySignerLastName", "Primary Signer Last Name", "TXA-9.2", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PrimarySignerFullName", "Primary Signer Full Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False

        ' SecondarySignerUserID, SecondarySignedOn and the three secondary name rows pass False in
        ' the third trailing Boolean. This differs from their primary counterparts.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "SecondarySignerUserID", "Secondary Signer User ID", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "SecondarySignerNPI", "Secondary Signer NPI", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "SecondarySignerDictationCode", "Secondary Signer Dictation Code", "TXA-5.1", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "SecondarySignedOn", "Secondary Signed On", "", "ALL", 0, 0, 0, "DateTime", False, "TXA, OBR", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "SecondarySignerFirstName", "Secondary Signer First Name", "TXA-5.3", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "SecondarySignerLastName", "Secondary Signer Last Name", "TXA-5.2", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "SecondarySignerFullName", "Secondary Signer Full Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, False, True) Then Return False

        ' The Admit, Daily and Discharge attending blocks each register six rows with the same
        ' suffixes: UserID, NPI, DictationCode, FirstName, LastName, FullName. Every one of these
        ' rows has empty position text and 0, 0, 0.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "AdmitAttendingUserID", "Admit Attending User ID", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "AdmitAttendingNPI", "Admit Attending Signer NPI", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "AdmitAttendingDictationCode", "Admit Attending Dictation Code", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "AdmitAttendingFirstName", "Admit Attending First Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "AdmitAttendingLastName", "Admit Attending Last Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "AdmitAttendingFullName", "Admit Attending Full Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False

        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DailyAttendingUserID", "Daily Attending User ID", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DailyAttendingNPI", "Daily Attending Signer NPI", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DailyAttendingDictationCode", "Daily Attending Dictation Code", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DailyAttendingFirstName", "Daily Attending First Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DailyAttendingLastName", "Daily Attending Last Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DailyAttendingFullName", "Daily Attending Full Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False

        ' These CurrentAttending name rows complete the three CurrentAttending rows registered
        ' earlier. They use the same trailing flags, False, False, False, True.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "CurrentAttendingFullName", "Relevant Attending Full Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "CurrentAttendingFirstName", "Relevant Attending First Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "CurrentAttendingLastName", "Relevant Attending Last Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, False, True) Then Return False

        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DischargeAttendingUserID", "Discharge Attending User ID", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DischargeAttendingNPI", "Discharge Attending NPI", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DischargeAttendingDictationCode", "Discharge Attending Dictation Code", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DischargeAttendingFirstName", "Discharge Attending First Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DischargeAttendingLastName", "Discharge Attending Last Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "DischargeAttendingFullName", "Discharge Attending Full Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False

        ' The Preparer name rows complete the Preparer block started above. They pass the same
        ' trailing flags as the earlier Preparer rows.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PreparerFirstName", "Preparer First Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PreparerLastName", "Preparer Last Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PreparerFullName", "Preparer Full Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, True) Then Return False

        ' The Primary Attending block sets the last trailing Boolean to False on all six rows. The
        ' Admit, Daily and Discharge attending blocks set it True.
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PrimaryAttendingUserID", "Primary Attending User ID", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, False) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PrimaryAttendingNPI", "Primary Attending NPI", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, False) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PrimaryAttendingDictationCode", "Primary Attending Dictation Code", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, False) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PrimaryAttendingFirstName", "Primary Attending First Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, False) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PrimaryAttendingLastName", "Primary Attending Last Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, False) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Header", "PrimaryAttendingFullName", "Primary Attending Full Name", "", "ALL", 0, 0, 0, "String", False, "TXA, OBR", False, False, True, False) Then Return False

        ' The Document Line block reads OBX-2, OBX-3 and OBX-5. LineText passes "String" where the
        ' observation-value rows leave the type empty. MDMValueType sets the second trailing
        ' Boolean, as the other MDM rows do.
        If Not ado.AddInterfaceFieldsAvailable("Document Line", "MDMValueType", "Value Type", "OBX-2", "ALL", 2, 0, 0, "String", False, "OBX", False, True, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Line", "OutboundDocumentLineID", "Line ID", "OBX-3", "ALL", 3, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Document Line", "LineText", "Line Text", "OBX-5", "ALL", 5, 0, 0, "String", False, "OBX", False, False, True, True) Then Return False

        ' HospitalID is registered twice, with the labels "Hospital / Admit ID" and "Account
        ' Number". Both rows use the same position, PID-18.1, and the last two trailing Booleans
        ' are swapped between them. SecondaryID follows the same pattern on the next two lines.
        ' Whether the second registration adds a row or replaces the first is decided inside
        ' AddInterfaceFieldsAvailable.
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "HospitalID", "Hospital / Admit ID", "PID-18.1", "ALL", 18, 1, 0, "String", False, "PID", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "HospitalID", "Account Number", "PID-18.1", "ALL", 18, 1, 0, "String", False, "PID", False, False, True, False) Then Return False
        ' The two SecondaryID rows differ only in their display label and in the order of their
        ' last two flags. The first passes False, True and the second passes True, False.
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "SecondaryID", "Secondary ID", "PID-2.1", "ALL", 2, 1, 0, "String", False, "PID", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "SecondaryID", "Alternative ID", "PID-2.1", "ALL", 2, 1, 0, "String", False, "PID", False, False, True, False) Then Return False
        ' MultipleBirth passes the type "Y/N", and BirthOrder on the next line passes "Number".
        ' These are the only non-date PID rows that are not "String".
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "MultipleBirth", "Multiple Birth Indicator", "PID-24", "ALL", 24, 0, 0, "Y/N", False, "PID", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "BirthOrder", "Birth Order", "PID-25", "ALL", 25, 0, 0, "Number", False, "PID", False, False, True, True) Then Return False
        ' MedRecId reads PID-3 at component 1. MRNIdentifier further down reads the same field at
        ' component 5 and sets the second trailing Boolean.
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "MedRecId", "Medical Record Number", "PID-3.1", "ALL", 3, 1, 0, "String", False, "PID", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "BandNumber", "Band Number", "PID-4.1", "ALL", 4, 1, 0, "String", False, "PID", False, False, True, False) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "LastName", "Last Name", "PID-5.1", "ALL", 5, 1, 0, "String", False, "PID", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "FirstName", "First Name", "PID-5.2", "ALL", 5, 2, 0, "String", False, "PID", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "MiddleName", "Middle Name", "PID-5.3", "ALL", 5, 3, 0, "String", False, "PID", False, False, True, False) Then Return False
        ' BirthDate and BirthTime split PID-7 into "Date" and "Time" rows at 7, 0, 0.
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "BirthDate", "Birth Date", "PID-7", "ALL", 7, 0, 0, "Date", False, "PID", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "BirthTime", "Birth Time", "PID-7", "ALL", 7, 0, 0, "Time", False, "PID", False, False, True, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "Sex", "Gender", "PID-8", "ALL", 8, 0, 0, "String", False, "PID", False, False, True, True) Then Return False
        ' This line tests the result with "= False" instead of "Not". For the Boolean that the
        ' call returns, both forms take the same branch.
        If ado.AddInterfaceFieldsAvailable("Patient Information", "MRNIdentifier", "MRN Identifier", "PID-3.5", "ALL", 3, 5, 0, "String", False, "PID", False, True, False, True) = False Then Return False
        ' The PID-11 address rows, Phone and MaritalStatus pass False in the third trailing
        ' Boolean. The earlier Patient Information rows pass True. The address parts run from
        ' component 1 to component 5, for example "PID-11.3", which gives 11, 3, 0 for City.
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "Address1", "Address 1", "PID-11.1", "ALL", 11, 1, 0, "String", False, "PID", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "Address2", "Address 2", "PID-11.2", "ALL", 11, 2, 0, "String", False, "PID", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "City", "City", "PID-11.3", "ALL", 11, 3, 0, "String", False, "PID", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "State", "State", "PID-11.4", "ALL", 11, 4, 0, "String", False, "PID", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "Zip", "Zip", "PID-11.5", "ALL", 11, 5, 0, "String", False, "PID", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "Phone", "Phone", "PID-13", "ALL", 13, 0, 0, "String", False, "PID", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Patient Information", "MaritalStatus", "Marital Status", "PID-16", "ALL", 16, 0, 0, "String", False, "MartitalStatus", False, True, False, True) Then Return False

        ' OrderControl reads ORC-1 as a whole field and sets both of the first two trailing
        ' Booleans. The TPN Order block reads the same field at component 1 as OrderType.
        If Not ado.AddInterfaceFieldsAvailable("Common Order", "OrderControl", "Order Control", "ORC-1", "ALL", 1, 0, 0, "String", False, "ORC", True, True, False, True) Then Return False

        ' The Immunization block reads RXA. The set-ID row sets the first trailing Boolean, and
        ' the sub-ID counter and the three coding-system rows set the second.
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "RxaID", "RXA Set ID", "RXA-1", "ALL", 1, 0, 0, "ID", False, "RXA", True, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "AdminSubIDCounter", "Administration Sub-ID Counter", "RXA-2", "ALL", 2, 0, 0, "String", False, "RXA", False, True, False, True) Then Return False
        ' ImmDateTime and ImmEndDateTime read the first component of RXA-3 and RXA-4 as single
        ' "DateTime" rows. They are not split into date and time.
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "ImmDateTime", "Date/Time Start", "RXA-3.1", "ALL", 3, 1, 0, "DateTime", False, "RXA", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "ImmEndDateTime", "Date/Time End", "RXA-4.1", "ALL", 4, 1, 0, "DateTime", False, "RXA", False, False, False, True) Then Return False
        ' CVXCode, Immunization and ImmunizationCodingSystem read RXA-5 at components 1, 2 and 3.
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "CVXCode", "CVX Code", "RXA-5.1", "ALL", 5, 1, 0, "String", False, "RXA", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "Immunization", "Immunization Name", "RXA-5.2", "ALL", 5, 2, 0, "String", False, "RXA", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "ImmunizationCodingSystem", "Immunization Coding System", "RXA-5.3", "ALL", 5, 3, 0, "String", False, "RXA", False, True, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "Amount", "Administered Amount", "RXA-6", "ALL", 6, 0, 0, "Number", False, "RXA", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "ImmUnits", "Units", "RXA-7.1", "ALL", 7, 1, 0, "String", False, "RXA", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "UnitsCodingSystem", "Units Coding System", "RXA-7.3", "ALL", 7, 3, 0, "String", False, "RXA", False, True, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "LotNumber", "Lot Number", "RXA-15", "ALL", 15, 0, 0, "String", False, "RXA", False, False, False, True) Then Return False
        ' The manufacturer rows read RXA-17 at components 1, 2 and 3, mirroring the RXA-5 vaccine
        ' rows above.
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "ManufacturerCode", "Manufacturer Identifier", "RXA-17.1", "ALL", 17, 1, 0, "String", False, "RXA", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "ManufacturerName", "Manufacturer Name", "RXA-17.2", "ALL", 17, 2, 0, "String", False, "RXA", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "ManufacturerCodingSystem", "Manufacturer Coding System", "RXA-17.3", "ALL", 17, 3, 0, "String", False, "RXA", False, True, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Immunization", "ActionCode", "Action Code", "RXA-21", "ALL", 21, 1, 0, "String", False, "RXA", False, True, False, True) Then Return False

        ' The Problem block reads DG1. DG1ID sets the first trailing Boolean, and DiagCodeMethod
        ' passes type "ID" and sets the second.
        If Not ado.AddInterfaceFieldsAvailable("Problem", "DG1ID", "DG1 Set ID", "DG1-1", "ALL", 1, 0, 0, "ID", False, "DG1", True, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Problem", "DiagCodeMethod", "Diagnosis Code Method", "DG1-2", "ALL", 2, 0, 0, "ID", False, "DG1", False, True, False, True) Then Return False
        ' ICD9 and ICD10 both read DG1-3 whole, as 3, 0, 0, with identical type and flags. Only
        ' their names and labels differ.
        If Not ado.AddInterfaceFieldsAvailable("Problem", "ICD9", "ICD9 Code", "DG1-3", "ALL", 3, 0, 0, "String", False, "DG1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Problem", "ICD10", "ICD10 Code", "DG1-3", "ALL", 3, 0, 0, "String", False, "DG1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Problem", "Diagnosis", "Diagnosis Description", "DG1-4", "ALL", 4, 0, 0, "String", False, "DG1", False, False, False, True) Then Return False
        ' StartDate and DiagTime split DG1-5 into "Date" and "Time" rows.
        If Not ado.AddInterfaceFieldsAvailable("Problem", "StartDate", "Diagnosis Date", "DG1-5", "ALL", 5, 0, 0, "Date", False, "DG1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Problem", "DiagTime", "Diagnosis Time", "DG1-5", "ALL", 5, 0, 0, "Time", False, "DG1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Problem", "DiagType", "Diagnosis Type", "DG1-6", "ALL", 6, 0, 0, "String", False, "DG1", False, False, False, True) Then Return False


        ' The TPN Order group draws on several segments: PV1 for the prescriber, ORC for status
        ' and number, RXE for the order body and RXR for the route. The prescriber rows read
        ' PV1-17 at components 1, 2 and 3.
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "OrderedByDictationCode", "Prescriber ID", "PV1-17.1", "ALL", 17, 1, 0, "String", False, "PV1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "OrderedByLastName", "Prescriber Last Name", "PV1-17.2", "ALL", 17, 2, 0, "String", False, "PV1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "OrderedByFirstName", "Prescriber First Name", "PV1-17.3", "ALL", 17, 3, 0, "String", False, "PV1", False, False, False, True) Then Return False
        ' OrderType reads ORC-1 at component 1, as 1, 1, 0. OrderNumber reads ORC-2 at component
        ' 1.
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "OrderType", "Order Status", "ORC-1.1", "ALL", 1, 1, 0, "String", False, "ORC", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "OrderNumber", "Order Number", "ORC-2.1", "ALL", 2, 1, 0, "String", False, "ORC", False, False, False, True) Then Return False
        ' OrderStartDate and OrderStopDate both read RXE-1, at components 4 and 5. For example,
        ' "RXE-1.5" gives 1, 5, 0 for the stop date.
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "OrderStartDate", "Order Start Date", "RXE-1.4", "ALL", 1, 4, 0, "DateTime", False, "RXE", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "OrderStopDate", "Order Stop Date", "RXE-1.5", "ALL", 1, 5, 0, "DateTime", False, "RXE", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "TPNOrderType", "Order Type", "RXE-2.1", "ALL", 2, 1, 0, "String", False, "RXE", False, False, False, True) Then Return False
        ' AdminInstructions and SeparateLipidOrder share RXE-7, at components 1 and 3.
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "AdminInstructions", "Admin Instructions", "RXE-7.1", "ALL", 7, 1, 0, "String", False, "RXE", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "SeparateLipidOrder", "Separate Lipid Order", "RXE-7.3", "ALL", 7, 3, 0, "String", False, "RXE", False, False, False, True) Then Return False
        ' Volume and Overfill read the first component of RXE-10 and RXE-11 as "Number".
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "Volume", "Volume", "RXE-10.1", "ALL", 10, 1, 0, "Number", False, "RXE", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "Overfill", "Overfill", "RXE-11.1", "ALL", 11, 1, 0, "Number", False, "RXE", False, False, False, True) Then Return False
        ' NumHours and DurationUnits both read RXE-22, with components 1 and 2 in their numeric arguments.
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "NumHours", "Duration", "RXE-22.1", "ALL", 22, 1, 0, "Number", False, "RXE", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "DurationUnits", "Duration Units", "RXE-22.2", "ALL", 22, 2, 0, "String", False, "RXE", False, False, False, True) Then Return False
        ' Rate and RateUnits read separate fields, RXE-23 and RXE-24, each at component 1.
        ' Duration and its units share RXE-22.
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "Rate", "Rate", "RXE-23.1", "ALL", 23, 1, 0, "Number", False, "RXE", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "RateUnits", "Rate Units", "RXE-24.1", "ALL", 24, 1, 0, "String", False, "RXE", False, False, False, True) Then Return False
        ' NumBags reads the first component of RXE-25 as "Number".
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "NumBags", "Number of Bags", "RXE-25.1", "ALL", 25, 1, 0, "Number", False, "RXE", False, False, False, True) Then Return False
        ' Route is the only row in the list that reads the RXR segment.
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "Route", "Route", "RXR-2.1", "ALL", 2, 1, 0, "String", False, "RXR", False, False, False, True) Then Return False

        ' The TPN Element block reads RXC. The element code comes from component 1 of RXC-2, the
        ' amount from RXC-5.1 as "Number", and the units from RXC-6.1.
        If Not ado.AddInterfaceFieldsAvailable("TPN Element", "ForeignID", "Element Code", "RXC-2.1", "ALL", 2, 1, 0, "String", False, "RXC", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("TPN Element", "Value", "Element Amount", "RXC-5.1", "ALL", 5, 1, 0, "Number", False, "RXC", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("TPN Element", "UOM", "Element Units", "RXC-6.1", "ALL", 6, 1, 0, "String", False, "RXC", False, False, False, True) Then Return False

        ' MostCurrentWeight reads OBX-5 at component 1. The other OBX-5 rows pass component 0.
        If Not ado.AddInterfaceFieldsAvailable("Weight", "MostCurrentWeight", "Current Weight", "OBX-5.1", "ALL", 5, 1, 0, "String", False, "OBX", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Weight", "MostCurrentWeightUnits", "Current Weight Units", "OBX-6.1", "ALL", 6, 1, 0, "String", False, "OBX", False, False, False, True) Then Return False

        ' The barcode row reads component 1 of field 3 in the ZRX segment.
        If Not ado.AddInterfaceFieldsAvailable("Barcode", "TPNBarcode", "Barcode", "ZRX-3.1", "ALL", 3, 1, 0, "String", False, "ZRX", False, False, False, True) Then Return False

        ' The Billing rows pass HL7 data type codes such as "SI", "ST", "IS", "CWE", "NM", "PL",
        ' "XCN" and "CNE" as the value type. TransactionDate still passes "Date".
        If Not ado.AddInterfaceFieldsAvailable("Billing", "FTSetID", " FT1 Set-ID", "FT1-1", "ALL", 1, 0, 0, "SI", False, "FT1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Billing", "TransactionID", "Transaction ID", "FT1-2", "ALL", 2, 0, 0, "ST", False, "FT1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Billing", "TransactionDate", "Transaction Date", "FT1-4", "ALL", 4, 0, 0, "Date", False, "FT1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Billing", "TransType", "Transaction Type", "FT1-6", "ALL", 6, 0, 0, "IS", False, "FT1", False, False, False, True) Then Return False
        ' TransactionCode and TransactionDescription read FT1-7 at components 1 and 2, and both
        ' pass "CWE".
        If Not ado.AddInterfaceFieldsAvailable("Billing", "TransactionCode", "Transaction Code", "FT1-7.1", "ALL", 7, 1, 0, "CWE", False, "FT1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Billing", "TransactionDescription", "Transaction Description", "FT1-7.2", "ALL", 7, 2, 0, "CWE", False, "FT1", False, False, False, True) Then Return False
        ' "FT1-9.0" gives 9, 0, 0: the ".0" lines up with the zero in the component slot.
        If Not ado.AddInterfaceFieldsAvailable("Billing", "AutoRuleName", "Auto Rule Name", "FT1-9.0", "ALL", 9, 0, 0, "ST", False, "FT1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Billing", "TransQuantity", "Transaction Quantity", "FT1-10", "ALL", 10, 0, 0, "NM", False, "FT1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Billing", "AssignedPatientLocation", "Assigned Patient Location", "FT1-16", "ALL", 16, 0, 0, "PL", False, "FT1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Billing", "DiagnosisCode", "Diagnosis Code", "FT1-19", "ALL", 19, 0, 0, "CWE", False, "FT1", False, False, False, True) Then Return False
        ' PerformedBy reads FT1-20 whole. The first and last name rows after it have no position
        ' text but still pass "XCN" as their type.
        If Not ado.AddInterfaceFieldsAvailable("Billing", "PerformedBy", "Performed By ID", "FT1-20", "ALL", 20, 0, 0, "XCN", False, "FT1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Billing", "PerformedByLastName", "Performed By Last Name", "", "ALL", 0, 0, 0, "XCN", False, "FT1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Billing", "PerformedByFirstName", "Performed By First Name", "", "ALL", 0, 0, 0, "XCN", False, "FT1", False, False, False, True) Then Return False
        ' ProcedureCode and ProcedureDescription read FT1-25 at components 1 and 2, and both pass
        ' "CNE".
        If Not ado.AddInterfaceFieldsAvailable("Billing", "ProcedureCode", "Procedure Code", "FT1-25.1", "ALL", 25, 1, 0, "CNE", False, "FT1", False, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("Billing", "ProcedureDescription", "Procedure Description", "FT1-25.2", "ALL", 25, 2, 0, "CNE", False, "FT1", False, False, False, True) Then Return False

        ' DiagSetID is in the Billing group but names the DG1 segment. It passes "ST" and leaves
        ' the first trailing Boolean False. The Problem block's DG1ID passes "ID" and sets that
        ' flag True.
        If Not ado.AddInterfaceFieldsAvailable("Billing", "DiagSetID", "Diagnosis Set ID", "DG1-1", "ALL", 1, 0, 0, "ST", False, "DG1", False, False, False, True) Then Return False

        ' These two AL1 rows return to the "TPN Order" group label after the Billing rows. ALSetID
        ' sets the first trailing Boolean, and Allergy reads AL1-3 at component 2.
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "ALSetID", " AL1 Set-ID", "AL1-1", "ALL", 1, 0, 0, "SI", False, "AL1", True, False, False, True) Then Return False
        If Not ado.AddInterfaceFieldsAvailable("TPN Order", "Allergy", "Allergy", "AL1-3.2", "ALL", 3, 2, 0, "String", False, "AL1", False, False, False, True) Then Return False

        ' This line is reached only when every AddInterfaceFieldsAvailable call above has returned
        ' True.
        Return True
    End Function

#End Region

End Class
End Namespace
