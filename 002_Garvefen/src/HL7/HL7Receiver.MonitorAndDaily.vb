' Turns parsed HL7 result messages into rows in one of two tables. Monitor handles monitor
' observations and writes MonitorData; Daily handles daily-data observations and writes
' DailyInterfaceData. Both read the message's XML form, validate the patient and message
' identifiers, and walk each OBR group and its OBX children. Each OBX that has a translation
' becomes one INSERT statement, and the statements are collected in an array. The whole array then
' goes to ORUWriteToDatabase, which runs it in a single transaction and retries the batch when it
' fails. The outcome is recorded in the interface log through HL7ADO.WriteMessageToDB.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Web.UI.WebControls
Imports System.Xml
Imports System.Xml.Schema
Imports GarvefenISF

Namespace HL7
Partial Public Class HL7Receiver
    Implements IHL7Interface

#Region "Attributes"


#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Runs every statement in SQLStatement inside one transaction, so a message's rows are
    ''' committed all together or not at all. Each attempt opens a fresh HL7ADO connection, and a
    ''' failed batch is retried up to six attempts in total. The Boolean result and both ByRef
    ''' outputs agree: True leaves returnedErrorMessage Nothing and CriticalError False, and False
    ''' carries the last attempt's error text with CriticalError True.
    ''' </summary>
    Private Function ORUWriteToDatabase(ByVal SQLStatement() As String, ByVal DataTable As String, ByRef returnedErrorMessage As String, ByRef CriticalError As Boolean) As Boolean
        ' Each failure point overwrites this, so after the last attempt it holds the error from
        ' that attempt only.
        Dim errMsg As String = "Error not set"
        Dim result As Boolean = False

        ' An empty or Nothing array counts as success without touching the database. Monitor and
        ' Daily rely on this when no OBX in a message had a translation.
        If SQLStatement IsNot Nothing AndAlso SQLStatement.Count > 0 Then
            ' Retries starts at 1 and is checked against 6 after each failed attempt, so attempts
            ' run with Retries = 1, 2, 3, 4, 5 and 6, which is six tries in all.
            Dim Retries As Integer = 1
            Do
                ' Each step below runs only while this flag is still True. Once one step fails,
                ' the later steps are skipped but the connection is still closed in Finally.
                Dim runWriteCommit As Boolean = True

                Dim ado As New HL7ADO(Me.ConnectionString)
                Try
                    ' A connection that cannot be opened skips the transaction and the statements
                    ' and falls through to the retry.
                    If ado.CreateAndOpenCn() Is Nothing Then
                        errMsg = "ERROR MESSAGE: 13" & vbNewLine & DatabaseAccessError(ado.ErrorMessage)
                        runWriteCommit = False
                    End If

                    Dim trans As IDbTransaction = Nothing
                    If runWriteCommit Then
                        ' The transaction is bound to this attempt's connection. It cannot outlive
                        ' the attempt, because the connection is closed in Finally.
                        trans = GenericADO.CnBeginTransaction(ado.Connection)
                        If trans Is Nothing Then
                            errMsg = "ERROR MESSAGE: Unable to start a transaction."
                            runWriteCommit = False
                        End If
                    End If

                    If runWriteCommit Then
                        ' Statements run in array order on the same transaction. The first one
                        ' that fails stops the loop, so later statements never run in that
                        ' attempt.
                        For i As Integer = 0 To UBound(SQLStatement)
                            Dim SQL As String = SQLStatement(i)
                            Try
                                ' Two kinds of failure are handled here. A False return from
                                ' ExecNonQuery and a thrown exception both record the failing SQL
                                ' text in errMsg.
                                If ado.ExecNonQuery(SQL, trans, DBCommandTimeout) = False Then
                                    errMsg = "ERROR MESSAGE: 15" & vbNewLine & DatabaseAccessError("Could not write to the " & DataTable & " table.  The error was " & ado.ErrorMessage & vbCrLf & "Last SQL command:" & SQL)
                                    runWriteCommit = False
                                End If
                            Catch ex As Exception
                                errMsg = "ERROR MESSAGE: " & vbNewLine & DatabaseAccessError("Could not write to the " & DataTable & " table.  The error was " & ex.ToString & vbCrLf & "Last SQL command:" & SQL)
                                runWriteCommit = False
                            End Try
                            If runWriteCommit = False Then Exit For
                        Next
                    End If

                    ' Commit happens only after every statement succeeded. Any failure rolls back
                    ' what the earlier statements wrote in this attempt.
                    If runWriteCommit Then
                        trans.Commit()
                    Else
                        ' Errors from Rollback are swallowed so that errMsg keeps the original
                        ' cause rather than the rollback error.
                        Try
                            If trans IsNot Nothing Then trans.Rollback()
                        Catch trex As Exception
                        End Try
                    End If

                Catch ex As Exception
                    ' This catches anything thrown outside the per-statement Try, such as an
                    ' exception from Commit, and treats it as a failed attempt.
                    runWriteCommit = False
                    errMsg = "ERROR MESSAGE: 16" & vbNewLine & DatabaseAccessError("Could not write to the " & DataTable & " table.  The error was " & ex.ToString)
                    errMsg &= ex.Message & vbNewLine
                Finally
                    ' Closing runs on every attempt, successful or not, so a retry always starts
                    ' on a new connection.
                    ado.CloseConnection()
                End Try

                If runWriteCommit Then
                    result = True
                    Exit Do
                End If

                Retries += 1
            Loop While Retries <= 6
        Else
            result = True
        End If

        ' Only the final outcome is written to the critical log. Failures on earlier attempts that
        ' a later attempt overcame are not logged.
        If result Then
            returnedErrorMessage = Nothing
            CriticalError = False
            Return True
        Else
            Me.WriteCriticalLogEntry(errMsg)
            returnedErrorMessage = errMsg
            CriticalError = True
            Return False
        End If
    End Function

    ''' <summary>
    ''' Validates a monitor message and converts each translated OBX into an INSERT into
    ''' MonitorData. The inserts are then written as one batch. Returns True when the message was
    ''' handled, which includes the case where monitor processing is switched off. Returns False on
    ''' a failed connection test, failed validation, translation or write, or an unexpected error.
    ''' </summary>
    Private Function Monitor(ByVal message As HL7Message) As Boolean

        Dim monIndex As Integer = 0
        ' Holds the generated INSERT statements, and monIndex counts the slots filled so far. The
        ' array has slots 0 to 500, which is 501 statements. A 502nd translated OBX would throw an
        ' index exception, and the outer Catch reports that as an unexpected error.
        Dim monList(500) As String
        Dim errMsg As String = ""

        Dim xmlDoc As New XmlDocument()
        ' LoadXml parses the text into a separate XmlDocument, so the XPath queries below work on
        ' that copy rather than on message.XMLDoc.
        xmlDoc.LoadXml(message.XMLDoc.InnerXml)

        Dim ado As New HL7ADO(Me.ConnectionString)
        ' The connection is tested before anything else. When the database is unreachable, the raw
        ' HL7 text goes to the critical log instead, because no interface-log row can be written.
        If ado.TestConnection = False Then
            _logging.WriteCriticalLogEntry(Thread.CurrentThread.Name & ": Could not connect to database.  Unable to process monitor message." & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText)
            Return False
        End If

        Try
            If ProcessMonitors Then
                Dim controlNodes As XmlNodeList = xmlDoc.SelectNodes("/HL7/ControlCharacters")
                ' Each MSH segment shows up as its own ControlCharacters node, so a count above
                ' one means several MSH segments. Return Nothing in a Boolean function yields
                ' False.
                If controlNodes IsNot Nothing AndAlso controlNodes.Count > 1 Then
                    errMsg = "Multiple MSH segments in the same message are not supported"
                    ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, errMsg)
                    Return Nothing
                End If

                Dim HL7TopNode As XmlNode = xmlDoc.SelectSingleNode("/HL7")
                If HL7TopNode Is Nothing Then
                    errMsg = MissingElementError("MSH")
                    ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, errMsg)
                    Return Nothing
                End If

                Dim MedRecID As String = ""
                Dim HospitalID As String = ""
                Dim MessageControlID As String = ""

                ' Only direct children of /HL7 are scanned, and names are matched
                ' case-insensitively. If an element appears twice, the later one wins.
                For Each elem As XmlNode In HL7TopNode
                    Select Case elem.Name.ToLower
                        Case "medrecid"
                            MedRecID = elem.InnerText
                        Case "hospitalid"
                            HospitalID = elem.InnerText
                        Case "messagecontrolid"
                            MessageControlID = elem.InnerText
                    End Select
                Next

                ' Each ValidateString call ends processing with False as soon as one returns
                ' False. That happens before any OBR or OBX is read.
                If ValidateString(message, MessageControlID, "Message Control ID", 1, NDStringTypes.NVarchar60) = False Then
                    Return False
                End If

                If ValidateString(message, MedRecID, "Med Rec ID", 1, NDStringTypes.NVarchar30) = False Then Return False

                ' The same HospitalID value is validated under the label "Account Num" when
                ' HL7ADO.IsNNM is set, and as "Hospital ID" otherwise.
                If HL7ADO.IsNNM Then
                    If ValidateString(message, HospitalID, "Account Num", 0, NDStringTypes.NVarchar30) = False Then Return False
                Else
                    If ValidateString(message, HospitalID, "Hospital ID", 0, NDStringTypes.NVarchar30) = False Then Return False
                End If

                Dim XMLOBRList As XmlNodeList = xmlDoc.SelectNodes("/HL7/OBR")

                ' A message with no OBR at all is rejected and logged as failed. An OBR with no
                ' OBX children, by contrast, just adds no rows.
                If XMLOBRList Is Nothing OrElse XMLOBRList.Count <= 0 Then
                    errMsg = MissingElementError("OBR")
                    ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, errMsg)
                    Return False
                End If

                For Each XMLOBRElem As XmlElement In XMLOBRList
                    ' The OBR-level observation time serves as the fallback for any OBX in this
                    ' group that has no time of its own.
                    Dim ObsDateTime As String = GetValueFromChildNode(XMLOBRElem, "ObservationDateTimeOBR")

                    For Each XMLOBXElem As XmlElement In XMLOBRElem.SelectNodes("OBX")
                        Dim OBXIgnore As String = GetValueFromChildNode(XMLOBXElem, "MonResultStatus")
                        ' anything in the OBX marked as **IGNOREPERMAPLINE** is ignored.
                        If OBXIgnore = "**IGNOREPERMAPLINE**" Then Continue For

                        ' Observation identifiers are validated up to NVarchar200 here. Daily
                        ' allows NVarchar255 for the same field.
                        Dim obsID As String = GetValueFromChildNode(XMLOBXElem, "MonObservationIdentifier")
                        If ValidateString(message, obsID, "Observation Identifier", 1, NDStringTypes.NVarchar200) = False Then
                            Return False
                        End If

                        Dim results As String = GetValueFromChildNode(XMLOBXElem, "MonResult")
                        If ValidateString(message, results, "Result", 1, NDStringTypes.NVarchar255) = False Then Return False

                        Dim monobsDatTime As String = GetValueFromChildNode(XMLOBXElem, "MonObservationDateTime")
                        ' Example: an OBX with an empty MonObservationDateTime under an OBR whose
                        ' ObservationDateTimeOBR is set takes the OBR value. When both are empty,
                        ' the empty string is passed on to ValidateDate.
                        If monobsDatTime = "" Then monobsDatTime = ObsDateTime
                        If ValidateDate(message, monobsDatTime, "Observation Date/Time", True, True) = False Then Return False

                        Dim TranslationFound As Boolean = False
                        Dim ourTable As String = ""
                        Dim ourField As String = ""

                        ' TranslateTableMonitors reports two separate things. A False return is an
                        ' error that aborts the whole message. TranslationFound = False means
                        ' there is no mapping for obsID, and that OBX is silently skipped.
                        If Me.TranslateTableMonitors(obsID, TranslationFound, ourTable, ourField) = False Then
                            _logging.WriteCriticalLogEntry("Failed to translate Observation Identifier ID / Value ID.  Failed with error: " & Me.ErrorMessage & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText)
                            ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "Failed to translate Observation Identifier ID / Value ID. Review the Interface Manager for more details.")
                            Return False
                        End If

                        If TranslationFound Then
                            Dim sql As String = ""
                            Dim sqlInsert As String = ""
                            Dim sqlValues As String = ""

                            ' The column list and the value list are built in step so that each
                            ' column lines up with its value.
                            sqlInsert = "INSERT INTO MonitorData ("
                            sqlValues = "VALUES ("

                            'Build an SQL statement by looking at each identifying information
                            If MedRecID <> "" Then
                                ' MedRecID is the only column added without a leading comma. Every
                                ' later column brings its own ", " prefix to both lists.
                                sqlInsert &= "MedRecID"
                                sqlValues &= GenericADO.SQLStr(MedRecID)
                            End If

                            If HospitalID <> "" Then
                                sqlInsert &= ", HospitalID"
                                sqlValues &= ", " & GenericADO.SQLStr(HospitalID)
                            End If

                            If monobsDatTime <> "" Then
                                sqlInsert &= ", ObservationDateTime"
                                ' The observation text is converted to a date by
                                ' GenericADO.DbDateTime and then formatted as a SQL literal. The
                                ' format follows whether the connection uses the SQL provider.
                                sqlValues &= ", " & NDDateTime.DateTimeToSQL(GenericADO.DbDateTime(monobsDatTime), ado.IsSQLProvider)
                            End If

                            If obsID <> "" Then
                                sqlInsert &= ", ObservationIdentifier"
                                sqlValues &= ", " & GenericADO.SQLStr(obsID)
                            End If

                            If ourTable <> "" Then
                                sqlInsert &= ", OurTableName"
                                sqlValues &= ", " & GenericADO.SQLStr(ourTable)
                            End If

                            If ourField <> "" Then
                                sqlInsert &= ", OurFieldName"
                                sqlValues &= ", " & GenericADO.SQLStr(ourField)
                            End If

                            ' Empty optional values leave their column out of the statement
                            ' entirely rather than inserting an empty string.
                            If results <> "" Then
                                sqlInsert &= ", Result"
                                sqlValues &= ", " & GenericADO.SQLStr(results)
                            End If

                            If MessageControlID <> "" Then
                                sqlInsert &= ", MessageControlID"
                                sqlValues &= "," & GenericADO.SQLStr(MessageControlID)
                            End If

                            sqlInsert &= ", DateTimeReceived"
                            ' DateTimeReceived is always included. It is stamped with the local
                            ' time at which the statement is built, not when it is executed.
                            sqlValues &= ", " & NDDateTime.DateTimeToSQL(Now, ado.IsSQLProvider)

                            sqlInsert &= ")"
                            sqlValues &= ")"

                            ' Example: MedRecID, HospitalID, a time, obsID, ourTable, ourField,
                            ' result and MessageControlID all set gives nine columns, from
                            ' MedRecID through DateTimeReceived, with nine matching values.
                            sql = sqlInsert & " " & sqlValues

                            monList(monIndex) = sql
                            monIndex += 1
                        End If
                    Next
                Next

                ' Shrinks the array to the filled slots. With monIndex = 0 the upper bound becomes
                ' -1, which gives an empty array, and ORUWriteToDatabase treats that as success
                ' with nothing to write.
                ReDim Preserve monList(0 To (monIndex - 1))

                ' only writes the monitors to the database once.

                Dim tempErrorMessage As String = ""
                Dim CriticalError As Boolean

                ' All rows from this message go through one ORUWriteToDatabase call, so they share
                ' one transaction and one retry sequence.
                If Me.ORUWriteToDatabase(monList, "MonitorData", tempErrorMessage, CriticalError) = False Then
                    ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "Failed to write monitor data to the database. Review the Interface Manager for more details.")
                    Return False
                End If

                If CriticalError = False Then
                    ' Successful messages are written to the interface log only when
                    ' WriteSuccessfulMonitorsToInterfaceLog is set. Failures above are always
                    ' written.
                    If WriteSuccessfulMonitorsToInterfaceLog Then
                        ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traSuccess, "")
                    End If
                Else
                    errMsg = "ERROR MESSAGE: 7" & vbNewLine & DatabaseAccessError("Could not write to the MonitorData table.") & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText
                    Me.WriteCriticalLogEntry(errMsg)
                End If
            Else
                ' When monitor processing is off, the message is dropped with a warning and the
                ' function still returns True below.
                Me.WriteMessageLogEntry("The Monitors Interface is currently disabled. Any Monitors Interface messages that should have been processed are being ignored.", HL7Enumerations.BusinessSeverity.Warning)
            End If

            Return True

        Catch thEx As ThreadAbortException
            Return False

        Catch ex As Exception
            ' The full exception and the raw HL7 text go to the critical log. The interface-log
            ' row gets only a short message pointing to the Interface Manager.
            errMsg = "An unexpected error occurred.  The error was: " & ex.ToString & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText
            WriteCriticalLogEntry(errMsg)
            ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "An unexpected error occurred while processing a monitor transmission. Review the Interface Manager for more details.")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same steps as Monitor, with these differences: it reads the DailyData* and
    ''' DailyResultStatus elements, translates each identifier to a single NDField through
    ''' TranslateTableDailyData, and writes DailyInterfaceData. It also requires the parent hospital
    ''' to allow the daily-data interface.
    ''' </summary>
    Private Function Daily(ByVal message As HL7Message) As Boolean
        Dim monIndex As Integer = 0
        Dim monList(500) As String
        Dim errMsg As String = ""

        Dim xmlDoc As New XmlDocument()
        xmlDoc.LoadXml(message.XMLDoc.InnerXml)

        Dim ado As New HL7ADO(Me.ConnectionString)
        If ado.TestConnection = False Then
            _logging.WriteCriticalLogEntry(Thread.CurrentThread.Name & ": Could not connect to database.  Unable to process Daily Data message." & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText)
            Return False
        End If

        Try
            If ProcessDaily Then
                ' This check runs only when ProcessDaily is set. Unlike the disabled case, which
                ' returns True, a hospital without the daily-data permission returns False.
                If Not _parentHospital.DailyDataInterfaceAllowed Then
                    Me.WriteMessageLogEntry("Daily Data is enabled in NeoData, but there is no license key set up for this hospital.  This message will be ignored.", HL7Enumerations.BusinessSeverity.Error)
                    Return False
                End If

                Dim controlNodes As XmlNodeList = xmlDoc.SelectNodes("/HL7/ControlCharacters")
                If controlNodes IsNot Nothing AndAlso controlNodes.Count > 1 Then
                    errMsg = "Multiple MSH segments in the same message are not supported"
                    ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, errMsg)
                    Return Nothing
                End If

                Dim HL7TopNode As XmlNode = xmlDoc.SelectSingleNode("/HL7")
                If HL7TopNode Is Nothing Then
                    errMsg = MissingElementError("MSH")
                    ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, errMsg)
                    Return Nothing
                End If

                Dim MedRecID As String = ""
                Dim HospitalID As String = ""
                Dim MessageControlID As String = ""

                For Each elem As XmlNode In HL7TopNode
                    Select Case elem.Name.ToLower
                        Case "medrecid"
                            MedRecID = elem.InnerText
                        Case "hospitalid"
                            HospitalID = elem.InnerText
                        Case "messagecontrolid"
                            MessageControlID = elem.InnerText
                    End Select
                Next

                If ValidateString(message, MessageControlID, "Message Control ID", 1, NDStringTypes.NVarchar60) = False Then
                    Return False
                End If

                If ValidateString(message, MedRecID, "Med Rec ID", 1, NDStringTypes.NVarchar30) = False Then Return False

                If HL7ADO.IsNNM Then
                    If ValidateString(message, HospitalID, "Account Num", 0, NDStringTypes.NVarchar30) = False Then Return False
                Else
                    If ValidateString(message, HospitalID, "Hospital ID", 0, NDStringTypes.NVarchar30) = False Then Return False
                End If

                Dim XMLOBRList As XmlNodeList = xmlDoc.SelectNodes("/HL7/OBR")

                If XMLOBRList Is Nothing OrElse XMLOBRList.Count <= 0 Then
                    errMsg = MissingElementError("OBR")
                    ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, errMsg)
                    Return False
                End If

                For Each XMLOBRElem As XmlElement In XMLOBRList
                    Dim ObsDateTime As String = GetValueFromChildNode(XMLOBRElem, "ObservationDateTimeOBR")

                    For Each XMLOBXElem As XmlElement In XMLOBRElem.SelectNodes("OBX")
                        ' Daily data uses its own status element for the ignore marker, so a
                        ' monitor marker on the same OBX has no effect here.
                        Dim OBXIgnore As String = GetValueFromChildNode(XMLOBXElem, "DailyResultStatus")
                        ' anything in the OBX marked as **IGNOREPERMAPLINE** is ignored.
                        If OBXIgnore = "**IGNOREPERMAPLINE**" Then Continue For

                        Dim obsID As String = GetValueFromChildNode(XMLOBXElem, "DailyDataObservationIdentifier")
                        If ValidateString(message, obsID, "Observation Identifier", 1, NDStringTypes.NVarchar255) = False Then
                            Return False
                        End If

                        Dim results As String = GetValueFromChildNode(XMLOBXElem, "DailyDataResult")
                        If ValidateString(message, results, "Result", 1, NDStringTypes.NVarchar255) = False Then Return False

                        Dim monobsDatTime As String = GetValueFromChildNode(XMLOBXElem, "DailyDataObservationDateTime")
                        If monobsDatTime = "" Then monobsDatTime = ObsDateTime
                        If ValidateDate(message, monobsDatTime, "Observation Date/Time", True, True) = False Then Return False

                        Dim TranslationFound As Boolean = False
                        Dim NDField As String = ""

                        ' A False return aborts the whole message. A missing mapping only clears
                        ' TranslationFound, and that OBX is skipped.
                        If Me.TranslateTableDailyData(obsID, TranslationFound, NDField) = False Then
                            _logging.WriteCriticalLogEntry("Failed to translate Observation Identifier ID / Value ID.  Failed with error: " & Me.ErrorMessage & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText)
                            ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "Failed to translate Observation Identifier ID / Value ID. Review the Interface Manager for more details.")
                            Return False
                        End If

                        If TranslationFound Then
                            Dim sql As String = ""
                            Dim sqlInsert As String = ""
                            Dim sqlValues As String = ""

                            sqlInsert = "INSERT INTO DailyInterfaceData ("
                            sqlValues = "VALUES ("

                            'Build an SQL statement by looking at each identifying information
                            If MedRecID <> "" Then
                                sqlInsert &= "MedRecID"
                                sqlValues &= GenericADO.SQLStr(MedRecID)
                            End If

                            If HospitalID <> "" Then
                                sqlInsert &= ", HospitalID"
                                sqlValues &= ", " & GenericADO.SQLStr(HospitalID)
                            End If

                            If monobsDatTime <> "" Then
                                sqlInsert &= ", ObservationDateTime"
                                sqlValues &= ", " & NDDateTime.DateTimeToSQL(GenericADO.DbDateTime(monobsDatTime), ado.IsSQLProvider)
                            End If

                            ' NDField replaces the OurTableName/OurFieldName pair that Monitor
                            ' writes. It is left out when the translation produced an empty field
                            ' name.
                            If NDField <> "" Then
                                sqlInsert &= ", NDField"
                                sqlValues &= ", " & GenericADO.SQLStr(NDField)
                            End If

                            If results <> "" Then
                                sqlInsert &= ", Result"
                                sqlValues &= ", " & GenericADO.SQLStr(results)
                            End If

                            If MessageControlID <> "" Then
                                sqlInsert &= ", MessageControlID"
                                sqlValues &= "," & GenericADO.SQLStr(MessageControlID)
                            End If

                            sqlInsert &= ", DateTimeReceived"
                            sqlValues &= ", " & NDDateTime.DateTimeToSQL(Now, ado.IsSQLProvider)

                            sqlInsert &= ")"
                            sqlValues &= ")"

                            sql = sqlInsert & " " & sqlValues

                            monList(monIndex) = sql
                            monIndex += 1
                        End If
                    Next
                Next

                ' A message whose OBX items all lacked translations ends up as an empty array
                ' here. Writing it succeeds, and the message is still treated as processed.
                ReDim Preserve monList(0 To (monIndex - 1))

                ' only writes the Daily data to the database once.

                Dim tempErrorMessage As String = ""
                Dim CriticalError As Boolean

                ' All DailyInterfaceData rows from this message are committed together or not at
                ' all, with up to six attempts.
                If Me.ORUWriteToDatabase(monList, "DailyInterfaceData", tempErrorMessage, CriticalError) = False Then
                    ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "Failed to write Daily data to the database. Review the Interface Manager for more details.")
                    Return False
                End If

                If CriticalError = False Then
                    ' Success is written to the interface log only when
                    ' WriteSuccessfulDailyDataToInterfaceLog is set.
                    If WriteSuccessfulDailyDataToInterfaceLog Then
                        ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traSuccess, "")
                    End If
                Else
                    errMsg = "ERROR MESSAGE: 7" & vbNewLine & DatabaseAccessError("Could not write to the DailyInterfaceData table.") & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText
                    Me.WriteCriticalLogEntry(errMsg)
                End If
            Else
                ' When daily-data processing is off, the message is ignored with a warning and the
                ' function returns True.
                Me.WriteMessageLogEntry("The Daily Data Interface is currently disabled. Any Daily Data messages that should have been processed are being ignored.", HL7Enumerations.BusinessSeverity.Warning)
            End If

            Return True

        Catch thEx As ThreadAbortException
            Return False

        Catch ex As Exception
            errMsg = "An unexpected error occurred.  The error was: " & ex.ToString & vbNewLine & "Writing HL7 To Log:" & vbNewLine & message.MessageText
            WriteCriticalLogEntry(errMsg)
            ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "An unexpected error occurred while processing a Daily Data transmission. Review the Interface Manager for more details.")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the inner text of the first node that matches nameToSearchFor, treated as an XPath
    ''' relative to parentNode. A missing node and an empty node both give "", so callers cannot
    ''' tell them apart.
    ''' </summary>
    Private Shared Function GetValueFromChildNode(ByVal parentNode As System.Xml.XmlNode, ByVal nameToSearchFor As String) As String
        Dim node As System.Xml.XmlNode = parentNode.SelectSingleNode(nameToSearchFor)

        If node Is Nothing Then
            Return ""
        Else
            Return node.InnerText
        End If
    End Function

#End Region

#Region "Properties"

#End Region

End Class
End Namespace
