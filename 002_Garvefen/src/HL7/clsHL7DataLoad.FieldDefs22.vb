Option Explicit On
Option Strict On

Namespace HL7
Partial Public Class clsHL7DataLoad
    ''' <summary>
    ''' Writes every HL7 v2.2 field, component and subcomponent definition used by the interface,
    ''' one call per row. Each call is checked, and the function returns False as soon as one call
    ''' returns False. Rows written by earlier calls are not undone here, so a failed run can leave
    ''' the store holding only the rows above the failing call. The function never checks whether a
    ''' row already exists, so a second run repeats every call. Going by the values, the twelve
    ''' arguments line up with the columns of the HL7 segment tables: version, segment, field
    ''' sequence, component, subcomponent, length, data type, optionality, repeat flag, table
    ''' number, item number and element name. For example, "PID", "5", "2", "0" describes component
    ''' 2 (Given Name) of PID field 5. Component "0" with subcomponent "0" is the field itself. A
    ''' non-zero component with subcomponent "0" is that component as a whole.
    ''' </summary>
    Friend Shared Function Load22FieldDefs(ByVal ado As HL7ADO) As Boolean

        ' NK1 field 9 is written here, ahead of the EVN rows, and not inside the NK1 run further
        ' down. That run jumps from field 8 (item 197) to field 10 (item 199). Item 198 sits
        ' exactly in that gap, so the NK1 field rows passed by this function still cover items 190
        ' to 202 with none missing. Calls run in line order, so this one runs before any MSH or
        ' EVN call.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "9", "0", "0", "8", "DT", "", "", "", "198", "End Date ") Then Return False
        ' OBR 26 is also written first, while the OBR run below goes from field 25 straight to
        ' field 27. CM_UNDEFINED appears on no other row, and no component rows are written for
        ' it, so this single row is the whole description of the field. Its length, 200, is the
        ' same as OBR 4 and OBR 27. It passes an empty optionality and an empty repeat flag.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "26", "0", "0", "200", "CM_UNDEFINED", "", "", "", "NULL", "Parent Result ") Then Return False
        ' This is the field row for OBX 14. Its two component rows (time of an event, degree of
        ' precision) are written much later, straight after OBX 13, with no field row between
        ' them, so in call order the field and its parts end up far apart. Without this line OBX
        ' 14 would have component rows only. Its length 26 equals the length on every other TS
        ' field row in the function, for example MSH 7 and OBR 7.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "14", "0", "0", "26", "TS", "", "", "", "NULL", "Date / time of the observation ") Then Return False
        ' This is component 6 (Location Type) of PV1 3. The PV1 3 component rows further down run
        ' 1 to 5 and then 7 and 8, so this row supplies the sixth of the eight location parts. It
        ' carries the same values as component 6 on PV1 6, 11, 42 and 43: type ID, table 79, and
        ' the text NULL for both length and item number.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "3", "6", "0", "NULL", "ID", "", "", "79", "NULL", "Location Type") Then Return False
        ' This is subcomponent 7 (Type) of the address held in component 9 of PV1 17. The PV1 17
        ' address rows further down go from subcomponent 6 to 8, so this row fills that place and
        ' gives PV1 17 the same eight address parts that PV1 7, 8 and 9 write in order. Of the
        ' five rows written before the EVN block, only this one has a non-zero subcomponent.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "9", "7", "NULL", "ID", "", "", "", "NULL", "Type") Then Return False
        ' The optionality and repeat flags in this block carry a trailing space ("R ", "C ", "O ",
        ' "Y "), and most field names end with one. Component rows use names without the space.
        ' New rows added to this block keep the same text only if they copy that spacing. Item
        ' numbers on field rows run consecutively per segment: MSH 1-17, EVN 99-103, PID 104-130,
        ' PV1 131-180, NK1 190-202. Component rows always pass "NULL" as the item number and as
        ' the length.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "EVN", "1", "0", "0", "3", "ID", "R ", "", "3", "99", "Event Type Code ") Then Return False
        ' EVN 2 and EVN 3 are both TS fields of length 26, but only EVN 2 passes "R ". The
        ' optionality is the eighth argument and the repeat flag the ninth. Every argument is
        ' passed as a string, so Option Strict cannot catch two values placed in each other's
        ' position. A row copied from here keeps its meaning only if the argument positions stay
        ' as they are.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "EVN", "2", "0", "0", "26", "TS", "R ", "", "", "100", "Date / time of event ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "EVN", "3", "0", "0", "26", "TS", "", "", "", "101", "Date / time planned event ") Then Return False
        ' EVN 4 and EVN 5 each name a table, 62 and 188, in the tenth argument. The eleventh
        ' argument carries the item number, 102 and 103 here. EVN item numbers follow item = 98 +
        ' field number, so EVN 4 gives 98 + 4 = 102. The next number, 104, is already used by PID
        ' 1, so EVN has no free item number directly after 103.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "EVN", "4", "0", "0", "3", "ID", "", "", "62", "102", "Event Reason Code ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "EVN", "5", "0", "0", "5", "ID", "", "", "188", "103", "Operator ID ") Then Return False
        ' In HL7, MSH 1 is the field separator character itself and MSH 2 holds the four encoding
        ' characters. That is why their lengths are 1 and 4 and both are required.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "1", "0", "0", "1", "ST", "R ", "", "", "1", "Field separator ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "2", "0", "0", "4", "ST", "R ", "", "", "2", "Encoding characters ") Then Return False
        ' MSH 3 to MSH 6 and MSH 8 are plain text fields with no table, no optionality and no
        ' repeat flag. Only their lengths differ: 15 for the sending application, 20 for the
        ' sending facility, 30 for both receiving fields and 40 for security. Each length travels
        ' as text, for example "30", and nothing in this function turns it into a number.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "3", "0", "0", "15", "ST", "", "", "", "3", "Sending application ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "4", "0", "0", "20", "ST", "", "", "", "4", "Sending facility ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "5", "0", "0", "30", "ST", "", "", "", "5", "Receiving application ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "6", "0", "0", "30", "ST", "", "", "", "6", "Receiving facility ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "7", "0", "0", "26", "TS", "", "", "", "7", "Date / Time of message ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "8", "0", "0", "40", "ST", "", "", "", "8", "Security ") Then Return False
        ' MSH 9 is the first field in the function that is split into parts. The field row carries
        ' the composite type CM_MSG, length 7 and table 76, and the next two calls add component 1
        ' and component 2. Only the field row gets a real length and an item number. The component
        ' rows pass the text NULL in both places, so length 7 is given once, at field level.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "9", "0", "0", "7", "CM_MSG", "R ", "", "76", "9", "Message type ") Then Return False
        ' Component 1 reuses the field name "Message type", here without the trailing space, and
        ' repeats table 76 from the field row. The component after it, Trigger Event, names table
        ' 3, the same table number that EVN 1 passes, so both rows refer to one table.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "9", "1", "0", "NULL", "ID", "", "", "76", "NULL", "Message type ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "9", "2", "0", "NULL", "ID", "", "", "3", "NULL", "Trigger Event") Then Return False
        ' MSH 10, 11 and 12 are required. MSH 11 (length 1) is checked against table 103 and MSH
        ' 12 (length 8) against table 104.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "10", "0", "0", "20", "ST", "R ", "", "", "10", "Message Control ID ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "11", "0", "0", "1", "ID", "R ", "", "103", "11", "Processing ID ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "12", "0", "0", "8", "ID", "R ", "", "104", "12", "Version ID ") Then Return False
        ' MSH 13 is the only NM field in MSH, with length 15. MSH 14, at 180, has the largest
        ' length of any MSH row. Neither passes a table, an optionality or a repeat flag.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "13", "0", "0", "15", "NM", "", "", "", "13", "Sequence number ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "14", "0", "0", "180", "ST", "", "", "", "14", "Continuation pointer ") Then Return False
        ' Accept and application acknowledgement types share table 155 and length 2.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "15", "0", "0", "2", "ID", "", "", "155", "15", "Accept acknowledgement type ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "16", "0", "0", "2", "ID", "", "", "155", "16", "Application acknowledgement type ") Then Return False
        ' MSH 17 is the last MSH row and takes item 17, so every MSH row has an item number equal
        ' to its field number. Country code has length 2 like MSH 15 and MSH 16, but it passes an
        ' empty table where those two pass 155.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "MSH", "17", "0", "0", "2", "ID", "", "", "", "17", "Country code ") Then Return False
        ' NK1 1 is an SI field of length 4, the same type and length as field 1 of OBR, OBX, PID
        ' and PV1. It is the only one of those five set-ID rows that carries "R ". NK1 item
        ' numbers follow item = 189 + field number, so NK1 1 takes 190 and NK1 13 takes 202. No
        ' row in the function uses items 181 to 189.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "1", "0", "0", "4", "SI", "R ", "", "", "190", "Set ID - Next of Kin ") Then Return False
        ' NK1 2 is a PN of length 48, the same type and length as PID 5 and PID 9. The six
        ' component rows after it carry the same names and types as theirs: Family Name, Given
        ' Name, Middle Initial or Name, Suffix, Prefix and Degree, all ST. A change to the name
        ' layout keeps these three fields matching only if it is made in all three places.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "2", "0", "0", "48", "PN", "", "", "", "191", "Name ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "2", "1", "0", "NULL", "ST", "", "", "", "NULL", "Family Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "2", "2", "0", "NULL", "ST", "", "", "", "NULL", "Given Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "2", "3", "0", "NULL", "ST", "", "", "", "NULL", "Middle Initial or Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "2", "4", "0", "NULL", "ST", "", "", "", "NULL", "Suffix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "2", "5", "0", "NULL", "ST", "", "", "", "NULL", "Prefix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "2", "6", "0", "NULL", "ST", "", "", "", "NULL", "Degree") Then Return False
        ' The type name CE_0063 contains the same number, 63, that the tenth argument passes as
        ' the table. The six component rows that follow use the CE layout also written for OBR 4,
        ' 12 and 31 and for OBX 3, 6 and 15: component 1 is typed ID and the rest ST. Only the
        ' case of the names differs, capitalised here and lower case in OBR and OBX.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "3", "0", "0", "60", "CE_0063", "", "", "63", "192", "Relationship ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "3", "1", "0", "NULL", "ID", "", "", "", "NULL", "Identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "3", "2", "0", "NULL", "ST", "", "", "", "NULL", "Text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "3", "3", "0", "NULL", "ST", "", "", "", "NULL", "Name of Coding System") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "3", "4", "0", "NULL", "ST", "", "", "", "NULL", "Alternate Identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "3", "5", "0", "NULL", "ST", "", "", "", "NULL", "Alternate Text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "3", "6", "0", "NULL", "ST", "", "", "", "NULL", "Name of Alternate Coding System") Then Return False
        ' NK1 4 is an AD of length 106, the same as PID 11. Of its eight components, Zip, Country
        ' and Type (components 5, 6 and 7) are typed ID and the other five ST. Unlike PID 11, NK1
        ' 4 passes an empty repeat flag, so one next-of-kin address row stands for a single value.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "4", "0", "0", "106", "AD", "", "", "", "193", "Address ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "4", "1", "0", "NULL", "ST", "", "", "", "NULL", "Street Address") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "4", "2", "0", "NULL", "ST", "", "", "", "NULL", "Other Designation") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "4", "3", "0", "NULL", "ST", "", "", "", "NULL", "City") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "4", "4", "0", "NULL", "ST", "", "", "", "NULL", "State") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "4", "5", "0", "NULL", "ID", "", "", "", "NULL", "Zip") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "4", "6", "0", "NULL", "ID", "", "", "", "NULL", "Country") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "4", "7", "0", "NULL", "ID", "", "", "", "NULL", "Type") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "4", "8", "0", "NULL", "ST", "", "", "", "NULL", "Other Geographic Designation") Then Return False
        ' The "Y " repeat flag makes NK1 5 repeating. NK1 6 passes an empty flag and does not
        ' repeat.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "5", "0", "0", "40", "TN", "", "Y ", "", "194", "Phone Number ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "6", "0", "0", "40", "TN", "", "", "", "195", "Business Phone Number ") Then Return False
        ' NK1 7 follows the NK1 3 pattern. The table number, 131, appears both in the type name
        ' CE_0131 and in the table column. The same six CE component rows follow, and none of them
        ' names a table of its own.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "7", "0", "0", "60", "CE_0131", "", "", "131", "196", "Contact Role ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "7", "1", "0", "NULL", "ID", "", "", "", "NULL", "Identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "7", "2", "0", "NULL", "ST", "", "", "", "NULL", "Text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "7", "3", "0", "NULL", "ST", "", "", "", "NULL", "Name of Coding System") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "7", "4", "0", "NULL", "ST", "", "", "", "NULL", "Alternate Identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "7", "5", "0", "NULL", "ST", "", "", "", "NULL", "Alternate Text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "7", "6", "0", "NULL", "ST", "", "", "", "NULL", "Name of Alternate Coding System") Then Return False
        ' NK1 8 is a DT of length 8. Its matching End Date (NK1 9, item 198) is written at the top
        ' of the function, so the next NK1 row below is field 10, with item 199.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "8", "0", "0", "8", "DT", "", "", "", "197", "Start Date ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "10", "0", "0", "60", "ST", "", "", "", "199", "Next of Kin ") Then Return False
        ' NK1 11 uses CM_JOB_CODE, a two-part type written as one field row plus component 1 (Job
        ' Code) and component 2 (Employee Classification). Both components are ID. Neither the
        ' field row nor the components name a table, so these rows link the field to no code list.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "11", "0", "0", "60", "CM_JOB_CODE", "", "", "", "200", "Next of kin job code / class ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "11", "1", "0", "NULL", "ID", "", "", "", "NULL", "Job Code") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "11", "2", "0", "NULL", "ID", "", "", "", "NULL", "Employee Classification") Then Return False
        ' NK1 12 is a single ST of length 20 with item 201 (189 + 12), and no component rows.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "12", "0", "0", "20", "ST", "", "", "", "201", "Next of Kin Employee Number ") Then Return False
        ' NK1 13 is the last NK1 row and takes item 202, that is 189 + 13. Its name, "Organization
        ' Name", has no trailing space, while every other NK1 field name in the function ends with
        ' one.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "NK1", "13", "0", "0", "60", "ST", "", "", "", "202", "Organization Name") Then Return False
        ' Every OBR and OBX row passes "NULL" as the item number. MSH, EVN, NK1, PID and PV1 field
        ' rows carry numbers. Table numbers in OBR and OBX are zero-padded to four digits ("0065",
        ' "0125"), while the other segments pass them unpadded ("79", "115"). The text is passed
        ' exactly as written.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "1", "0", "0", "4", "SI", "", "", "", "NULL", "Set ID - Observation Request ") Then Return False
        ' OBR 2 and OBR 3 are conditional ("C "). Each is split into a unique ID and an
        ' application component.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "2", "0", "0", "75", "CM_PLACER", "C ", "", "", "NULL", "Placer Order Number ") Then Return False
        ' The placer order number is split into component 1, the unique id, and component 2, the
        ' application. Both are ID with no table. OBR 3 repeats the split for the filler side
        ' under its own names, "unique filler id" and "filler application ID". Both fields have
        ' length 75.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "2", "1", "0", "NULL", "ID", "", "", "", "NULL", "unique placer id") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "2", "2", "0", "NULL", "ID", "", "", "", "NULL", "placer application") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "3", "0", "0", "75", "CM_FILLER", "C ", "", "", "NULL", "Filler Order Number ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "3", "1", "0", "NULL", "ID", "", "", "", "NULL", "unique filler id") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "3", "2", "0", "NULL", "ID", "", "", "", "NULL", "filler application ID") Then Return False
        ' OBR 4 is a CE with length 200 and is the only OBR field that passes "R ". The other OBR
        ' fields that set an optionality pass "C ". Its six lower-case component rows give the
        ' coded-element parts, starting with identifier.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "4", "0", "0", "200", "CE", "R ", "", "", "NULL", "Universal Service ID ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "4", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "4", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "4", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "4", "4", "0", "NULL", "ST", "", "", "", "NULL", "alternate identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "4", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "4", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then Return False
        ' OBR 5 and OBR 6 are still written even though their names say "not used". OBR 6 also
        ' gets its two TS component rows, and OBR 5 gets none.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "5", "0", "0", "2", "ID", "", "", "", "NULL", "Priority (not used) ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "6", "0", "0", "26", "TS", "", "", "", "NULL", "Requested date / time (not used) ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "6", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "6", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        ' TS fields in OBR and OBX get two component rows (time of an event, degree of precision).
        ' TS fields in MSH, EVN, PID and PV1 (for example MSH 7, EVN 2, PID 7, PV1 44) are written
        ' as a field row only.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "7", "0", "0", "26", "TS", "C ", "", "", "NULL", "Observation date / time ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "7", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "7", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "8", "0", "0", "26", "TS", "C ", "", "", "NULL", "Observation end date / time ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "8", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "8", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        ' OBR 9 is conditional and is the only CQ_QUANTITY field in the function. It has length 20
        ' and is split into quantity and units, both ST, with no table on any of its three rows.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "9", "0", "0", "20", "CQ_QUANTITY", "C ", "", "", "NULL", "Collection Volume ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "9", "1", "0", "NULL", "ST", "", "", "", "NULL", "quantity") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "9", "2", "0", "NULL", "ST", "", "", "", "NULL", "units") Then Return False
        ' The CN_PERSON layout has eight components, the last being a source table id with no
        ' table set. OBR 10 and OBR 28 repeat; OBR 16 does not.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "10", "0", "0", "60", "CN_PERSON", "", "Y ", "", "NULL", "Collector Identifier ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "10", "1", "0", "NULL", "ID", "", "", "", "NULL", "ID number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "10", "2", "0", "NULL", "ST", "", "", "", "NULL", "family name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "10", "3", "0", "NULL", "ST", "", "", "", "NULL", "given name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "10", "4", "0", "NULL", "ST", "", "", "", "NULL", "middle initial or name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "10", "5", "0", "NULL", "ST", "", "", "", "NULL", "suffix (e.g. JR or III)") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "10", "6", "0", "NULL", "ST", "", "", "", "NULL", "prefix (e.g. DR)") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "10", "7", "0", "NULL", "ST", "", "", "", "NULL", "degree (e.g. MD)") Then Return False
        ' Component 8, the source table id, is the last part of the CN_PERSON layout and is typed
        ' ID, like component 1. OBR 10 therefore writes nine rows, its field row plus eight
        ' components. OBR 16 and OBR 28 write the same nine, with the same component names in the
        ' same order.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "10", "8", "0", "NULL", "ID", "", "", "", "NULL", "source table id") Then Return False
        ' OBR 11 is a one-character ID field tied to table 0065. Among the OBR fields that point
        ' to a table, OBR 11, 24, 25 and 30 have no component rows. OBR 15 is the only one that
        ' does.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "11", "0", "0", "1", "ID", "", "", "0065", "NULL", "Specimen action code ") Then Return False
        ' OBR 12 is a CE of length 60 that is neither required nor repeating. Its six component
        ' rows match those of OBR 4 name for name, so the same coded layout is stored under two
        ' fields with different lengths, 60 here and 200 there.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "12", "0", "0", "60", "CE", "", "", "", "NULL", "Danger Code ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "12", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "12", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "12", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "12", "4", "0", "NULL", "ST", "", "", "", "NULL", "alternate identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "12", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "12", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then Return False
        ' OBR 13, relevant clinical information, is a single ST of length 300. That length is
        ' shared with OBR 15 and OBR 31 and is the largest any OBR row passes.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "13", "0", "0", "300", "ST", "", "", "", "NULL", "Relevant clinical information ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "14", "0", "0", "26", "TS", "C ", "", "", "NULL", "Specimen received date / time ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "14", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "14", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        ' OBR 15 is the deepest field in the OBR block. Components 1, 4 and 5 are themselves CE,
        ' so each writes a row with subcomponent "0" for the whole component and then
        ' subcomponents 1 to 6. Components 2 and 3 are TX and write one row each. The field takes
        ' 1 + 7 + 1 + 1 + 7 + 7 = 24 calls. Only its field row names a table, 0070. None of the 23
        ' part rows does.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "0", "0", "300", "CM_SPS", "", "", "0070", "NULL", "Specimen source ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "1", "0", "NULL", "CE", "", "", "", "NULL", "Specimen source name or code") Then Return False
        ' Here the key is field "15", component "1", subcomponent "1": the identifier inside the
        ' specimen source name or code. The row above, with subcomponent "0", stands for component
        ' 1 as a whole, and this row sits one level below it. The same six subcomponent names
        ' repeat under components 4 and 5.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "1", "1", "NULL", "ID", "", "", "", "NULL", "identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "1", "2", "NULL", "ST", "", "", "", "NULL", "text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "1", "3", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "1", "4", "NULL", "ST", "", "", "", "NULL", "alternate identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "1", "5", "NULL", "ST", "", "", "", "NULL", "alternate text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "1", "6", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then Return False
        ' Components 2 and 3, additives and free text, are TX and get no subcomponent rows.
        ' Subcomponent numbering starts again only at component 4 (body site).
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "2", "0", "NULL", "TX", "", "", "", "NULL", "additives") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "3", "0", "NULL", "TX", "", "", "", "NULL", "free text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "4", "0", "NULL", "CE", "", "", "", "NULL", "body site") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "4", "1", "NULL", "ID", "", "", "", "NULL", "identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "4", "2", "NULL", "ST", "", "", "", "NULL", "text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "4", "3", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "4", "4", "NULL", "ST", "", "", "", "NULL", "alternate identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "4", "5", "NULL", "ST", "", "", "", "NULL", "alternate text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "4", "6", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "5", "0", "NULL", "CE", "", "", "", "NULL", "site modifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "5", "1", "NULL", "ID", "", "", "", "NULL", "identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "5", "2", "NULL", "ST", "", "", "", "NULL", "text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "5", "3", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "5", "4", "NULL", "ST", "", "", "", "NULL", "alternate identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "5", "5", "NULL", "ST", "", "", "", "NULL", "alternate text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "15", "5", "6", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then Return False
        ' OBR 16 uses the same eight CN_PERSON components as OBR 10 and OBR 28. Its field length
        ' is 80, between OBR 10 at 60 and OBR 28 at 150, and it passes an empty repeat flag.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "16", "0", "0", "80", "CN_PERSON", "", "", "", "NULL", "Ordering Provider ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "16", "1", "0", "NULL", "ID", "", "", "", "NULL", "ID number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "16", "2", "0", "NULL", "ST", "", "", "", "NULL", "family name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "16", "3", "0", "NULL", "ST", "", "", "", "NULL", "given name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "16", "4", "0", "NULL", "ST", "", "", "", "NULL", "middle initial or name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "16", "5", "0", "NULL", "ST", "", "", "", "NULL", "suffix (e.g. JR or III)") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "16", "6", "0", "NULL", "ST", "", "", "", "NULL", "prefix (e.g. DR)") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "16", "7", "0", "NULL", "ST", "", "", "", "NULL", "degree (e.g. MD)") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "16", "8", "0", "NULL", "ID", "", "", "", "NULL", "source table id") Then Return False
        ' OBR 17 is a repeating TN of length 40. Every TN field row in the function has length 40:
        ' NK1 5 and 6, OBR 17, PID 13 and PID 14. None of these fields gets component rows.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "17", "0", "0", "40", "TN", "", "Y ", "", "NULL", "Order Callback Phone Number ") Then Return False
        ' OBR 18 to OBR 21 are four free ST fields of length 60, with no table, optionality,
        ' repeat flag or parts. The names differ in case, "Placer field" against "Filler Field",
        ' and keep their trailing space.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "18", "0", "0", "60", "ST", "", "", "", "NULL", "Placer field 1 ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "19", "0", "0", "60", "ST", "", "", "", "NULL", "Placer field 2 ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "20", "0", "0", "60", "ST", "", "", "", "NULL", "Filler Field 1 ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "21", "0", "0", "60", "ST", "", "", "", "NULL", "Filler Field 2 ") Then Return False
        ' OBR 22 is conditional like OBR 7, 8 and 14, and like them it writes the two TS component
        ' rows right after its field row.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "22", "0", "0", "26", "TS", "C ", "", "", "NULL", "Results report / status change - date / time ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "22", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "22", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        ' OBR 23 splits a charge into a dollar amount and a charge code, both ST, under the type
        ' CM_MOC with length 40.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "23", "0", "0", "40", "CM_MOC", "", "", "", "NULL", "Charge to Practice ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "23", "1", "0", "NULL", "ST", "", "", "", "NULL", "dollar amount") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "23", "2", "0", "NULL", "ST", "", "", "", "NULL", "charge code") Then Return False
        ' OBR 24 is an ID field of length 10 tied to table 0074. Table numbers are passed as text,
        ' so "0074" here and an unpadded "74" would be two different strings.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "24", "0", "0", "10", "ID", "", "", "0074", "NULL", "Diagnostic service section ID ") Then Return False
        ' OBR 25 is conditional, one character long and tied to table 0123. The next OBR row
        ' written here is field 27, because OBR 26 was written at the top of the function.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "25", "0", "0", "1", "ID", "C ", "", "0123", "NULL", "Result Status ") Then Return False
        ' OBR 27 is a repeating TQ of length 200 with ten components. Components 4 and 5 are TS
        ' and each write two subcomponent rows, so the field takes 1 + 10 + 4 = 15 calls. Its
        ' component types vary (CQ, CM, ST, TS, ID, TX), while RXE 1, also a TQ, types all five of
        ' its components as CQ.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "0", "0", "200", "TQ", "", "Y ", "", "NULL", "Quantity / timing ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "1", "0", "NULL", "CQ", "", "", "", "NULL", "Quantity") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "2", "0", "NULL", "CM", "", "", "", "NULL", "interval") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "3", "0", "NULL", "ST", "", "", "", "NULL", "duration") Then Return False
        ' Component 4 is a TS nested inside a TQ, so its two parts go one level down, as
        ' subcomponents 1 and 2. Where the TS is the field itself, as in OBR 6, the same two names
        ' are written as components instead.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "4", "0", "NULL", "TS", "", "", "", "NULL", "start date/time") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "4", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "4", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "5", "0", "NULL", "TS", "", "", "", "NULL", "end date/time") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "5", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "5", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "6", "0", "NULL", "ID", "", "", "", "NULL", "priority") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "7", "0", "NULL", "ST", "", "", "", "NULL", "condition") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "8", "0", "NULL", "TX", "", "", "", "NULL", "text (TX)") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "9", "0", "NULL", "ID", "", "", "", "NULL", "conjunction") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "27", "10", "0", "NULL", "ST", "", "", "", "NULL", "order sequencing") Then Return False
        ' OBR 28 repeats like OBR 10 and has the largest length of the three CN_PERSON fields,
        ' 150. Its eight component rows carry the same names as theirs.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "28", "0", "0", "150", "CN_PERSON", "", "Y ", "", "NULL", "Result Copies To ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "28", "1", "0", "NULL", "ID", "", "", "", "NULL", "ID number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "28", "2", "0", "NULL", "ST", "", "", "", "NULL", "family name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "28", "3", "0", "NULL", "ST", "", "", "", "NULL", "given name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "28", "4", "0", "NULL", "ST", "", "", "", "NULL", "middle initial or name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "28", "5", "0", "NULL", "ST", "", "", "", "NULL", "suffix (e.g. JR or III)") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "28", "6", "0", "NULL", "ST", "", "", "", "NULL", "prefix (e.g. DR)") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "28", "7", "0", "NULL", "ST", "", "", "", "NULL", "degree (e.g. MD)") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "28", "8", "0", "NULL", "ID", "", "", "", "NULL", "source table id") Then Return False
        ' OBR 29 (CM_EIP) has two components: the parent's placer order number and the parent's
        ' filler order number.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "29", "0", "0", "150", "CM_EIP", "", "", "", "NULL", "Parent Number ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "29", "1", "0", "NULL", "ST", "", "", "", "NULL", "parent's placer order number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "29", "2", "0", "NULL", "ST", "", "", "", "NULL", "parent's filler order number") Then Return False
        ' OBR 30 is an ID field of length 20 tied to table 0124, with no component rows.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "30", "0", "0", "20", "ID", "", "", "0124", "NULL", "Transportation Mode ") Then Return False
        ' OBR 31 is a repeating CE of length 300. OBR 4 and OBR 12, the other CE fields in OBR,
        ' pass an empty repeat flag. Its six component rows are the same as theirs.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "31", "0", "0", "300", "CE", "", "Y ", "", "NULL", "Reason for Study ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "31", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "31", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "31", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "31", "4", "0", "NULL", "ST", "", "", "", "NULL", "alternate identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "31", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "31", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then Return False
        ' OBR 32 to OBR 35 share the CM_NDL layout: a CN, two TS parts each with two
        ' subcomponents, and a CM location. Only OBR 32 omits the repeat flag.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "32", "0", "0", "60", "CM_NDL", "", "", "", "NULL", "Principal Result Interpreter ") Then Return False
        ' Component 1 is typed CN and gets no subcomponent rows, although the CN_PERSON fields
        ' elsewhere are written with eight parts. Components 2 and 3 are TS with two subcomponents
        ' each, and component 4 is CM with none. Each of OBR 32 to 35 therefore takes nine calls.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "32", "1", "0", "NULL", "CN", "", "", "", "NULL", "interpreter / technician") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "32", "2", "0", "NULL", "TS", "", "", "", "NULL", "start date/time") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "32", "2", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "32", "2", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "32", "3", "0", "NULL", "TS", "", "", "", "NULL", "end date/time") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "32", "3", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "32", "3", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "32", "4", "0", "NULL", "CM", "", "", "", "NULL", "location") Then Return False
        ' OBR 33 repeats the OBR 32 rows exactly except for the field number, the field name and
        ' the "Y " flag. The component and subcomponent names are copied unchanged.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "33", "0", "0", "60", "CM_NDL", "", "Y ", "", "NULL", "Assistant Result Interpreter ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "33", "1", "0", "NULL", "CN", "", "", "", "NULL", "interpreter / technician") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "33", "2", "0", "NULL", "TS", "", "", "", "NULL", "start date/time") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "33", "2", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "33", "2", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "33", "3", "0", "NULL", "TS", "", "", "", "NULL", "end date/time") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "33", "3", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "33", "3", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "33", "4", "0", "NULL", "CM", "", "", "", "NULL", "location") Then Return False
        ' OBR 34 (Technician) and OBR 35 (Transcriptionist) keep the component 1 name "interpreter
        ' / technician" from OBR 32, so that component has the same name whatever role the field
        ' holds.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "34", "0", "0", "60", "CM_NDL", "", "Y ", "", "NULL", "Technician ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "34", "1", "0", "NULL", "CN", "", "", "", "NULL", "interpreter / technician") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "34", "2", "0", "NULL", "TS", "", "", "", "NULL", "start date/time") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "34", "2", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "34", "2", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "34", "3", "0", "NULL", "TS", "", "", "", "NULL", "end date/time") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "34", "3", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "34", "3", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "34", "4", "0", "NULL", "CM", "", "", "", "NULL", "location") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "35", "0", "0", "60", "CM_NDL", "", "Y ", "", "NULL", "Transcriptionist ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "35", "1", "0", "NULL", "CN", "", "", "", "NULL", "interpreter / technician") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "35", "2", "0", "NULL", "TS", "", "", "", "NULL", "start date/time") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "35", "2", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "35", "2", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "35", "3", "0", "NULL", "TS", "", "", "", "NULL", "end date/time") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "35", "3", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "35", "3", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "35", "4", "0", "NULL", "CM", "", "", "", "NULL", "location") Then Return False
        ' OBR 36 is the last OBR row. It is a TS like OBR 6 and writes the same two component
        ' rows, but it passes an empty optionality where OBR 7, 8, 14 and 22 pass "C ".
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "36", "0", "0", "26", "TS", "", "", "", "NULL", "Scheduled date / time ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "36", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBR", "36", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        ' OBX field rows, like OBR, carry "NULL" item numbers and zero-padded table numbers.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "1", "0", "0", "4", "SI", "", "", "", "NULL", "Set ID - Observational Simple ") Then Return False
        ' OBX 2, the value type, is a required ID of length 2 tied to table 0125. OBX 5 takes its
        ' type as the text "varies", so these rows fix no single data type for the observation
        ' value.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "2", "0", "0", "2", "ID", "R ", "", "0125", "NULL", "Value Type ") Then Return False
        ' OBX 3 is a required CE of length 80, the only CE field row in the function with that
        ' length. Its six component rows repeat the CE layout with lower-case names, as in OBR.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "3", "0", "0", "80", "CE", "R ", "", "", "NULL", "Observation Identifier ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "3", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "3", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "3", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "3", "4", "0", "NULL", "ST", "", "", "", "NULL", "alternate identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "3", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "3", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then Return False
        ' OBX 4, the sub-ID, is a conditional ST of length 20. OBX 4 and OBX 5 are the only OBX
        ' fields that pass "C ".
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "4", "0", "0", "20", "ST", "C ", "", "", "NULL", "Observation Sub-ID ") Then Return False
        ' OBX 5 has the largest length in the function, 65536. Its type is the text "varies" and
        ' not a type code, and no component rows follow it.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "5", "0", "0", "65536", "varies", "C ", "", "", "NULL", "Observation Value ") Then Return False
        ' OBX 6 holds the units as a CE of length 60 with the six usual component rows, identifier
        ' first and typed ID.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "6", "0", "0", "60", "CE", "", "", "", "NULL", "Units ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "6", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "6", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "6", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "6", "4", "0", "NULL", "ST", "", "", "", "NULL", "alternate identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "6", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "6", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then Return False
        ' OBX 7, the references range, is one ST of length 60 with no table and no parts.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "7", "0", "0", "60", "ST", "", "", "", "NULL", "References Range ") Then Return False
        ' OBX 8 is the only repeating OBX field, with length 10 and table 0078.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "8", "0", "0", "10", "ID", "", "Y ", "0078", "NULL", "Abnormal Flags ") Then Return False
        ' OBX 9 is an NM of length 5 with no table. It sits between OBX 8 and OBX 10, which are
        ' tied to tables 0078 and 0080.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "9", "0", "0", "5", "NM", "", "", "", "NULL", "Probability ") Then Return False
        ' OBX 10 is the only row in this function marked "O ". Field rows elsewhere that are not
        ' required or conditional pass an empty optionality.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "10", "0", "0", "5", "ID", "O ", "", "0080", "NULL", "Nature of Abnormal Test ") Then Return False
        ' OBX 11 is required, with length 2 and table 0085. OBX 2 and OBX 3 are the only other
        ' required OBX fields.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "11", "0", "0", "2", "ID", "R ", "", "0085", "NULL", "Observation result status ") Then Return False
        ' OBX 12 is a TS written with its two component rows, the same pair OBR uses, and it
        ' passes an empty optionality.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "12", "0", "0", "26", "TS", "", "", "", "NULL", "Effective date last observation normal values ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "12", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "12", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        ' OBX 13 is a single ST of length 20. The two rows after it belong to OBX 14, whose field
        ' row is written at the top of the function, so no OBX 14 field row appears at this point.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "13", "0", "0", "20", "ST", "", "", "", "NULL", "User Defined Access Checks ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "14", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "14", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then Return False
        ' OBX 15 is a CE of length 60 with six component rows named in lower case. It passes no
        ' table, optionality or repeat flag.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "15", "0", "0", "60", "CE", "", "", "", "NULL", "Producer's ID ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "15", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "15", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "15", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "15", "4", "0", "NULL", "ST", "", "", "", "NULL", "alternate identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "15", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "15", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then Return False
        ' OBX 16 uses the extended physician layout with 13 components. Component 9 is an address
        ' with subcomponents 1-8, and components 10-13 hold telephone, fax, online number and
        ' e-mail. Here table 0010 is set on component 1 (physician ID). In contrast, PV1 7, 8, 9
        ' and 17 put table 10 on the field row and leave component 1 blank.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "0", "0", "60", "CN_PHYSICIAN", "", "", "", "NULL", "Responsible Observer ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "1", "0", "NULL", "ID", "", "", "0010", "NULL", "physician ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "2", "0", "NULL", "ST", "", "", "", "NULL", "family name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "3", "0", "NULL", "ST", "", "", "", "NULL", "given name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "4", "0", "NULL", "ST", "", "", "", "NULL", "middle initial or name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "5", "0", "NULL", "ST", "", "", "", "NULL", "suffix (e.g. JR or III)") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "6", "0", "NULL", "ST", "", "", "", "NULL", "prefix (e.g. DR)") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "7", "0", "NULL", "ST", "", "", "", "NULL", "degree (e.g. MD)") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "8", "0", "NULL", "ID", "", "", "", "NULL", "source table id") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "9", "0", "NULL", "AD", "", "", "", "NULL", "Address") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "9", "1", "NULL", "ST", "", "", "", "NULL", "street address") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "9", "2", "NULL", "ST", "", "", "", "NULL", "other designation") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "9", "3", "NULL", "ST", "", "", "", "NULL", "city") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "9", "4", "NULL", "ST", "", "", "", "NULL", "state or province") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "9", "5", "NULL", "ID", "", "", "", "NULL", "zip or postal code") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "9", "6", "NULL", "ID", "", "", "", "NULL", "country") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "9", "7", "NULL", "ID", "", "", "", "NULL", "type") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "9", "8", "NULL", "ST", "", "", "", "NULL", "other geographic designation") Then Return False
        ' Components 10 to 13 hold the contact numbers and e-mail. Their names here,
        ' "Online-Number" and "E-Mail", differ from the same places in PV1 7, 9 and 17 ("Other
        ' Number", "Email") and in PV1 8 ("Online Number"). Names are stored as written, so the
        ' same component can carry different names in different fields.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "10", "0", "NULL", "TN", "", "", "", "NULL", "Telephone") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "11", "0", "NULL", "TN", "", "", "", "NULL", "Fax number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "12", "0", "NULL", "TN", "", "", "", "NULL", "Online-Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "OBX", "16", "13", "0", "NULL", "ST", "", "", "", "NULL", "E-Mail") Then Return False
        ' PID rows carry item numbers 104-130 in field order.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "1", "0", "0", "4", "SI", "", "", "", "104", "Set ID - Patient ID ") Then Return False
        ' CK_PAT_ID has four components: ID, check digit (NM), check digit scheme (table 61) and
        ' facility (table 115). PID 2, 18 and 21 use this layout. CM_PAT_ID (PID 3, PV1 19) and
        ' CM_PAT_ID_0192 (PV1 50) add a fifth component, Type.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "2", "0", "0", "16", "CK_PAT_ID", "", "", "", "105", "Patient ID (External ID) ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "2", "1", "0", "NULL", "ST", "", "", "", "NULL", "Patient ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "2", "2", "0", "NULL", "NM", "", "", "", "NULL", "Check Digit") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "2", "3", "0", "NULL", "ID", "", "", "61", "NULL", "Check Digit Scheme") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "2", "4", "0", "NULL", "ID", "", "", "115", "NULL", "Facility ID") Then Return False
        ' PID 3 is the only PID field that is both required and repeating. Its component 5 row
        ' (Type) has no counterpart in PID 2, 18 or 21.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "3", "0", "0", "20", "CM_PAT_ID", "R ", "Y ", "", "106", "Patient ID (Internal ID) ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "3", "1", "0", "NULL", "ST", "", "", "", "NULL", "Patient ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "3", "2", "0", "NULL", "NM", "", "", "", "NULL", "Check Digit") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "3", "3", "0", "NULL", "ID", "", "", "61", "NULL", "Check Digit Scheme") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "3", "4", "0", "NULL", "ID", "", "", "115", "NULL", "Facility ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "3", "5", "0", "NULL", "ID", "", "", "", "NULL", "Type") Then Return False
        ' PID 4 is a plain ST of length 12 with no parts. PID item numbers follow item = 103 +
        ' field number, so PID 4 gives 103 + 4 = 107.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "4", "0", "0", "12", "ST", "", "", "", "107", "Alternate Patient ID ") Then Return False
        ' PID 3 and PID 5 are the only PID rows with "R ". PID 5 writes the six PN component rows,
        ' which PID 9 and NK1 2 repeat.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "5", "0", "0", "48", "PN", "R ", "", "", "108", "Patient Name ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "5", "1", "0", "NULL", "ST", "", "", "", "NULL", "Family Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "5", "2", "0", "NULL", "ST", "", "", "", "NULL", "Given Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "5", "3", "0", "NULL", "ST", "", "", "", "NULL", "Middle Initial or Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "5", "4", "0", "NULL", "ST", "", "", "", "NULL", "Suffix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "5", "5", "0", "NULL", "ST", "", "", "", "NULL", "Prefix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "5", "6", "0", "NULL", "ST", "", "", "", "NULL", "Degree") Then Return False
        ' PID 6, the mother's maiden name, is a single ST of length 30 and not a PN, so unlike PID
        ' 5 and PID 9 it gets no name parts.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "6", "0", "0", "30", "ST", "", "", "", "109", "Mother's Maiden Name ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "7", "0", "0", "26", "TS", "", "", "", "110", "Date of Birth ") Then Return False
        ' PID 8 has length 1 and table 1. PID 10 (table 5), PID 16 (table 2) and PID 17 (table 6)
        ' follow the same short coded pattern.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "8", "0", "0", "1", "ID", "", "", "1", "111", "Sex ") Then Return False
        ' PID 9 reuses the six-part PN name layout from PID 5 but is repeating.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "9", "0", "0", "48", "PN", "", "Y ", "", "112", "Patient Alias ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "9", "1", "0", "NULL", "ST", "", "", "", "NULL", "Family Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "9", "2", "0", "NULL", "ST", "", "", "", "NULL", "Given Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "9", "3", "0", "NULL", "ST", "", "", "", "NULL", "Middle Initial or Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "9", "4", "0", "NULL", "ST", "", "", "", "NULL", "Suffix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "9", "5", "0", "NULL", "ST", "", "", "", "NULL", "Prefix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "9", "6", "0", "NULL", "ST", "", "", "", "NULL", "Degree") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "10", "0", "0", "1", "ID", "", "", "5", "113", "Race ") Then Return False
        ' PID 11 is a repeating AD with eight components. The same eight appear for NK1 4.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "11", "0", "0", "106", "AD", "", "Y ", "", "114", "Patient Address ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "11", "1", "0", "NULL", "ST", "", "", "", "NULL", "Street Address") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "11", "2", "0", "NULL", "ST", "", "", "", "NULL", "Other Designation") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "11", "3", "0", "NULL", "ST", "", "", "", "NULL", "City") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "11", "4", "0", "NULL", "ST", "", "", "", "NULL", "State") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "11", "5", "0", "NULL", "ID", "", "", "", "NULL", "Zip") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "11", "6", "0", "NULL", "ID", "", "", "", "NULL", "Country") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "11", "7", "0", "NULL", "ID", "", "", "", "NULL", "Type") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "11", "8", "0", "NULL", "ST", "", "", "", "NULL", "Other Geographic Designation") Then Return False
        ' The 115 on this row is in the item number column and is PID 12's item number. It is not
        ' table 115, which the facility components use in the table column.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "12", "0", "0", "4", "ID", "", "", "", "115", "County code ") Then Return False
        ' PID 13 and PID 14 are both repeating TN fields of length 40. Both pass the "Y " flag,
        ' while NK1 6, also a business phone, does not.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "13", "0", "0", "40", "TN", "", "Y ", "", "116", "Phone Number - Home ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "14", "0", "0", "40", "TN", "", "Y ", "", "117", "Phone Number - Business ") Then Return False
        ' PID 15 is a single ST of length 25 at item 118. PID 23 (Birth Place) has the same type
        ' and length.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "15", "0", "0", "25", "ST", "", "", "", "118", "Language - Patient ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "16", "0", "0", "1", "ID", "", "", "2", "119", "Marital Status ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "17", "0", "0", "3", "ID", "", "", "6", "120", "Religion ") Then Return False
        ' PID 18 uses the four-part CK_PAT_ID layout like PID 2, but with length 20 where PID 2
        ' has 16. Its item is 121, that is 103 + 18.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "18", "0", "0", "20", "CK_PAT_ID", "", "", "", "121", "Patient Account Number ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "18", "1", "0", "NULL", "ST", "", "", "", "NULL", "Patient ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "18", "2", "0", "NULL", "NM", "", "", "", "NULL", "Check Digit") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "18", "3", "0", "NULL", "ID", "", "", "61", "NULL", "Check Digit Scheme") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "18", "4", "0", "NULL", "ID", "", "", "115", "NULL", "Facility ID") Then Return False
        ' PID 19 is a single ST of length 16 at item 122, with no table and no parts.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "19", "0", "0", "16", "ST", "", "", "", "122", "Social security number - patient ") Then Return False
        ' PID 20 uses CM_LICENSE_NO, a two-part type of length 25. Its components are the license
        ' number and the issuing state, both ST.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "20", "0", "0", "25", "CM_LICENSE_NO", "", "", "", "123", "Driver's license number - patient ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "20", "1", "0", "NULL", "ST", "", "", "", "NULL", "License Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "20", "2", "0", "NULL", "ST", "", "", "", "NULL", "Issuing State") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "21", "0", "0", "20", "CK_PAT_ID", "", "", "", "124", "Mother's Identifier ") Then Return False
        ' Here component 1 of PID 21 carries table 115, while component 1 in PID 2 and PID 18
        ' leaves the table empty.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "21", "1", "0", "NULL", "ST", "", "", "115", "NULL", "Patient ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "21", "2", "0", "NULL", "NM", "", "", "", "NULL", "Check Digit") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "21", "3", "0", "NULL", "ID", "", "", "61", "NULL", "Check Digit Scheme") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "21", "4", "0", "NULL", "ID", "", "", "115", "NULL", "Facility ID") Then Return False
        ' PID 22 is one character long and tied to table 189. The three rows after it, PID 23 to
        ' PID 25, name no table.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "22", "0", "0", "1", "ID", "", "", "189", "125", "Ethnic Group ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "23", "0", "0", "25", "ST", "", "", "", "126", "Birth Place ") Then Return False
        ' PID 24 is an ID of length 2 and PID 25 is an NM of length 2. Neither names a table.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "24", "0", "0", "2", "ID", "", "", "", "127", "Multiple Birth Indicator ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "25", "0", "0", "2", "NM", "", "", "", "128", "Birth Order ") Then Return False
        ' PID 26 repeats, with length 3 and table 171.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "26", "0", "0", "3", "ID", "", "Y ", "171", "129", "Citizenship ") Then Return False
        ' PID 27 is the last PID row, a single ST of length 60 at item 130 (103 + 27).
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PID", "27", "0", "0", "60", "ST", "", "", "", "130", "Veterans Military Status ") Then Return False
        ' PV1 rows carry item numbers 131-180 in field order.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "1", "0", "0", "4", "SI", "", "", "", "131", "Set ID - Patient Visit ") Then Return False
        ' PV1 2 is the only required PV1 field, with length 1 and table 4.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "2", "0", "0", "1", "ID", "R ", "", "4", "132", "Patient Class ") Then Return False
        ' The CM_INTERNAL_LOCATION layout has eight components. Nurse unit, room, bed and location
        ' type use table 79. Facility, building and floor use table 115, and bed status uses table
        ' 116. PV1 3 and PV1 11 also pass table 79 on the field row, while PV1 6, 42 and 43 leave
        ' it empty there.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "3", "0", "0", "12", "CM_INTERNAL_LOCATION", "", "", "79", "133", "Assigned Patient Location ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "3", "1", "0", "NULL", "ID", "", "", "79", "NULL", "Nurse Unit") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "3", "2", "0", "NULL", "ID", "", "", "79", "NULL", "Room") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "3", "3", "0", "NULL", "ID", "", "", "79", "NULL", "Bed") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "3", "4", "0", "NULL", "ID", "", "", "115", "NULL", "Facility ID") Then Return False
        ' The name "Bed Status " on component 5 ends with a space, as the field names do, while
        ' the other component names in the location layout have none. The same spelling is
        ' repeated on PV1 6, 11, 42 and 43.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "3", "5", "0", "NULL", "ID", "", "", "116", "NULL", "Bed Status ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "3", "7", "0", "NULL", "ID", "", "", "115", "NULL", "Building") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "3", "8", "0", "NULL", "ID", "", "", "115", "NULL", "Floor") Then Return False
        ' PV1 4 is an ID of length 2 tied to table 7. PV1 item numbers follow item = 130 + field
        ' number, so this row gives 130 + 4 = 134 and PV1 50 gives 180.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "4", "0", "0", "2", "ID", "", "", "7", "134", "Admission Type ") Then Return False
        ' PV1 5 is a single ST of length 20 at item 135, with no table and no parts.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "5", "0", "0", "20", "ST", "", "", "", "135", "Preadmit Number ") Then Return False
        ' PV1 6 writes all eight location components in order. Its field row passes an empty
        ' table.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "6", "0", "0", "12", "CM_INTERNAL_LOCATION", "", "", "", "136", "Prior Patient Location ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "6", "1", "0", "NULL", "ID", "", "", "79", "NULL", "Nurse Unit") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "6", "2", "0", "NULL", "ID", "", "", "79", "NULL", "Room") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "6", "3", "0", "NULL", "ID", "", "", "79", "NULL", "Bed") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "6", "4", "0", "NULL", "ID", "", "", "115", "NULL", "Facility ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "6", "5", "0", "NULL", "ID", "", "", "116", "NULL", "Bed Status ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "6", "6", "0", "NULL", "ID", "", "", "79", "NULL", "Location Type") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "6", "7", "0", "NULL", "ID", "", "", "115", "NULL", "Building") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "6", "8", "0", "NULL", "ID", "", "", "115", "NULL", "Floor") Then Return False
        ' PV1 7, 8, 9 and 17 share the 13-part physician layout. Component 9 is an address with
        ' subcomponents 1-8. The field row carries table 10 and length 60.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "0", "0", "60", "CN_PHYSICIAN", "", "", "10", "137", "Attending Doctor ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "1", "0", "NULL", "ID", "", "", "", "NULL", "Physician ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "2", "0", "NULL", "ST", "", "", "", "NULL", "Family Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "3", "0", "NULL", "ST", "", "", "", "NULL", "Given Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "4", "0", "NULL", "ST", "", "", "", "NULL", "Middle Initial or Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "5", "0", "NULL", "ST", "", "", "", "NULL", "Suffix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "6", "0", "NULL", "ST", "", "", "", "NULL", "Prefix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "7", "0", "NULL", "ST", "", "", "", "NULL", "Degree") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "8", "0", "NULL", "ID", "", "", "", "NULL", "Source Table ID") Then Return False
        ' Component 9 of the physician layout is an AD whose eight parts are written under it as
        ' subcomponents 1 to 8. They use the same names as the components of PID 11 and NK1 4.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "9", "0", "NULL", "AD", "", "", "", "NULL", "Address") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "9", "1", "NULL", "ST", "", "", "", "NULL", "Street Address") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "9", "2", "NULL", "ST", "", "", "", "NULL", "Other Designation") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "9", "3", "NULL", "ST", "", "", "", "NULL", "City") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "9", "4", "NULL", "ST", "", "", "", "NULL", "State") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "9", "5", "NULL", "ID", "", "", "", "NULL", "Zip") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "9", "6", "NULL", "ID", "", "", "", "NULL", "Country") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "9", "7", "NULL", "ID", "", "", "", "NULL", "Type") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "9", "8", "NULL", "ST", "", "", "", "NULL", "Other Geographic Designation") Then Return False
        ' Components 10 to 12 are TN and component 13 is ST. PV1 7 names them Phone Number, Fax
        ' Number, Other Number and Email.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "10", "0", "NULL", "TN", "", "", "", "NULL", "Phone Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "11", "0", "NULL", "TN", "", "", "", "NULL", "Fax Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "12", "0", "NULL", "TN", "", "", "", "NULL", "Other Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "7", "13", "0", "NULL", "ST", "", "", "", "NULL", "Email") Then Return False
        ' PV1 8 writes the same 22 rows as PV1 7 under field 8 and item 138: the field row, eight
        ' components, the address component with eight subcomponents, and four contact components.
        ' Only the names of components 10 ("Telephone") and 12 ("Online Number") differ.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "0", "0", "60", "CN_PHYSICIAN", "", "", "10", "138", "Referring Doctor ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "1", "0", "NULL", "ID", "", "", "", "NULL", "Physician ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "2", "0", "NULL", "ST", "", "", "", "NULL", "Family Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "3", "0", "NULL", "ST", "", "", "", "NULL", "Given Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "4", "0", "NULL", "ST", "", "", "", "NULL", "Middle Initial or Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "5", "0", "NULL", "ST", "", "", "", "NULL", "Suffix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "6", "0", "NULL", "ST", "", "", "", "NULL", "Prefix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "7", "0", "NULL", "ST", "", "", "", "NULL", "Degree") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "8", "0", "NULL", "ID", "", "", "", "NULL", "Source Table ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "9", "0", "NULL", "AD", "", "", "", "NULL", "Address") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "9", "1", "NULL", "ST", "", "", "", "NULL", "Street Address") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "9", "2", "NULL", "ST", "", "", "", "NULL", "Other Designation") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "9", "3", "NULL", "ST", "", "", "", "NULL", "City") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "9", "4", "NULL", "ST", "", "", "", "NULL", "State") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "9", "5", "NULL", "ID", "", "", "", "NULL", "Zip") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "9", "6", "NULL", "ID", "", "", "", "NULL", "Country") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "9", "7", "NULL", "ID", "", "", "", "NULL", "Type") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "9", "8", "NULL", "ST", "", "", "", "NULL", "Other Geographic Designation") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "10", "0", "NULL", "TN", "", "", "", "NULL", "Telephone") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "11", "0", "NULL", "TN", "", "", "", "NULL", "Fax Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "12", "0", "NULL", "TN", "", "", "", "NULL", "Online Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "8", "13", "0", "NULL", "ST", "", "", "", "NULL", "Email") Then Return False
        ' PV1 9 is the only one of the four physician fields that repeats.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "0", "0", "60", "CN_PHYSICIAN", "", "Y ", "10", "139", "Consulting Doctor ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "1", "0", "NULL", "ID", "", "", "", "NULL", "Physician ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "2", "0", "NULL", "ST", "", "", "", "NULL", "Family Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "3", "0", "NULL", "ST", "", "", "", "NULL", "Given Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "4", "0", "NULL", "ST", "", "", "", "NULL", "Middle Initial or Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "5", "0", "NULL", "ST", "", "", "", "NULL", "Suffix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "6", "0", "NULL", "ST", "", "", "", "NULL", "Prefix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "7", "0", "NULL", "ST", "", "", "", "NULL", "Degree") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "8", "0", "NULL", "ID", "", "", "", "NULL", "Source Table ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "9", "0", "NULL", "AD", "", "", "", "NULL", "Address") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "9", "1", "NULL", "ST", "", "", "", "NULL", "Street Address") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "9", "2", "NULL", "ST", "", "", "", "NULL", "Other Designation") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "9", "3", "NULL", "ST", "", "", "", "NULL", "City") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "9", "4", "NULL", "ST", "", "", "", "NULL", "State") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "9", "5", "NULL", "ID", "", "", "", "NULL", "Zip") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "9", "6", "NULL", "ID", "", "", "", "NULL", "Country") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "9", "7", "NULL", "ID", "", "", "", "NULL", "Type") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "9", "8", "NULL", "ST", "", "", "", "NULL", "Other Geographic Designation") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "10", "0", "NULL", "TN", "", "", "", "NULL", "Phone Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "11", "0", "NULL", "TN", "", "", "", "NULL", "Fax Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "12", "0", "NULL", "TN", "", "", "", "NULL", "Other Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "9", "13", "0", "NULL", "ST", "", "", "", "NULL", "Email") Then Return False
        ' PV1 10 is an ID of length 3 tied to table 69, at item 140.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "10", "0", "0", "3", "ID", "", "", "69", "140", "Hospital Service ") Then Return False
        ' PV1 11 writes all eight location components in order here, component 6 included. PV1 3
        ' has its component 6 written at the top of the function instead.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "11", "0", "0", "12", "CM_INTERNAL_LOCATION", "", "", "79", "141", "Temporary Location ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "11", "1", "0", "NULL", "ID", "", "", "79", "NULL", "Nurse Unit") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "11", "2", "0", "NULL", "ID", "", "", "79", "NULL", "Room") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "11", "3", "0", "NULL", "ID", "", "", "79", "NULL", "Bed") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "11", "4", "0", "NULL", "ID", "", "", "115", "NULL", "Facility ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "11", "5", "0", "NULL", "ID", "", "", "116", "NULL", "Bed Status ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "11", "6", "0", "NULL", "ID", "", "", "79", "NULL", "Location Type") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "11", "7", "0", "NULL", "ID", "", "", "115", "NULL", "Building") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "11", "8", "0", "NULL", "ID", "", "", "115", "NULL", "Floor") Then Return False
        ' PV1 12 and PV1 13 are two-character ID fields tied to tables 87 and 92, at items 142 and
        ' 143.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "12", "0", "0", "2", "ID", "", "", "87", "142", "Preadmit Test Indicator ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "13", "0", "0", "2", "ID", "", "", "92", "143", "Readmission indicator ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "14", "0", "0", "3", "ID", "", "", "23", "144", "Admit Source ") Then Return False
        ' PV1 15 repeats, with length 2 and table 9. PV1 24 is the other repeating two-character
        ' ID field in PV1.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "15", "0", "0", "2", "ID", "", "Y ", "9", "145", "Ambulatory Status ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "16", "0", "0", "2", "ID", "", "", "99", "146", "VIP Indicator ") Then Return False
        ' PV1 17 writes 21 rows here. With the address Type row at the top of the function that
        ' makes 22 in all, the same count as PV1 7, 8 and 9. Its item is 147, that is 130 + 17.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "0", "0", "60", "CN_PHYSICIAN", "", "", "10", "147", "Admitting Doctor ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "1", "0", "NULL", "ID", "", "", "", "NULL", "Physician ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "2", "0", "NULL", "ST", "", "", "", "NULL", "Family Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "3", "0", "NULL", "ST", "", "", "", "NULL", "Given Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "4", "0", "NULL", "ST", "", "", "", "NULL", "Middle Initial or Name") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "5", "0", "NULL", "ST", "", "", "", "NULL", "Suffix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "6", "0", "NULL", "ST", "", "", "", "NULL", "Prefix") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "7", "0", "NULL", "ST", "", "", "", "NULL", "Degree") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "8", "0", "NULL", "ID", "", "", "", "NULL", "Source Table ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "9", "0", "NULL", "AD", "", "", "", "NULL", "Address") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "9", "1", "NULL", "ST", "", "", "", "NULL", "Street Address") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "9", "2", "NULL", "ST", "", "", "", "NULL", "Other Designation") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "9", "3", "NULL", "ST", "", "", "", "NULL", "City") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "9", "4", "NULL", "ST", "", "", "", "NULL", "State") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "9", "5", "NULL", "ID", "", "", "", "NULL", "Zip") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "9", "6", "NULL", "ID", "", "", "", "NULL", "Country") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "9", "8", "NULL", "ST", "", "", "", "NULL", "Other Geographic Designation") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "10", "0", "NULL", "TN", "", "", "", "NULL", "Phone Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "11", "0", "NULL", "TN", "", "", "", "NULL", "Fax Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "12", "0", "NULL", "TN", "", "", "", "NULL", "Other Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "17", "13", "0", "NULL", "ST", "", "", "", "NULL", "Email") Then Return False
        ' PV1 18 is an ID of length 2 tied to table 18, at item 148. Here the table number and the
        ' field number are the same value.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "18", "0", "0", "2", "ID", "", "", "18", "148", "Patient type ") Then Return False
        ' PV1 19 uses CM_PAT_ID with length 15 and an empty repeat flag, while PID 3 uses the same
        ' type with length 20 and "Y ". The five component rows are the same in both, ending with
        ' Type.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "19", "0", "0", "15", "CM_PAT_ID", "", "", "", "149", "Visit Number ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "19", "1", "0", "NULL", "ST", "", "", "", "NULL", "Patient ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "19", "2", "0", "NULL", "NM", "", "", "", "NULL", "Check Digit") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "19", "3", "0", "NULL", "ID", "", "", "61", "NULL", "Check Digit Scheme") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "19", "4", "0", "NULL", "ID", "", "", "115", "NULL", "Facility ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "19", "5", "0", "NULL", "ID", "", "", "", "NULL", "Type") Then Return False
        ' PV1 20 repeats and uses table 64 on both the field row and component 1. Component 2 is a
        ' TS with no subcomponent rows.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "20", "0", "0", "50", "CM_FINANCE", "", "Y ", "64", "150", "Financial Class ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "20", "1", "0", "NULL", "ID", "", "", "64", "NULL", "Financial Class ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "20", "2", "0", "NULL", "TS", "", "", "", "NULL", "Effective Date") Then Return False
        ' PV1 21 to PV1 23 are two-character ID fields tied to tables 32, 45 and 46, at items 151
        ' to 153.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "21", "0", "0", "2", "ID", "", "", "32", "151", "Charge Price Indicator ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "22", "0", "0", "2", "ID", "", "", "45", "152", "Courtesy Code ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "23", "0", "0", "2", "ID", "", "", "46", "153", "Credit Rating ") Then Return False
        ' PV1 24 to PV1 27 (contract code, date, amount and period) all repeat, so each repetition
        ' of one belongs with the same repetition of the others.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "24", "0", "0", "2", "ID", "", "Y ", "44", "154", "Contract Code ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "25", "0", "0", "8", "DT", "", "Y ", "", "155", "Contract Effective Date ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "26", "0", "0", "12", "NM", "", "Y ", "", "156", "Contract Amount ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "27", "0", "0", "3", "NM", "", "Y ", "", "157", "Contract Period ") Then Return False
        ' PV1 28 is an ID of length 2 tied to table 73, at item 158.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "28", "0", "0", "2", "ID", "", "", "73", "158", "Interest Code ") Then Return False
        ' PV1 29 and PV1 30 are a code (one character, table 110) and a DT of length 8, both about
        ' the transfer to bad debt.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "29", "0", "0", "1", "ID", "", "", "110", "159", "Transfer to bad debt - code ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "30", "0", "0", "8", "DT", "", "", "", "160", "Transfer to bad debt - date ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "31", "0", "0", "10", "ID", "", "", "21", "161", "Bad Debt Agency Code ") Then Return False
        ' PV1 32 and PV1 33 are NM fields of length 12. PV1 26 and PV1 46 to 49 use the same type
        ' and length. Among the NM fields in PV1, only PV1 27 uses a length of 3.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "32", "0", "0", "12", "NM", "", "", "", "162", "Bad Debt Transfer Amount ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "33", "0", "0", "12", "NM", "", "", "", "163", "Bad Debt Recovery Amount ") Then Return False
        ' PV1 34 is a one-character ID tied to table 111, and PV1 35 is the matching DT of length
        ' 8.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "34", "0", "0", "1", "ID", "", "", "111", "164", "Delete Account Indicator ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "35", "0", "0", "8", "DT", "", "", "", "165", "Delete Account Date ") Then Return False
        ' PV1 36 is an ID of length 3 tied to table 112. PV1 37, right after it, uses table 113.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "36", "0", "0", "3", "ID", "", "", "112", "166", "Discharge Disposition ") Then Return False
        ' PV1 37 carries table 113 on the field row. Its component 1 (Discharge Location) passes
        ' an empty table.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "37", "0", "0", "25", "CM_DLD", "", "", "113", "167", "Discharged to Location ") Then Return False
        ' Component 2 of PV1 37 is a TS with no subcomponent rows, as in PV1 20.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "37", "1", "0", "NULL", "ID", "", "", "", "NULL", "Discharge Location") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "37", "2", "0", "NULL", "TS", "", "", "", "NULL", "Effective Date") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "38", "0", "0", "2", "ID", "", "", "114", "168", "Diet Type ") Then Return False
        ' PV1 39 is an ID of length 4 tied to table 115, the same table the facility components of
        ' the location and patient ID layouts use. Its item is 169, that is 130 + 39.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "39", "0", "0", "4", "ID", "", "", "115", "169", "Servicing Facility ") Then Return False
        ' PV1 40 uses table 116, the same table the bed status component of each location uses.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "40", "0", "0", "1", "ID", "", "", "116", "170", "Bed Status ") Then Return False
        ' PV1 41 is an ID of length 2 tied to table 117, at item 171.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "41", "0", "0", "2", "ID", "", "", "117", "171", "Account Status ") Then Return False
        ' PV1 42 and PV1 43 write all eight location components in order, with an empty table on
        ' the field row.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "42", "0", "0", "12", "CM_INTERNAL_LOCATION", "", "", "", "172", "Pending Location ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "42", "1", "0", "NULL", "ID", "", "", "79", "NULL", "Nurse Unit") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "42", "2", "0", "NULL", "ID", "", "", "79", "NULL", "Room") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "42", "3", "0", "NULL", "ID", "", "", "79", "NULL", "Bed") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "42", "4", "0", "NULL", "ID", "", "", "115", "NULL", "Facility ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "42", "5", "0", "NULL", "ID", "", "", "116", "NULL", "Bed Status ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "42", "6", "0", "NULL", "ID", "", "", "79", "NULL", "Location Type") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "42", "7", "0", "NULL", "ID", "", "", "115", "NULL", "Building") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "42", "8", "0", "NULL", "ID", "", "", "115", "NULL", "Floor") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "43", "0", "0", "12", "CM_INTERNAL_LOCATION", "", "", "", "173", "Prior Temporary Location ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "43", "1", "0", "NULL", "ID", "", "", "79", "NULL", "Nurse Unit") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "43", "2", "0", "NULL", "ID", "", "", "79", "NULL", "Room") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "43", "3", "0", "NULL", "ID", "", "", "79", "NULL", "Bed") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "43", "4", "0", "NULL", "ID", "", "", "115", "NULL", "Facility ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "43", "5", "0", "NULL", "ID", "", "", "116", "NULL", "Bed Status ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "43", "6", "0", "NULL", "ID", "", "", "79", "NULL", "Location Type") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "43", "7", "0", "NULL", "ID", "", "", "115", "NULL", "Building") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "43", "8", "0", "NULL", "ID", "", "", "115", "NULL", "Floor") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "44", "0", "0", "26", "TS", "", "", "", "174", "Admit date / time ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "45", "0", "0", "26", "TS", "", "", "", "175", "Discharge date / time ") Then Return False
        ' PV1 46 to PV1 49 are four NM amounts of length 12 at items 176 to 179. They pass no
        ' table, optionality or repeat flag.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "46", "0", "0", "12", "NM", "", "", "", "176", "Current Patient Balance ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "47", "0", "0", "12", "NM", "", "", "", "177", "Total Charges ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "48", "0", "0", "12", "NM", "", "", "", "178", "Total Adjustments ") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "49", "0", "0", "12", "NM", "", "", "", "179", "Total Payments ") Then Return False
        ' PV1 50 uses the five-part patient ID layout with the type name CM_PAT_ID_0192.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "50", "0", "0", "20", "CM_PAT_ID_0192", "", "", "", "180", "Alternate Visit ID ") Then Return False
        ' The five components of PV1 50 match those of PID 3 and PV1 19 name for name and type for
        ' type, with table 61 on the check digit scheme and 115 on the facility. PV1 50 is the
        ' last row before the FT1 rows, and its item, 180, is the highest item number written for
        ' PV1.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "50", "1", "0", "NULL", "ST", "", "", "", "NULL", "Patient ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "50", "2", "0", "NULL", "NM", "", "", "", "NULL", "Check Digit") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "50", "3", "0", "NULL", "ID", "", "", "61", "NULL", "Check Digit Scheme") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "50", "4", "0", "NULL", "ID", "", "", "115", "NULL", "Facility ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "PV1", "50", "5", "0", "NULL", "ID", "", "", "", "NULL", "Type") Then Return False

        ' From here on the rows follow a different pattern from the block above. Length and item
        ' number are empty strings rather than the text "NULL". The optionality flags ("R", "W")
        ' have no trailing space, and the names have none either. The data type names (DR, IS,
        ' CWE, XCN, CNE, PL) are also not used in the rows above. Only FT1 fields 1, 2, 4, 6, 7,
        ' 10, 16, 19, 20 and 25 are written. Fields 1, 2 and 4 are marked "R" and the rest "W".
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "FT1", "1", "0", "0", "", "ST", "R", "", "", "", "FT Set-ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "FT1", "2", "0", "0", "", "ST", "R", "", "", "", "Transaction ID") Then Return False
        ' FT1 4 is typed DR and marked "R". It is the last row in the function that passes "R".
        ' Every row after it passes "W".
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "FT1", "4", "0", "0", "", "DR", "R", "", "", "", "Transaction Date") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "FT1", "6", "0", "0", "", "IS", "W", "", "", "", "Transaction Type") Then Return False
        ' FT1 7 is written only as components 1 and 2, with no field row for component "0". Both
        ' components carry the type CWE, the same type that FT1 19 carries at field level.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "FT1", "7", "1", "0", "", "CWE", "W", "", "", "", "Transaction Code") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "FT1", "7", "2", "0", "", "CWE", "W", "", "", "", "Transaction Description") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "FT1", "10", "0", "0", "", "NM", "W", "", "", "", "Transaction Quantity") Then Return False
        ' FT1 16 is typed PL and gets no component rows. The PV1 location fields in the block
        ' above are written as CM_INTERNAL_LOCATION with eight component rows.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "FT1", "16", "0", "0", "", "PL", "W", "", "", "", "Assigned Patient Location") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "FT1", "19", "0", "0", "", "CWE", "W", "", "", "", "Diagnosis Code") Then Return False
        ' FT1 20 is typed XCN, a type no other row in the function uses, and it gets no component
        ' rows.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "FT1", "20", "0", "0", "", "XCN", "W", "", "", "", "Performed By") Then Return False
        ' FT1 25 has the same shape as FT1 7: two component rows, code and description, and no
        ' field row. Here both components are typed CNE.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "FT1", "25", "1", "0", "", "CNE", "W", "", "", "", "Procedure Code") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "FT1", "25", "2", "0", "", "CNE", "W", "", "", "", "Procedure Description") Then Return False

        ' RXE rows pass type CQ for every row except RXE 1, which is TQ. Every row is marked "W".
        ' Only RXE 1, 2 and 7 get component rows, and the RXE 1 components stop at 5.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "1", "0", "0", "", "TQ", "W", "", "", "", "Quantity/Timing") Then Return False
        ' The RXE 1 component rows start here. Their names, Quantity, Interval, Duration, Start
        ' Date/Time and End Date/Time, match the first five parts of OBR 27 except for case. None
        ' of the RXE rows has a subcomponent.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "1", "1", "0", "", "CQ", "W", "", "", "", "Quantity") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "1", "2", "0", "", "CQ", "W", "", "", "", "Interval") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "1", "3", "0", "", "CQ", "W", "", "", "", "Duration") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "1", "4", "0", "", "CQ", "W", "", "", "", "Start Date/Time") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "1", "5", "0", "", "CQ", "W", "", "", "", "End Date/Time") Then Return False
        ' RXE 2 writes a field row and components 1 and 2 (Identifier, Text), three rows in all.
        ' RXE 7 below has the same shape.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "2", "0", "0", "", "CQ", "W", "", "", "", "Give Code") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "2", "1", "0", "", "CQ", "W", "", "", "", "Identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "2", "2", "0", "", "CQ", "W", "", "", "", "Text") Then Return False
        ' RXE 3 to RXE 6 are field rows only. Each RXE field from 1 to 27 is written once at field
        ' level, so RXE takes 27 + 5 + 2 + 2 = 36 calls: the field rows plus the components of RXE
        ' 1, 2 and 7.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "3", "0", "0", "", "CQ", "W", "", "", "", "Give Amount Min") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "4", "0", "0", "", "CQ", "W", "", "", "", "Give Amount Max") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "5", "0", "0", "", "CQ", "W", "", "", "", "Give Units") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "6", "0", "0", "", "CQ", "W", "", "", "", "Give Dosage Form") Then Return False
        ' RXE 7, the administration instructions, has two components, Identifier and Text, like
        ' RXE 2.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "7", "0", "0", "", "CQ", "W", "", "", "", "Provider's Administration Instructions") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "7", "1", "0", "", "CQ", "W", "", "", "", "Identifier") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "7", "2", "0", "", "CQ", "W", "", "", "", "Text") Then Return False
        ' From RXE 8 down to RXE 27 every row is a field row with component "0" and no parts.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "8", "0", "0", "", "CQ", "W", "", "", "", "Deliver-To Location") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "9", "0", "0", "", "CQ", "W", "", "", "", "Substitution Status") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "10", "0", "0", "", "CQ", "W", "", "", "", "Dispense Amount") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "11", "0", "0", "", "CQ", "W", "", "", "", "Dispense Units") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "12", "0", "0", "", "CQ", "W", "", "", "", "Number of Refills") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "13", "0", "0", "", "CQ", "W", "", "", "", "Ordering Provider's DEA Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "14", "0", "0", "", "CQ", "W", "", "", "", "Pharmacist/Treatment Supplier's Verifier ID") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "15", "0", "0", "", "CQ", "W", "", "", "", "Prescription Number") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "16", "0", "0", "", "CQ", "W", "", "", "", "Number of Refills Remaining") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "17", "0", "0", "", "CQ", "W", "", "", "", "Number of Refills/Doses Dispensed") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "18", "0", "0", "", "CQ", "W", "", "", "", "D/T of Most Recent Refill or Dose Dispensed") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "19", "0", "0", "", "CQ", "W", "", "", "", "Total Daily Dose") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "20", "0", "0", "", "CQ", "W", "", "", "", "Needs Human Review") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "21", "0", "0", "", "CQ", "W", "", "", "", "Special Dispensing Instructions") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "22", "0", "0", "", "CQ", "W", "", "", "", "Give Per") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "23", "0", "0", "", "CQ", "W", "", "", "", "Give Rate Amount") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "24", "0", "0", "", "CQ", "W", "", "", "", "Give Rate Units") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "25", "0", "0", "", "CQ", "W", "", "", "", "Give Strength") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "26", "0", "0", "", "CQ", "W", "", "", "", "Give Strength Units") Then Return False
        ' RXE 27 is the last RXE row. Like every RXE row, it passes "W", no table, an empty length
        ' and an empty item.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXE", "27", "0", "0", "", "CQ", "W", "", "", "", "Give Indication") Then Return False

        ' RXR fields 1 to 6 are written as field rows only, typed CQ and marked "W".
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXR", "1", "0", "0", "", "CQ", "W", "", "", "", "Route") Then Return False
        ' The RXR rows run from field 1 to field 6 without gaps, six calls in all.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXR", "2", "0", "0", "", "CQ", "W", "", "", "", "Administration Site") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXR", "3", "0", "0", "", "CQ", "W", "", "", "", "Administration Device") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXR", "4", "0", "0", "", "CQ", "W", "", "", "", "Administration Method") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXR", "5", "0", "0", "", "CQ", "W", "", "", "", "Routing Instruction") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXR", "6", "0", "0", "", "CQ", "W", "", "", "", "Administration Site Modifier") Then Return False

        ' RXC fields 1 to 11 are written as field rows only, typed CQ and marked "W".
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXC", "1", "0", "0", "", "CQ", "W", "", "", "", "RX Component Type") Then Return False
        ' The RXC rows run from field 1 to field 11 without gaps, eleven calls. Fields 10 and 11
        ' use the names Dispense Amount and Dispense Units, which RXE 10 and RXE 11 also pass
        ' under a different segment.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXC", "2", "0", "0", "", "CQ", "W", "", "", "", "Component Code") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXC", "3", "0", "0", "", "CQ", "W", "", "", "", "Component Amount") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXC", "4", "0", "0", "", "CQ", "W", "", "", "", "Component Units") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXC", "5", "0", "0", "", "CQ", "W", "", "", "", "Component Strength") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXC", "6", "0", "0", "", "CQ", "W", "", "", "", "Component Strength Units") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXC", "7", "0", "0", "", "CQ", "W", "", "", "", "Supplementary Code") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXC", "8", "0", "0", "", "CQ", "W", "", "", "", "Component Drug Strength Volume") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXC", "9", "0", "0", "", "CQ", "W", "", "", "", "Component Drug Strength Volume Units") Then Return False
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXC", "10", "0", "0", "", "CQ", "W", "", "", "", "Dispense Amount") Then Return False
        ' RXC 11 is the last RXC row. After it, ZRX and AL1 each get one row, and then the
        ' function returns True.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "RXC", "11", "0", "0", "", "CQ", "W", "", "", "", "Dispense Units") Then Return False
        ' In HL7, a segment name starting with Z is locally defined. Only field 3 of ZRX is
        ' written.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "ZRX", "3", "0", "0", "", "CQ", "W", "", "", "", "Barcode") Then Return False
        ' Only component 2 of AL1 field 3 is written. No field row with component "0" precedes it.
        If Not ado.AddInterfaceHL7FieldDefinitions("2.2", "AL1", "3", "2", "0", "", "CQ", "W", "", "", "", "Latex Allergy") Then Return False
        ' This is reached only when every call above returned True.
        Return True
    End Function
End Class
End Namespace
