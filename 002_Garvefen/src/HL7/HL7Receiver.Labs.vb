' Turns an XML-parsed HL7 lab result message into SQL insert statements for the LabData and
' LabDataSupplemental tables, then hands them to ORUWriteToDatabase in one batch. Lab first checks
' the database connection and the header fields, then walks each OBR node. For each OBR it
' collects order-level fields, builds a panel insert with date and time placeholders, adds
' supplemental rows for each LabAddress and for order-level details, and adds one LabData insert
' per qualifying OBX. Date/time pairs gathered from blood gas and drug screen values across all
' OBRs decide, after the loop, which copies of the last panel insert get their placeholders filled
' and are queued. Failures are recorded through WriteMessageToDB or the critical log, and the
' Boolean result tells the caller whether the message was taken.
Option Strict On
Imports System.Threading

Namespace HL7
Partial Public Class HL7Receiver
    Implements IHL7Interface


#Region " Functions for processing HL7 labs "

    ''' <summary>
    ''' Returns True when the message was stored, when labs are disabled, or when the batch write
    ''' reported a critical error that only reaches the critical log. Returns False on validation,
    ''' translation or database failures, on a thread abort, and on a message ignored for having no
    ''' LabData rows. Statements are only queued in AllSQLStmts until ORUWriteToDatabase runs near
    ''' the end, so an early return issues no lab-table inserts from this method.
    ''' </summary>
    Private Function Lab(ByVal message As HL7Message) As Boolean


        ' Text for fail entries and critical log entries, reused by each failure path.
        Dim pvtMsg As String = ""
        ' Holds the VALUES (...) half of whichever insert is being built, and the full statement
        ' once it is joined with Where.
        Dim pvtSQLStmt As String = ""
        Dim MSH10 As String = ""

        Dim sMessageControlID As String = ""
        Dim sLabName As String = ""
        Dim sLabMnemonic As String = ""
        Dim sLabAddress1 As String = ""
        Dim sLabAddress2 As String = ""
        Dim sLabCity As String = ""
        Dim sLabState As String = ""
        Dim sLabZip As String = ""
        Dim sLabPhone As String = ""
        Dim sTrigger As String = ""
        Dim sHospitalID As String = ""
        Dim sDepartmentID As String = ""
        Dim sSessionNum As String = ""
        Dim sLabDate As String = ""
        Dim sLabTime As String = ""
        Dim sLabType As String = ""
        Dim sLabName_Result As String = ""
        Dim sLabTable As String = ""
        Dim sComment As String = ""
        Dim sPhysicianName As String = ""
        Dim sReportReleaseDateTime As String = ""
        Dim sSpecimenCollectDate As String = ""
        Dim sSpecimenSource As String = ""
        Dim sPhysicianofRecordFirstName As String = ""
        Dim sPhysicianofRecordLastName As String = ""
        Dim sPhysicianofRecordID As String = ""
        Dim sResultstatusOBR As String = ""
        Dim sObxLabType As String = ""
        Dim sResult As String = ""
        Dim sReferenceRange As String = ""
        Dim sAbnormalFlags As String = ""
        Dim sUnits As String = ""
        Dim sObxComment As String = ""
        Dim sObservationDate As String = ""
        Dim sObservationTime As String = ""
        Dim sDataType As String = ""
        Dim sObxLabTable As String = ""
        Dim sObxLabName_Result As String = ""
        Dim sPerformingLabMnemonic As String = ""
        Dim sResultStatus As String = ""
        ' Next free slot in AllSQLStmts. After the loops it is the number of queued statements;
        ' every queued insert advances it, not only note rows.
        Dim NTECount As Integer = 0
        Dim iReviewed As Integer
        Dim sMessage As String = ""
        ' The upper bound of 500 gives 501 slots, shared by every LabDataSupplemental, LabData and
        ' panel insert across all OBRs of one message. A write past the last slot raises an
        ' exception that the general Catch turns into a fail entry. The array is trimmed to
        ' NTECount entries before the batch write.
        Dim AllSQLStmts(500) As String
        ' Holds the INSERT INTO ... column list, not a filter. Each builder appends a column name
        ' here in step with its value in pvtSQLStmt, so the two lists stay aligned.
        Dim Where As String = ""
        ' Lower-cased OBX lab type of the last LabData value actually queued. It is compared with
        ' the next TX value when UseOBXtextNotes is on.
        Dim pvtLastLabType As String = ""
        Dim MedRecID As String = ""
        ' True while OBR-level NTE comments are still being collected. It is reset to True for
        ' each OBR and cleared by the first NTE that directly follows an OBX.
        Dim bFromComment As Boolean = False
        ' Passed to TranslateTable for each OBX lab type and read when a value goes to a blood gas
        ' or drug screen table. The value left by the latest translation is the one used.
        Dim OBR2Point2 As Boolean
        ' Despite its name, this is set True when the order-level supplemental row has at least
        ' one field beyond SessionNum and MessageControlID. It decides whether that row is queued.
        Dim bHasSessionNum As Boolean = False
        ' Parallel arrays of the distinct observation date and time pairs seen on blood gas and
        ' drug screen values, across all OBRs. Each panel row written at the end comes from one
        ' pair.
        Dim setValueBloodGas As String()
        Dim setTimeBloodGas As String()
        ' Panel insert for LabData, containing the literal INSERTDATEHERE and INSERTTIMEHERE
        ' tokens. Each OBR with a lab name id overwrites it, so the last such OBR's statement is
        ' the template for every panel row.
        Dim sPanelSQLStmt As String = ""
        ' Parallel date and time arrays of blood gas and drug screen values whose translation left
        ' OBR2Point2 set. A pair found here suppresses the panel row for the same pair. Unlike the
        ' arrays above, duplicates are kept.
        Dim setValue As String()
        Dim setTime As String()

        ' Load the original XML message
        Dim xmlMessage As New Xml.XmlDocument
        ' Reparses the message's XML into a separate XmlDocument; all XPath queries below run
        ' against this document.
        xmlMessage.LoadXml(message.XMLDoc.InnerXml)

        ' ******************************************************
        ' Create an HL7ADO object
        Dim hl7DB As New HL7ADO(ConnectionString)
        ' ******************************************************

        ' ******************************************************
        ' Test the Connection
        If hl7DB.TestConnection = False Then
            ' ******************************************************

            ' Write a critical log entry
            _logging.WriteCriticalLogEntry(Thread.CurrentThread.Name & ": Could not connect to database.  Unable to process lab message." & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText)

            ' Return False
            Lab = False
            ' No WriteMessageToDB call is made on this path; the raw message text goes to the
            ' critical log instead.
            Exit Function

        Else

            ' Any exception raised inside this block, including a write past the end of
            ' AllSQLStmts, lands in one of the two handlers at the end.
            Try

                ' If we're using labs
                If (ProcessLabs = True) Then

                    ' If message has multiple MSH segments
                    Dim xmlControlCharacters As Xml.XmlNodeList = xmlMessage.SelectNodes("/HL7/ControlCharacters")
                    ' More than one ControlCharacters node under the root is taken as more than
                    ' one MSH segment. Not binds looser than Is, so the first test is a null
                    ' check.
                    If (Not (xmlControlCharacters) Is Nothing) AndAlso (xmlControlCharacters.Count > 1) Then

                        ' Write a fail entry
                        pvtMsg = "Multiple MSH segments in the same message are not supported"
                        hl7DB.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, pvtMsg)

                        ' Return false
                        Lab = False
                        Exit Function

                    End If

                    ' If message has multiple PID segments
                    Dim xmlLastName As Xml.XmlNodeList = xmlMessage.SelectNodes("/HL7/LastName")
                    ' More than one LastName node is treated the same way and rejected with a fail
                    ' entry.
                    If (Not (xmlLastName) Is Nothing) AndAlso (xmlLastName.Count > 1) Then

                        ' Write a fail entry
                        pvtMsg = "Multiple MSH segments in the same message are not supported"
                        hl7DB.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, pvtMsg)

                        ' Return false
                        Lab = False
                        Exit Function

                    End If

                    ' ******************************************************
                    ' Get a reference to the MSH node
                    Dim xmlMSH As Xml.XmlNode = xmlMessage.SelectSingleNode("/HL7")
                    ' Without the HL7 root element no header field can be read, so the message
                    ' fails before any validation.
                    If xmlMSH Is Nothing Then

                        pvtMsg = MissingElementError("MSH")

                        ' Write a Fail message
                        hl7DB.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, pvtMsg)

                        ' Return false
                        Lab = False
                        Exit Function

                    End If
                    ' ******************************************************

                    ' ******************************************************
                    ' For each node in the MSH segment
                    For Each xmlMSHField As Xml.XmlNode In xmlMSH

                        ' ******************************************************
                        Select Case xmlMSHField.Name.ToLower

                            ' Only the root's direct children are scanned. OBR and other group
                            ' nodes fall through the Select, and names are matched
                            ' case-insensitively through ToLower.
                            Case "trigger" : sTrigger = xmlMSHField.InnerText

                            Case "messagetype" : MSH10 = xmlMSHField.InnerText

                            Case "medrecid" : MedRecID = xmlMSHField.InnerText

                            Case "hospitalid" : sHospitalID = xmlMSHField.InnerText

                            Case "departmentid" : sDepartmentID = xmlMSHField.InnerText

                            Case "messagecontrolid" : sMessageControlID = xmlMSHField.InnerText

                        End Select
                        ' ******************************************************

                    Next xmlMSHField

                    ' Validate the message control id
                    If (ValidateString(message, sMessageControlID, "Message Control ID", 1, 60) = False) Then
                        ' Each Validate call makes Lab return False directly, with no
                        ' WriteMessageToDB call at this level.
                        Return False
                    End If

                    ' Validate the medical record number
                    If (ValidateString(message, MedRecID, "Med Rec ID", 1, 30) = False) Then
                        ' MedRecID is the first column of every LabData insert and is appended
                        ' without a leading comma. The later column lists are well formed only
                        ' when it is not empty.
                        Return False
                    End If

                    ' Validate the hospital account number
                    If (HL7ADO.IsNNM = True) Then
                        If (ValidateString(message, sHospitalID, "Account Num", 1, 30) = False) Then
                            Return False
                        End If
                    Else
                        If (ValidateString(message, sHospitalID, "Hospital ID", 1, 30) = False) Then
                            Return False
                        End If
                    End If
                    ' ******************************************************

                    Dim setOBR As Xml.XmlNodeList = xmlMessage.SelectNodes("/HL7/OBR")
                    ' If we didn't create any OBR nodes the write a fail message
                    If (setOBR Is Nothing OrElse setOBR.Count <= 0) Then

                        ' A message with no OBR group has nothing to store and fails here.
                        pvtMsg = MissingElementError("OBR")

                        ' Write a Fail message
                        hl7DB.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, pvtMsg)

                        ' Return false
                        Lab = False
                        Exit Function

                    End If

                    ' Each OBR is one order. Order-level variables are cleared at the top so the
                    ' previous OBR's values don't leak into this one's statements, while header
                    ' values, the queued statements and the date/time arrays carry across.
                    For Each xmlOBR As Xml.XmlNode In setOBR

                        ' A new message begins here. Reset placeholder variables so we capture new values
                        bFromComment = True
                        sSessionNum = ""
                        sLabDate = ""
                        sLabTime = ""
                        sLabType = ""
                        sLabName_Result = ""
                        sLabTable = ""
                        sPhysicianofRecordID = ""
                        sPhysicianofRecordFirstName = ""
                        sPhysicianofRecordLastName = ""
                        sPhysicianName = ""
                        sReportReleaseDateTime = ""
                        sSpecimenCollectDate = ""
                        sSpecimenSource = ""
                        sResultstatusOBR = ""
                        sComment = ""

                        For Each xmlOBRField As Xml.XmlNode In xmlOBR

                            Select Case xmlOBRField.Name.ToLower

                                ' Field names are matched in lower case, and only the cases listed
                                ' here are read from the OBR's children.
                                Case "sessionnum" : sSessionNum = xmlOBRField.InnerText

                                Case "labdate" : sLabDate = xmlOBRField.InnerText

                                Case "labtime" : sLabTime = xmlOBRField.InnerText

                                ' A failed lab name translation writes the whole message to the
                                ' critical log and returns False without a fail transaction entry,
                                ' unlike the OBX translation failure further down.
                                Case "labnameid"

                                    ' Should be lab test
                                    sLabType = xmlOBRField.InnerText
                                    ' The result and table are cleared before being passed to
                                    ' InterfaceTranslateTable. sComment goes along uncleared,
                                    ' carrying any OBR comments gathered so far.
                                    sLabName_Result = ""
                                    sLabTable = ""

                                    ' Translate the Lab Name ID
                                    If (InterfaceTranslateTable(sLabType, sLabName_Result, sLabTable, sComment) = False) Then

                                        ' Write the ERROR_MESSAGE
                                        _logging.WriteCriticalLogEntry("Failed to translate Universal Service ID / Lab Name ID. Failed with error: " & ErrorMessage & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText)

                                        ' Return failure
                                        Return False

                                    End If

                                ' Trimmed before being joined into sPhysicianName below.
                                Case "physicianofrecordid" : sPhysicianofRecordID = xmlOBRField.InnerText.Trim

                                Case "physicianofrecordfirstname" : sPhysicianofRecordFirstName = xmlOBRField.InnerText.Trim

                                Case "physicianofrecordlastname" : sPhysicianofRecordLastName = xmlOBRField.InnerText.Trim

                                Case "reportreleasedatetime" : sReportReleaseDateTime = xmlOBRField.InnerText

                                Case "specimencollectdate" : sSpecimenCollectDate = xmlOBRField.InnerText

                                Case "specimensource" : sSpecimenSource = xmlOBRField.InnerText

                                Case "resultstatusobr" : sResultstatusOBR = xmlOBRField.InnerText

                                Case "nte"

                                    ' An NTE directly after an OBX ends OBR comment collection, so
                                    ' later NTEs are not added even when they follow other NTEs.
                                    ' Example: children NTE(a), NTE(b), OBX, NTE(c), NTE(d) give
                                    ' sComment of a and b, each followed by a newline.
                                    If xmlOBRField.PreviousSibling.Name.ToLower <> "obx" Then
                                        If bFromComment = True Then
                                            ' Get the node value
                                            Dim xmlComment As Xml.XmlNode = xmlOBRField.SelectSingleNode("Comment")

                                            ' If we found a value
                                            If xmlComment IsNot Nothing Then

                                                ' Append to the comment
                                                sComment &= xmlComment.InnerText & vbNewLine

                                            End If
                                        End If
                                    Else
                                        bFromComment = False
                                    End If

                            End Select

                        Next xmlOBRField

                        ' If we have first and last name
                        If ((Not (String.IsNullOrEmpty(sPhysicianofRecordFirstName)) AndAlso Not (String.IsNullOrEmpty(sPhysicianofRecordLastName)))) Then
                            ' Builds the first and last name with a space, then appends the id
                            ' after two spaces in parentheses. Example: FIRST, LAST and 42 give
                            ' "FIRST LAST  (42)". With only the id set the name is "  (42)", and a
                            ' first name without a last name is dropped.
                            sPhysicianName = sPhysicianofRecordFirstName & " " & sPhysicianofRecordLastName
                        End If

                        ' Append the id
                        If (Not (String.IsNullOrEmpty(sPhysicianofRecordID))) Then
                            sPhysicianName &= "  (" & sPhysicianofRecordID & ")"
                        End If

                        ' ******************************************************
                        If sSessionNum.Length < 1 Then

                            ' A missing specimen id fails the message. It is SessionNum, the first
                            ' column of every LabDataSupplemental insert, which is appended
                            ' without a leading comma.
                            pvtMsg = MissingElementError("Specimen ID")

                            ' Write a Fail message
                            hl7DB.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, pvtMsg)

                            ' Return false
                            Lab = False
                            Exit Function
                        End If
                        ' ******************************************************

                        ' ******************************************************
                        ' Validate the specimen id
                        If ValidateString(message, sSessionNum, "Specimen ID", 0, 20) = False Then Return False

                        ' Validate the lab date
                        If ValidateDate(message, sLabDate, "Lab Date", False, True) = False Then Return False

                        ' Validate the lab time
                        If ValidateDate(message, sLabTime, "Lab Time", False, False) = False Then Return False

                        ' Validate the lab result status
                        If ValidateString(message, sResultstatusOBR, "Lab Result Status", 0, 255) = False Then Return False

                        ' Validate the physician name
                        If ValidateString(message, sPhysicianName, "Physician Name", 0, 255) = False Then Return False

                        ' Validate the specimen collect date
                        If ValidateDate(message, sSpecimenCollectDate, "Specimen Collect Date", False, True) = False Then Return False

                        ' Validate the specimen source
                        If ValidateString(message, sSpecimenSource, "Specimen Source", 0, 255) = False Then Return False
                        ' ******************************************************

                        If sLabType <> "" Then

                            ' ******************************************************
                            ' Get the sql insert statement
                            pvtSQLStmt = ""
                            Where = ""

                            ' Panel row for the OBR's lab name id. LabDate and LabTime get
                            ' placeholder tokens instead of values. The finished string is only
                            ' kept in sPanelSQLStmt, and is queued later once per blood gas
                            ' date/time pair after the tokens are replaced.
                            Where = "INSERT INTO LabData ("
                            pvtSQLStmt = "VALUES ("
                            ' Columns are added only for non-empty values, so a missing field
                            ' becomes a missing column rather than an empty string.
                            If MedRecID <> "" Then
                                Where = Where & "MedRecID"
                                pvtSQLStmt = pvtSQLStmt & GenericADO.SQLStr(MedRecID)
                            End If
                            If sHospitalID <> "" Then
                                Where = Where & ", HospitalID"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sHospitalID)
                            End If
                            If sSessionNum <> "" Then
                                Where = Where & ", SessionNum"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sSessionNum)
                            End If
                            If sLabType <> "" Then
                                Where = Where & ", LabType"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sLabType)
                            End If
                            If sLabName_Result <> "" Then
                                Where = Where & ", Result"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sLabName_Result)
                            End If
                            If sLabTable <> "" Then
                                Where = Where & ", LabTable"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sLabTable)
                            End If
                            ' We are only going to write out comments to the labdata row if this is not a blood gas.
                            If sComment <> "" AndAlso sLabType.ToLower <> "bgtype" AndAlso sLabType.ToLower <> "dssource" Then
                                ' Panels of lab type bgtype or dssource (any case) leave the OBR
                                ' comment out of LabData. The comment still goes to
                                ' LabDataSupplemental below.
                                Where = Where & ", Comments"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sComment)
                            End If
                            If sMessageControlID <> "" Then
                                Where = Where & ", MessageControlID"
                                pvtSQLStmt = pvtSQLStmt & "," & GenericADO.SQLStr(sMessageControlID)
                            End If
                            If sResultstatusOBR <> "" Then
                                Where = Where & ", ResultStatus"
                                pvtSQLStmt = pvtSQLStmt & "," & GenericADO.SQLStr(sResultstatusOBR)
                            End If

                            ' Set reviewed one
                            iReviewed = 1

                            ' Add reviewed
                            Where &= ", Reviewed"
                            ' Reviewed is always 1 on every insert in this method.
                            ' DateTimeReceived is the local clock at build time, formatted by
                            ' NDDateTime for the provider hl7DB reports.
                            pvtSQLStmt &= ", " & GenericADO.SQLInt(iReviewed)
                            Where &= ", DateTimeReceived"
                            pvtSQLStmt &= ", " & NDDateTime.DateTimeToSQL(Now, hl7DB.IsSQLProvider)

                            ' NOTE THESE WILL BE REPLACED LATER!!!
                            Where = Where & ", LabDate"
                            ' The tokens stay unquoted here. The replacement step at the end
                            ' substitutes the strings from NDDateTime.DateToSQL and TimeToSQL for
                            ' them.
                            pvtSQLStmt = pvtSQLStmt & ", INSERTDATEHERE"

                            Where = Where & ", LabTime"
                            pvtSQLStmt = pvtSQLStmt & ", INSERTTIMEHERE"

                            Where = Where & ")"
                            pvtSQLStmt = pvtSQLStmt & ")"

                            ' Set the sql statement
                            pvtSQLStmt = Where & " " & pvtSQLStmt

                            ' Kept instead of queued: whether this statement runs, and how many
                            ' times, depends on the date/time pairs collected from OBX values
                            ' after all OBRs.
                            sPanelSQLStmt = pvtSQLStmt

                            ' ******************************************************

                        End If

                        ' ******************************************************
                        For Each xmlLabAddress As Xml.XmlNode In xmlOBR.SelectNodes("LabAddress")

                            ' Each LabAddress child of the OBR gives one LabDataSupplemental row.
                            ' Fields are cleared per address so an address missing a field doesn't
                            ' inherit the previous one's value.
                            sLabName = ""
                            sLabMnemonic = ""
                            sLabAddress1 = ""
                            sLabAddress2 = ""
                            sLabCity = ""
                            sLabState = ""
                            sLabZip = ""
                            sLabPhone = ""

                            ' For each element in the lab address
                            For Each xmlLabAddressField As Xml.XmlNode In xmlLabAddress.ChildNodes

                                Select Case xmlLabAddressField.Name.ToLower

                                    Case "labname" : sLabName = xmlLabAddressField.InnerText

                                    Case "labmnemonic" : sLabMnemonic = xmlLabAddressField.InnerText

                                    Case "labaddress1" : sLabAddress1 = xmlLabAddressField.InnerText

                                    Case "labaddress2" : sLabAddress2 = xmlLabAddressField.InnerText

                                    Case "labcity" : sLabCity = xmlLabAddressField.InnerText

                                    Case "labstate" : sLabState = xmlLabAddressField.InnerText

                                    Case "labzip" : sLabZip = xmlLabAddressField.InnerText

                                    Case "labphone" : sLabPhone = xmlLabAddressField.InnerText

                                End Select

                            Next xmlLabAddressField
                            ' ******************************************************

                            ' Validate the lab name.
                            If (ValidateString(message, sLabName, "Testing Lab Name", 0, 255) = False) Then Return False

                            ' Validate the lab mnemonic.
                            If (ValidateString(message, sLabMnemonic, "Testing Lab Mnemonic", 0, 255) = False) Then Return False

                            ' Validate the lab address 1.
                            If (ValidateString(message, sLabAddress1, "Testing Lab Address 1", 0, 255) = False) Then Return False

                            ' Validate the lab address 2.
                            If (ValidateString(message, sLabAddress2, "Testing Lab Address 2", 0, 255) = False) Then Return False

                            ' Validate the lab city.
                            If (ValidateString(message, sLabCity, "Testing Lab City", 0, 255) = False) Then Return False

                            ' Validate the lab state.
                            If (ValidateString(message, sLabState, "Testing Lab State", 0, 255) = False) Then Return False

                            ' Validate the lab zip.
                            If (ValidateString(message, sLabZip, "Testing Lab Zip", 0, 255) = False) Then Return False

                            ' Validate the lab phone.
                            If (ValidateString(message, sLabPhone, "Testing Lab Phone", 0, 255) = False) Then Return False

                            ' ******************************************************
                            ' Get the sql insert statement
                            pvtSQLStmt = ""
                            Where = ""

                            ' Supplemental row for one testing lab address, which also carries the
                            ' OBR's physician, dates, source and comment. SessionNum opens the
                            ' list without a comma, relying on the specimen id check above.
                            Where = "INSERT INTO LabDataSupplemental ("
                            pvtSQLStmt = "VALUES ("
                            If sSessionNum <> "" Then
                                Where = Where & "SessionNum"
                                pvtSQLStmt = pvtSQLStmt & GenericADO.SQLStr(sSessionNum)
                            End If
                            If sLabName <> "" Then
                                Where = Where & ", TestingLabName"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sLabName)
                            End If
                            If sLabMnemonic <> "" Then
                                Where = Where & ", TestingLabMnemonic"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sLabMnemonic)
                            End If
                            If sLabAddress1 <> "" Then
                                Where = Where & ", TestingLabAddress1"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sLabAddress1)
                            End If
                            If sLabAddress2 <> "" Then
                                Where = Where & ", TestingLabAddress2"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sLabAddress2)
                            End If
                            If sLabCity <> "" Then
                                Where = Where & ", TestingLabCity"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sLabCity)
                            End If
                            If sLabState <> "" Then
                                Where = Where & ", TestingLabState"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sLabState)
                            End If
                            If sLabZip <> "" Then
                                Where = Where & ", TestingLabZip"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sLabZip)
                            End If
                            If sLabPhone <> "" Then
                                Where = Where & ", TestingLabPhone"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sLabPhone)
                            End If
                            If sPhysicianName <> "" Then
                                Where &= ", PhysicianName"
                                pvtSQLStmt &= ", " & GenericADO.SQLStr(sPhysicianName)
                            End If
                            If sReportReleaseDateTime <> "" Then
                                Where = Where & ", ReportReleaseDate"
                                ' The release date is converted with DbDateTime and the collect
                                ' date with DbDate; both are rendered by DateTimeToSQL.
                                pvtSQLStmt = pvtSQLStmt & ", " & NDDateTime.DateTimeToSQL(GenericADO.DbDateTime(sReportReleaseDateTime), hl7DB.IsSQLProvider)
                            End If
                            If sSpecimenCollectDate <> "" Then
                                Where = Where & ", SpecimenCollectDate"
                                pvtSQLStmt = pvtSQLStmt & ", " & NDDateTime.DateTimeToSQL(GenericADO.DbDate(sSpecimenCollectDate), hl7DB.IsSQLProvider)
                            End If
                            If sSpecimenSource <> "" Then
                                Where = Where & ", SpecimenSource"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sSpecimenSource)
                            End If
                            If sMessageControlID <> "" Then
                                Where = Where & ", MessageControlID"
                                pvtSQLStmt = pvtSQLStmt & "," & GenericADO.SQLStr(sMessageControlID)
                            End If
                            If sComment <> "" Then
                                Where = Where & ", Comments"
                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sComment)
                            End If

                            ' Set reviewed one
                            iReviewed = 1

                            ' Add reviewed
                            Where &= ", Reviewed"
                            pvtSQLStmt &= ", " & GenericADO.SQLInt(iReviewed)

                            Where = Where & ")"
                            pvtSQLStmt = pvtSQLStmt & ")"

                            ' Set the sql statement
                            pvtSQLStmt = Where & " " & pvtSQLStmt
                            ' Queued at the current slot; NTECount then points past it.
                            AllSQLStmts(NTECount) = pvtSQLStmt
                            NTECount += 1
                            ' ******************************************************

                        Next xmlLabAddress

                        ' ******************************************************
                        ' *** Write to the LabDataSupplemental Table ***

                        bHasSessionNum = False

                        ' Order-level supplemental row. SessionNum and MessageControlID alone
                        ' don't set the flag; the row is queued only when a physician, release
                        ' date, collect date, source or comment is present. These fields may
                        ' already appear on the per-address rows above and are written again here.
                        pvtSQLStmt = ""
                        Where = ""

                        Where = "INSERT INTO LabDataSupplemental ("
                        pvtSQLStmt = "VALUES ("
                        If sSessionNum <> "" Then
                            Where = Where & "SessionNum"
                            pvtSQLStmt = pvtSQLStmt & GenericADO.SQLStr(sSessionNum)
                        End If
                        If sPhysicianName <> "" Then
                            bHasSessionNum = True
                            Where &= ", PhysicianName"
                            pvtSQLStmt &= ", " & GenericADO.SQLStr(sPhysicianName)
                        End If
                        If sReportReleaseDateTime <> "" Then
                            bHasSessionNum = True
                            Where = Where & ", ReportReleaseDate"
                            pvtSQLStmt = pvtSQLStmt & ", " & NDDateTime.DateTimeToSQL(GenericADO.DbDateTime(sReportReleaseDateTime), hl7DB.IsSQLProvider)
                        End If
                        If sSpecimenCollectDate <> "" Then
                            bHasSessionNum = True
                            Where = Where & ", SpecimenCollectDate"
                            pvtSQLStmt = pvtSQLStmt & ", " & NDDateTime.DateTimeToSQL(GenericADO.DbDate(sSpecimenCollectDate), hl7DB.IsSQLProvider)
                        End If
                        If sSpecimenSource <> "" Then
                            bHasSessionNum = True
                            Where = Where & ", SpecimenSource"
                            pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sSpecimenSource)
                        End If
                        If sMessageControlID <> "" Then
                            Where = Where & ", MessageControlID"
                            pvtSQLStmt = pvtSQLStmt & "," & GenericADO.SQLStr(sMessageControlID)
                        End If
                        If sComment <> "" Then
                            bHasSessionNum = True
                            Where = Where & ", Comments"
                            pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sComment)
                        End If

                        ' Set reviewed one
                        iReviewed = 1

                        ' Add reviewed
                        Where &= ", Reviewed"
                        pvtSQLStmt &= ", " & GenericADO.SQLInt(iReviewed)

                        Where = Where & ")"
                        pvtSQLStmt = pvtSQLStmt & ")"

                        ' Set the sql statement
                        If bHasSessionNum = True Then
                            pvtSQLStmt = Where & " " & pvtSQLStmt
                            AllSQLStmts(NTECount) = pvtSQLStmt
                            NTECount += 1
                        End If

                        ' ******************************************************
                        For Each xmlOBXLoop As Xml.XmlNode In xmlOBR.SelectNodes("OBX")

                            ' ******************************************************
                            ' Reset the OBX values
                            sObxLabType = ""
                            ' All OBX fields are cleared per value, so a value lacking units, for
                            ' instance, doesn't carry the previous value's units into its row.
                            sObxLabName_Result = ""
                            sObxLabTable = ""
                            sResult = ""
                            sReferenceRange = ""
                            sAbnormalFlags = ""
                            sUnits = ""
                            sObxComment = ""
                            sObservationDate = ""
                            sObservationTime = ""
                            sDataType = ""
                            sPerformingLabMnemonic = ""
                            sResultStatus = ""
                            sObxComment = ""
                            ' ******************************************************

                            ' ******************************************************
                            ' For each element in the OBX
                            For Each xmlOBX As Xml.XmlNode In xmlOBXLoop.ChildNodes

                                Select Case xmlOBX.Name.ToLower

                                    Case "labtype"

                                        ' The code is passed to TranslateTable with the two
                                        ' cleared outputs and OBR2Point2. A failure here writes a
                                        ' fail transaction entry as well as the critical log.
                                        sObxLabType = xmlOBX.InnerText
                                        sObxLabName_Result = ""
                                        sObxLabTable = ""

                                        ' Should be lab test
                                        If (TranslateTable(sObxLabType, sObxLabName_Result, sObxLabTable, OBR2Point2) = False) Then

                                            ' Write the ERROR_MESSAGE
                                            _logging.WriteCriticalLogEntry("Failed to translate Observation Identifier ID / Value ID.  Failed with error: " & ErrorMessage & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText)

                                            ' Write a Fail message
                                            hl7DB.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "Failed to translate Observation Identifier ID / Value ID. Review the Interface Manager for more details.")

                                            ' Return false
                                            Lab = False
                                            Exit Function

                                        End If

                                        ' An empty table writes an ignore entry, but processing
                                        ' goes on. The value is still validated yet never queued,
                                        ' because LabData inserts below need a table name. Each
                                        ' such code adds its own ignore entry.
                                        If sObxLabTable = "" Then

                                            ' Write an Ignore message
                                            hl7DB.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traIgnore, "HIS Value: """ & sObxLabType & """ was not found in labs translate table.  The value will be ignored")

                                        End If


                                        ' A table named "ignore" (any case) clears both outputs,
                                        ' so the value is dropped the same way but without an
                                        ' ignore entry. Continue For only moves on to the OBX's
                                        ' next child field.
                                        If (sObxLabTable.ToLower = "ignore") Then
                                            sObxLabName_Result = ""
                                            sObxLabTable = ""
                                            Continue For
                                        End If

                                    ' The remaining OBX fields are copied as raw text. Dates and
                                    ' times are checked only after the comment walk below.
                                    Case "result" : sResult = xmlOBX.InnerText

                                    Case "referencerange" : sReferenceRange = xmlOBX.InnerText

                                    Case "abnormalflags" : sAbnormalFlags = xmlOBX.InnerText

                                    Case "units" : sUnits = xmlOBX.InnerText

                                    Case "comments" : sObxComment = xmlOBX.InnerText

                                    Case "observationdate" : sObservationDate = xmlOBX.InnerText

                                    Case "observationtime" : sObservationTime = xmlOBX.InnerText

                                    Case "datatype" : sDataType = xmlOBX.InnerText

                                    Case "labmnemonicobx" : sPerformingLabMnemonic = xmlOBX.InnerText

                                    Case "resultstatus" : sResultStatus = xmlOBX.InnerText

                                End Select

                            Next xmlOBX

                            ' ******************************************************

                            Dim xmlNTE As Xml.XmlNode = xmlOBXLoop.NextSibling
                            ' Walks the OBX's following siblings while IsAComment accepts them.
                            ' Each sibling OBX adds its Result and each NTE adds its Comment, plus
                            ' a newline, to this value's comment. Sibling OBX nodes read here are
                            ' still visited on their own by the outer OBX loop.
                            Do While IsAComment(message, xmlNTE, sObxLabType)

                                Select Case xmlNTE.Name.ToLower

                                    Case "obx"

                                        If xmlNTE("Result") IsNot Nothing Then sObxComment &= xmlNTE("Result").InnerText

                                        ' Add new line
                                        sObxComment &= vbNewLine


                                    Case "nte"

                                        If xmlNTE("Comment") IsNot Nothing Then sObxComment &= xmlNTE("Comment").InnerText

                                        ' Add new line
                                        sObxComment &= vbNewLine

                                End Select

                                ' Moving to the next sibling lets IsAComment end the walk at the
                                ' first node it rejects.
                                xmlNTE = xmlNTE.NextSibling
                            Loop

                            ' ******************************************************
                            ' Validate the labtype
                            If HL7ADO.IsNNM = True Then
                                ' The hospital code is checked with bounds 1 to 40 under IsNNM and
                                ' 1 to 255 otherwise.
                                If ValidateString(message, sObxLabType, "Hospital Code", 1, 40) = False Then Return False
                            Else
                                If ValidateString(message, sObxLabType, "Hospital Code", 1, 255) = False Then Return False
                            End If

                            ' Validate the result
                            If ValidateString(message, sResult, "Observation Value", 0, 255) = False Then Return False

                            ' Validate the units
                            If ValidateString(message, sUnits, "Units", 0, 255) = False Then Return False

                            ' Validate the reference range
                            If ValidateString(message, sReferenceRange, "Reference Range", 0, 255) = False Then Return False

                            ' Validate the abnormal flags
                            If ValidateString(message, sAbnormalFlags, "Abnormal Flags", 0, 255) = False Then Return False

                            ' Validate the comment
                            If ValidateString(message, sObxComment, "Comments", 0, 2500) = False Then Return False

                            ' Validate the observation date
                            If (ValidateDate(message, sObservationDate, "Observation Date", False, True) = False) Then Return False

                            ' If observation date is null
                            If (sObservationDate = "") Then sObservationDate = sLabDate

                            ' Validate the observation time
                            If (ValidateDate(message, sObservationTime, "Observation Time", False, False) = False) Then Return False

                            ' If observation time is nll
                            If (sObservationTime = "") Then sObservationTime = sLabTime
                            ' ******************************************************

                            If sResultStatus = "" And sResultstatusOBR <> "" Then sResultStatus = sResultstatusOBR

                            ' Dates are validated before the fallback, so only the OBX's own date
                            ' and time are checked there. An empty one takes the OBR lab date or
                            ' time. Example: no OBX date and an OBR lab date D give LabDate D for
                            ' this value. Result status falls back to the OBR status the same way.
                            ' A status equal to the **IGNOREPERMAPLINE** literal skips the rest of
                            ' the value: no validation and no row.
                            If (sResultStatus <> "**IGNOREPERMAPLINE**") Then

                                ' Validate result status
                                If ValidateString(message, sResultStatus, "Value Result Status", 0, 255) = False Then Return False

                                ' Validate the value type.
                                If (ValidateString(message, sDataType, "Value Type", 0, 3) = False) Then Return False
                                ' ******************************************************

                                ' Validate the performing lab mnemonic
                                If ValidateString(message, sPerformingLabMnemonic, "Performing Lab Mnemonic", 0, 255) = False Then Return False

                                ' If this is neither a text note of the previous value nor an address
                                If Not ((UseOBXtextNotes = True AndAlso sDataType.ToLower = "tx" AndAlso sObxLabType.ToLower = pvtLastLabType.ToLower) Or (sObxLabType = "")) AndAlso sDataType.ToLower <> "ad" Then

                                    ' If we have no observation date or time
                                    If sObservationDate = "" OrElse sObservationTime = "" Then

                                        ' Reached when the value is to be stored but neither the
                                        ' OBX nor its OBR gave both a date and a time. No row is
                                        ' built when UseOBXtextNotes is on and a TX value repeats
                                        ' the last queued lab type, when the lab type is empty, or
                                        ' when the value type is AD.
                                        pvtMsg = "You must provide either a lab date and time or an observation date and time for each value."

                                        ' Write a Fail message 
                                        hl7DB.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, pvtMsg)

                                        ' Return false
                                        Lab = False
                                        Exit Function

                                        ' if the Obx has a name and value then write the value as the lab like the nte comment
                                    Else
                                        ' ******************************************************
                                        ' Get the sql insert statement
                                        pvtSQLStmt = ""
                                        Where = ""

                                        ' One LabData row per value. Unlike the panel row, LabDate
                                        ' and LabTime hold real values from the observation or its
                                        ' OBR fallback, converted with DbDate and DbTime.
                                        Where = "INSERT INTO LabData ("
                                        pvtSQLStmt = "VALUES ("
                                        If MedRecID <> "" Then
                                            Where = Where & "MedRecID"
                                            pvtSQLStmt = pvtSQLStmt & GenericADO.SQLStr(MedRecID)
                                        End If
                                        If sHospitalID <> "" Then
                                            Where = Where & ", HospitalID"
                                            pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sHospitalID)
                                        End If
                                        If sSessionNum <> "" Then
                                            Where = Where & ", SessionNum"
                                            pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sSessionNum)
                                        End If
                                        If sObservationDate <> "" Then
                                            Where &= ", LabDate"
                                            pvtSQLStmt &= ", " & NDDateTime.DateToSQL(GenericADO.DbDate(sObservationDate), hl7DB.IsSQLProvider)
                                        End If
                                        If sObservationTime <> "" Then
                                            Where &= ", LabTime"
                                            pvtSQLStmt &= ", " & NDDateTime.TimeToSQL(GenericADO.DbTime(sObservationTime), hl7DB.IsSQLProvider)
                                        End If
                                        If sObxLabType <> "" Then
                                            Where = Where & ", LabType"
                                            pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sObxLabType)
                                        End If
                                        If sResult <> "" Then
                                            Where = Where & ", Result"
                                            pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sResult)
                                        End If
                                        If sReferenceRange <> "" Then
                                            Where = Where & ", ReferenceRange"
                                            pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sReferenceRange)
                                        End If
                                        If sAbnormalFlags <> "" Then
                                            Where = Where & ", AbnormalFlags"
                                            pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sAbnormalFlags)
                                        End If
                                        If sUnits <> "" Then
                                            Where = Where & ", Units"
                                            pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sUnits)
                                        End If
                                        ' Comments combine the translated result text and the
                                        ' gathered comment. Example: result text R and comment C
                                        ' give R, a newline, then C. When only one of them is
                                        ' present, that one is stored alone.
                                        If sObxComment <> "" OrElse sObxLabName_Result <> "" Then
                                            Where = Where & ", Comments"
                                            If sObxComment = "" Then
                                                pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sObxLabName_Result)
                                            Else
                                                If sObxLabName_Result = "" Then
                                                    pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sObxComment)
                                                Else
                                                    pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sObxLabName_Result & vbNewLine & sObxComment)
                                                End If
                                            End If
                                        End If
                                        If sObxLabTable <> "" Then
                                            Where = Where & ", LabTable"
                                            pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sObxLabTable)
                                        End If
                                        If sPerformingLabMnemonic <> "" Then
                                            Where = Where & ", performinglabmnemonic"
                                            pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sPerformingLabMnemonic)
                                        End If
                                        If sResultStatus <> "" Then
                                            Where = Where & ", resultstatus"
                                            pvtSQLStmt = pvtSQLStmt & ", " & GenericADO.SQLStr(sResultStatus)
                                        End If
                                        If sMessageControlID <> "" Then
                                            Where = Where & ", MessageControlID"
                                            pvtSQLStmt = pvtSQLStmt & "," & GenericADO.SQLStr(sMessageControlID)
                                        End If

                                        Where &= ", DateTimeReceived"
                                        pvtSQLStmt &= ", " & NDDateTime.DateTimeToSQL(Now, hl7DB.IsSQLProvider)

                                        ' Set reviewed one
                                        iReviewed = 1

                                        ' Add reviewed
                                        Where &= ", Reviewed"
                                        pvtSQLStmt &= ", " & GenericADO.SQLInt(iReviewed)

                                        Where = Where & ")"
                                        pvtSQLStmt = pvtSQLStmt & ")"

                                        ' Only a value with a translate table is queued.
                                        ' pvtLastLabType changes only then, so the TX note check
                                        ' compares with the last value actually queued.
                                        If sObxLabTable <> "" Then
                                            pvtSQLStmt = Where & " " & pvtSQLStmt
                                            AllSQLStmts(NTECount) = pvtSQLStmt
                                            pvtLastLabType = sObxLabType.ToLower
                                            NTECount += 1
                                        End If


                                        ' Values bound for BloodGases, frmBloodGas or
                                        ' frmDrugScreen (any case) record their observation
                                        ' date/time pair for the panel step after all OBRs. A
                                        ' non-empty table is needed to match, so these values are
                                        ' always queued above as well.
                                        If sObxLabTable.ToLower = "BloodGases".ToLower OrElse sObxLabTable.ToLower = "frmBloodGas".ToLower OrElse sObxLabTable.ToLower = "frmDrugScreen".ToLower Then

                                            ' *** Add Observation Date to the Array for the LabPanels Table
                                            If setValueBloodGas Is Nothing OrElse setTimeBloodGas Is Nothing OrElse Not ContainsDateTimePair(setValueBloodGas, setTimeBloodGas, sObservationDate, sObservationTime) Then

                                                ' Only a pair not already in the arrays is added, so
                                                ' each distinct date/time gives at most one panel
                                                ' row. ReDim Preserve with upper bound iItemCount
                                                ' grows each array by one. Example: empty arrays
                                                ' give iItemCount 0 and length 1; the next new pair
                                                ' gets index 1 and length 2.
                                                Dim iItemCount As Integer = 0

                                                ' ************************************************************
                                                ' Copy one element 
                                                If setValueBloodGas Is Nothing Then
                                                    iItemCount = 0
                                                Else
                                                    iItemCount = setValueBloodGas.Count
                                                End If

                                                ReDim Preserve setValueBloodGas(iItemCount)
                                                ReDim Preserve setTimeBloodGas(iItemCount)

                                                setValueBloodGas(iItemCount) = sObservationDate
                                                setTimeBloodGas(iItemCount) = sObservationTime


                                            End If

                                            ' When the translation set OBR2Point2, the pair is
                                            ' also recorded in setValue and setTime, without a
                                            ' duplicate check. The panel step writes no panel row
                                            ' for such pairs.
                                            If OBR2Point2 Then

                                                Dim iItemCount As Integer = 0

                                                ' ************************************************************
                                                ' Copy one element 
                                                If setValue Is Nothing Then
                                                    iItemCount = 0
                                                Else
                                                    iItemCount = setValue.Count
                                                End If

                                                ReDim Preserve setValue(iItemCount)
                                                ReDim Preserve setTime(iItemCount)

                                                setValue(iItemCount) = sObservationDate
                                                setTime(iItemCount) = sObservationTime

                                            End If
                                        End If

                                    End If 'End If for if obx has a name and value
                                End If
                            End If

                        Next xmlOBXLoop

                    Next xmlOBR

                    ' ******************************************************

                    ' *** Write the Panel Date and Time to the LabPanels table
                    If setValueBloodGas IsNot Nothing Then

                        ' For each distinct blood gas pair, bRunLoop becomes True when the same
                        ' pair is found in setValue, and only pairs left False get a panel row.
                        ' Example: pairs (D1,T1) and (D2,T2), with only (D1,T1) in setValue, give
                        ' one panel row, for D2 and T2.
                        Dim bRunLoop As Boolean = False

                        ' Check if the test had any lab values.  If they didn't, then ignore the test entirely
                        For i As Integer = 0 To setValueBloodGas.Count - 1

                            bRunLoop = False

                            If setValue IsNot Nothing Then

                                For j As Integer = 0 To setValue.Count - 1

                                    If setValue(j) = setValueBloodGas(i) AndAlso setTime(j) = setTimeBloodGas(i) Then
                                        bRunLoop = True
                                        Exit For
                                    End If

                                Next j

                            End If

                            If bRunLoop = False Then

                                If String.IsNullOrEmpty(sPanelSQLStmt) Then

                                    ' With no panel template, because no OBR had a non-empty lab
                                    ' name id, the message fails. The wording depends on the lab
                                    ' type of the last OBX processed in the whole message, not the
                                    ' value that produced this pair.
                                    Select Case sObxLabType.ToLower
                                        Case "bgtype"
                                            sMessage = "Blood Gas must have a Blood Gas type."
                                        Case "dssource"
                                            sMessage = "Toxicology must have a Toxicology type."
                                        Case Else
                                            sMessage = "Specimen must have a type."
                                    End Select

                                    pvtMsg = sMessage & "  There is no Lab Panel Type for " & setValueBloodGas(i) & " " & setTimeBloodGas(i) & "."

                                    ' Write a Fail message 
                                    hl7DB.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, pvtMsg)

                                    ' Return false
                                    Lab = False
                                    Exit Function

                                Else

                                    Dim strStmt As String = ""

                                    ' ************************************************************
                                    ' Build the string to update the OBX values and add them to the array
                                    strStmt = sPanelSQLStmt
                                    ' Each pair gets its own copy of the template, with the tokens
                                    ' replaced by the pair's date and time converted through
                                    ' DbDate and DbTime.
                                    strStmt = strStmt.Replace("INSERTDATEHERE", NDDateTime.DateToSQL(GenericADO.DbDate(setValueBloodGas(i)), hl7DB.IsSQLProvider))
                                    strStmt = strStmt.Replace("INSERTTIMEHERE", NDDateTime.TimeToSQL(GenericADO.DbTime(setTimeBloodGas(i)), hl7DB.IsSQLProvider))

                                    ' ******************************************************
                                    ' add the sql statement to the array
                                    AllSQLStmts(NTECount) = strStmt
                                    NTECount += 1

                                End If
                            End If

                        Next i

                    End If

                    ' Trims the array to the NTECount queued statements. With none queued, the
                    ' upper bound of -1 yields an empty array, which the check below turns into an
                    ' ignore entry.
                    ReDim Preserve AllSQLStmts(NTECount - 1)

                    ' ** Only insert the information into the LabData table when we have at least one value.
                    Dim bInsertLabDataRow As Boolean = False

                    For Each SQLStmt As String In AllSQLStmts
                        ' The lower-cased text must contain "insert into labdata (" with the
                        ' parenthesis right after the table name, so LabDataSupplemental inserts
                        ' don't count. At least one panel or value row is required; the scan stops
                        ' at the first one found.
                        If SQLStmt.ToLower.Contains("insert into labdata (") Then

                            ' ** We found an insert statement.  Run the insert statement after this loop.
                            bInsertLabDataRow = True

                            Exit For

                        End If
                    Next

                    If bInsertLabDataRow = False Then
                        ' A message ignored here still makes Lab return False, and none of its
                        ' supplemental rows are written.
                        hl7DB.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traIgnore, "This transaction either contained no values, or it contained no values that were processed by " & HL7ADO.ClientName & ".  The transaction will be ignored.")
                        Lab = False
                        Exit Function
                    End If

                    Dim sQueryError As String = ""
                    Dim CriticalError As Boolean

                    ' ******************************************************
                    ' Attempt to write the lab to the database
                    If ORUWriteToDatabase(AllSQLStmts, "LabData", sQueryError, CriticalError) = False Then

                        ' Write a fail entry
                        hl7DB.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "Failed to write lab to the database. Review the Interface Manager for more details.")

                        ' Return failure
                        Lab = False
                        Exit Function

                    Else
                        ' ******************************************************
                        ' The message was processed successfully

                        ' Write a transaction success entryy.
                        If CriticalError = False Then
                            ' When ORUWriteToDatabase returns True but sets CriticalError, only a
                            ' critical log entry is written, with no success transaction entry,
                            ' and Lab still returns True.
                            hl7DB.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traSuccess, "")
                        Else
                            ' add the error message 
                            pvtMsg = "ERROR MESSAGE: 7" & vbNewLine & DatabaseAccessError("Could not write to the LabData table.") & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText
                            ' Write the critical log entry
                            WriteCriticalLogEntry(pvtMsg)
                        End If
                        ' ******************************************************
                    End If
                    ' ******************************************************

                Else

                    ' With the lab interface turned off, the message is only logged as a warning,
                    ' no transaction entry is written, and Lab returns True.
                    WriteMessageLogEntry("The Lab Interface is currently disabled. Any Lab messages that should have been processed are being ignored.", MessagePriority.Warning)

                End If

                ' Return true
                Lab = True

            Catch threadEx As ThreadAbortException

                ' A thread abort returns False without logging; the runtime raises the abort again
                ' when this handler ends.
                Lab = False
            Catch ex As Exception
                ' Any other exception logs its full text along with the raw message, then writes a
                ' generic fail transaction entry.
                pvtMsg = "An unexpected error occurred.  The error was: " & ex.ToString & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText

                ' Write critical error
                WriteCriticalLogEntry(pvtMsg)

                ' Write the error in the transaction log
                hl7DB.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "An unexpected error occurred while processing a lab transmission. Review the Interface Manager for more details.")

                ' Return failure
                Lab = False
                Exit Function

            End Try

        End If

    End Function

    ''' <summary>
    ''' Returns True when the same index holds both the given date and the given time.
    ''' </summary>
    Private Shared Function ContainsDateTimePair(ByVal dates As String(), ByVal times As String(), ByVal sDate As String, ByVal sTime As String) As Boolean
        ' Missing arrays mean no pair has been recorded yet. The scan runs to the shorter length
        ' and needs the date and time to match at the same index. Example: dates (D1, D2) and
        ' times (T1, T2) match (D2, T2) but not (D1, T2).
        If dates Is Nothing OrElse times Is Nothing Then Return False
        For k As Integer = 0 To Math.Min(dates.Length, times.Length) - 1
            If dates(k) = sDate AndAlso times(k) = sTime Then Return True
        Next k
        Return False
    End Function
#End Region

End Class
End Namespace
