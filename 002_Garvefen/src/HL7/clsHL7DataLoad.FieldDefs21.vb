Option Strict Off
Option Explicit On

Imports IsoFramework
Imports IsoCON

Namespace HL7

   Partial Public Class clsHL7DataLoad

#Region " 2.1 HL7 FIELD DEFINITIONS"

      ''' <summary>
      ''' Stores every HL7 2.1 field, component and sub-component definition listed below through
      ''' ado, one call per row. It returns True only when every call returned True. The calls run
      ''' strictly in the order written, and the chain stops at the first call that returns False.
      ''' So a False result means the rows before that call were attempted and the rows after it
      ''' never were. Nothing here removes rows already stored when a later call fails. No row is
      ''' checked against the store before it is added, so what happens to existing rows on a
      ''' repeated load is left to AddInterfaceHL7FieldDefinitions. An exception thrown by that
      ''' method is not caught here and reaches the caller with the same partial effect. ado must
      ''' not be Nothing, or the first call raises a NullReferenceException.
      ''' </summary>
      Friend Shared Function Load21FieldDefs(ByVal ado As HL7ADO) As Boolean

         ' Starts as False by default. Every branch below assigns it, so the default itself is
         ' never what gets returned.
         Dim blnResult As Boolean

         ' Every call takes twelve strings in the same order: the version "2.1", the segment ID,
         ' the field number, the component number, the sub-component number, a sixth value, the
         ' HL7 data type code, the optionality code, the repeat flag, a tenth value, an eleventh
         ' value and the description. A row with component "0" and sub-component "0" describes the
         ' whole field. Rows with a nonzero component repeat the field number of the field row
         ' before them and describe its parts. Every value, numbers included, is a string literal,
         ' and nothing is formatted or checked here before the store receives it. With Option
         ' Strict Off, a string passed to a numeric parameter is converted only at run time, and
         ' text such as "NULL" or "" cannot be converted to a number. Changing the parameter types
         ' of AddInterfaceHL7FieldDefinitions would therefore turn these rows into run-time
         ' failures rather than compile errors.
         If Not ado.AddInterfaceHL7FieldDefinitions("2.1", "EVN", "1", "0", "0", "3", "ID", "R ", "N ", "3", "29", "EVENT TYPE CODE ") Then
            ' Every failed call lands in one of these identical branches. VB evaluates the ElseIf
            ' conditions only until one is true, so the adds after the failing one are skipped,
            ' not merely ignored. Because every branch sets the same value, the returned Boolean
            ' alone does not say which row stopped the load.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "EVN", "2", "0", "0", "19", "TS", "R ", "N ", "", "30", "DATE/TIME OF EVENT ") Then
            ' From the EVN-2 call above onward, rows with nothing to pass as the tenth value give
            ' the empty string. The component rows in these first segments pass the text "NULL" in
            ' the sixth and eleventh places. "" and "NULL" are different strings to the add
            ' method, so copy the form that the neighbouring rows of the same kind use.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "EVN", "3", "0", "0", "19", "TS", "O ", "N ", "", "32", "DATE/TIME PLANNED EVENT ") Then
            ' EVN-3 above shares the type "TS" and the sixth value "19" with EVN-2. It differs in
            ' its optionality, "O " rather than "R ", and in its eleventh value. Like many field
            ' rows in these first segments, its description ends with a space. Nothing trims it,
            ' so a later comparison against "DATE/TIME PLANNED EVENT" without the space would not
            ' match the stored text.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "EVN", "4", "0", "0", "3", "ID", "O ", "N ", "62", "369", "EVENT REASON CODE") Then
            ' The chain is grouped by segment and, within a segment, by field, component and
            ' sub-component. Keeping a new row in its position keeps the order of attempts
            ' predictable, and that order decides which rows are tried before a failure stops the
            ' load.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "1", "0", "0", "1", "ST", "R ", "N ", "", "5", "FIELD SEPARATOR ") Then
            ' The MSH rows start with the call above and run from field 1 to field 14, with no
            ' component rows. The first five segments, EVN, MSH, NK1, PID and PV1, come in
            ' alphabetical order. OBR, OBX, FT1, RXE, RXR, RXC, ZRX and AL1 after them do not, so
            ' name order alone does not give a segment's place in the chain.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "2", "0", "0", "4", "ST", "R ", "N ", "", "509", "ENCODING CHARACTERS ") Then
            ' MSH-1 has "1" as its sixth value and MSH-2, above, has "4". In HL7 these fields
            ' carry the one field separator and the four encoding characters.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "3", "0", "0", "15", "ST", "O ", "N ", "", "6", "SENDING APPLICATION ") Then
            ' MSH-3 to MSH-6 are all "ST" rows marked "O " with an empty tenth value. They differ
            ' in the sixth value, "15" for the two application fields and "20" and "30" for the
            ' two facility fields, and in their eleventh values.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "4", "0", "0", "20", "ST", "O ", "N ", "", "512", "SENDING FACILITY ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "5", "0", "0", "15", "ST", "O ", "N ", "", "9", "RECEIVING APPLICATION ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "6", "0", "0", "30", "ST", "O ", "N ", "", "513", "RECEIVING FACILITY ") Then
            ' MSH-6 above passes "30", the largest sixth value among MSH-3 to MSH-6. Its eleventh
            ' value, "513", is next in number to MSH-4's "512", although the two rows are two
            ' calls apart. The eleventh values in MSH follow no order by field.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "7", "0", "0", "19", "TS", "O ", "N ", "", "10", "DATE/TIME OF MESSAGE ") Then
            ' MSH-7 above, like EVN-2 and EVN-3, is a "TS" field row with sixth value "19" and no
            ' component rows after it. The TS fields in OBR and OBX pass "26" instead, and each is
            ' followed by two component rows.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "8", "0", "0", "40", "ST", "O ", "N ", "", "8", "Security ") Then
            ' The description of MSH-8 above, "Security ", is the one MSH description in mixed
            ' case, while the other MSH rows use capitals. The store receives the text exactly as
            ' typed, so a case-sensitive comparison would tell "Security " from "SECURITY ".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "9", "0", "0", "7", "ID", "R ", "N ", "76", "12", "MESSAGE TYPE ") Then
            ' MSH-9 above is the first MSH row with a tenth value, "76". Within MSH only fields 9,
            ' 11 and 12 carry one, and all three are marked "R ".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "10", "0", "0", "20", "ST", "R ", "N ", "", "13", "MESSAGE CONTROL ID ") Then
            ' MSH-10 above is an "ST" field marked "R " with sixth value "20". Six MSH rows are
            ' marked "R ": MSH-1, MSH-2 and MSH-10 are "ST", MSH-9 and MSH-11 are "ID", and MSH-12
            ' is "NM".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "11", "0", "0", "1", "ID", "R ", "N ", "103", "14", "PROCESSING ID ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "12", "0", "0", "8", "NM", "R ", "N ", "104", "15", "VERSION ID ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "13", "0", "0", "15", "NM", "O ", "N ", "", "633", "SEQUENCE NUMBER ") Then
            ' MSH-13 above is typed "NM" like MSH-12, but it is marked "O " and has no tenth
            ' value. In MSH, the type alone decides neither the optionality nor whether a tenth
            ' value is given.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "MSH", "14", "0", "0", "180", "ST", "O ", "N ", "", "699", "CONTINUATION POINTER ") Then
            ' MSH-14 above ends the MSH rows, and its sixth value, "180", is the largest among
            ' them. If a failure stops the chain at any MSH row, the four EVN rows have already
            ' been attempted and none of the NK1, PID or PV1 rows have.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "1", "0", "0", "4", "SI", "R ", "N ", "", "712", "SET ID - NEXT OF KIN ") Then
            ' NK1-1 above is an "SI" field marked "R ". PID-1 and PV1-1, the other SI rows in the
            ' first five segments, are marked "O ". All three pass "4" as the sixth value.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "2", "0", "0", "48", "PN", "O ", "N ", "", "48", "NEXT OF KIN NAME ") Then
            ' NK1-2 above is the field row for a "PN" value. Its six component rows follow
            ' directly, numbered "1" to "6" in the fourth argument with "0" in the fifth. Field
            ' rows resume with NK1-3 only after the last of them.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "2", "1", "0", "NULL", "ST", "", "", "", "NULL", "Family Name") Then
            ' The call above is the first component row. It repeats field "2" of NK1 in the third
            ' place and gives component "1" in the fourth. Its optionality, repeat flag and tenth
            ' value are "". The rows of this kind in these segments pass the text "NULL" where
            ' field rows give the sixth and eleventh values.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "2", "2", "0", "NULL", "ST", "", "", "", "NULL", "Given Name") Then
            ' Component 2 above passes the same arguments as component 1 except for the component
            ' number and the description. All six PN component rows are typed "ST", so a lookup by
            ' type cannot tell a family name from a degree; only the fourth argument can.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "2", "3", "0", "NULL", "ST", "", "", "", "NULL", "Middle Initial or Name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "2", "4", "0", "NULL", "ST", "", "", "", "NULL", "Siffix") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "2", "5", "0", "NULL", "ST", "", "", "", "NULL", "Prefix") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "2", "6", "0", "NULL", "ST", "", "", "", "NULL", "Degree") Then
            ' Component 6 above ends the NK1-2 parts. Here the part descriptions start with
            ' capitals, such as "Family Name", while the XCN parts under OBR and OBX are written
            ' in lower case, such as "family name". The store gets each text as written.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "3", "0", "0", "15", "ST", "O ", "N ", "63", "47", "NEXT OF KIN RELATIONSHIP ") Then
            ' NK1-3 above is typed "ST" yet carries a tenth value, "63". In the first five
            ' segments a tenth value appears mostly on "ID", "CK" and "CN" rows. NK1-3, MSH-12
            ' ("NM") and PV1-31 ("ST") are the exceptions, so the type code alone does not tell
            ' whether a row has one.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "4", "0", "0", "106", "AD", "O ", "N ", "", "225", "NEXT OF KIN - ADDRESS ") Then
            ' NK1-4 above is an AD field. Its eight component rows match those of PID-11, so
            ' change the two lists together.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "4", "1", "0", "NULL", "ST", "", "", "", "NULL", "Street Address") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "4", "2", "0", "NULL", "ST", "", "", "", "NULL", "Other Designation") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "4", "3", "0", "NULL", "ST", "", "", "", "NULL", "City") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "4", "4", "0", "NULL", "ST", "", "", "", "NULL", "State") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "4", "5", "0", "NULL", "ID", "", "", "", "NULL", "Zip") Then
            ' Component 5 above and components 6 and 7 after it are typed "ID", and the other five
            ' address parts are "ST". PID-11 keeps the same split, so counting by type over either
            ' address gives three ID parts and five ST parts.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "4", "6", "0", "NULL", "ID", "", "", "", "NULL", "Country") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "4", "7", "0", "NULL", "ID", "", "", "", "NULL", "Type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "4", "8", "0", "NULL", "ST", "", "", "", "NULL", "Other Geographic Designation") Then
            ' Component 8 above is the last NK1-4 part. Its description, "Other Geographic
            ' Designation", has no trailing space. Component descriptions throughout the chain are
            ' written without one, unlike many field descriptions.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "NK1", "5", "0", "0", "40", "TN", "O ", "Y ", "", "230", "NEXT OF KIN - PHONE NUMBER") Then
            ' The call above is the first field row with "Y " as the repeat flag. Every field row
            ' before it passes "N ".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "1", "0", "0", "4", "SI", "O ", "N ", "", "572", "SET ID - PATIENT ID ") Then
            ' The PID rows begin with the call above and run from field 1 to field 20. Every PID
            ' field row passes "O " except PID-3 and PID-5, which pass "R ".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "2", "0", "0", "16", "CK", "O ", "N ", "61", "581", "PATIENT ID EXTERNAL (EXTERNAL ID) ") Then
            ' PID-2 above is a CK field followed by four component rows. PID-3 and PID-18 repeat
            ' the same four rows, so a change to one CK layout belongs in all three.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "2", "1", "0", "NULL", "NM", "", "", "", "NULL", "ID NUMBER") Then
            ' The first CK component above is typed "NM", and it is the only numeric part of the
            ' layout: the check digit is "ST" and the scheme code "ID". Component 1 of PID-3 and
            ' of PID-18 repeats the "NM" type.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "2", "2", "0", "NULL", "ST", "", "", "", "NULL", "CHECK DIGIT") Then
            ' The check digit component above is typed "ST" even though component 1 is "NM". Each
            ' row described as a check digit, as distinct from the scheme code, is typed "ST", and
            ' that includes the "identifier check digit" components of the XCN layouts.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "2", "3", "0", "NULL", "ID", "", "", "61", "NULL", "CODE IDENTIFYING THE CHECK DIGIT EMPLOYED") Then
            ' The component row above carries a tenth value, "61", the same value as its field
            ' row. The other component rows in these segments leave it empty. PID-3 and PID-18
            ' repeat this on their third component.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "2", "4", "0", "NULL", "HD", "", "", "", "NULL", "ASSIGNING AUTHORITY") Then
            ' Component 4 above is typed "HD" and has no sub-component rows after it. The HD
            ' components under the OBR and OBX XCN fields, by contrast, each have three. Component
            ' 4 of PID-3 and of PID-18 has none either.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "3", "0", "0", "16", "CK", "R ", "N ", "61", "34", "PATIENT ID INTERNAL (INTERNAL ID) ") Then
            ' PID-3 above and PID-2 share the type "CK", the sixth value "16" and the tenth value
            ' "61", and differ in optionality, "R " against "O ". PID-18, the third CK field,
            ' passes "20" as its sixth value. So the three CK field rows are not exact copies,
            ' even though their component rows are.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "3", "1", "0", "NULL", "NM", "", "", "", "NULL", "ID NUMBER") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "3", "2", "0", "NULL", "ST", "", "", "", "NULL", "CHECK DIGIT") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "3", "3", "0", "NULL", "ID", "", "", "61", "NULL", "CODE IDENTIFYING THE CHECK DIGIT EMPLOYED") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "3", "4", "0", "NULL", "HD", "", "", "", "NULL", "ASSIGNING AUTHORITY") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "4", "0", "0", "12", "ST", "O ", "N ", "", "38", "ALTERNATE PATIENT ID ") Then
            ' PID-4 above is a plain "ST" field with no component rows. For such a field, this
            ' single row with component "0" is everything the store receives about it.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "5", "0", "0", "48", "PN", "R ", "N ", "", "41", "PATIENT NAME ") Then
            ' PID-5 above is the only PN field marked "R ". The six name component rows after it
            ' match those of NK1-2 and are repeated for PID-9, so keep the three lists alike when
            ' changing one.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "5", "1", "0", "NULL", "ST", "", "", "", "NULL", "Family Name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "5", "2", "0", "NULL", "ST", "", "", "", "NULL", "Given Name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "5", "3", "0", "NULL", "ST", "", "", "", "NULL", "Middle Initial or Name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "5", "4", "0", "NULL", "ST", "", "", "", "NULL", "Siffix") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "5", "5", "0", "NULL", "ST", "", "", "", "NULL", "Prefix") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "5", "6", "0", "NULL", "ST", "", "", "", "NULL", "Degree") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "6", "0", "0", "30", "ST", "O ", "N ", "", "582", "MOTHER'S MAIDEN NAME ") Then
            ' PID-6 above is typed "ST", although its description is a person's name, and no
            ' component rows follow it. The "PN" rows PID-5 and PID-9, by contrast, are followed
            ' by their six name parts.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "7", "0", "0", "8", "DT", "O ", "N ", "", "43", "DATE OF BIRTH ") Then
            ' PID-7 above is the first "DT" row, with "8" as its sixth value. The DT rows here,
            ' PID-7 and PV1-25, 30 and 35, are never followed by component rows, while the TS rows
            ' in OBR and OBX are.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "8", "0", "0", "1", "ID", "O ", "N ", "1", "42", "SEX ") Then
            ' PID-8 above and PID-10 are "ID" fields whose tenth values, "1" and "5", are single
            ' digits, as are "2" on PID-16 and "6" on PID-17. Each is a literal passed as written,
            ' not worked out from the field number.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "9", "0", "0", "48", "PN", "O ", "Y ", "", "597", "PATIENT ALIAS ") Then
            ' PID-9 above is the only "PN" field row passing "Y " as the repeat flag; NK1-2 and
            ' PID-5 pass "N ". Its component rows pass "", as every component row in these
            ' segments does, so repetition is recorded on the field row alone.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "9", "1", "0", "NULL", "ST", "", "", "", "NULL", "Family Name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "9", "2", "0", "NULL", "ST", "", "", "", "NULL", "Given Name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "9", "3", "0", "NULL", "ST", "", "", "", "NULL", "Middle Initial or Name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "9", "4", "0", "NULL", "ST", "", "", "", "NULL", "Siffix") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "9", "5", "0", "NULL", "ST", "", "", "", "NULL", "Prefix") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "9", "6", "0", "NULL", "ST", "", "", "", "NULL", "Degree") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "10", "0", "0", "1", "ID", "O ", "N ", "5", "44", "ETHNIC GROUP ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "11", "0", "0", "106", "AD", "O ", "N ", "", "20", "PATIENT ADDRESS ") Then
            ' PID-11 above passes the same type and sixth value, "AD" and "106", as NK1-4, but a
            ' different eleventh value, "20" against "225". That value, the description and the
            ' segment and field numbers are all that tell the two address field rows apart.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "11", "1", "0", "NULL", "ST", "", "", "", "NULL", "Street Address") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "11", "2", "0", "NULL", "ST", "", "", "", "NULL", "Other Designation") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "11", "3", "0", "NULL", "ST", "", "", "", "NULL", "City") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "11", "4", "0", "NULL", "ST", "", "", "", "NULL", "State") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "11", "5", "0", "NULL", "ID", "", "", "", "NULL", "Zip") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "11", "6", "0", "NULL", "ID", "", "", "", "NULL", "Country") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "11", "7", "0", "NULL", "ID", "", "", "", "NULL", "Type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "11", "8", "0", "NULL", "ST", "", "", "", "NULL", "Other Geographic Designation") Then
            ' Component 8 above ends the PID-11 parts. Counting the field row, PID-11 takes nine
            ' calls, the same as NK1-4.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "12", "0", "0", "4", "ID", "O ", "N ", "", "26", "COUNTY CODE ") Then
            ' PID-12 above is the one "ID" field row in PID that passes "" as its tenth value. Any
            ' lookup by that value gets the empty string for this field.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "13", "0", "0", "40", "TN", "O ", "Y ", "", "49", "PHONE NUMBER - HOME ") Then
            ' PID-13 above and PID-14 are "TN" fields passing "Y " and "40", as NK1-5 does. These
            ' three phone fields have no component rows, unlike the "XTN" field OBR-17, whose nine
            ' parts are listed.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "14", "0", "0", "40", "TN", "O ", "Y ", "", "50", "PHONE NUMBER - BUSINESS ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "15", "0", "0", "25", "ST", "O ", "N ", "", "464", "LANGUAGE - PATIENT ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "16", "0", "0", "1", "ID", "O ", "N ", "2", "46", "MARITAL STATUS ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "17", "0", "0", "3", "ID", "O ", "N ", "6", "45", "RELIGION ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "18", "0", "0", "20", "CK", "O ", "N ", "61", "35", "PATIENT ACCOUNT NUMBER ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "18", "1", "0", "NULL", "NM", "", "", "", "NULL", "ID NUMBER") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "18", "2", "0", "NULL", "ST", "", "", "", "NULL", "CHECK DIGIT") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "18", "3", "0", "NULL", "ID", "", "", "61", "NULL", "CODE IDENTIFYING THE CHECK DIGIT EMPLOYED") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "18", "4", "0", "NULL", "HD", "", "", "", "NULL", "ASSIGNING AUTHORITY") Then
            ' Component 4 above ends the third CK layout. Each CK field takes five calls, the
            ' field row and four components, so the three take fifteen in all.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "19", "0", "0", "16", "ST", "O ", "N ", "", "457", "SSN NUMBER - PATIENT ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "20", "0", "0", "25", "CM", "O ", "N ", "", "453", "DRIVER'S LIC NUM - PATIENT ") Then
            ' PID-20 above is typed "CM", and its two parts follow as "ST" components. The sixth
            ' value "25" appears on the field row only, and the component rows pass "NULL" there.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "20", "1", "0", "NULL", "ST", "", "", "", "NULL", "License Number") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PID", "20", "2", "0", "NULL", "ST", "", "", "", "NULL", "Issuing State") Then
            ' Component 2 above is the last PID row. If any PID row fails, the EVN, MSH and NK1
            ' rows have all been attempted and no PV1 row has. The stored PID rows can then stop
            ' partway through one field's components.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "1", "0", "0", "4", "SI", "O ", "N ", "", "458", "SET ID - PATIENT VISIT ") Then
            ' PV1-1 above starts the 49 PV1 field rows. Of these, only PV1-2 and PV1-3 pass "R ",
            ' and every other PV1 row passes "O ".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "2", "0", "0", "1", "ID", "R ", "N ", "4", "52", "PATIENT CLASS ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "3", "0", "0", "12", "ID", "R ", "N ", "79", "53", "ASSIGNED PATIENT LOCATION ") Then
            ' The tenth value "79" of PV1-3 above recurs on PV1-6, 11, 42 and 43, all location
            ' fields. The doctor fields PV1-7, 8, 9 and 17 likewise share "10".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "4", "0", "0", "2", "ID", "O ", "N ", "7", "218", "ADMISSION TYPE ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "5", "0", "0", "20", "ST", "O ", "N ", "", "219", "PRE-ADMIT NUMBER ") Then
            ' PV1-5 above is the first PV1 field typed "ST", and it has no tenth value. PV1-31,
            ' the only other ST field in PV1, carries "21".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "6", "0", "0", "12", "ID", "O ", "N ", "79", "56", "PRIOR PATIENT LOCATION ") Then
            ' PV1-6 above repeats the type "ID", sixth value "12" and tenth value "79" of PV1-3.
            ' It differs in its optionality, "O " against "R ", and in its eleventh value, "56"
            ' against "53".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "7", "0", "0", "60", "CN", "O ", "N ", "10", "57", "ATTENDING DOCTOR ") Then
            ' PV1-7 above is a CN field stored without component rows, as are PV1-8, 9 and 17. The
            ' XCN fields in OBR and OBX, by contrast, have their components listed.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "8", "0", "0", "60", "CN", "O ", "N ", "10", "579", "REFERRING DOCTOR ") Then
            ' PV1-8 above copies PV1-7 in its type "CN", sixth value "60" and tenth value "10",
            ' and differs only in its field number, eleventh value and description. PV1-9 after it
            ' passes "Y " as the repeat flag, which makes it the only repeating doctor field in
            ' PV1.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "9", "0", "0", "60", "CN", "O ", "Y ", "10", "580", "CONSULTING DOCTOR ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "10", "0", "0", "3", "ID", "O ", "N ", "69", "59", "HOSPITAL SERVICE ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "11", "0", "0", "12", "ID", "O ", "N ", "79", "60", "TEMPORARY LOCATION ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "12", "0", "0", "2", "ID", "O ", "N ", "87", "220", "PRE-ADMIT TEST INDICATOR ") Then
            ' PV1-12 above and PV1-13 pass "2" as their sixth value, with tenth values "87" and
            ' "92". Across PV1-10 to PV1-18, the tenth values, such as "69", "87", "92", "23" and
            ' "9", follow no order by field, so each has to be copied as written.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "13", "0", "0", "2", "ID", "O ", "N ", "92", "221", "RE-ADMISSION INDICATOR ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "14", "0", "0", "3", "ID", "O ", "N ", "23", "63", "ADMIT SOURCE ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "15", "0", "0", "2", "ID", "O ", "N ", "9", "64", "AMBULATORY STATUS ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "16", "0", "0", "2", "ID", "O ", "N ", "99", "193", "VIP INDICATOR ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "17", "0", "0", "60", "CN", "O ", "N ", "10", "189", "ADMITTING DOCTOR ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "18", "0", "0", "2", "ID", "O ", "N ", "18", "191", "PATIENT TYPE ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "19", "0", "0", "4", "NM", "O ", "N ", "", "194", "VISIT NUMBER ") Then
            ' PV1-19 above is the first "NM" field in PV1. Its sixth value, "4", differs from the
            ' "12" of the single-valued NM fields PV1-32, 33 and 46 to 49, and from the "12" and
            ' "3" of the repeating NM fields PV1-26 and PV1-27.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "20", "0", "0", "11", "ID", "O ", "Y ", "64", "195", "FINANCIAL CLASS ") Then
            ' PV1-20 above passes "11" as its sixth value and "Y " as its repeat flag. It and
            ' PV1-24 are the only repeating "ID" fields in PV1.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "21", "0", "0", "2", "ID", "O ", "N ", "32", "199", "CHARGE PRICE INDICATOR ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "22", "0", "0", "2", "ID", "O ", "N ", "45", "386", "COURTESY CODE ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "23", "0", "0", "2", "ID", "O ", "N ", "46", "200", "CREDIT RATING ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "24", "0", "0", "2", "ID", "O ", "Y ", "44", "201", "CONTRACT CODE ") Then
            ' PV1-24 above begins a run of four repeating fields, PV1-24 to PV1-27, each passing
            ' "Y ". They are typed "ID", "DT", "NM" and "NM", and only the first carries a tenth
            ' value, "44".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "25", "0", "0", "8", "DT", "O ", "Y ", "", "202", "CONTRACT EFFECTIVE DATE ") Then
            ' PV1-25 above is the only "DT" row in the chain that passes "Y ". PID-7, PV1-30 and
            ' PV1-35 pass "N ".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "26", "0", "0", "12", "NM", "O ", "Y ", "", "203", "CONTRACT AMOUNT ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "27", "0", "0", "3", "NM", "O ", "Y ", "", "204", "CONTRACT PERIOD ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "28", "0", "0", "2", "ID", "O ", "N ", "73", "387", "INTEREST CODE ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "29", "0", "0", "1", "ID", "O ", "N ", "110", "205", "TRANSFER TO BAD DEBT CODE ") Then
            ' PV1-29 above passes "110" as its tenth value. The ID rows PV1-34 and PV1-36 to
            ' PV1-41 continue with "111" and "112" to "117" in field order. Each is still a
            ' separate literal, and nothing here works one out from another.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "30", "0", "0", "8", "DT", "O ", "N ", "", "388", "TRANSFER TO BAD DEBT DATE ") Then
            ' PV1-30 above and PV1-35 are "DT" rows with sixth value "8" and no tenth value,
            ' matching PID-7 in both.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "31", "0", "0", "10", "ST", "O ", "N ", "21", "206", "BAD DEBT AGENCY CODE ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "32", "0", "0", "12", "NM", "O ", "N ", "", "389", "BAD DEBT TRANSFER AMOUNT ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "33", "0", "0", "12", "NM", "O ", "N ", "", "390", "BAD DEBT RECOVERY AMOUNT ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "34", "0", "0", "1", "ID", "O ", "N ", "111", "207", "DELETE ACCOUNT INDICATOR ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "35", "0", "0", "8", "DT", "O ", "N ", "", "208", "DELETE ACCOUNT DATE ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "36", "0", "0", "2", "ID", "O ", "N ", "112", "613", "DISCHARGE DISPOSITION ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "37", "0", "0", "2", "ID", "O ", "N ", "113", "614", "DISCHARGED TO LOCATION ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "38", "0", "0", "2", "ID", "O ", "N ", "114", "615", "DIET TYPE ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "39", "0", "0", "2", "ID", "O ", "N ", "115", "616", "SERVICING FACILITY ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "40", "0", "0", "1", "ID", "O ", "N ", "116", "617", "BED STATUS ") Then
            ' PV1-40 above passes "1" as its sixth value, as PV1-29 and PV1-34 do. The other rows
            ' from PV1-36 to PV1-41 pass "2".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "41", "0", "0", "2", "ID", "O ", "N ", "117", "703", "ACCOUNT STATUS ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "42", "0", "0", "12", "ID", "O ", "N ", "79", "704", "PENDING LOCATION ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "43", "0", "0", "12", "ID", "O ", "N ", "79", "705", "PRIOR TEMPORARY LOCATION ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "44", "0", "0", "19", "TS", "O ", "N ", "", "775", "ADMIT DATE/TIME ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "45", "0", "0", "19", "TS", "O ", "N ", "", "776", "DISCHARGE DATE/TIME ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "46", "0", "0", "12", "NM", "O ", "N ", "", "777", "CURRENT PATIENT BALANCE ") Then
            ' PV1-46 above opens the four amount rows PV1-46 to PV1-49. Each is typed "NM" with
            ' sixth value "12" and no tenth value, and they differ only in field number, eleventh
            ' value and description.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "47", "0", "0", "12", "NM", "O ", "N ", "", "778", "TOTAL CHARGES ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "48", "0", "0", "12", "NM", "O ", "N ", "", "779", "TOTAL ADJUSTMENTS ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "PV1", "49", "0", "0", "12", "NM", "O ", "N ", "", "780", "TOTAL PAYMENTS ") Then
            ' PV1-49 above ends the PV1 rows. They run from field 1 to field 49 with no gaps and
            ' no component rows.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "1", "0", "0", "4", "SI", "C ", "", "", "NULL", "Set ID - Observation Request ") Then
            ' The call above starts the OBR rows, which are written in a different form from the
            ' segments before them. The eleventh value is the text "NULL" on field rows as well as
            ' component rows. The ninth value is "" wherever no repeat flag is given. The tenth
            ' value is written with four digits, such as "0300" or "0061", where PID writes "61".
            ' As strings, "61" and "0061" are not equal, so keep the form the segment already uses
            ' when adding a row.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "2", "0", "0", "22", "EI", "O ", "Y ", "", "NULL", "Placer Order Number ") Then
            ' OBR-2 above is an "EI" field passing "O " and "Y ". OBR-3, with the same type and
            ' sixth value "22", passes "C " and an empty repeat flag. Each is followed by the same
            ' four EI component rows.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "2", "1", "0", "NULL", "ST", "", "", "", "NULL", "entity identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "2", "2", "0", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            ' The namespace ID component above is typed "IS" and carries "0300". Every "namespace
            ' ID" row in OBR and OBX carries that same pair, whether it is a component, as here,
            ' or a sub-component under an HD part.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "2", "3", "0", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "2", "4", "0", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            ' The universal ID type component above carries "0301". Each namespace ID, universal
            ' ID and universal ID type triple in the chain passes "0300", "" and "0301" as its
            ' tenth values, in that order.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "3", "0", "0", "22", "EI", "C ", "", "", "NULL", "Filler Order Number ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "3", "1", "0", "NULL", "ST", "", "", "", "NULL", "entity identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "3", "2", "0", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "3", "3", "0", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "3", "4", "0", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            ' Component 4 above ends OBR-3. OBR-2 and OBR-3 take five calls each, and their four
            ' component rows match argument for argument apart from the field number.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "4", "0", "0", "200", "CE", "R ", "", "", "NULL", "Universal Service Identifier ") Then
            ' OBR-4 above is the first "CE" field with its parts listed. Every CE that has parts
            ' listed, at component or sub-component level, gives the same six parts in the same
            ' order: identifier, text, name of coding system, alternate identifier, alternate text
            ' and name of alternate coding system. They are typed ID, ST, ST, ID, ST and ST.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "4", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "4", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "4", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "4", "4", "0", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "4", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "4", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "5", "0", "0", "2", "ID", "O ", "", "", "NULL", "Priority ") Then
            ' OBR-5 above is an "ID" field passing "O " with no tenth value. The later OBR ID
            ' fields 11, 24, 25, 30, 41 and 42 each carry a four-digit one.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "6", "0", "0", "26", "TS", "", "", "", "NULL", "Requested Date/Time ") Then
            ' The call above passes "" as the optionality code instead of "R ", "O " or "C ".
            ' Every TS field row in OBR is written this way, and its two component rows, "time of
            ' an event" and "degree of precision", follow it.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "6", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            ' The "time of an event" component above is typed "ST", not "TS". Each TS field in OBR
            ' and OBX, and each TS component inside OBR-27 and the CM_NDL fields, has the same two
            ' ST parts listed below it.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "6", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "7", "0", "0", "26", "TS", "", "", "", "NULL", "Observation Date/Time ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "7", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "7", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "8", "0", "0", "26", "TS", "", "", "", "NULL", "Observation End Date/Time ") Then
            ' OBR-6, OBR-7 and OBR-8 are three TS fields in a row, each followed by its two
            ' component rows. These nine calls repeat one three-row block in which only the field
            ' number and the field description change.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "8", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "8", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "9", "0", "0", "20", "CQ", "C ", "", "", "NULL", "Collection Volume ") Then
            ' OBR-9 above is a "CQ" field passing "C ". Its component 1 is a plain "NM" quantity,
            ' and its component 2 is a CE whose parts are sub-components. OBR-27 component 1, also
            ' CQ, holds its quantity and units one level lower, as sub-components.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "9", "1", "0", "NULL", "NM", "", "", "", "NULL", "quantity") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "9", "2", "0", "NULL", "CE", "", "", "", "NULL", "units") Then
            ' A lookup keyed on segment, field, component and sub-component finds this units row
            ' under ("OBR", "9", "2", "0"). Under ("OBR", "9", "2", "3") it finds the "name of
            ' coding system" row, written four calls below.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "9", "2", "1", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            ' The call above is the first sub-component row. OBR-9 is CQ, and its component 2,
            ' "units", is of type CE. The six parts of that CE are stored as sub-components 1 to 6
            ' of component 2, written "9", "2", "1" through "9", "2", "6". The component 2 row
            ' itself keeps sub-component "0", the same way a field row keeps component "0".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "9", "2", "2", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "9", "2", "3", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "9", "2", "4", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "9", "2", "5", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "9", "2", "6", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "0", "0", "60", "XCN", "O ", "Y ", "", "NULL", "Collector Identifier ") Then
            ' OBR-10 above is an XCN field with fourteen component rows. Components 9 and 14 are
            ' HD, and each carries three sub-component rows. OBR-16 and OBR-28 repeat this layout
            ' row for row, so a change to one of these lists belongs in the others as well.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "1", "0", "NULL", "ST", "", "", "", "NULL", "ID number (ST)") Then
            ' In each XCN layout, components 1 to 7 and 11 are typed "ST", components 8, 10 and 12
            ' "ID", component 13 "IS", and components 9 and 14 "HD".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "2", "0", "NULL", "ST", "", "", "", "NULL", "family name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "3", "0", "NULL", "ST", "", "", "", "NULL", "given name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "4", "0", "NULL", "ST", "", "", "", "NULL", "middle initial or name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "5", "0", "NULL", "ST", "", "", "", "NULL", """suffix (e.g., JR or III)""") Then
            ' In VB a doubled quote inside a string literal stands for one quote character. So the
            ' description sent for the call above is "suffix (e.g., JR or III)" with the quote
            ' marks included: 26 characters, not 24. The prefix and degree rows after it work the
            ' same way, as do their copies under OBR-16, OBR-28, OBR-32 to 35 and OBX-16.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "6", "0", "NULL", "ST", "", "", "", "NULL", """prefix (e.g., DR)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "7", "0", "NULL", "ST", "", "", "", "NULL", """degree (e.g., MD)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "8", "0", "NULL", "ID", "", "", "0297", "NULL", "source table") Then
            ' The source table component above carries "0297". Within each XCN layout, a tenth
            ' value appears on components 8, 10, 12 and 13 and on the namespace ID and universal
            ' ID type sub-components of the two HD parts, and nowhere else.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "9", "0", "NULL", "HD", "", "", "", "NULL", "assigning authority") Then
            ' Component 9 above is an HD part, and its three sub-component rows use "9" in the
            ' fourth place. Component 14 repeats the same three sub-components, so ("OBR", "10",
            ' "9", "2") and ("OBR", "10", "14", "2") both describe a "universal ID".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "9", "1", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "9", "2", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "9", "3", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "10", "0", "NULL", "ID", "", "", "0200", "NULL", "name type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "11", "0", "NULL", "ST", "", "", "", "NULL", "identifier check digit") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "12", "0", "NULL", "ID", "", "", "0061", "NULL", "code identifying the check digit scheme employed") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "13", "0", "NULL", "IS", "", "", "0203", "NULL", "identifier type code") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "14", "0", "NULL", "HD", "", "", "", "NULL", "assigning facility ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "14", "1", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "14", "2", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "10", "14", "3", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            ' This universal ID type sub-component ends the OBR-10 layout. Counting the field row,
            ' it takes 21 calls, and OBR-16, OBR-28 and OBX-16 take the same 21.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "11", "0", "0", "1", "ID", "O ", "", "0065", "NULL", "Specimen Action Code ") Then
            ' OBR-11 above passes "1" as its sixth value and the four-digit tenth value "0065". In
            ' OBR and OBX, field rows still give a number in the sixth place, while component and
            ' sub-component rows keep "NULL" there.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "12", "0", "0", "60", "CE", "O ", "", "", "NULL", "Danger Code ") Then
            ' OBR-12 above is a CE field with an empty repeat flag, as are OBR-4 and OBR-40. The
            ' CE fields OBR-31, 38, 39 and 43 pass "Y ".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "12", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "12", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "12", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "12", "4", "0", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "12", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "12", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "13", "0", "0", "300", "ST", "C ", "", "", "NULL", "Relevant Clinical Information ") Then
            ' OBR-13 above is an "ST" field passing "C " with sixth value "300". It and OBR-21 are
            ' the two ST fields in OBR marked "C ".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "14", "0", "0", "26", "TS", "", "", "", "NULL", "Specimen Received Date/Time ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "14", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "14", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            ' The degree of precision component above ends OBR-14. This two-part block appears at
            ' component level under each OBR TS field: 6, 7, 8, 14, 22 and 36.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "0", "0", "300", "CM_SPS", "O ", "", "0070", "NULL", "Specimen Source ") Then
            ' The data type of the call above carries an underscore suffix, "CM_SPS". OBR-23, 26
            ' and 32 to 35 use "CM_MOC", "CM_PRL" and "CM_NDL" in the same way, while the OBR-27
            ' components use plain "CM". Each code is passed as written, so a lookup by data type
            ' sees the suffixed codes as distinct from "CM". The field row and its component 1
            ' both carry "0070" as the tenth value.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "1", "0", "NULL", "CE", "", "", "0070", "NULL", "specimen source name or code") Then
            ' Component 1 above is a "CE" whose six parts follow as sub-components "1" to "6".
            ' Components 4, 5 and 6 of OBR-15 are CE parts laid out the same way, while components
            ' 2 and 3 are single "TX" rows. So OBR-15 takes 31 calls, including its field row.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "1", "1", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "1", "2", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "1", "3", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "1", "4", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "1", "5", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "1", "6", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "2", "0", "NULL", "TX", "", "", "", "NULL", "additives") Then
            ' The additives component above is typed "TX" and has no sub-component rows. "TX"
            ' appears only on component rows, in OBR-15, OBR-26 and OBR-27, and never on a field
            ' row.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "3", "0", "NULL", "TX", "", "", "", "NULL", "free text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "4", "0", "NULL", "CE", "", "", "", "NULL", "body site") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "4", "1", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "4", "2", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "4", "3", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "4", "4", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "4", "5", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "4", "6", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "5", "0", "NULL", "CE", "", "", "", "NULL", "site modifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "5", "1", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "5", "2", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "5", "3", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "5", "4", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "5", "5", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "5", "6", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "6", "0", "NULL", "CE", "", "", "", "NULL", "collection modifier method code") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "6", "1", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "6", "2", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "6", "3", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "6", "4", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "6", "5", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "15", "6", "6", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "0", "0", "120", "XCN", "O ", "Y ", "", "NULL", "Ordering Provider ") Then
            ' OBR-16 above passes "120" as its sixth value, where OBR-10 passes "60" and OBR-28
            ' "150". The component and sub-component rows of the three are identical, so beyond
            ' the field number only the field row's sixth value and description tell them apart.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "1", "0", "NULL", "ST", "", "", "", "NULL", "ID number (ST)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "2", "0", "NULL", "ST", "", "", "", "NULL", "family name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "3", "0", "NULL", "ST", "", "", "", "NULL", "given name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "4", "0", "NULL", "ST", "", "", "", "NULL", "middle initial or name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "5", "0", "NULL", "ST", "", "", "", "NULL", """suffix (e.g., JR or III)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "6", "0", "NULL", "ST", "", "", "", "NULL", """prefix (e.g., DR)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "7", "0", "NULL", "ST", "", "", "", "NULL", """degree (e.g., MD)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "8", "0", "NULL", "ID", "", "", "0297", "NULL", "source table") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "9", "0", "NULL", "HD", "", "", "", "NULL", "assigning authority") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "9", "1", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "9", "2", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "9", "3", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "10", "0", "NULL", "ID", "", "", "0200", "NULL", "name type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "11", "0", "NULL", "ST", "", "", "", "NULL", "identifier check digit") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "12", "0", "NULL", "ID", "", "", "0061", "NULL", "code identifying the check digit scheme employed") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "13", "0", "NULL", "IS", "", "", "0203", "NULL", "identifier type code") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "14", "0", "NULL", "HD", "", "", "", "NULL", "assigning facility ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "14", "1", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "14", "2", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "16", "14", "3", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "17", "0", "0", "40", "XTN", "O ", "Y ", "", "NULL", "Order Callback Phone Number ") Then
            ' OBR-17 above is typed "XTN", and its nine components follow. Components 5 to 8 are
            ' typed "NM". Components 2 and 3 are "ID" and carry "0201" and "0202", and the rest
            ' are "TN" or "ST".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "17", "1", "0", "NULL", "TN", "", "", "", "NULL", "[(999)] 999-9999 [X99999][C any text]") Then
            ' The description of the call above is a format pattern rather than a name. It is sent
            ' as ordinary description text, and this method gives its brackets and letters no
            ' meaning.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "17", "2", "0", "NULL", "ID", "", "", "0201", "NULL", "telecommunication use code") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "17", "3", "0", "NULL", "ID", "", "", "0202", "NULL", "telecommunication equipment type (ID)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "17", "4", "0", "NULL", "ST", "", "", "", "NULL", "Email address") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "17", "5", "0", "NULL", "NM", "", "", "", "NULL", "Country Code") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "17", "6", "0", "NULL", "NM", "", "", "", "NULL", "Area/city code") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "17", "7", "0", "NULL", "NM", "", "", "", "NULL", "Phone number") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "17", "8", "0", "NULL", "NM", "", "", "", "NULL", "Extension") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "17", "9", "0", "NULL", "ST", "", "", "", "NULL", "any text") Then
            ' Component 9 above ends OBR-17, which takes ten calls: the field row and nine
            ' components, none of them with sub-components.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "18", "0", "0", "60", "ST", "O ", "", "", "NULL", "Placer Field 1 ") Then
            ' OBR-18 above and OBR-19 and OBR-20 are "ST" fields passing "O " and "60", with an
            ' empty repeat flag and no component rows. OBR-21 matches them except that it passes
            ' "C ".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "19", "0", "0", "60", "ST", "O ", "", "", "NULL", "Placer Field 2 ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "20", "0", "0", "60", "ST", "O ", "", "", "NULL", "Filler Field 1 ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "21", "0", "0", "60", "ST", "C ", "", "", "NULL", "Filler Field 2 ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "22", "0", "0", "26", "TS", "", "", "", "NULL", "Results Rpt/Status Chng - Date/Time ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "22", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "22", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "23", "0", "0", "40", "CM_MOC", "O ", "", "", "NULL", "Charge To Practice ") Then
            ' OBR-23 above is typed "CM_MOC". Its component 1, typed "MO", lists a quantity typed
            ' "NM" and a denomination typed "ID" as sub-components. Its component 2 is a CE laid
            ' out like the others, so the field takes eleven calls in all.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "23", "1", "0", "NULL", "MO", "", "", "", "NULL", "dollar amount") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "23", "1", "1", "NULL", "NM", "", "", "", "NULL", "quantity") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "23", "1", "2", "NULL", "ID", "", "", "", "NULL", "denomination") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "23", "2", "0", "NULL", "CE", "", "", "", "NULL", "charge code") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "23", "2", "1", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "23", "2", "2", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "23", "2", "3", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "23", "2", "4", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "23", "2", "5", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "23", "2", "6", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "24", "0", "0", "10", "ID", "C ", "", "0074", "NULL", "Diagnostic Service Section ID ") Then
            ' OBR-24 above and OBR-25 are "ID" fields marked "C ", with tenth values "0074" and
            ' "0123" and sixth values "10" and "1".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "25", "0", "0", "1", "ID", "C ", "", "0123", "NULL", "Result Status ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "26", "0", "0", "200", "CM_PRL", "O ", "", "", "NULL", "Parent Result ") Then
            ' OBR-26 above is typed "CM_PRL". Component 1 is a CE with its six parts as
            ' sub-components, and components 2 and 3 are single rows typed "ST" and "TX". Their
            ' descriptions name OBX fields as text only, and this method links no row to another.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "26", "1", "0", "NULL", "CE", "", "", "", "NULL", "OBX-3 observation identifier of parent result") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "26", "1", "1", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "26", "1", "2", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "26", "1", "3", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "26", "1", "4", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "26", "1", "5", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "26", "1", "6", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "26", "2", "0", "NULL", "ST", "", "", "", "NULL", "OBX-4 sub-ID of parent result") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "26", "3", "0", "NULL", "TX", "", "", "", "NULL", "part of OBX-5 observation result from parent") Then
            ' Component 3 above ends OBR-26, which takes ten calls: the field row, three
            ' components and the six sub-components under component 1.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "0", "0", "200", "TQ", "R ", "", "", "NULL", "Quantity/Timing ") Then
            ' OBR-27 above is one of only two OBR field rows marked "R ", with OBR-4. Its
            ' component 1 is CQ, with quantity and units as sub-components. Components 4 and 5 are
            ' TS, with two sub-components each.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "1", "0", "NULL", "CQ", "", "", "", "NULL", "quantity") Then
            ' Component 1 above is typed "CQ", and its first sub-component, also described as
            ' "quantity", is typed "NM". A lookup by description alone would find two "quantity"
            ' rows under OBR-27 component 1. Only the fifth argument, "0" or "1", tells them
            ' apart.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "1", "1", "NULL", "NM", "", "", "", "NULL", "quantity") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "1", "2", "NULL", "CE", "", "", "", "NULL", "units") Then
            ' The units sub-component above is typed "CE", but each call names only a field, a
            ' component and a sub-component, so its parts have no level to be listed at. In OBR-9,
            ' where units is a component, its CE parts appear as sub-components.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "2", "0", "NULL", "CM", "", "", "", "NULL", "interval") Then
            ' The interval component above is typed plain "CM" and has no sub-component rows. The
            ' order sequencing component, number 10, is written the same way.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "3", "0", "NULL", "ST", "", "", "", "NULL", "duration") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "4", "0", "NULL", "TS", "", "", "", "NULL", "start date/time") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "4", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "4", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "5", "0", "NULL", "TS", "", "", "", "NULL", "end date/time") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "5", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "5", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "6", "0", "NULL", "ST", "", "", "", "NULL", "priority") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "7", "0", "NULL", "ST", "", "", "", "NULL", "condition") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "8", "0", "NULL", "TX", "", "", "", "NULL", "text (TX)") Then
            ' The type argument of the component above is "TX", and its description repeats the
            ' type in brackets as "text (TX)". Brackets in descriptions, as in "ID number (ST)"
            ' and "facility (HD)", are plain text to this method.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "9", "0", "NULL", "ST", "", "", "", "NULL", "conjunction") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "27", "10", "0", "NULL", "CM", "", "", "", "NULL", "order sequencing") Then
            ' Component 10 above ends OBR-27, which takes 17 calls: the field row, ten component
            ' rows and six sub-component rows under components 1, 4 and 5.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "0", "0", "150", "XCN", "O ", "Y ", "", "NULL", "Result Copies To ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "1", "0", "NULL", "ST", "", "", "", "NULL", "ID number (ST)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "2", "0", "NULL", "ST", "", "", "", "NULL", "family name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "3", "0", "NULL", "ST", "", "", "", "NULL", "given name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "4", "0", "NULL", "ST", "", "", "", "NULL", "middle initial or name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "5", "0", "NULL", "ST", "", "", "", "NULL", """suffix (e.g., JR or III)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "6", "0", "NULL", "ST", "", "", "", "NULL", """prefix (e.g., DR)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "7", "0", "NULL", "ST", "", "", "", "NULL", """degree (e.g., MD)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "8", "0", "NULL", "ID", "", "", "0297", "NULL", "source table") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "9", "0", "NULL", "HD", "", "", "", "NULL", "assigning authority") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "9", "1", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "9", "2", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "9", "3", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "10", "0", "NULL", "ID", "", "", "0200", "NULL", "name type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "11", "0", "NULL", "ST", "", "", "", "NULL", "identifier check digit") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "12", "0", "NULL", "ID", "", "", "0061", "NULL", "code identifying the check digit scheme employed") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "13", "0", "NULL", "IS", "", "", "0203", "NULL", "identifier type code") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "14", "0", "NULL", "HD", "", "", "", "NULL", "assigning facility ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "14", "1", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "14", "2", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "28", "14", "3", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "29", "1", "0", "NULL", "EI", "", "", "", "NULL", "parent's placer order number") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "29", "2", "0", "NULL", "EI", "", "", "", "NULL", "parent's filler order number") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "30", "0", "0", "20", "ID", "O ", "", "0124", "NULL", "Transportation Mode ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "31", "0", "0", "300", "CE", "O ", "Y ", "", "NULL", "Reason For Study ") Then
            ' OBR-31 above is a repeating CE field whose sixth value, "300", is the largest on any
            ' CE field row in OBR. Its six component rows follow.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "31", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "31", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "31", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "31", "4", "0", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "31", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "31", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "0", "0", "200", "CM_NDL", "O ", "", "", "NULL", "Principal Result Interpreter ") Then
            ' OBR-32 above passes "" as its repeat flag, while OBR-33, 34 and 35, also "CM_NDL",
            ' pass "Y ". Apart from that flag and their descriptions, the four field rows are the
            ' same.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "1", "0", "NULL", "CN", "", "", "", "NULL", "name") Then
            ' OBR-32 is CM_NDL. Its component 1 is a CN name whose parts are stored as
            ' sub-components 1 to 9 of component 1, one level deeper than the same name parts
            ' under the XCN fields. Its start and end times are components 2 and 3, each with two
            ' sub-components. The location parts follow as components 4 to 11. OBR-33, 34 and 35
            ' follow this layout.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "1", "1", "NULL", "ST", "", "", "", "NULL", "ID number (ST)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "1", "2", "NULL", "ST", "", "", "", "NULL", "family name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "1", "3", "NULL", "ST", "", "", "", "NULL", "given name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "1", "4", "NULL", "ST", "", "", "", "NULL", "middle initial or name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "1", "5", "NULL", "ST", "", "", "", "NULL", """suffix (e.g., JR or III)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "1", "6", "NULL", "ST", "", "", "", "NULL", """prefix (e.g., DR)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "1", "7", "NULL", "ST", "", "", "", "NULL", """degree (e.g., MD)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "1", "8", "NULL", "ID", "", "", "0297", "NULL", "source table") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "1", "9", "NULL", "HD", "", "", "", "NULL", "assigning authority") Then
            ' The assigning authority part above is typed "HD" but sits at sub-component level, so
            ' no namespace ID, universal ID or universal ID type rows can follow it as they do
            ' under an XCN component 9. The CN name here stops at nine parts, while the XCN
            ' layouts go on to component 14.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "2", "0", "NULL", "TS", "", "", "", "NULL", "start date/time") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "2", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "2", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "3", "0", "NULL", "TS", "", "", "", "NULL", "end date/time") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "3", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "3", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "4", "0", "NULL", "IS", "", "", "", "NULL", "point of care (IS)") Then
            ' The point of care component above is typed "IS" and has no tenth value. Room, bed,
            ' location status, person location type and building carry "0303", "0304", "0306",
            ' "0305" and "0307", and floor, typed "ST", carries "0308".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "5", "0", "NULL", "IS", "", "", "0303", "NULL", "room") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "6", "0", "NULL", "IS", "", "", "0304", "NULL", "bed") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "7", "0", "NULL", "HD", "", "", "", "NULL", "facility (HD)") Then
            ' The facility component above is an HD with the same three sub-components as the XCN
            ' HD parts. This layout therefore holds HD parts at two depths: component 7, with
            ' sub-components, and sub-component 9 of component 1, with none.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "7", "1", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "7", "2", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "7", "3", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "8", "0", "NULL", "IS", "", "", "0306", "NULL", "location status") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "9", "0", "NULL", "IS", "", "", "0305", "NULL", "person location type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "10", "0", "NULL", "IS", "", "", "0307", "NULL", "building") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "32", "11", "0", "NULL", "ST", "", "", "0308", "NULL", "floor") Then
            ' The floor row above ends OBR-32, the first of four 28-call CM_NDL layouts. Because
            ' the chain runs strictly in order, a failure inside OBR-33, 34 or 35 comes only after
            ' every OBR-32 row has been attempted.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "0", "0", "200", "CM_NDL", "O ", "Y ", "", "NULL", "Assistant Result Interpreter ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "1", "0", "NULL", "CN", "", "", "", "NULL", "name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "1", "1", "NULL", "ST", "", "", "", "NULL", "ID number (ST)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "1", "2", "NULL", "ST", "", "", "", "NULL", "family name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "1", "3", "NULL", "ST", "", "", "", "NULL", "given name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "1", "4", "NULL", "ST", "", "", "", "NULL", "middle initial or name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "1", "5", "NULL", "ST", "", "", "", "NULL", """suffix (e.g., JR or III)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "1", "6", "NULL", "ST", "", "", "", "NULL", """prefix (e.g., DR)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "1", "7", "NULL", "ST", "", "", "", "NULL", """degree (e.g., MD)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "1", "8", "NULL", "ID", "", "", "0297", "NULL", "source table") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "1", "9", "NULL", "HD", "", "", "", "NULL", "assigning authority") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "2", "0", "NULL", "TS", "", "", "", "NULL", "start date/time") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "2", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "2", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "3", "0", "NULL", "TS", "", "", "", "NULL", "end date/time") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "3", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "3", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "4", "0", "NULL", "IS", "", "", "", "NULL", "point of care (IS)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "5", "0", "NULL", "IS", "", "", "0303", "NULL", "room") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "6", "0", "NULL", "IS", "", "", "0304", "NULL", "bed") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "7", "0", "NULL", "HD", "", "", "", "NULL", "facility (HD)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "7", "1", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "7", "2", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "7", "3", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "8", "0", "NULL", "IS", "", "", "0306", "NULL", "location status") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "9", "0", "NULL", "IS", "", "", "0305", "NULL", "person location type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "10", "0", "NULL", "IS", "", "", "0307", "NULL", "building") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "33", "11", "0", "NULL", "ST", "", "", "0308", "NULL", "floor") Then
            ' This ends OBR-33. Its 28 calls match OBR-32 row for row, apart from the repeat flag
            ' on the field row, so lining up the fourth and fifth arguments of the two blocks
            ' shows any difference between them.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "0", "0", "200", "CM_NDL", "O ", "Y ", "", "NULL", "Technician ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "1", "0", "NULL", "CN", "", "", "", "NULL", "name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "1", "1", "NULL", "ST", "", "", "", "NULL", "ID number (ST)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "1", "2", "NULL", "ST", "", "", "", "NULL", "family name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "1", "3", "NULL", "ST", "", "", "", "NULL", "given name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "1", "4", "NULL", "ST", "", "", "", "NULL", "middle initial or name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "1", "5", "NULL", "ST", "", "", "", "NULL", """suffix (e.g., JR or III)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "1", "6", "NULL", "ST", "", "", "", "NULL", """prefix (e.g., DR)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "1", "7", "NULL", "ST", "", "", "", "NULL", """degree (e.g., MD)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "1", "8", "NULL", "ID", "", "", "0297", "NULL", "source table") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "1", "9", "NULL", "HD", "", "", "", "NULL", "assigning authority") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "2", "0", "NULL", "TS", "", "", "", "NULL", "start date/time") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "2", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "2", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "3", "0", "NULL", "TS", "", "", "", "NULL", "end date/time") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "3", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "3", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "4", "0", "NULL", "IS", "", "", "", "NULL", "point of care (IS)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "5", "0", "NULL", "IS", "", "", "0303", "NULL", "room") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "6", "0", "NULL", "IS", "", "", "0304", "NULL", "bed") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "7", "0", "NULL", "HD", "", "", "", "NULL", "facility (HD)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "7", "1", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "7", "2", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "7", "3", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "8", "0", "NULL", "IS", "", "", "0306", "NULL", "location status") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "9", "0", "NULL", "IS", "", "", "0305", "NULL", "person location type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "10", "0", "NULL", "IS", "", "", "0307", "NULL", "building") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "34", "11", "0", "NULL", "ST", "", "", "0308", "NULL", "floor") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "0", "0", "200", "CM_NDL", "O ", "Y ", "", "NULL", "Transcriptionist ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "1", "0", "NULL", "CN", "", "", "", "NULL", "name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "1", "1", "NULL", "ST", "", "", "", "NULL", "ID number (ST)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "1", "2", "NULL", "ST", "", "", "", "NULL", "family name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "1", "3", "NULL", "ST", "", "", "", "NULL", "given name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "1", "4", "NULL", "ST", "", "", "", "NULL", "middle initial or name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "1", "5", "NULL", "ST", "", "", "", "NULL", """suffix (e.g., JR or III)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "1", "6", "NULL", "ST", "", "", "", "NULL", """prefix (e.g., DR)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "1", "7", "NULL", "ST", "", "", "", "NULL", """degree (e.g., MD)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "1", "8", "NULL", "ID", "", "", "0297", "NULL", "source table") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "1", "9", "NULL", "HD", "", "", "", "NULL", "assigning authority") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "2", "0", "NULL", "TS", "", "", "", "NULL", "start date/time") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "2", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "2", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "3", "0", "NULL", "TS", "", "", "", "NULL", "end date/time") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "3", "1", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "3", "2", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "4", "0", "NULL", "IS", "", "", "", "NULL", "point of care (IS)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "5", "0", "NULL", "IS", "", "", "0303", "NULL", "room") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "6", "0", "NULL", "IS", "", "", "0304", "NULL", "bed") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "7", "0", "NULL", "HD", "", "", "", "NULL", "facility (HD)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "7", "1", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "7", "2", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "7", "3", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "8", "0", "NULL", "IS", "", "", "0306", "NULL", "location status") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "9", "0", "NULL", "IS", "", "", "0305", "NULL", "person location type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "10", "0", "NULL", "IS", "", "", "0307", "NULL", "building") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "35", "11", "0", "NULL", "ST", "", "", "0308", "NULL", "floor") Then
            ' This floor row ends the last CM_NDL layout. The four CM_NDL fields, OBR-32 to
            ' OBR-35, take 112 calls together, 28 each.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "36", "0", "0", "26", "TS", "", "", "", "NULL", "Scheduled Date/Time ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "36", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "36", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "37", "0", "0", "4", "NM", "O ", "", "", "NULL", "Number Of Sample Containers ") Then
            ' OBR-37 above is the only "NM" field row in OBR, with sixth value "4" and no
            ' component rows.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "38", "0", "0", "60", "CE", "O ", "Y ", "", "NULL", "Transport Logistics Of Collected Sample ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "38", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "38", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "38", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "38", "4", "0", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "38", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "38", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "39", "0", "0", "200", "CE", "O ", "Y ", "", "NULL", "Collector's Comment ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "39", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "39", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "39", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "39", "4", "0", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "39", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "39", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "40", "0", "0", "60", "CE", "O ", "", "", "NULL", "Transport Arrangement Responsibility ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "40", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "40", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "40", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "40", "4", "0", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "40", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "40", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "41", "0", "0", "30", "ID", "O ", "", "0224", "NULL", "Transport Arranged ") Then
            ' OBR-41 above passes "30", the largest sixth value among the OBR "ID" fields, and
            ' OBR-42 passes "1". Their tenth values, "0224" and "0225", are the last four-digit
            ' tenth values in OBR.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "42", "0", "0", "1", "ID", "O ", "", "0225", "NULL", "Escort Required ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "43", "0", "0", "200", "CE", "O ", "Y ", "", "NULL", "Planned Patient Transport Comment ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "43", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "43", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "43", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "43", "4", "0", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "43", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBR", "43", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            ' This ends the OBR rows, fields 1 to 43. OBX follows in the same form, with
            ' four-digit tenth values and "NULL" as the eleventh value.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "1", "0", "0", "4", "SI", "O ", "", "", "NULL", "Set ID - OBX ") Then
            ' OBX-1 above passes "O " and OBR-1 passes "C ". Both are "SI" fields with sixth value
            ' "4". The OBX rows run from field 1 to field 17 with no gaps.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "2", "0", "0", "2", "ID", "R ", "", "0125", "NULL", "Value Type ") Then
            ' OBX-2 above is one of three OBX field rows marked "R ", with OBX-3 and OBX-11. Every
            ' OBX field row except OBX-5, OBX-8 and OBX-17 passes "" as its repeat flag.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "3", "0", "0", "590", "CE", "R ", "", "", "NULL", "Observation Identifier ") Then
            ' OBX-3 above passes "590", the largest sixth value on any CE field row in the chain.
            ' Its six component rows follow.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "3", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "3", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "3", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "3", "4", "0", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "3", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "3", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "4", "0", "0", "20", "ST", "C ", "", "", "NULL", "Observation Sub-ID ") Then
            ' OBX-4 above is an "ST" field passing "C " with sixth value "20", like OBR-13 and
            ' OBR-21 in its optionality.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "5", "0", "0", "65536", "varies", "C ", "Y ", "", "NULL", "Observation Value ") Then
            ' OBX-5 above has the largest sixth value in the list, "65536". It is also the only
            ' row whose type code, "varies", is in lower case. Both values are passed exactly as
            ' written.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "6", "0", "0", "60", "CE", "O ", "", "", "NULL", "Units ") Then
            ' OBX-6 above is a CE field passing "O ", "60" and an empty repeat flag, as OBR-12 and
            ' OBR-40 do. Its six component rows follow.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "6", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "6", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "6", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "6", "4", "0", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "6", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "6", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "7", "0", "0", "10", "ST", "O ", "", "", "NULL", "References Range ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "8", "0", "0", "5", "ID", "O ", "Y ", "0078", "NULL", "Abnormal Flags ") Then
            ' OBX-8 above is the only repeating "ID" field in OBX, and it carries "0078". OBX-10
            ' and OBX-11 after it carry "0080" and "0085".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "9", "0", "0", "5", "NM", "O ", "", "", "NULL", "Probability ") Then
            ' OBX-9 above is the only "NM" field row in OBX. Its sixth value, "5", is the same as
            ' that of OBX-8.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "10", "0", "0", "2", "ID", "O ", "", "0080", "NULL", "Nature of Abnormal Test ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "11", "0", "0", "1", "ID", "R ", "", "0085", "NULL", "Observe Result Status ") Then
            ' OBX-11 above is an "ID" field marked "R ", with sixth value "1" and tenth value
            ' "0085". It is the last OBX row marked "R ".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "12", "0", "0", "26", "TS", "C ", "", "", "NULL", "Date Last Obs Normal Values ") Then
            ' OBX-12 above is a "TS" field marked "C ", and OBX-14 is marked "O ". Every TS field
            ' in OBR passes "" instead, so the optionality of a TS row here depends on the
            ' segment, not on the type.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "12", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "12", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "13", "0", "0", "20", "ST", "O ", "", "", "NULL", "User Defined Access Checks ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "14", "0", "0", "26", "TS", "O ", "", "", "NULL", "Date/Time of the Observation ") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "14", "1", "0", "NULL", "ST", "", "", "", "NULL", "time of an event") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "14", "2", "0", "NULL", "ST", "", "", "", "NULL", "degree of precision") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "15", "0", "0", "60", "CE", "C ", "", "", "NULL", "Producer's ID ") Then
            ' OBX-15 above is the only CE field in OBX marked "C ". OBX-3 passes "R ", and OBX-6
            ' and OBX-17 pass "O ".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "15", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "15", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "15", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "15", "4", "0", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "15", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "15", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "0", "0", "80", "XCN", "O ", "", "", "NULL", "Responsible Observer ") Then
            ' OBX-16 above is an XCN field passing "80" and an empty repeat flag, while the three
            ' XCN fields in OBR pass "Y ". Its 21 rows otherwise line up with those of OBR-10.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "1", "0", "NULL", "ST", "", "", "", "NULL", "ID number (ST)") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "2", "0", "NULL", "ST", "", "", "", "NULL", "family name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "3", "0", "NULL", "ST", "", "", "", "NULL", "given name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "4", "0", "NULL", "ST", "", "", "", "NULL", "middle initial or name") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "5", "0", "NULL", "ST", "", "", "", "NULL", """suffix (e.g., JR or III)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "6", "0", "NULL", "ST", "", "", "", "NULL", """prefix (e.g., DR)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "7", "0", "NULL", "ST", "", "", "", "NULL", """degree (e.g., MD)""") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "8", "0", "NULL", "ID", "", "", "0297", "NULL", "source table") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "9", "0", "NULL", "HD", "", "", "", "NULL", "assigning authority") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "9", "1", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "9", "2", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "9", "3", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "10", "0", "NULL", "ID", "", "", "0200", "NULL", "name type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "11", "0", "NULL", "ST", "", "", "", "NULL", "identifier check digit") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "12", "0", "NULL", "ID", "", "", "0061", "NULL", "code identifying the check digit scheme employed") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "13", "0", "NULL", "IS", "", "", "0203", "NULL", "identifier type code") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "14", "0", "NULL", "HD", "", "", "", "NULL", "assigning facility ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "14", "1", "NULL", "IS", "", "", "0300", "NULL", "namespace ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "14", "2", "NULL", "ST", "", "", "", "NULL", "universal ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "16", "14", "3", "NULL", "ID", "", "", "0301", "NULL", "universal ID type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "17", "0", "0", "80", "CE", "O ", "Y ", "", "NULL", "Observation Method ") Then
            ' OBX-17 above is the last OBX field, a repeating CE with sixth value "80". Its six
            ' component rows are the last rows in the chain to pass "NULL".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "17", "1", "0", "NULL", "ID", "", "", "", "NULL", "identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "17", "2", "0", "NULL", "ST", "", "", "", "NULL", "text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "17", "3", "0", "NULL", "ST", "", "", "", "NULL", "name of coding system") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "17", "4", "0", "NULL", "ID", "", "", "", "NULL", "alternate identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "17", "5", "0", "NULL", "ST", "", "", "", "NULL", "alternate text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "OBX", "17", "6", "0", "NULL", "ST", "", "", "", "NULL", "name of alternate coding system") Then
            ' If any row up to this one fails, none of the FT1, RXE, RXR, RXC, ZRX or AL1 rows
            ' after it is attempted.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "FT1", "1", "0", "0", "", "ST", "R", "", "", "", "FT Set-ID") Then
            ' From the FT1 call above onward, the rows follow a third form. The sixth and eleventh
            ' values are "", and the optionality is "R" or "W" with no trailing space, whereas the
            ' earlier rows pad it to "R " and "O ". Padded and unpadded codes are different
            ' strings and reach the store exactly as written. Only the listed FT1 field numbers
            ' get rows, and nothing is added for the numbers in between.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "FT1", "2", "0", "0", "", "ST", "R", "", "", "", "Transaction ID") Then
            ' FT1-2 above passes "ST" and "R", as FT1-1 does. FT1-4, typed "DR", is the third and
            ' last FT1 row passing "R", and every later FT1 row passes "W".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "FT1", "4", "0", "0", "", "DR", "R", "", "", "", "Transaction Date") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "FT1", "6", "0", "0", "", "IS", "W", "", "", "", "Transaction Type") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "FT1", "7", "1", "0", "", "CWE", "W", "", "", "", "Transaction Code") Then
            ' Both components of FT1-7, the row above and the next, pass "CWE". Both components of
            ' FT1-25 pass "CNE".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "FT1", "7", "2", "0", "", "CWE", "W", "", "", "", "Transaction Description") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "FT1", "10", "0", "0", "", "NM", "W", "", "", "", "Transaction Quantity") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "FT1", "16", "0", "0", "", "PL", "W", "", "", "", "Assigned Patient Location") Then
            ' FT1-16 above is typed "PL" and FT1-20 "XCN", and no component rows follow either.
            ' The XCN fields in OBR and OBX, by contrast, have their parts listed.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "FT1", "19", "0", "0", "", "CWE", "W", "", "", "", "Diagnosis Code") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "FT1", "20", "0", "0", "", "XCN", "W", "", "", "", "Performed By") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "FT1", "25", "1", "0", "", "CNE", "W", "", "", "", "Procedure Code") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "FT1", "25", "2", "0", "", "CNE", "W", "", "", "", "Procedure Description") Then
            ' This is the last FT1 row. FT1 takes twelve calls for ten field numbers, because
            ' FT1-7 and FT1-25 take two each.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "1", "0", "0", "", "TQ", "W", "", "", "", "Quantity/Timing") Then
            ' From the RXE call above to the end of the chain, every row passes "W" as the
            ' optionality. Every row also passes "" for the sixth, ninth, tenth and eleventh
            ' values.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "1", "1", "0", "", "CQ", "W", "", "", "", "Quantity") Then
            ' The component rows of RXE-1, starting above, are typed "CQ", while the RXE-1 field
            ' row itself passes "TQ". That field row is the only RXE row whose type is not "CQ".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "1", "2", "0", "", "CQ", "W", "", "", "", "Interval") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "1", "3", "0", "", "CQ", "W", "", "", "", "Duration") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "1", "4", "0", "", "CQ", "W", "", "", "", "Start Date/Time") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "1", "5", "0", "", "CQ", "W", "", "", "", "End Date/Time") Then
            ' Component 5 above ends RXE-1, which takes six calls: the field row and components
            ' "1" to "5", each with sub-component "0".
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "2", "0", "0", "", "CQ", "W", "", "", "", "Give Code") Then
            ' RXE-2 above is a field row followed by two component rows, "Identifier" and "Text",
            ' and RXE-7 has the same shape. Each other RXE field from 3 to 27 is a single row.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "2", "1", "0", "", "CQ", "W", "", "", "", "Identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "2", "2", "0", "", "CQ", "W", "", "", "", "Text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "3", "0", "0", "", "CQ", "W", "", "", "", "Give Amount Min") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "4", "0", "0", "", "CQ", "W", "", "", "", "Give Amount Max") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "5", "0", "0", "", "CQ", "W", "", "", "", "Give Units") Then
            ' From RXE-1 component 1 to the end of the chain, every row passes "CQ" as its type
            ' and "0" as its sub-component. Together with the shared "W" and empty values, these
            ' rows differ only in segment, field, component and description.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "6", "0", "0", "", "CQ", "W", "", "", "", "Give Dosage Form") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "7", "0", "0", "", "CQ", "W", "", "", "", "Provider's Administration Instructions") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "7", "1", "0", "", "CQ", "W", "", "", "", "Identifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "7", "2", "0", "", "CQ", "W", "", "", "", "Text") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "8", "0", "0", "", "CQ", "W", "", "", "", "Deliver-To Location") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "9", "0", "0", "", "CQ", "W", "", "", "", "Substitution Status") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "10", "0", "0", "", "CQ", "W", "", "", "", "Dispense Amount") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "11", "0", "0", "", "CQ", "W", "", "", "", "Dispense Units") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "12", "0", "0", "", "CQ", "W", "", "", "", "Number of Refills") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "13", "0", "0", "", "CQ", "W", "", "", "", "Ordering Provider's DEA Number") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "14", "0", "0", "", "CQ", "W", "", "", "", "Pharmacist/Treatment Supplier's Verifier ID") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "15", "0", "0", "", "CQ", "W", "", "", "", "Prescription Number") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "16", "0", "0", "", "CQ", "W", "", "", "", "Number of Refills Remaining") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "17", "0", "0", "", "CQ", "W", "", "", "", "Number of Refills/Doses Dispensed") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "18", "0", "0", "", "CQ", "W", "", "", "", "D/T of Most Recent Refill or Dose Dispensed") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "19", "0", "0", "", "CQ", "W", "", "", "", "Total Daily Dose") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "20", "0", "0", "", "CQ", "W", "", "", "", "Needs Human Review") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "21", "0", "0", "", "CQ", "W", "", "", "", "Special Dispensing Instructions") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "22", "0", "0", "", "CQ", "W", "", "", "", "Give Per") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "23", "0", "0", "", "CQ", "W", "", "", "", "Give Rate Amount") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "24", "0", "0", "", "CQ", "W", "", "", "", "Give Rate Units") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "25", "0", "0", "", "CQ", "W", "", "", "", "Give Strength") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "26", "0", "0", "", "CQ", "W", "", "", "", "Give Strength Units") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXE", "27", "0", "0", "", "CQ", "W", "", "", "", "Give Indication") Then
            ' RXE-27 above is the last RXE row. RXE has a row for each field from 1 to 27 with no
            ' gaps, and 36 calls in all once the component rows of RXE-1, RXE-2 and RXE-7 are
            ' counted.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXR", "1", "0", "0", "", "CQ", "W", "", "", "", "Route") Then
            ' RXR-1 above starts six field rows, RXR-1 to RXR-6, each with component "0". Because
            ' they come after RXE in the chain, a failure at any RXE row leaves every RXR row
            ' unattempted.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXR", "2", "0", "0", "", "CQ", "W", "", "", "", "Administration Site") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXR", "3", "0", "0", "", "CQ", "W", "", "", "", "Administration Device") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXR", "4", "0", "0", "", "CQ", "W", "", "", "", "Administration Method") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXR", "5", "0", "0", "", "CQ", "W", "", "", "", "Routing Instruction") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXR", "6", "0", "0", "", "CQ", "W", "", "", "", "Administration Site Modifier") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXC", "1", "0", "0", "", "CQ", "W", "", "", "", "RX Component Type") Then
            ' RXC-1 above starts eleven field rows, RXC-1 to RXC-11. RXC-10 and RXC-11 repeat the
            ' descriptions "Dispense Amount" and "Dispense Units" of RXE-10 and RXE-11, and only
            ' the segment argument keeps these rows distinct.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXC", "2", "0", "0", "", "CQ", "W", "", "", "", "Component Code") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXC", "3", "0", "0", "", "CQ", "W", "", "", "", "Component Amount") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXC", "4", "0", "0", "", "CQ", "W", "", "", "", "Component Units") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXC", "5", "0", "0", "", "CQ", "W", "", "", "", "Component Strength") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXC", "6", "0", "0", "", "CQ", "W", "", "", "", "Component Strength Units") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXC", "7", "0", "0", "", "CQ", "W", "", "", "", "Supplementary Code") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXC", "8", "0", "0", "", "CQ", "W", "", "", "", "Component Drug Strength Volume") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXC", "9", "0", "0", "", "CQ", "W", "", "", "", "Component Drug Strength Volume Units") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXC", "10", "0", "0", "", "CQ", "W", "", "", "", "Dispense Amount") Then
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "RXC", "11", "0", "0", "", "CQ", "W", "", "", "", "Dispense Units") Then
            ' After RXC-11 above, only two calls remain, ZRX-3 and AL1-3 component 2. A failure at
            ' any RXC row leaves both unattempted.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "ZRX", "3", "0", "0", "", "CQ", "W", "", "", "", "Barcode") Then
            ' HL7 reserves segment IDs beginning with Z for locally defined segments. So the ZRX-3
            ' row above describes a local field rather than one defined by the 2.1 standard.
            blnResult = False
         ElseIf Not ado.AddInterfaceHL7FieldDefinitions("2.1", "AL1", "3", "2", "0", "", "CQ", "W", "", "", "", "Latex Allergy") Then
            ' The AL1 call above is the last in the chain. Its failure still returns False, even
            ' though every earlier call was attempted and returned True.
            blnResult = False
         Else
            ' Reached only when every call in the chain returned True. A single False anywhere
            ' skips this branch.
            blnResult = True
         End If
         ' This is the only exit point, since the chain has no early Return. Adding a row means
         ' adding one more ElseIf and False pair before the Else, not a separate check after it.
         Return blnResult
      End Function

#End Region

   End Class

End Namespace
