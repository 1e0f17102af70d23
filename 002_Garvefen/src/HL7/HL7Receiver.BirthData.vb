' Parses a birth-data HL7 message that is already held as XML into SQL INSERT statements for the
' BirthData and BirthDataSupplemental tables, then hands them to ORUWriteToDatabase in one batch.
' BirthData first checks the database connection and the ProcessBirth switch, and reads
' message-level IDs from the children of /HL7. It then walks each OBR: its physician, release date
' and leading NTE comments form an optional supplemental row, and each OBX whose hospital code
' TranslateTableBirthData handled forms a BirthData row. ValidateString and ValidateDate check
' fields as they are gathered, and the first failure records the message as failed and returns
' False before anything is written. Most outcomes are recorded against the message through
' HL7ADO.WriteMessageToDB; the disabled switch, connection loss, a translation failure, a thread
' abort and a critical write error go only to the logs or are not recorded at all.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Threading

Imports C1.Win.C1TrueDBGrid

Namespace HL7
Partial Public Class HL7Receiver
    Implements IHL7Interface

#Region "PRIVATE"

#End Region

#Region "Parse Birth Data"
    ''' <summary>
    ''' Returns True when the interface is disabled or the statements were handed off, including
    ''' when a critical write error was only logged. Returns False on any rejection, ignore or
    ''' exception. Locals are declared up front because the OBR and OBX loops reuse them and reset
    ''' them on each pass.
    ''' </summary>
    Private Function BirthData(ByVal message As HL7Message) As Boolean
        Dim messageControlID As String = ""
        Dim SubComponentSeparator As String = ""
        Dim medRecID As String = ""
        Dim messageHospitalID As String = ""
        Dim NodeList As XmlNodeList
        Dim hl7Node, segmentNode, childNode, obx As XmlNode
        Dim physicianNameBuild As String = ""
        Dim physicianID As String = ""
        Dim physicianFirstName As String = ""
        Dim physicianLastName As String = ""
        Dim reportReleaseDate As String = ""
        Dim messageDate As String = ""
        Dim messageTime As String = ""
        Dim resultStatusOBR As String = ""
        Dim commentOBR As String = ""

        Dim hospCode_BD As String = ""
        Dim value_BD As String = ""
        Dim referenceRange_BD As String = ""
        Dim abnormalFlags_BD As String = ""
        Dim observationDate_BD As String = ""
        Dim observationTime_BD As String = ""
        Dim dataType_BD As String = ""
        Dim comments_BD As String = ""
        Dim units_BD As String = ""
        Dim resultStatus_BD As String = ""

        ' Left at False until the first hospital code is translated, and not reset between
        ' observations.
        Dim handled_BD As Boolean
        Dim possibleError_BD As String = ""
        Dim queryString As String = ""
        Dim selectFieldsString As String = ""
        Dim insertValuesString As String = ""
        Dim BirthDataReviewCreateOrders As Integer
        Dim nodeCount As Integer = 0
        ' Holds up to 501 queued statements, at indexes 0 to 500. nodeCount is the next free slot
        ' and, after the loops, the number of statements queued.
        Dim query(500) As String
        Dim foundValidPhysicianComment As Boolean = False
        Dim transactionDate As Date = NDDateTime.NullDate
        Dim logComment As String = ""
        Dim TranslateData As Boolean
        Dim CriticalError As Boolean

        ' Loading InnerXml builds a separate document rooted at /HL7, which the XPath queries
        ' below run against.
        Dim doc As New XmlDocument
        doc.LoadXml(message.XMLDoc.InnerXml)

        Dim ADO As New HL7ADO(ConnectionString)

        ' Without a connection nothing can be recorded against the message, so the problem goes
        ' only to the critical log and the caller gets False.
        If ADO.TestConnection() = False Then
            _logging.WriteCriticalLogEntry(Thread.CurrentThread.Name + ": " & "Could not connect to database.  NeoData settings will not be loaded for the receiver.")
            Return False
        End If

        Try
            ' A disabled interface reports success to the caller even though nothing is written.
            If Not ProcessBirth Then
                WriteMessageLogEntry("The Birth Data Interface is currently disabled. Any Birth Data messages that should have been processed are being ignored.", 4)
                Return True
            End If

            '=============================================================================
            'NEED TO MAKE SURE THAT THE TRANSACTION ONLY CONTAINS ONE OF EVERY KIND OF
            'SEGMENT.  IF IT CONTAINS THE SAME TYPE OF SEGMENT MORE THAN ONCE, THE
            'MESSAGE IS REJECTED.  THE MESSAGE IS ALSO REJECTED IF ANY REQUIRED
            'ELEMENT CONTAINS NO VALUE OR AN INVALID VALUE.
            '=============================================================================
            Dim MSHSegmentList As XmlNodeList = doc.SelectNodes("/HL7/ControlCharacters")
            ' The loop below keeps only the last ControlCharacters or MedRecId element, so a
            ' repeat of either would make the message ambiguous. Both cases are reported with the
            ' same multiple-MSH text.
            If MSHSegmentList IsNot Nothing AndAlso MSHSegmentList.Count > 1 Then
                possibleError_BD = "Multiple MSH segments in the same message are not supported"
                ADO.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, possibleError_BD)
                Return False
            End If

            MSHSegmentList = doc.SelectNodes("/HL7/MedRecId")
            If MSHSegmentList IsNot Nothing AndAlso MSHSegmentList.Count > 1 Then
                possibleError_BD = "Multiple MSH segments in the same message are not supported"
                ADO.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, possibleError_BD)
                Return False
            End If

            hl7Node = doc.SelectSingleNode("/HL7")

            If hl7Node Is Nothing Then
                possibleError_BD = MissingElementError("MSH")
                ADO.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, possibleError_BD)
                Return False
            End If

            ' Only direct children of /HL7 are scanned. A later element with the same name
            ' overwrites an earlier one.
            For Each segmentNode In hl7Node
                Select Case segmentNode.Name.ToLower()
                    Case "controlcharacters"
                        Try
                            ' The separator is the second character of the ControlCharacters text;
                            ' for "|^~\&" that is "^". If the text has fewer than two characters,
                            ' Substring throws and the separator is left as Nothing.
                            SubComponentSeparator = segmentNode.InnerText.Substring(1, 1)
                        Catch
                            SubComponentSeparator = Nothing
                        End Try

                    Case "trigger"
                        Dim messageType As String = segmentNode.InnerText

                    Case "messagetype"
                        Dim messageCode As String = segmentNode.InnerText

                    Case "medrecid"
                        medRecID = segmentNode.InnerText

                    Case "hospitalid"
                        messageHospitalID = segmentNode.InnerText

                    Case "departmentid"
                        Dim departmentID As String = segmentNode.InnerText

                    Case "messagecontrolid"
                        messageControlID = segmentNode.InnerText
                End Select
            Next

            ' All three message-level IDs are required. Because MessageControlID and MedRecID must
            ' be non-empty, the INSERT statements below can start their column lists with them
            ' without a leading comma.
            If Not Me.ValidateString(message, messageControlID, "Message Control ID", 1, 60) Then
                Return False
            End If

            If Not Me.ValidateString(message, medRecID, "Med Rec ID", 1, 30) Then
                Return False
            End If

            ' With IsNNM the hospital ID element is reported under the Account Num label. The
            ' bounds are the same in both branches.
            If HL7ADO.IsNNM Then
                If Not Me.ValidateString(message, messageHospitalID, "Account Num", 1, 30) Then
                    Return False
                End If
            Else
                If Not Me.ValidateString(message, messageHospitalID, "Hospital ID", 1, 30) Then
                    Return False
                End If
            End If

            ' At least one OBR is required. Each OBR can queue one supplemental statement plus one
            ' statement for each translated OBX.
            NodeList = doc.SelectNodes("/HL7/OBR")

            If NodeList Is Nothing OrElse NodeList.Count = 0 Then
                possibleError_BD = MissingElementError("OBR")
                ADO.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, possibleError_BD)
                Return False
            End If

            For Each hl7Node In NodeList
                ' Per-OBR values are reset so nothing carries over from the previous OBR. The flag
                ' starts True and is cleared for the rest of this OBR by the first NTE that
                ' directly follows an OBX.
                foundValidPhysicianComment = True
                physicianNameBuild = ""
                physicianID = ""
                physicianFirstName = ""
                physicianLastName = ""
                messageDate = ""
                messageTime = ""
                reportReleaseDate = ""
                resultStatusOBR = ""
                commentOBR = ""

                For Each childNode In hl7Node
                    Select Case childNode.Name.ToLower
                        Case "bthphysician"
                            physicianNameBuild = childNode.InnerText.Trim()
                        Case "bthphysicianofrecordid"
                            physicianID = childNode.InnerText.Trim()
                        Case "bthphysicianofrecordfirstname"
                            physicianFirstName = childNode.InnerText.Trim()
                        Case "bthphysicianofrecordlastname"
                            physicianLastName = childNode.InnerText.Trim()
                        Case "bthreportreleasedatetime"
                            reportReleaseDate = childNode.InnerText
                        Case "bthmessagedate"
                            messageDate = childNode.InnerText
                        Case "bthmessagetime"
                            messageTime = childNode.InnerText
                        Case "bthresultstatusobr"
                            resultStatusOBR = childNode.InnerText
                        Case "nte"

                            ' Example: for children OBR fields, NTE, NTE, OBX, NTE, NTE, the first
                            ' two NTEs are appended here. The NTE after the OBX clears the flag,
                            ' and the last NTE is then skipped because the flag stays False. NTEs
                            ' after an observation are left to the per-observation walk below.
                            If childNode.PreviousSibling Is Nothing Then
                                Dim commentOBX As XmlNode = childNode.SelectSingleNode("BTHComment")
                                If commentOBX IsNot Nothing Then
                                    commentOBR = commentOBR & commentOBX.InnerText & vbNewLine
                                End If
                            ElseIf Not childNode.PreviousSibling.Name.ToLower = "obx" AndAlso foundValidPhysicianComment Then
                                Dim commentOBX As XmlNode = childNode.SelectSingleNode("BTHComment")
                                If commentOBX IsNot Nothing Then
                                    commentOBR = commentOBR & commentOBX.InnerText & vbNewLine
                                End If
                            Else
                                foundValidPhysicianComment = False
                            End If
                    End Select
                Next

                ' A first and last name together replace the BTHPhysician text, and the ID is
                ' appended in either case. First "J", last "K" and ID "42" give "J K  (42)".
                ' BTHPhysician "Dr K" with ID "42" and no names gives "Dr K  (42)".
                If Not String.IsNullOrEmpty(physicianFirstName) AndAlso Not String.IsNullOrEmpty(physicianLastName) Then
                    physicianNameBuild = physicianFirstName & " " & physicianLastName
                End If

                If Not String.IsNullOrEmpty(physicianID) Then
                    physicianNameBuild = physicianNameBuild & "  (" & physicianID & ")"
                End If

                ' Both values are optional. The date must parse and lie within 100 years of now.
                ' The time gets no range check because a time-only value converts to a date in
                ' year 1, which would always fail that window.
                If Not Me.ValidateDate(message, messageDate, "Message Release Date", False, True) Then
                    Return False
                End If

                If Not Me.ValidateDate(message, messageTime, "Message Release Time", False, False) Then
                    Return False
                End If

                If Not Me.ValidateString(message, physicianNameBuild, "Physician Name", 0, 255) Then
                    Return False
                End If

                If Not Me.ValidateString(message, commentOBR, "Comments", 0, 2500) Then
                    Return False
                End If

                ' One timestamp is taken per OBR and shared, as DateTimeReceived, by its
                ' supplemental row and all of its BirthData rows.
                transactionDate = Now()
                TranslateData = False
                queryString = ""
                selectFieldsString = ""
                insertValuesString = ""

                ' The column list and the VALUES list are built in step. Each optional column is
                ' added only when its value is non-empty, so the two lists always have the same
                ' number of entries.
                selectFieldsString = "INSERT INTO BirthDataSupplemental ("
                insertValuesString = "VALUES ("

                ' MessageControlID is the only column written without a leading comma, so it must
                ' come first. The earlier 1-60 length check guarantees it is present.
                If Not messageControlID = "" Then
                    selectFieldsString = selectFieldsString & "MessageControlID"
                    insertValuesString = insertValuesString & GenericADO.SQLStr(messageControlID)
                End If

                ' TranslateData records whether the OBR carried any supplemental content. An OBR
                ' that has only a control ID gets no supplemental row.
                If Not physicianNameBuild = "" Then
                    TranslateData = True
                    selectFieldsString = selectFieldsString & ", PhysicianName"
                    insertValuesString = insertValuesString & ", " & GenericADO.SQLStr(physicianNameBuild)
                End If

                If Not reportReleaseDate = "" Then
                    TranslateData = True
                    selectFieldsString = selectFieldsString & ", ReportReleaseDate"
                    ' The release date text is converted by GenericADO.DbDateTime and written as a
                    ' literal in the form ADO.IsSQLProvider selects.
                    insertValuesString = insertValuesString & ", " & NDDateTime.DateTimeToSQL(GenericADO.DbDateTime(reportReleaseDate), ADO.IsSQLProvider)
                End If

                If Not commentOBR = "" Then
                    TranslateData = True
                    selectFieldsString = selectFieldsString & ", Comments"
                    insertValuesString = insertValuesString & ", " & GenericADO.SQLStr(commentOBR)
                End If

                selectFieldsString = selectFieldsString & ", DateTimeReceived"
                insertValuesString = insertValuesString & ", " & NDDateTime.DateTimeToSQL(transactionDate, ADO.IsSQLProvider)
                selectFieldsString = selectFieldsString & ")"
                insertValuesString = insertValuesString & ")"

                ' Statements are only queued here; all of them are written together after every
                ' OBR is processed. Storing beyond index 500 throws, and the general Catch records
                ' that as a failed message.
                If TranslateData Then
                    queryString = selectFieldsString & " " & insertValuesString
                    query(nodeCount) = queryString
                    nodeCount += 1
                End If

                ' SelectNodes returns every OBX child of this OBR. An OBX that the comment walk
                ' below folds into an earlier observation's comments is still visited here as an
                ' observation of its own.
                For Each obx In hl7Node.SelectNodes("OBX")
                    '-------------------------------------------------------------------------------
                    'Fields that appear in both tables.
                    '-------------------------------------------------------------------------------
                    hospCode_BD = ""
                    ' handled_BD is not reset here. An OBX without BTHHospitalCode is still
                    ' rejected by the required Hospital Code check before handled_BD is consulted.
                    value_BD = ""
                    referenceRange_BD = ""
                    abnormalFlags_BD = ""
                    units_BD = ""
                    comments_BD = ""
                    '-------------------------------------------------------------------------------
                    'Fields that only appear in the BirthData table.
                    '-------------------------------------------------------------------------------
                    observationDate_BD = ""
                    observationTime_BD = ""
                    dataType_BD = ""
                    resultStatus_BD = ""

                    For Each childNode In obx.ChildNodes
                        Select Case childNode.Name.ToLower
                            Case "bthhospitalcode"
                                hospCode_BD = childNode.InnerText
                                logComment = ""

                                ' TranslateTableBirthData sets handled_BD and logComment for the
                                ' hospital code. A False return is treated as a system failure: it
                                ' is logged with the raw message text, and the whole message is
                                ' abandoned without a recorded status.
                                If Not TranslateTableBirthData(hospCode_BD, handled_BD, logComment) Then
                                    _logging.WriteCriticalLogEntry("Failed to translate Birth Data Observation Identifier ID / Value ID.  Failed with error: " & ErrorMessage & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText)
                                    Return False
                                End If

                                '----------------------------------------------------------------------
                                '"Handled = True" means that the value was handled -- it was either
                                '"mapped" to another value or it was being ignored.  If a value has 
                                '"Handled = False" from the TranslateTableBirthData() function, the
                                'value was not handled, and the message log records that it
                                'will be ignored.
                                '----------------------------------------------------------------------
                                If handled_BD OrElse logComment.ToLower = "ignore" Then
                                    ' Continue For moves to the next child element of this OBX,
                                    ' not to the next OBX, so the remaining fields are still read
                                    ' and validated. The observation is only kept out of BirthData
                                    ' later, by handled_BD being False.
                                    Continue For
                                Else
                                    ' The ignore entry is recorded once for each unhandled code,
                                    ' while processing of the message continues.
                                    ADO.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traIgnore, "HIS Value: """ & hospCode_BD & """ was not found in the birth data translate table.  The value will be ignored")
                                    Continue For
                                End If

                            Case "bthvalue"
                                value_BD = childNode.InnerText

                                '-------------------------------------------------------------------
                                'If 'value_BD' contains the subcomponent separator, subcomponent
                                'separator is replaced by carriage return/line feed, so that each
                                'subcomponent appears on a different line, and the 3rd - nth
                                'subcomponents are not lost.
                                '-------------------------------------------------------------------

                                If value_BD.Contains(SubComponentSeparator) Then
                                    ' Example: with separator "^", the value "A^B^C" is stored as
                                    ' three lines.
                                    value_BD = value_BD.Replace(SubComponentSeparator, vbNewLine)
                                End If

                            Case "bthreferencerange"
                                referenceRange_BD = childNode.InnerText
                            Case "bthabnormalflags"
                                abnormalFlags_BD = childNode.InnerText
                            Case "bthunits"
                                units_BD = childNode.InnerText
                            Case "bthcomment"
                                comments_BD = childNode.InnerText
                            Case "bthobservationdate"
                                observationDate_BD = childNode.InnerText
                            Case "bthobservationtime"
                                observationTime_BD = childNode.InnerText
                            Case "bthdatatype"
                                dataType_BD = childNode.InnerText
                            Case "bthresultstatus"
                                resultStatus_BD = childNode.InnerText
                        End Select
                    Next

                    'Find the next sibling node that's a comment (NTE)
                    'If it's a new OBX, exit the loop
                    Dim nextObservation As XmlNode = obx.NextSibling
                    ' IsAComment decides whether the walk continues at the current sibling. Each
                    ' sibling it accepts adds its BTHValue (for an OBX) or its BTHComment (for an
                    ' NTE) as a new line of this observation's comments. The walk stops at the
                    ' first sibling it rejects.
                    Do While IsAComment(message, nextObservation, hospCode_BD)
                        Select Case nextObservation.Name.ToLower
                            Case "obx"
                                Dim commentNode As XmlNode = nextObservation.Item("BTHValue")
                                If commentNode IsNot Nothing Then
                                    comments_BD = comments_BD & commentNode.InnerText & vbNewLine
                                End If
                            Case "nte"
                                Dim commentNode As XmlNode = nextObservation.Item("BTHComment")
                                If commentNode IsNot Nothing Then
                                    comments_BD = comments_BD & commentNode.InnerText & vbNewLine
                                End If
                        End Select
                        nextObservation = nextObservation.NextSibling
                    Loop

                    ' Validation runs after all gathering, so appended comment lines count toward
                    ' the 2500-character limit. Any failure rejects the whole message, even for an
                    ' observation that would not have been written. With IsNNM the hospital code
                    ' may have at most 40 characters instead of 255.
                    If HL7ADO.IsNNM Then
                        If Not Me.ValidateString(message, hospCode_BD, "Hospital Code", 1, 40) Then
                            Return False
                        End If
                    Else
                        If Not Me.ValidateString(message, hospCode_BD, "Hospital Code", 1, 255) Then
                            Return False
                        End If
                    End If

                    If Not Me.ValidateString(message, value_BD, "Value", 0, 255) Then
                        Return False
                    End If

                    If Not Me.ValidateString(message, units_BD, "Units", 0, 15) Then
                        Return False
                    End If

                    If Not Me.ValidateString(message, referenceRange_BD, "Reference Range", 0, 40) Then
                        Return False
                    End If

                    If Not Me.ValidateString(message, abnormalFlags_BD, "Abnormal Flags", 0, 20) Then
                        Return False
                    End If

                    If Not Me.ValidateString(message, comments_BD, "Comments", 0, 2500) Then
                        Return False
                    End If

                    ' The observation date is checked as sent. A blank date or time then falls
                    ' back to the OBR message date or time, which were validated earlier.
                    If Not Me.ValidateDate(message, observationDate_BD, "Observation Date", False, True) Then
                        Return False
                    End If

                    If observationDate_BD = "" Then
                        observationDate_BD = messageDate
                    End If

                    If Not Me.ValidateDate(message, observationTime_BD, "Observation Time", False, False) Then
                        Return False
                    End If

                    If observationTime_BD = "" Then
                        observationTime_BD = messageTime
                    End If

                    ' A blank observation status takes the OBR-level status. Either way it may
                    ' hold at most one character.
                    If resultStatus_BD = "" And resultStatusOBR <> "" Then
                        resultStatus_BD = resultStatusOBR
                    End If

                    If Not Me.ValidateString(message, resultStatus_BD, "Result Status", 0, 1) Then
                        Return False
                    End If

                    If Not Me.ValidateString(message, dataType_BD, "Data Type", 0, 3) Then
                        Return False
                    End If

                    '-------------------------------------------------------------------------------
                    'handled_BD = True if the value was translated in the TranslateTableBirthData
                    '            function.  Only translated values are written to the BirthData
                    '            table.
                    '-------------------------------------------------------------------------------
                    If handled_BD Then
                        '----------------------------------------------------------------------
                        'The information that we need for the birth data table is all in one
                        'table.  This is the only interface that uses this file.
                        '----------------------------------------------------------------------
                        queryString = ""
                        selectFieldsString = ""
                        insertValuesString = ""

                        ' Only observations whose code was handled reach this point. MedRecID is
                        ' guaranteed non-empty, so it leads the column list without a comma.
                        selectFieldsString = "INSERT INTO BirthData ("
                        insertValuesString = "VALUES ("

                        If Not medRecID = "" Then
                            selectFieldsString = selectFieldsString & "MedRecID"
                            insertValuesString = insertValuesString & GenericADO.SQLStr(medRecID)
                        End If

                        If Not messageHospitalID = "" Then
                            selectFieldsString = selectFieldsString & ", HospitalID"
                            insertValuesString = insertValuesString & ", " & GenericADO.SQLStr(messageHospitalID)
                        End If

                        If Not observationDate_BD = "" Then
                            selectFieldsString = selectFieldsString & ", SentDate"
                            insertValuesString = insertValuesString & ", " & NDDateTime.DateToSQL(GenericADO.DbDate(observationDate_BD), ADO.IsSQLProvider)
                        End If

                        If Not observationTime_BD = "" Then
                            selectFieldsString = selectFieldsString & ", SentTime"
                            insertValuesString = insertValuesString & ", " & NDDateTime.TimeToSQL(GenericADO.DbTime(observationTime_BD), ADO.IsSQLProvider)
                        End If

                        If Not hospCode_BD = "" Then
                            selectFieldsString = selectFieldsString & ", HospCode"
                            insertValuesString = insertValuesString & ", " & GenericADO.SQLStr(hospCode_BD)
                        End If

                        If Not value_BD = "" Then
                            selectFieldsString = selectFieldsString & ", [Value]"
                            insertValuesString = insertValuesString & ", " & GenericADO.SQLStr(value_BD)
                        End If

                        If Not referenceRange_BD = "" Then
                            selectFieldsString = selectFieldsString & ", ReferenceRange"
                            insertValuesString = insertValuesString & ", " & GenericADO.SQLStr(referenceRange_BD)
                        End If

                        If Not abnormalFlags_BD = "" Then
                            selectFieldsString = selectFieldsString & ", AbnormalFlags"
                            insertValuesString = insertValuesString & ", " & GenericADO.SQLStr(abnormalFlags_BD)
                        End If

                        If Not units_BD = "" Then
                            selectFieldsString = selectFieldsString & ", Units"
                            insertValuesString = insertValuesString & ", " & GenericADO.SQLStr(units_BD)
                        End If

                        If Not comments_BD = "" Then
                            selectFieldsString = selectFieldsString & ", Comments"
                            insertValuesString = insertValuesString & ", " & GenericADO.SQLStr(comments_BD)
                        End If

                        If Not resultStatus_BD = "" Then
                            selectFieldsString = selectFieldsString & ", ResultStatus"
                            insertValuesString = insertValuesString & ", " & GenericADO.SQLStr(resultStatus_BD)
                        End If

                        If Not messageControlID = "" Then
                            selectFieldsString = selectFieldsString & ", MessageControlID"
                            insertValuesString = insertValuesString & "," & GenericADO.SQLStr(messageControlID)
                        End If

                        selectFieldsString = selectFieldsString & ", DateTimeReceived"
                        insertValuesString = insertValuesString & ", " & NDDateTime.DateTimeToSQL(transactionDate, ADO.IsSQLProvider)

                        ' Every BirthData row is written with Reviewed set to 1.
                        BirthDataReviewCreateOrders = 1
                        selectFieldsString = selectFieldsString & ", Reviewed"
                        insertValuesString = insertValuesString & ", " & GenericADO.SQLInt(BirthDataReviewCreateOrders)

                        selectFieldsString = selectFieldsString & ")"
                        insertValuesString = insertValuesString & ")"

                        queryString = selectFieldsString & " " & insertValuesString
                        query(nodeCount) = queryString
                        nodeCount += 1
                    End If
                Next
            Next

            ' Shrinks the array to the statements actually queued. With nodeCount 0 this becomes
            ' query(-1), an empty array, so the check below finds no BirthData statement.
            ReDim Preserve query(nodeCount - 1)

            '---------------------------------------------------------
            'Check if "Insert Into BirthData (" is contained within
            'any one of the strings in the query.  If so, then a
            'BirthData table row was inserted.
            '---------------------------------------------------------

            Dim BirthDataTransactionExists As Boolean = False

            ' If the OBRs produced only supplemental rows, the message is treated as having
            ' nothing to process. It is marked ignored and returns False, and none of its
            ' statements are written.
            For Each str As String In query
                If str.ToLower.Contains("insert into birthdata (") Then
                    BirthDataTransactionExists = True
                    Exit For
                End If
            Next

            If Not BirthDataTransactionExists Then
                ADO.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traIgnore, "This transaction either contained no values, or it contained no values that were processed by " & HL7ADO.ClientName & ".  The transaction will be ignored.")
                Return False
            End If

            Dim tempErrorMessage As String = ""

            ' The whole query array is handed over in one call. A False result marks the message
            ' as failed, using whatever text tempErrorMessage holds.
            If ORUWriteToDatabase(query, "BirthData", tempErrorMessage, CriticalError) = False Then
                ADO.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, tempErrorMessage)
                Return False
            Else
                ' When CriticalError is set, the message status is not updated here; only the
                ' critical log receives the error.
                If CriticalError = False Then
                    ADO.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traSuccess, "")
                Else
                    possibleError_BD = "ERROR MESSAGE: 7" & vbNewLine & DatabaseAccessError("Could not write to the BirthData table.")
                    WriteCriticalLogEntry(possibleError_BD)
                End If
            End If

            ' True is returned on both CriticalError branches.
            Return True

        Catch tae As ThreadAbortException
            ' A thread abort returns False without recording a status, and the runtime raises the
            ' abort again when this Catch ends.
            Return False
        Catch ex As Exception
            ' Any other exception fails the message, and the full exception text is stored as the
            ' reason.
            possibleError_BD = "An unexpected error occurred.  The error was: " & ex.ToString()
            ADO.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, possibleError_BD)
            Return False
        End Try

    End Function
#End Region

#Region "Validation Helpers"

    ''' <summary>
    ''' Bounds are inclusive: a value passes when minLength &lt;= Length &lt;= maxLength, so a
    ''' minLength of 0 makes the field optional. For example, a Result Status of "AB" has length 2,
    ''' which exceeds 1, and is recorded with FieldLengthError("Result Status", 2, 0, 1). Length is
    ''' read directly, and every caller here passes a string that was initialized to "" or read from
    ''' InnerText.
    ''' </summary>
    Private Function ValidateString(ByVal message As HL7Message, ByVal value As String, ByVal displayName As String, ByVal minLength As Integer, ByVal maxLength As Integer) As Boolean
        If value.Length > maxLength OrElse value.Length < minLength Then
            Dim ADO As New HL7ADO(ConnectionString)
            ADO.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, FieldLengthError(displayName, value.Length, minLength, maxLength))
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' An empty value fails only when required is True. A non-empty value must pass IsDate, which
    ''' parses using the current culture. When perform100yearcheck is True, the parsed value must
    ''' lie within 100 years either side of the current time, and the limits themselves pass. Each
    ''' failure records DateError against the message and returns False.
    ''' </summary>
    Private Function ValidateDate(ByVal message As HL7Message, ByVal value As String, ByVal displayName As String, ByVal required As Boolean, ByVal perform100yearcheck As Boolean) As Boolean
        If value = "" Then
            If required Then
                Dim ADO As New HL7ADO(ConnectionString)
                ADO.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, DateError(displayName, value))
                Return False
            End If
        ElseIf Not IsDate(value) Then
            Dim ADO As New HL7ADO(ConnectionString)
            ADO.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, DateError(displayName, value))
            Return False
        ElseIf perform100yearcheck Then
            If CDate(value) < Now.AddYears(-100) OrElse CDate(value) > Now.AddYears(100) Then
                Dim ADO As New HL7ADO(ConnectionString)
                ADO.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, DateError(displayName, value))
                Return False
            End If
        End If

        Return True
    End Function

#End Region

End Class
End Namespace
