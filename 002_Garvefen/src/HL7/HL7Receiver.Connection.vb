Imports System.IO
Imports System.Text
Imports System.Threading

Namespace HL7
Partial Public Class HL7Receiver
    Implements IHL7Interface

    ''' <summary>
    ''' This method holds the thread that maintains the connection with the sender.   Every time a new connection is established a new instance of this 
    ''' thread is started.
    ''' </summary>
    ''' <param name="passNS">MyNetworkStream - a structure containing the TCPIP stream that is being monitored, along with the IP of the sender</param>
    ''' <remarks>
    ''' Each sender connection establishes a new packet to the port.  If an existing thread is already listening to that port, the new packet is read and 
    ''' converted to a message for parsing.   Messages arrive as byte packages in MLLP format.  Text between the start block and the end block is considered
    ''' a single message.   Additionally, there is the possibility that a given message could actually have all or
    ''' part of another  message attached to the end.  As such, this package has to be scanned for multiple messages and each received message has to be processed
    ''' separately.   If at least one message has been read from the port by the thread it then initiates a new message object, sending the message to the message
    ''' class for parsing.   This ensures proper formatting and readying for processing by the message class.    An acknowledgement is then sent back to the 
    ''' interface/HL7 engine for either an accept or reject depending on whether the message can be processed.  If enabled, the message is then sent to storage.
    ''' Whether there is an error at any step, the thread then clears the message text and repeats the process until the port is closed.
    ''' </remarks>
    Public Sub MonitorConnection(ByVal passNS As Object)
        Dim messageText As String = String.Empty 'to hold the server input from the port for eventual parsing in a HL7message Class
        Dim currentStream As MyNetworkStream
        Dim bytesRead As Integer = 0  'to hold the number of returned characters in the stream
        Dim hl7Str As StringBuilder 'to hold the HL7 Message for processing
        Dim prevControlQueue As Queue(Of String)
        Dim my_byte() As Byte

        ' Enter the listening loop.
        Try
            currentStream = DirectCast(passNS, MyNetworkStream)
            WriteLogEntry(Thread.CurrentThread.Name & ": Connection Established, Started new dedicated Listener for connection", HL7Enumerations.Logging.Serial)
            bytesRead = 0  'to hold the number of returned characters in the stream
            hl7Str = New StringBuilder 'to hold the HL7 Message for processing
            prevControlQueue = New Queue(Of String)
            ' VB array bounds are inclusive, so this buffer holds 8193 bytes.
            ReDim my_byte(8192) 'buffer for reading from the stream
            Dim counter As Integer = 0
            ' One data object per connection thread, reused for every message on it.
            Dim siteAdo As HL7ADO = New HL7ADO(ConnectionString)

            While ActiveAndListening And Not isStopping 'only listens when the class is enabled.
                counter += 1
                ' The counter resets after a forced collection, so a collection runs on every
                ' eleventh pass of the listening loop.
                If counter > 10 Then GC.Collect() : counter = 0
                hl7Str.Clear()
                'loop to get all the data as it streams in
                bytesRead = 0
                messageText = String.Empty
                Do
                    Try
                        ' Read incoming stream into byte arrary.   Exits when all data is read
                        bytesRead = currentStream.Read(my_byte, 0, my_byte.Length)
                        WriteLogEntry(Thread.CurrentThread.Name & ": receiving data (" & bytesRead & ") bytes read", HL7Enumerations.Logging.Full)
                    Catch ex As IOException

                        WriteLogEntry(Thread.CurrentThread.Name & ": Connection to server lost", HL7Enumerations.Logging.Serial)
                        helpers.WriteToConsole(Thread.CurrentThread.Name & ": Connection to server lost")
                        RemoveStreamFromActiveStreams(currentStream)
                        Exit Sub
                    End Try

                    ' Encoding.ASCII turns any byte above 127 into "?", so non-ASCII characters do
                    ' not survive into the message text.
                    If bytesRead > 0 Then
                        hl7Str.AppendFormat("{0}", Encoding.ASCII.GetString(my_byte, 0, bytesRead))
                    Else
                        WriteMessageLogEntry(Thread.CurrentThread.Name & ": Connection to server lost", 4)
                        RemoveStreamFromActiveStreams(currentStream)
                        Exit Sub
                    End If

                    ' Read returns as soon as some bytes arrive, so a message can come in over
                    ' several reads. If the buffer holds a start block but no end block yet, pause
                    ' 500 ms so the rest has a chance to arrive before DataAvailable is checked
                    ' again. The loop keeps reading until the end block arrives.
                    If Not currentStream.DataAvailable Then
                        If hl7Str.ToString.StartsWith(StartBlockChar) And Not hl7Str.ToString.EndsWith(EndBlockChar) Then
                            WriteLogEntry(Thread.CurrentThread.Name & ": message missing start or end block, waiting for more data", HL7Enumerations.Logging.Full)
                            Thread.Sleep(500)
                        End If
                    End If
                Loop While currentStream.DataAvailable OrElse (hl7Str.ToString.StartsWith(StartBlockChar) AndAlso Not hl7Str.ToString.EndsWith(EndBlockChar))
                'if we stopped listening while this thread was running just exit out 
                If Not ActiveAndListening Or isStopping Then
                    RemoveStreamFromActiveStreams(currentStream)
                    Exit While
                End If
                ' Split drops the start block, so each piece is one framed message without its
                ' start block. For example, "<SB>A<EB><SB>B<EB>" gives "A<EB>" and "B<EB>".
                ' RemoveEmptyEntries stops an empty piece from appearing ahead of the first start
                ' block. Any text before the first start block still becomes its own item.
                Dim msgList As List(Of String) = hl7Str.ToString.Split(New String() {StartBlockChar}, StringSplitOptions.RemoveEmptyEntries).ToList

                For Each item As String In msgList 'If there s more than one message in this packet process each separately
                    ' Put back the start block that Split removed, so HL7Message and the logs see
                    ' the message as it was framed.
                    item = StartBlockChar & item
                    ' messageText is only non-empty while a message is in progress. The abort and
                    ' error handlers rely on this to log just the unfinished message.
                    messageText = item
                    WriteMessageLogEntry(Thread.CurrentThread.Name & " Transaction received: " _
                                & item.Length & " total bytes.", 3)
                    'create a new message class, pass to parsing engine to convert HL7 Message into XML class
                    Dim newMsg As HL7Message = New HL7Message(item.ToString, Settings, _logging, _parentHospital) 'pass the message as a string
                    ' The port type fixes the expected transmission type. ADTLabs ports set
                    ' Unknown and so fix no type here.
                    Select Case currentStream.ReceiverType 'only tied to specific message type from receiver type
                        Case HL7Enumerations.ReceiverTcpListnerType.ADTLabs
                            newMsg.MessageTypeFromReceiverPort = HL7Enumerations.TransmissionTypeEnum.Unknown
                        Case HL7Enumerations.ReceiverTcpListnerType.BirthData
                            newMsg.MessageTypeFromReceiverPort = HL7Enumerations.TransmissionTypeEnum.BirthData
                        Case HL7Enumerations.ReceiverTcpListnerType.Monitors
                            newMsg.MessageTypeFromReceiverPort = HL7Enumerations.TransmissionTypeEnum.Monitor
                        Case HL7Enumerations.ReceiverTcpListnerType.Daily
                            newMsg.MessageTypeFromReceiverPort = HL7Enumerations.TransmissionTypeEnum.DailyData
                    End Select
                    If newMsg.ValidateAndParseHL7 Then 'process the recieved message
                        WriteLogEntry(Thread.CurrentThread.Name & ": Message validated and parsed", HL7Enumerations.Logging.Full)

                        ' Counts every message that validates and parses, including duplicates and
                        ' filtered ones, so it can be higher than successful plus filtered.
                        Dim receivedCount = Interlocked.Increment(_numReceived) 'counter used to track UI information
                        SendCounterUpdate(receivedCount.ToString) 'update the count for this receiver on the gui
                        ' The ACK goes out before the duplicate check, the filters and the
                        ' database step. The sender is told the message was accepted even when it
                        ' is later ignored or fails processing.
                        If SendAcknowledgment Then  'if configured, delay before sending response ack if configured
                            ' ThrottleTimeout is in milliseconds and only delays accepts. Rejects
                            ' are sent without a delay.
                            If Not ThrottleTimeout = 0 Then Thread.Sleep(ThrottleTimeout)
                            WriteMessageLogEntry(Thread.CurrentThread.Name & " Message Control ID " & newMsg.MessageControlID & ": Responding ACK, starting message processor", 3)
                            If Not SendResponse(newMsg, currentStream, HL7Enumerations.ResponseType.ApplicationAccept) Then
                                WriteCriticalLogEntry(Thread.CurrentThread.Name & " Message Control ID " & newMsg.MessageControlID & ": ACK Failed with error: " & newMsg.ErrorMessage & vbCrLf & "Writing HL7 To Log:" & vbCrLf & messageText)
                            End If
                        Else
                            WriteMessageLogEntry(Thread.CurrentThread.Name & " Message Control ID " & newMsg.MessageControlID & ": No ACK sent per configuration, starting message processor", 3)
                        End If

                        'see if we recieved this message before
                        If prevControlQueue.Contains(newMsg.MessageControlID) Then
                            Interlocked.Increment(_numFiltered)
                            WriteMessageLogEntry(Thread.CurrentThread.Name & ": Message Control ID: " & newMsg.MessageControlID & " ignored because it was already received, Writing HL7 To Log:" & vbCrLf & newMsg.MessageText, 2)
                        Else 'see if we need to adjust the size of the queue
                            ' Keeps the duplicate history bounded by dropping the oldest IDs
                            ' first. For example, 1001 entries are cut to 900 by removing the 101
                            ' oldest.
                            If prevControlQueue.Count > 1000 Then
                                While prevControlQueue.Count > 900
                                    prevControlQueue.Dequeue()
                                End While
                            End If

                            'run the filters on the message
                            If Not newMsg.RunFilters() Then
                                Interlocked.Increment(_numFiltered)
                                prevControlQueue.Enqueue(newMsg.MessageControlID)
                                If LogIgnoredHL7 Then
                                    WriteMessageLogEntry(Thread.CurrentThread.Name & ": Message Control ID: " & newMsg.MessageControlID & " ignored due to " & newMsg.ErrorMessage & ", Writing HL7 To Log Per Configuration" & vbCrLf & newMsg.MessageText, 3)
                                Else
                                    WriteMessageLogEntry(Thread.CurrentThread.Name & ": Message Control ID: " & newMsg.MessageControlID & " ignored due to: " & newMsg.ErrorMessage, 3)
                                End If
                            Else
                                'if database is configured take message out of packet to process
                                If Not siteAdo.TestConnection Then
                                    WriteCriticalLogEntry(Thread.CurrentThread.Name & ": Message Control ID: " & newMsg.MessageControlID & " was not processed because the database connection was lost.  Writing HL7 To Log" & vbCrLf & newMsg.MessageText)
                                    siteAdo.WriteMessageToDB(newMsg, HL7Enumerations.TransactionStatusEnum.traFail, "Message was not processed because the database connection was lost.")
                                    StopListening()
                                    Exit Sub
                                Else
                                    If ReceivedMessage(newMsg) Then 'Then process the message content 
                                        Interlocked.Increment(_numSuccessful)
                                        prevControlQueue.Enqueue(newMsg.MessageControlID)
                                    End If
                                End If
                            End If
                        End If

                        If Not newMsg Is Nothing Then
                            WriteMessageLogEntry(Thread.CurrentThread.Name & " Message Control ID:  " & newMsg.MessageControlID & ": Transaction Receipt Complete", 4)
                        End If
                    Else ' if invalid message generate a NAK to the sender if configured to do so
                        If newMsg.HasError Then 'validation error
                            WriteCriticalLogEntry(Thread.CurrentThread.Name & " Message Control ID: " & newMsg.MessageControlID & ":" & newMsg.ErrorMessage & vbCrLf & "Writing HL7 To Log:" & vbCrLf & messageText)
                        Else 'problem parsing
                            WriteCriticalLogEntry(Thread.CurrentThread.Name & " Failed to Validate and Parse HL7 message." & vbCrLf & "Writing HL7 To Log:" & vbCrLf & messageText)
                        End If
                        'send the NAK
                        If SendAcknowledgment Then
                            ' With AlwaysSendAck set, SendResponse turns this reject into an
                            ' accept, so only the log text differs here.
                            If Not AlwaysSendAck Then
                                WriteMessageLogEntry(Thread.CurrentThread.Name & " Message Control ID:  " & newMsg.MessageControlID & ": Responding NAK, Error: " & newMsg.ErrorMessage, 3)
                            Else
                                WriteMessageLogEntry(Thread.CurrentThread.Name & " Message Control ID:  " & newMsg.MessageControlID & ": Failed, but responding ACK per configuration, Error: " & newMsg.ErrorMessage, 3)
                            End If
                            If Not SendResponse(newMsg, currentStream, HL7Enumerations.ResponseType.ApplicationReject) Then  'NAK can be sent on the same stream
                                'if failure to send it does not process, just log to system log                            
                                WriteCriticalLogEntry(Thread.CurrentThread.Name & " Message Control ID:  " & newMsg.MessageControlID & ": NAK Failed with error: " & newMsg.ErrorMessage)
                            End If
                        Else
                            WriteMessageLogEntry(Thread.CurrentThread.Name & " Message Control ID:  " & newMsg.MessageControlID & ": Error, but No NAK sent per configuration, Error: " & newMsg.ErrorMessage, 3)
                        End If
                        'output a debug message
                        WriteMessageLogEntry(Thread.CurrentThread.Name & " Message Control ID:  " & newMsg.MessageControlID & ": Transaction Processing Complete", 4)
                    End If
                    messageText = String.Empty
                Next
            End While 'Loop Here looking for more data per connection
        Catch ex As ObjectDisposedException
            ' The stream was closed while it was being read; stop processing.
        Catch ex As Threading.ThreadAbortException
            ' Only logs when a message was mid-processing, so its HL7 text is kept for recovery.
            If Not String.IsNullOrEmpty(messageText) Then WriteCriticalLogEntry(Thread.CurrentThread.Name & " thread aborting before a message was finished processing. Writing HL7 To Log:" & vbCrLf & messageText)
        Catch ex As Exception
            WriteCriticalLogEntry(Thread.CurrentThread.Name & ": Critical Error in MonitorConnection - " & ex.ToString & modStringFunctions.IfStr(Not String.IsNullOrEmpty(messageText), vbCrLf & "Writing HL7 To Log" & vbCrLf & messageText))
            If Not currentStream Is Nothing Then
                currentStream.Close()
                RemoveStreamFromActiveStreams(currentStream)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Stops the interface from listening for new connections
    ''' </summary>
    ''' <remarks>
    ''' This routine ensures this receiver's port is no longer being listened to and then calls 
    ''' a method to stop all the listeners and close the active streams
    ''' </remarks>
    Public Sub StopListening()
        Try
            ' Repeat calls do nothing once the receiver has stopped listening.
            If Not Listening Then Exit Sub
            ' Cleared before the listeners are closed, so connection threads woken by the closed
            ' streams see that the receiver is not listening.
            _listening = False 'to stop listening for connections

            ClearListeners()
            WriteCriticalLogEntry(Thread.CurrentThread.Name & ": Stopped Listening")
            WriteLogEntry("Receiver at " & listenIP & " stopped listening.", HL7Enumerations.Logging.Full)

            helpers.WriteToConsole(Thread.CurrentThread.Name & " Stopped Listening")
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            WriteCriticalLogEntry(Thread.CurrentThread.Name & ": An error occurred in the Receiver StopListening routine.  The error was: " & ex.ToString)
            ' On failure the whole interface is stopped, unless a stop is already in progress.
            ' StopInterface calls back into this method, and the isStopping check prevents a loop.
            If Not isStopping Then StopInterface()
        End Try
    End Sub

    ''' <summary>
    ''' Stops all receivers and clears the activestreams and listeners lists.
    ''' </summary>
    Protected Sub ClearListeners()

        ''listeners are stopped
        If Not listeners Is Nothing Then
            ' Always takes the first entry and removes it even when it is Nothing, so the loop
            ' ends however the list is filled.
            While listeners.Count > 0
                Dim listener As IsoHL7TcpListener = listeners.First
                If Not listener Is Nothing Then
                    listener.Stop()
                End If
                listeners.Remove(listener)
            End While
        End If

        If Not activeStreams Is Nothing Then
            While activeStreams.Count > 0
                Dim nStream As MyNetworkStream = activeStreams.First
                If Not nStream Is Nothing Then
                    ' Closing a stream that a connection thread is blocked reading from ends that
                    ' thread's read with an exception.
                    nStream.Close()
                    nStream.Dispose()
                End If
                activeStreams.Remove(nStream)
            End While
        End If

    End Sub

    ''' <summary>
    ''' Stops the interface for the receiver
    ''' </summary>
    ''' <remarks>
    ''' This method stops the Receiver from continuing to listen to the port and closes all open sockets and threads
    ''' </remarks>
    Public Sub StopInterface() Implements IHL7Interface.StopInterface
        Try
            ' Guards against stopping an inactive interface or running two stops at once.
            If Not Active Then Exit Sub
            If isStopping Then Exit Sub
            ' Set first so that connection loops and error handlers see the stop under way and do
            ' not start another one.
            _isStopping = True
            _isStarting = False
            StopListening()
            StopAllThreads()

            GC.Collect()
            ' The counters and start time are only reset when the whole stop succeeds.
            _numReceived = 0
            _numSuccessful = 0
            _numFiltered = 0
            _startTime = Nothing
            _active = False
            _isStopping = False
        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            ' Cleared on failure so a later stop can retry. _active stays True.
            _isStopping = False
            WriteCriticalLogEntry(Thread.CurrentThread.Name & ": An error occurred in the Receiver StopReceiver routine.  The error was: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Halts all threads on the receiver
    ''' </summary>
    ''' <returns>Returns true if all threads were successfully closed</returns>
    ''' <remarks>
    ''' The thread containing this code cannot kill itself and StopAllThread will eventually call this thread to kill.   In addition
    ''' a thread cannot kill ItSelf so the code is configured to bypass the thread it is currently running on because the "join" will not 
    ''' complete and the HL7 interface will remain alive.   This can disable the interface if the receiver's Stopreceiver did not kill 
    ''' all threads before the Receiver returns complete.  Threads that are not configured as background threads need to be killed by 
    ''' calling the join method to to so or the proces may exit but the application will remain in memory. 
    ''' </remarks>
    Private Function StopAllThreads() As Boolean
        Try
            While _allThreads.Count > 0
                Try

                    Dim curThread As Threading.Thread = DirectCast(_allThreads(0), Threading.Thread)

                    If Not curThread Is Nothing Then
                        'if the current thread is alive
                        If curThread.IsAlive Then

                            'Added IF (based on testing to ensure thread is not commiting suicide
                            If Not curThread Is Thread.CurrentThread Then
                                ' The abort is queued to the thread pool so this method does not
                                ' wait on the target. The current thread is skipped so the stop
                                ' does not abort itself partway through.
                                Dim abortTask As New Threading.WaitCallback(AddressOf curThread.Abort)
                                ThreadPool.QueueUserWorkItem(abortTask)
                            End If
                        End If
                    End If
                    ' The entry is removed whether or not an abort was queued, so the list always
                    ' empties.
                    _allThreads.Remove(curThread)
                Catch ex As Threading.ThreadAbortException
                End Try
            End While
            ' Starts a fresh list for threads created after this stop.
            _allThreads = New ArrayList
            Return True
        Catch ex As Threading.ThreadAbortException
            Return False
        Catch ex As Exception
            WriteCriticalLogEntry(Thread.CurrentThread.Name & ": An error occurred in the Receiver StopAllThreads routine.  The error was: " & ex.ToString)
            If Not _isStopping Then StopInterface()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Takes a recieved message to send to the parse engine for eventual processing.
    ''' </summary>
    ''' <param name="message">Recieved message in the form of a specificly configured HL7Message Class
    ''' </param>
    ''' <remarks>
    ''' At this point, the message has been parsed for basic HL7 formatting according to the specification provided by the 
    ''' corresponding hospital.   Next step is to convert to XML to look for specific tables of information.  If such
    ''' information is not returned, then the interface should not be further modified based on the logic in the applicaiton.
    ''' Some interfaces may only send admission information for updating.   Once the information is parsed, the message is 
    ''' eventaully sent to the transmission engine (or storage if not configured for integrated approach) for storage and 
    ''' ultimate forwarding to the Web/Server application.
    ''' </remarks>
    Private Function ReceivedMessage(ByVal message As HL7Message) As Boolean
        Try
            ' Without a connection string nothing can be stored. Returning False keeps the control
            ' ID out of the duplicate history.
            If String.IsNullOrEmpty(ConnectionString) Then
                WriteCriticalLogEntry(Thread.CurrentThread.Name & ": Message Control ID: " & message.MessageControlID & ": Could not convert to XML - no connection string specified" & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText)
                Return False
            End If
            ''generate the XML
            WriteLogEntry(Thread.CurrentThread.Name & ": Message Control ID: " & message.MessageControlID & ": Creating XML Document", HL7Enumerations.Logging.Full)
            ' The outcome is judged by message.HasError below, not by this call's return value.
            ConvertHL7ToXML(message) 'to process and convert the message to XML
            If message.HasError Then
                Return False
            Else
                ' Each type handler's result decides whether the message counts as successful and
                ' is added to the duplicate history.
                Select Case message.TransmissionType
                    Case HL7Enumerations.TransmissionTypeEnum.Admission
                        Return Admission(message)
                    Case HL7Enumerations.TransmissionTypeEnum.Lab
                        Return Lab(message)
                    Case HL7Enumerations.TransmissionTypeEnum.BirthData
                        Return BirthData(message)
                    Case HL7Enumerations.TransmissionTypeEnum.Monitor
                        Return Monitor(message)
                    Case HL7Enumerations.TransmissionTypeEnum.DailyData
                        Return Daily(message)
                    Case Else
                        WriteCriticalLogEntry(Thread.CurrentThread.Name & ": Message Control ID: " & message.MessageControlID & ": Could not process, unknown transmission type" & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText)
                        Return False
                End Select
            End If

        Catch ex As Threading.ThreadAbortException
        Catch ex As Exception
            WriteCriticalLogEntry(Thread.CurrentThread.Name & ": Message Control ID: " & message.MessageControlID & ": An error occurred converting HL7 to XML.  The error was: " & ex.ToString & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText)

            ' A failure record is stored so the transaction can be seen outside the log.
            Dim ado As HL7ADO = New HL7ADO(ConnectionString)
            ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "An error occurred Converting HL7 to XML. Review the Interface Manager for more details.")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Converts a message's HL7 contents to XML by sending to the message class for processing
    ''' </summary>
    ''' <param name="message">message object to hold all required information</param>
    ''' <returns>Returns a true if all validations have occurred and a message is ready for processing.  This is 
    ''' different then if a specific message is ignored.  To verify whether a message is ready to be processed, 
    ''' check the hasError property for a true value 
    ''' </returns>
    ''' <remarks>Information on how the messages are processed can be found in the HL7Message class.
    ''' </remarks>
    Private Function ConvertHL7ToXML(ByVal message As HL7Message) As Boolean
        Dim adoData As HL7ADO
        'process the XML and check for errors
        'first initiate the parsing method to covert to XML
        WriteMessageLogEntry(Thread.CurrentThread.Name & ": Message Control ID: " & message.MessageControlID & ": Parsing to XML", 4)
        Try
            ' Every failure path logs the full HL7 text and stores a failure record before
            ' returning False.
            If Not message.ConvertMessageToXML Then
                'recieverError has the errorcode and the message has the detailed error info
                _errorMessage = Thread.CurrentThread.Name & ": Message Control ID: " & message.MessageControlID & "Message Failed, the following error occurred: " & message.ErrorMessage & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText
                WriteCriticalLogEntry(_errorMessage)
                adoData = New HL7ADO(ConnectionString)
                adoData.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "Message Failed, the following error occurred: " & message.ErrorMessage)
                Return False
            Else
                ' Conversion can succeed without producing a document. That case is treated as a
                ' failure and is not passed on.
                If message.XMLDocReady Then
                    'XML Doc is polulated and we are ready to pass the message on to the delivery interface
                    WriteMessageLogEntry(Thread.CurrentThread.Name & ": Message Control ID: " & message.MessageControlID & ": Parsed. Message Type is: " & message.MessageTypeString & " Event: " & message.EventCode, 3)
                    Return True
                Else 'process if ignored in the filters - validates the message but does not process any further as it may be invalid later
                    _errorMessage = Thread.CurrentThread.Name & " " & message.ErrorMessage & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText
                    WriteCriticalLogEntry(_errorMessage)
                    adoData = New HL7ADO(ConnectionString)
                    adoData.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "Message Failed, the following error occurred: " & message.ErrorMessage)
                    Return False
                End If
            End If
        Catch ex As Exception
            _errorMessage = Thread.CurrentThread.Name & ": Message Control ID: " & message.MessageControlID & ": An error occurred Converting HL7 to XML.  The error was: " & ex.ToString & vbCrLf & "Writing HL7 To Log:" & vbCrLf & message.MessageText
            WriteCriticalLogEntry(_errorMessage)
            Dim adoData2 As HL7ADO = New HL7ADO(ConnectionString)
            adoData2.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "An error occurred Converting HL7 to XML. Review the Interface Manager for more details.")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends an ACK or NAK response to the sender of the HL7 Message. This routine will only program a non-HL7 message as a NAK in certain situations.   
    ''' </summary>
    ''' <param name="message">An instance of the class hl7 message class passed to the function containing information about the HL7 message being processed</param>
    ''' <param name="responseStream">The stream to send the response to the message sender.  Can receive an ACK or NAK</param>
    ''' <param name="response">parameter passed to assist in which control character to send.
    ''' </param>
    ''' <returns>Returns true if response could be sent.  False if not</returns>
    ''' <remarks>
    ''' Constructs the response segment based on HL7 segment format.   If the ack/nak cannot be sent the error is logged and false is returned.
    ''' </remarks>
    Private Function SendResponse(ByVal message As HL7Message, ByVal responseStream As MyNetworkStream, ByVal response As HL7Enumerations.ResponseType) As Boolean
        Dim responseCode, errorString, responseChar As String
        Try
            ' Returns True so the caller logs no ACK failure, even though nothing is sent.
            If Not message.IsFullHL7Message Then
                WriteLogEntry(Thread.CurrentThread.Name & ": Cound not send ACK/NAK because the message is not a valid HL7 Message", HL7Enumerations.Logging.Full)
                Return True
            End If

            ' Without a control ID the response cannot reference the message, so nothing is sent.
            If message.MessageControlID Is Nothing Then
                _errorMessage = "No Message Control ID exists for the message.  ACK cannot be sent"
                WriteCriticalLogEntry(_errorMessage)
                WriteLogEntry(Thread.CurrentThread.Name & ": No Message Control ID exists for the message.  ACK cannot be sent", HL7Enumerations.Logging.Full)
                Return False
            End If

            If Not responseStream.CanWrite Then
                _errorMessage = Thread.CurrentThread.Name & ": Could not write ACK to response stream.  Stream not writable"
                WriteCriticalLogEntry(_errorMessage)
                WriteLogEntry(_errorMessage, HL7Enumerations.Logging.Full)
                Return False
            End If
            'otherwise allows for 2 options, an accept or reject.  Note- a reject will execute a NAK without a delay
            responseCode = ""
            errorString = ""
            responseChar = ""
            ' This override applies to every response type, including ApplicationError.
            If AlwaysSendAck Then response = HL7Enumerations.ResponseType.ApplicationAccept
            'next set the error codes 
            Select Case response


                Case HL7Enumerations.ResponseType.ApplicationAccept
                    responseCode = "AA"
                    responseChar = ackChar

                Case HL7Enumerations.ResponseType.ApplicationError
                    responseCode = "AE"
                    responseChar = nakChar

                Case HL7Enumerations.ResponseType.ApplicationReject
                    responseCode = "AR"
                    errorString = message.ErrorMessage
                    responseChar = nakChar

                Case Else  'if you can't find the response send an application error (done to prevent double NAK codes if both ack and send nak aer programmed)
                    responseCode = "AE"
                    errorString = "Invalid Response Type."
                    responseChar = nakChar
            End Select

            ' In HL7 mode a single ACK/NAK character is written first. The full ACK message below
            ' is still sent after it.
            If ResponseMode = HL7Enumerations.ResponseMode.HL7 Then
                Dim msgDataack() As Byte = Encoding.ASCII.GetBytes(responseChar)
                WriteLogEntry(Thread.CurrentThread.Name & ": Message Control ID: " & message.MessageControlID & ": Response: " & Asc(responseChar), HL7Enumerations.Logging.Full)
                responseStream.Write(msgDataack, 0, msgDataack.Length)
                WriteLogEntry(Thread.CurrentThread.Name & ": Message Control ID: " & message.MessageControlID & ": Response Successfully Sent", HL7Enumerations.Logging.Full)
            End If

            Dim MSH As New StringBuilder
            Dim MSA As New StringBuilder
            Try
                'create the message header
                MSH.Append("MSH").Append(message.FieldSeparator)
                '2: encoding characters
                MSH.Append(message.ComponentSepatator).Append(message.RepetitionSeparator).Append(message.EscapeCharacter).Append(message.SubcomponentSeparator).Append(message.FieldSeparator)
                '3-4: sending application and facility
                MSH.Append(ApplicationName).Append(message.FieldSeparator).Append("Garvefen").Append(message.FieldSeparator)
                '5-6: receiving application and facility
                MSH.Append(message.FieldSeparator).Append(message.FieldSeparator)
                '7: DateTime:
                MSH.Append(Now.ToString("yyyyMMddHHmmss")).Append(message.FieldSeparator)
                '8: Security, 9: Message Type:
                MSH.Append(message.FieldSeparator)
                ' MSH-9 copies the incoming message type only when configured and present.
                ' Otherwise it is "ACK".
                If UseMessageEventInAck AndAlso Not String.IsNullOrEmpty(message.MessageTypeString) Then
                    MSH.Append(message.MessageTypeString)
                Else
                    MSH.Append("ACK")
                End If
                ' The event code is added as a second component either way. For example, with "^"
                ' as the component separator this gives "ACK^A01".
                If Not String.IsNullOrEmpty(message.EventCode) Then
                    MSH.Append(message.ComponentSepatator).Append(message.EventCode)
                End If
                MSH.Append(message.FieldSeparator)
                '10: MessageControlID:
                MSH.Append(message.MessageControlID).Append(message.FieldSeparator)
                '11: Processing ID:
                MSH.Append(message.ProcessingID).Append(message.FieldSeparator)
                '12: Version ID:
                If String.IsNullOrEmpty(ResponseHL7Version) Then
                    ' Uses the incoming message's version unless a response version is configured.
                    MSH.Append(message.HL7Version).Append(message.FieldSeparator) 'assume eom after version
                Else
                    MSH.Append(ResponseHL7Version).Append(message.FieldSeparator)
                End If
                MSH.Append(message.SEGMENT_TERMINATOR)

                'Create AcknowledgeMent Message
                '  ' No 1: MSA
                MSA.Append("MSA").Append(message.FieldSeparator)
                ' No 2:  Status
                MSA.Append(responseCode).Append(message.FieldSeparator)
                ' No 3: MessageControlID
                MSA.Append(message.MessageControlID).Append(message.FieldSeparator)
                ' No 4: ErrorString
                MSA.Append(errorString).Append(message.FieldSeparator)
                'No 5:  Message Waiting
                If IncludeFinalSegmentTerminator Then MSA.Append(message.SEGMENT_TERMINATOR)
            Catch ex As Exception
                _errorMessage = Thread.CurrentThread.Name & ": Message Control ID: " & message.MessageControlID & ": An error occurred building the response.  The error was: " & ex.ToString
                WriteCriticalLogEntry(_errorMessage)
                Return False
            End Try

            Try
                ' Frames the ACK with the same start and end blocks used on the way in, so the
                ' sender can find where it begins and ends.
                Dim fullResponse As String = StartBlockChar & MSH.ToString & MSA.ToString & EndBlockChar
                Dim msgDataResponse() As Byte = Encoding.ASCII.GetBytes(fullResponse)
                'Send the response on the same open network stream
                responseStream.Write(msgDataResponse, 0, msgDataResponse.Length)
            Catch ex As Exception
                _errorMessage = Thread.CurrentThread.Name & ": Message Control ID: " & message.MessageControlID & ": An error occurred sending a response.  The error was: " & ex.ToString
                WriteCriticalLogEntry(_errorMessage)
                Return False
            End Try
            WriteLogEntry(Thread.CurrentThread.Name & ": Message Control ID: " & message.MessageControlID & ": Response Successfully Sent", HL7Enumerations.Logging.Full)
            Return True

        Catch ex As Exception
            _errorMessage = "An error occurred sending the respose.  The error was: " & ex.ToString
            WriteCriticalLogEntry(_errorMessage)
            Return False
        End Try
    End Function

End Class
End Namespace
