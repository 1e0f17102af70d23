' Fills an HL7DefaultMap with the default outbound mapping rows for notes. Each row goes to
' HL7ADO.AddInterfaceDefaultMapLines with a segment, a field, component indexes, a format, a
' data-item name, a sort order and ten Boolean flags. Rows cover MSH, EVN, PID and OBX, then pair
' most document items between a TXA placement and an OBR placement. In each pair the first eight
' flags of one row are the exact inverse of the other's, and the same split picks MDM^T02 or
' ORU^R01 for MSH-9 and EVN-1. The ninth and tenth flags separately split a few groups. Calls run
' in listed order, and the first False return ends the function with False.
Imports System.Data.SqlClient
Imports IsoGen.IsoGenConversions
Namespace HL7
Partial Public Class clsHL7DataLoad
    ''' <summary>
    ''' Argument order in every call is map, segment name, field number, minor tag, component,
    ''' format, mapping name, sort order, then the ten flags. The result is True only if every call
    ''' returns True. On the first failure the function returns False at once, and nothing here
    ''' removes the rows that earlier calls already registered in mapToAddTo.
    ''' </summary>
    Friend Shared Function LoadDefaultNotesOutboundMapLines(ByVal mapToAddTo As HL7DefaultMap, ByVal ado As HL7ADO) As Boolean
#Region "Variable Declarations"
        ' Scratch values shared by all blocks. Each block reassigns all five before its call, so
        ' no value carries over from one block to the next. Minor tag values used here are 0, 1, 2
        ' and 3. Nonzero values point at a component of a composite field; for example, PID-5
        ' takes 1 for the last name and 2 for the first name.
        Dim intMinorTagNumber As Integer
        ' Every row in this function passes 0 here. Only the minor tag varies among the position
        ' indexes.
        Dim intComponentNumber As Integer
        ' Two prefixes appear. Literal= is followed by the fixed text for the field, and
        ' HISFormat= is followed by a date/time pattern. Many rows pass an empty format and rely
        ' on the mapping name alone.
        Dim strDataFormat As String
        ' The same mapping name is often registered more than once, once per placement. For
        ' example, TXASetID goes to TXA-1 under one flag pattern and to OBR-1 under the inverse
        ' pattern.
        Dim strDataMapping As String
        ' Only four rows use a nonzero value: MSH-1 with 10, MSH-2 with 20, PID-7 with 100 and
        ' PID-8 with 110. Every other row passes 0.
        Dim intSortOrder As Integer
#End Region
        'For clarity MSH fields are listed first then the rest of the message in order.
#Region "MSH"
        ' MSH-1 is the HL7 field separator itself, so it is written as the literal pipe rather
        ' than read from data. Sort orders 10 and 20 keep MSH-1 ahead of MSH-2 wherever sort order
        ' is applied.
        intSortOrder = 10
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "Literal=|"
        strDataMapping = "MessageHeader"
        ' All ten flags are True, so this row is registered the same way under every flag
        ' combination.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 1, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 20
        intMinorTagNumber = 0
        intComponentNumber = 0
        ' VB string literals do not treat the backslash as an escape, so this literal is exactly
        ' four characters. In HL7 order these are the component separator ^, the repetition
        ' separator ~, the escape character \ and the subcomponent separator &.
        strDataFormat = "Literal=^~\&"
        strDataMapping = "ControlCharacters"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 2, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        ' MSH-3 is registered twice with different literals. This row has flag 10 False and flag 9
        ' True, and the next row has the reverse. The same flag 9/10 split recurs later for the
        ' current-attending, secondary-signer and primary-attending groups.
        strDataFormat = "Literal=NeoData"
        strDataMapping = "SendingApplication"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 3, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, False) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "Literal=NeonatalNotesManager"
        strDataMapping = "SendingApplication"
        ' Mirror of the previous MSH-3 row: flag 9 is False and flag 10 is True. Both rows share
        ' the mapping name and differ only in the literal text.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 3, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, False, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "Literal=Garvefen"
        strDataMapping = "SendingFacility"
        ' The sending facility is fixed literal text for all flag combinations.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 4, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        ' The text after HISFormat= uses .NET custom date-time letters. Read that way,
        ' yyyyMMddHHmm yields 12 digits with no separators: 4 for the year, then 2 each for month,
        ' day, 24-hour hour and minute.
        strDataFormat = "HISFormat=yyyyMMddHHmm"
        strDataMapping = "MessageDateTime"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 7, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        ' MSH-9 is split into component 1 (message type) and component 2 (trigger). This row and
        ' the next use flags F,F,T,T,T,T,T,T, matching the TXA rows further down, and they yield
        ' MDM^T02.
        intMinorTagNumber = 1
        intComponentNumber = 0
        strDataFormat = "Literal=MDM"
        strDataMapping = "MDMMessageType"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 2
        intComponentNumber = 0
        strDataFormat = "Literal=T02"
        strDataMapping = "MDMTrigger"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        ' These two rows carry the inverse first-eight-flag pattern T,T,F,F,F,F,F,F, matching the
        ' OBR rows, and yield ORU^R01. The mapping names MDMMessageType and MDMTrigger are the
        ' same as in the MDM rows; only the literal differs.
        intMinorTagNumber = 1
        intComponentNumber = 0
        strDataFormat = "Literal=ORU"
        strDataMapping = "MDMMessageType"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 2
        intComponentNumber = 0
        strDataFormat = "Literal=R01"
        strDataMapping = "MDMTrigger"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 9, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        ' MSH-10, MSH-11 and MSH-12 take no format, so their content comes entirely from the named
        ' data items, under all flag combinations.
        strDataMapping = "MessageControlID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 10, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "ProcessingID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 11, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "HL7Version"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "MSH", 12, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
#End Region
#Region "EVN"
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        ' EVN-1 repeats the trigger chosen for MSH-9.2. T02 is paired with the MDM flag pattern
        ' here, and R01 is paired with the ORU pattern in the next row, so the two fields agree
        ' under each pattern.
        strDataFormat = "Literal=T02"
        strDataMapping = "MDMEVNTrigger"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "EVN", 1, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "Literal=R01"
        strDataMapping = "MDMEVNTrigger"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "EVN", 1, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        ' Uses the same 12-digit pattern as MSH-7, so the event time and the message time come out
        ' with identical precision.
        strDataFormat = "HISFormat=yyyyMMddHHmm"
        strDataMapping = "MDMEVNMessageDateTime"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "EVN", 2, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
#End Region
#Region "PID"
        intSortOrder = 0
        ' PID-2 and PID-3 take their identifier in component 1 only.
        intMinorTagNumber = 1
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "SecondaryID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 2, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 1
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "MedRecId"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 3, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 1
        intComponentNumber = 0
        strDataFormat = ""
        ' PID-5 is written as two components of one field: component 1 holds the last name and
        ' component 2 holds the first name. This follows HL7 name order, with family name first.
        strDataMapping = "LastName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 2
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "FirstName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 5, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 100
        intMinorTagNumber = 0
        intComponentNumber = 0
        ' This is a date-only pattern, so the birth date comes out as 8 digits (year, month, day).
        ' The row also carries sort order 100, one of only four nonzero sort orders.
        strDataFormat = "HISFormat=yyyyMMdd"
        strDataMapping = "BirthDate"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 7, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 110
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        ' Sort order 110 places Sex after BirthDate (100) wherever sort order is applied.
        strDataMapping = "Sex"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 8, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        'Garvefen Unique Number
        intSortOrder = 0
        intMinorTagNumber = 1
        intComponentNumber = 0
        strDataFormat = ""
        ' Only component 1 of PID-18 is filled.
        strDataMapping = "HospitalID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "PID", 18, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
#End Region
#Region "OBX"
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        ' All three OBX rows have every flag True, so the OBX layout is the same whichever of the
        ' TXA or OBR sides applies. OBX-2 is fixed to TX.
        strDataFormat = "Literal=TX"
        strDataMapping = "MDMValueType"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 2, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        ' The OBX-3 and OBX-5 values come from the per-line data items named here, with no format
        ' applied.
        strDataMapping = "OutboundDocumentLineID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 3, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "LineText"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBX", 5, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
#End Region
#Region "TXA or OBR"
        ' From here on, most items come as a pair of rows. The first row has flags F,F,T,T,T,T,T,T
        ' and targets TXA, which is the side that sends MDM^T02 in MSH-9. The second row has
        ' T,T,F,F,F,F,F,F and targets OBR or no segment, which is the side that sends ORU^R01.
        ' Flags 9 and 10 are usually True on both rows.
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "TXASetID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 1, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "TXASetID"
        ' The same set ID is placed in OBR-1 on the ORU side, so OBR-1 stands in for TXA-1.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 1, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DocumentType"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 2, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DocumentType"
        ' On the ORU side the document type moves from TXA-2 to OBR-21.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 21, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        ' The literal FT is supplied only on the TXA side.
        strDataFormat = "Literal=FT"
        strDataMapping = "DocumentContentPresentation"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 3, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DocumentContentPresentation"
        ' The segment name is empty, and the field slot receives intSortOrder, which was just set
        ' to 0. On the ORU side, therefore, DocumentContentPresentation is registered with no
        ' segment, field 0 and no literal.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        ' The six Preparer rows all have every flag True. Each is registered with an empty segment
        ' and field 0 under all flag combinations.
        strDataMapping = "PreparerDictationCode"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PreparerLastName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PreparerFirstName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PreparerUserID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PreparerNPI"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PreparerFullName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "HISFormat=yyyyMMddHHmm"
        strDataMapping = "DocumentDateTime"
        ' The document time goes to TXA-6 in 12-digit form on the MDM side. The next row gives the
        ' ORU side the same format but no segment.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 6, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "HISFormat=yyyyMMddHHmm"
        strDataMapping = "DocumentDateTime"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        ' The six current-attending rows all have flag 9 True and flag 10 False. This is the same
        ' split as the first MSH-3 row, and the inverse of the primary-attending rows at the end
        ' of the function.
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "CurrentAttendingDictationCode"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "CurrentAttendingFullName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "CurrentAttendingFirstName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "CurrentAttendingLastName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "CurrentAttendingUserID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "CurrentAttendingNPI"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, False) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "TranscriptionistID"
        ' The transcriptionist goes to TXA-11 on one side and OBR-35 on the other.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 11, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "TranscriptionistID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 35, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DocumentID"
        ' The document ID goes to TXA-12 on the MDM side and to OBR-3 on the ORU side.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 12, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DocumentID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 3, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DepartmentID"
        ' The department goes to TXA-15 on the MDM side and to OBR-20 on the ORU side.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 15, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DepartmentID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 20, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DocumentCompletionStatus"
        ' The completion status goes to TXA-17 on the MDM side and to OBR-25 on the ORU side.
        ' Neither row has a format.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 17, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DocumentCompletionStatus"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 25, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "Literal=U"
        strDataMapping = "DocumentConfidentialityStatus"
        ' TXA-18, TXA-19 and TXA-20 each get a fixed literal (U, AV and AC) on the MDM side only.
        ' Each companion row on the ORU side has an empty segment, field 0 and no literal.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 18, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DocumentConfidentialityStatus"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "Literal=AV"
        strDataMapping = "DocumentAvailabilityStatus"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 19, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DocumentAvailabilityStatus"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "Literal=AC"
        strDataMapping = "DocumentStorageStatus"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 20, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DocumentStorageStatus"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        ' On the MDM side this value goes to component 1 of TXA-22. The ORU-side row uses minor
        ' tag 0 and no segment.
        intMinorTagNumber = 1
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "LastTransmittedByUserName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 22, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "LastTransmittedByUserName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "HISFormat=yyyyMMddHHmm"
        strDataMapping = "ServiceDateTime"
        ' This pairing is reversed compared with most of the section. The MDM-side row has no
        ' segment, and the ORU-side row places the value in OBR-6. The transcription and dictation
        ' times that follow work the same way, with OBR-8 and OBR-7.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "HISFormat=yyyyMMddHHmm"
        strDataMapping = "ServiceDateTime"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 6, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "HISFormat=yyyyMMddHHmm"
        strDataMapping = "TranscriptionDateTime"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "HISFormat=yyyyMMddHHmm"
        strDataMapping = "TranscriptionDateTime"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 8, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "HISFormat=yyyyMMddHHmm"
        strDataMapping = "DictationDateTime"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "HISFormat=yyyyMMddHHmm"
        strDataMapping = "DictationDateTime"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 7, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        ' Revision is registered under every flag combination with an empty segment and field 0.
        strDataMapping = "Revision"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        ' The Discharge, Admit and Daily attending groups each register the same six items
        ' (UserID, NPI, DictationCode, FullName, FirstName, LastName). All flags are True and each
        ' row has an empty segment and field 0.
        strDataMapping = "DischargeAttendingUserID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DischargeAttendingNPI"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DischargeAttendingDictationCode"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DischargeAttendingFullName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DischargeAttendingFirstName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DischargeAttendingLastName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "AdmitAttendingUserID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "AdmitAttendingNPI"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "AdmitAttendingDictationCode"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "AdmitAttendingFullName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "AdmitAttendingFirstName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "AdmitAttendingLastName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DailyAttendingUserID"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DailyAttendingNPI"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DailyAttendingDictationCode"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DailyAttendingFullName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DailyAttendingFirstName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "DailyAttendingLastName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimarySignerUserID"
        ' For the primary signer, UserID, NPI, FullName and SignedOn are registered with every
        ' flag True and no segment. Only the dictation code and the name parts take positions.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimarySignerNPI"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 1
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimarySignerDictationCode"
        ' On the MDM side TXA-9 is built from three components: 1 is the dictation code, 2 is the
        ' last name and 3 is the first name. These are set by this row and the two TXA-9 rows
        ' below.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 9, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimarySignerDictationCode"
        ' On the ORU side only the dictation code gets a position, in OBR-32 with no component
        ' split. The first-name and last-name rows for that side have no segment.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 32, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimarySignerFullName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimarySignerFirstName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 3
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimarySignerFirstName"
        ' The first name goes into component 3 of TXA-9. The row just above gives the same item an
        ' empty segment on the ORU side.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 9, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimarySignerLastName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 2
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimarySignerLastName"
        ' The last name goes into component 2 of TXA-9, between the dictation code in component 1
        ' and the first name in component 3.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 9, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "HISFormat=yyyyMMddHHmm"
        ' The signing time uses the 12-digit pattern under all flag combinations, with an empty
        ' segment and field 0.
        strDataMapping = "PrimarySignedOn"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, True) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "SecondarySignerUserID"
        ' The secondary-signer block mirrors the primary-signer block, using TXA-5 and OBR-33 in
        ' place of TXA-9 and OBR-32. Each of its ten rows has flag 10 False, matching the
        ' current-attending group and the first MSH-3 row.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "SecondarySignerNPI"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 1
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "SecondarySignerDictationCode"
        ' The secondary signer fills TXA-5 components 1, 2 and 3 with the dictation code, last
        ' name and first name, in the same order as TXA-9.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 5, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "SecondarySignerDictationCode"
        ' On the ORU side the secondary signer's dictation code goes to OBR-33. The inverse
        ' first-eight-flag pattern is kept, and flag 10 is still False.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "OBR", 33, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "SecondarySignerFullName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "SecondarySignerFirstName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 3
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "SecondarySignerFirstName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 5, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "SecondarySignerLastName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, False, False, False, False, False, False, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 2
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "SecondarySignerLastName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "TXA", 5, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, False, False, True, True, True, True, True, True, True, False) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = "HISFormat=yyyyMMddHHmm"
        strDataMapping = "SecondarySignedOn"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, True, False) Then Return False

        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimaryAttendingUserID"
        ' The six primary-attending rows have flag 9 False and flag 10 True. This is the inverse
        ' of the current-attending group and matches the second MSH-3 row. All six rows have an
        ' empty segment and field 0.
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, False, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimaryAttendingNPI"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, False, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimaryAttendingDictationCode"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, False, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimaryAttendingFullName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, False, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimaryAttendingFirstName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, False, True) Then Return False
        intSortOrder = 0
        intMinorTagNumber = 0
        intComponentNumber = 0
        strDataFormat = ""
        strDataMapping = "PrimaryAttendingLastName"
        If Not ado.AddInterfaceDefaultMapLines(mapToAddTo, "", intSortOrder, intMinorTagNumber, intComponentNumber, strDataFormat, strDataMapping, intSortOrder, True, True, True, True, True, True, True, True, False, True) Then Return False
#End Region
        ' This line is reached only when every one of the calls above returned True.
        Return True
    End Function

End Class
End Namespace
