' Sends outbound HL7 messages from a hospital database to one TCP endpoint, wrapping each in start
' and end block characters and, if configured, waiting for an acknowledgment. The public
' constructor applies XML settings and then database settings. Start, usually run through
' StartInNewThread, connects, starts helper threads that re-read settings, purge the log and check
' versions, and then loops over SendEntries. SendEntries builds one HL7Message per pending row and
' hands it to ReadAndSendMessage and NSSend, which write the outcome back to the row through
' HL7ADO. All loops share the _active flag, and StopInterface clears it to wind them down.
Namespace HL7

    <Serializable()> <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class HL7Transmitter
        Implements IHL7Interface

#Region "Events"

        ''' <summary>
        ''' Raised synchronously on whichever thread calls SendStatusUpdate, usually the transmitter
        ''' thread that StartInNewThread creates, so handlers run on that thread and not on the
        ''' caller's.
        ''' </summary>
        Public Event UpdateStatus(ByVal message As String)
        Public Event UpdateCounterStatus(ByVal message As String)

        ''' <summary>
        ''' Caches the text in _status before raising the event, so the Status property can report
        ''' the last message later; Status returns this cache only while the transmitter is active
        ''' and the cached connection flag is set.
        ''' </summary>
        Private Sub SendStatusUpdate(ByVal message As String)
            _status = message
            RaiseEvent UpdateStatus(message)
        End Sub

        Private Sub SendCounterUpdate(ByVal message As String)
            RaiseEvent UpdateCounterStatus(message)
        End Sub

#End Region
        ''' <summary>
        ''' Copied from the parent hospital at the start of LoadSettings; every HL7ADO instance in
        ''' this class, and the connection PurgeLog opens for the auxiliary log sync, use this
        ''' string.
        ''' </summary>
        Private _ConnectionString As String
        Private _numSent As Int32
        Private _status As String
        ''' <summary>
        ''' Cached result of the last ConnectionEstablished read. Status and MessagesSentString read
        ''' this cache instead of probing the socket, so it reflects the most recent probe rather
        ''' than the live socket state.
        ''' </summary>
        Private _connectionEstablished As Boolean = False
        Private _parentHospital As Hospital
        ''' <summary>
        ''' Each helper thread is appended when its start method succeeds, and restarts append
        ''' again, so the list grows by one entry per restart.
        ''' </summary>
        Private _allThreads As New ArrayList
        ''' <summary>
        ''' Set when Start begins connecting and reset to Nothing by StopInterface;
        ''' MessagesSentString uses it to decide whether to report a count, and
        ''' UpdateInterfaceStatus stores it as StartTime.
        ''' </summary>
        Private _startTime As Date

        Private _recipient As String
        Private _destIP As String
        Private _destPort As String
        Private _errorMessage As String
        Private _displayName As String
        Private _transmitterID As Guid
        ''' <summary>
        ''' Selects the feature flag that gates SendEntries, the table and SQL for the batch, the
        ''' per-row detail tables, and the status updates made after each send.
        ''' </summary>
        Private _transmissionType As HL7Enumerations.TransmissionTypeEnum
        Private _protocol As String
        ''' <summary>
        ''' The three framing fields hold actual control characters, not the comma-separated codes
        ''' the block setters accept; NSSend wraps every outgoing message with the start and end
        ''' values and checks replies against them.
        ''' </summary>
        Private _startBlockChar As String
        Private _endBlockChar As String
        Private _segmentSeparatorChar As String
        ''' <summary>
        ''' HL7 mode accepts a reply whose MSA-1 is AA; SimpleByte mode accepts a reply whose whole
        ''' text equals ackChar.
        ''' </summary>
        Private _responseMode As HL7Enumerations.ResponseMode
        Private _ackChar As String
        Private _nakChar As String
        ''' <summary>
        ''' Counts extra attempts after the first, so ReadAndSendMessage sends up to NumRetries + 1
        ''' times; the constructor default of 5 allows six sends.
        ''' </summary>
        Private _numRetries As Int32
        Private _hl7Version As String
        Private _processingID As Char
        Private _expectAcknowledgment As Boolean
        Private _IncludeFinalSegmentTerminator As Boolean
        Private _NumDaysBeforePurge As Int32
        Private _logging As clsLogging
        Private _logPurgingThreadStarted As Boolean = False
        Private _configCheckThreadStarted As Boolean = False
        Private _logLevel As Integer
        Private _useSingleOBX As Boolean
        Private _obxSeparator As String
        Private _assigningAuthority As String
        ''' <summary>
        ''' Seconds NSSend keeps collecting a reply after writing; the constructor default is 3.
        ''' </summary>
        Private _ackTimeout As Int32
        Private _settings As MessageSettings
        Private activeStreams As isoCollection(Of MyNetworkStream) 'The open connection, Nothing until one is made
        ''' <summary>
        ''' Minutes PurgeLog sleeps between passes: the default 15 gives 15 * 60 * 1000 = 900,000
        ''' ms. ProcessConfigFiles can change it, and the new value applies from the next sleep
        ''' onward.
        ''' </summary>
        Private _numMinutesToPurge As Int32 = 15
        Private _autoStart As Boolean
        ''' <summary>
        ''' Shared run flag. Only Start sets it and only StopInterface clears it; the loops in
        ''' Start, PurgeLog, CheckVersion and ProcessConfigFiles check it at their next pass, so
        ''' stopping takes effect after the current sleep or send finishes.
        ''' </summary>
        Private _active As Boolean = False
        Private _useNumericMessageControlID As Boolean = False
        ''' <summary>
        ''' Starts an hour in the past so the first connection failure is logged at once;
        ''' OpenConnection then holds back further failure logs until _numMinutesBetweenErrors
        ''' minutes after this time.
        ''' </summary>
        Private _lastErrorDateTime As Date = Now.AddHours(-1)
        Private _numMinutesBetweenErrors As Int32 = 5
        ''' <summary>
        ''' Nothing for a Date is Date.MinValue, so the first minute difference Start computes is
        ''' far above 2 and the first status row is written on the first pass.
        ''' </summary>
        Private _lastInterfaceStatusUpdateDateTime As Date = Nothing

        Private _transmitterThread As Threading.Thread
        Private _logPurgeThread As Threading.Thread
        Private _configFileThread As Threading.Thread
        Private _versionCheckThread As Threading.Thread

        Private _BillingProceduresIn25 As Boolean
        ''' <summary>
        ''' Minutes ProcessConfigFiles sleeps between reads of the interface settings. The
        ''' constructor sets 5, and only the XML node of the same name changes it, because the
        ''' database settings loop has no case for it.
        ''' </summary>
        Private _AppSettingsRefreshRate As Integer
        Friend FacilityID As String
        Friend OverFill As Integer
        ''' <summary>
        ''' Each Use* flag comes from the database settings in ProcessConfigFiles. SendEntries
        ''' returns True without sending when the flag for this transmitter's TransmissionType is
        ''' False, so a disabled feature counts as a successful empty pass.
        ''' </summary>
        Private UseMDMInterface As Boolean
        ''' <summary>
        ''' Chooses the note source: with True, SendEntries reads signed documents
        ''' (InterfaceOutboundDocuments joined to DocumentsHeader); with False, it reads
        ''' PatientNotes. Non-SQL providers always get False in SendEntries.
        ''' </summary>
        Private SigningEnabled As Boolean
        Private CfgGarvefenMDMAllowUpdates As Boolean
        ''' <summary>
        ''' Hours a pending unsigned note waits before GenerateSQL selects it; the wait applies only
        ''' while CfgGarvefenMDMAllowUpdates is True.
        ''' </summary>
        Private CfgGarvefenMDMNumHoursPending As Integer
        Private UseImmunizationInterface As Boolean
        Private UseTPN As Boolean
        Private UseProblemInterface As Boolean
        Private UseBillingInterface As Boolean
        ''' <summary>
        ''' Seconds Start idles between sending passes. It is set only from the XML node of the same
        ''' name, so without that node it stays 0 and passes follow one another with no wait.
        ''' </summary>
        Private OutboundNotesRequeryTime As Integer
        ''' <summary>
        ''' Set by ProcessConfigFiles at load and whenever EnableSignedDocuments changes. Start then
        ''' runs one extra SendEntries pass with the opposite signing value, so rows queued under
        ''' the previous mode still go out, and clears the flag afterwards.
        ''' </summary>
        Private needToSendOtherTypeOfNotes As Boolean
        Friend TPNOrderStartTime As String
        Public Property DestinationIP() As String
            Get
                Return _destIP
            End Get
            Set(ByVal value As String)
                _destIP = value
            End Set
        End Property
        Public Property DestinationPort() As String
            Get
                Return _destPort
            End Get
            Set(ByVal value As String)
                _destPort = value
            End Set
        End Property

        ''' <summary>
        ''' Probes only the first stream in activeStreams and refreshes _connectionEstablished as a
        ''' side effect. CloseConnection sets activeStreams to Nothing, which makes this return
        ''' False and sends Start back into a reconnect loop.
        ''' </summary>
        Private ReadOnly Property ConnectionEstablished() As Boolean
            Get
                If activeStreams Is Nothing Then
                    _connectionEstablished = False
                    Return False
                ElseIf activeStreams.Count < 1 Then
                    _connectionEstablished = False
                    Return False
                ElseIf Not activeStreams(0).TestConnectionAlive Then
                    _connectionEstablished = False
                    Return False
                Else
                    _connectionEstablished = True
                    Return True
                End If
            End Get
        End Property

        Public ReadOnly Property NumSent() As Int32
            Get
                Return _numSent
            End Get
        End Property
        Public Property DisplayName() As String
            Get
                Return _displayName
            End Get
            Set(ByVal value As String)
                _displayName = value
            End Set
        End Property
        Public Property Recipient() As String
            Get
                Return _recipient
            End Get
            Set(ByVal value As String)
                _recipient = value
            End Set
        End Property
        Public Property InterfaceGUID() As Guid Implements IHL7Interface.InterfaceGUID
            Get
                Return _transmitterID
            End Get
            Set(ByVal value As Guid)
                _transmitterID = value
            End Set
        End Property
        Public Property TransmissionType() As HL7Enumerations.TransmissionTypeEnum
            Get
                Return _transmissionType
            End Get
            Set(ByVal value As HL7Enumerations.TransmissionTypeEnum)
                _transmissionType = value
            End Set
        End Property

        ''' <summary>
        ''' Reads through _parentHospital, so the parent must be assigned first; the public
        ''' constructor sets it before creating clsLogging, which receives this value.
        ''' </summary>
        Public ReadOnly Property HospitalID() As String
            Get
                Return _parentHospital.HospitalID
            End Get
        End Property
        Public Property Protocol() As String
            Get
                Return _protocol
            End Get
            Set(ByVal value As String)
                _protocol = value
                ' Setting the protocol reapplies SetProtocol and overwrites the block, ACK and NAK
                ' characters set earlier. LoadSettings therefore keeps an explicit StartBlockChar
                ' or EndBlockChar only if its node comes after the Protocol node.
                SetProtocol()
            End Set
        End Property
        Public Property StartBlockChar() As String
            Get
                Return _startBlockChar
            End Get
            Set(ByVal value As String)
                Dim bytes() As String
                ' The value is a comma-separated list of decimal character codes, and each code
                ' becomes one character through Chr: "11" gives Chr(11), and "28,13" would give
                ' Chr(28) & Chr(13). An empty value splits into one empty item, which IsNumeric
                ' rejects, so the Chr(11) default applies.
                bytes = value.Split(",")
                _startBlockChar = ""
                For Each byte1 As Object In bytes
                    If Not (IsNumeric(byte1)) Then
                        WriteCriticalLogEntry("Invalid start block char.  Defaulting to ASCII 28, ASCII 13 <FS><CR>")
                        _startBlockChar = Chr(11)
                        Return
                    Else
                        ' IsNumeric accepts text such as "1.5", but Convert.ToInt32 rejects it
                        ' with a FormatException. That case reaches the catch and also falls back
                        ' to Chr(11), dropping any codes already appended.
                        Try
                            _startBlockChar &= Chr(Convert.ToInt32(byte1))
                        Catch ex As Exception
                            WriteCriticalLogEntry("Invalid start block char.  Defaulting to ASCII 11 <VT>")
                            _startBlockChar = Chr(11)
                            Exit Property
                        End Try
                    End If
                Next
            End Set
        End Property
        Public Property EndBlockChar() As String
            Get
                Return _endBlockChar
            End Get
            Set(ByVal value As String)
                Dim bytes() As String
                ' Parsed the same way as StartBlockChar, but any invalid item replaces the whole
                ' value with Chr(28) & Chr(13): for example "28,x" ends as that default and not as
                ' Chr(28) alone.
                bytes = value.Split(",")
                _endBlockChar = ""
                For Each byte1 As Object In bytes
                    If Not (IsNumeric(byte1)) Then
                        WriteCriticalLogEntry("Invalid start block char.  Defaulting to ASCII 28, ASCII 13 <FS><CR>")
                        _endBlockChar = Chr(28) & Chr(13)
                        Return
                    Else
                        Try
                            _endBlockChar &= Chr(Convert.ToInt32(byte1))
                        Catch ex As Exception
                            WriteCriticalLogEntry("Invalid start block char.  Defaulting to ASCII 28, ASCII 13 <FS><CR>")
                            _endBlockChar = Chr(28) & Chr(13)
                            Exit Property
                        End Try
                    End If
                Next
            End Set
        End Property
        Public Property SegmentSeparator() As String
            Get
                Return _segmentSeparatorChar
            End Get
            Set(ByVal value As String)
                _segmentSeparatorChar = value
            End Set
        End Property
        Public Property ProcessingID() As Char
            Get
                Return _processingID
            End Get
            Set(ByVal value As Char)
                _processingID = value
            End Set
        End Property
        Public Property ExpectAcknowledgment() As Boolean
            Get
                Return _expectAcknowledgment
            End Get
            Set(ByVal value As Boolean)
                _expectAcknowledgment = value
            End Set
        End Property
        Public Property ResponseMode() As HL7Enumerations.ResponseMode
            Get
                Return _responseMode
            End Get
            Set(ByVal value As HL7Enumerations.ResponseMode)
                _responseMode = value
            End Set
        End Property
        Public Property ackChar() As String
            Get
                Return _ackChar
            End Get
            Set(ByVal value As String)
                _ackChar = value
            End Set
        End Property
        Public Property nakChar() As String
            Get
                Return _nakChar
            End Get
            Set(ByVal value As String)
                _nakChar = value
            End Set
        End Property
        Public Property NumRetries() As Int32
            Get
                Return _numRetries
            End Get
            Set(ByVal value As Int32)
                _numRetries = value
            End Set
        End Property
        Public Property AckTimeout() As Int32
            Get
                Return _ackTimeout
            End Get
            Set(ByVal value As Int32)
                _ackTimeout = value
            End Set
        End Property
        Public Property UseSingleOBX() As Boolean
            Get
                Return _useSingleOBX
            End Get
            Set(ByVal value As Boolean)
                _useSingleOBX = value
            End Set
        End Property
        Public Property OBXSeparator() As String
            Get
                Return _obxSeparator
            End Get
            Set(ByVal value As String)
                _obxSeparator = value
            End Set
        End Property

        Public Property UseNumericMessageControlID() As Boolean
            Get
                Return _useNumericMessageControlID
            End Get
            Set(ByVal value As Boolean)
                _useNumericMessageControlID = value
            End Set
        End Property
        Public Property IncludeFinalSegmentTerminator() As Boolean
            Get
                Return _IncludeFinalSegmentTerminator
            End Get
            Set(ByVal value As Boolean)
                _IncludeFinalSegmentTerminator = value
            End Set
        End Property
        Public Property NumDaysBeforePurge() As Int32
            Get
                Return _NumDaysBeforePurge
            End Get
            Set(ByVal value As Int32)
                _NumDaysBeforePurge = value
            End Set
        End Property
        Public Property LogLevel() As Integer
            Get
                Return _logLevel
            End Get
            Set(ByVal value As Integer)
                _logLevel = value
            End Set
        End Property

        Public ReadOnly Property Logging() As clsLogging
            Get
                Return _logging
            End Get
        End Property

        Public Property HL7Version() As String
            Get
                Return _hl7Version
            End Get
            Set(ByVal value As String)
                _hl7Version = value
            End Set
        End Property

        Public Property ConnectionString() As String
            Get
                Return _ConnectionString
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        Public ReadOnly Property Settings() As MessageSettings
            Get
                Return _settings
            End Get
        End Property
        ''' <summary>
        ''' The checks run in order. A stopped transmitter reports "Stopped." even if a socket is
        ''' still open, and a running one returns the cached status text only while the cached
        ''' connection flag is True.
        ''' </summary>
        Public ReadOnly Property Status() As String
            Get
                If Not _active Then
                    Return "Stopped."
                ElseIf Not _connectionEstablished Then
                    Return "Not Connected."
                Else
                    Return _status
                End If
            End Get
        End Property
        ''' <summary>
        ''' StopInterface clears _startTime, so the count appears only for a run that has not been
        ''' stopped. The order means a started run reports its count even while disconnected.
        ''' UpdateInterfaceStatus stores this text in the MessagesProcessed column.
        ''' </summary>
        Public ReadOnly Property MessagesSentString() As String
            Get
                If _startTime <> Nothing Then
                    Return NumSent & " since startup at " & _startTime.ToString
                ElseIf Not _connectionEstablished Then
                    Return "Not connected."
                ElseIf Not _active Then
                    Return "Stopped."
                Else
                    Return ""
                End If
            End Get
        End Property
        Public Property AutoStart() As Boolean
            Get
                Return _autoStart
            End Get
            Set(ByVal value As Boolean)
                _autoStart = value
            End Set
        End Property

        Public ReadOnly Property Active() As Boolean
            Get
                Return _active
            End Get
        End Property
        ''' <summary>
        ''' ClearError stores an empty string, which counts here as no error; the constructor's
        ''' initial value is empty as well.
        ''' </summary>
        Public ReadOnly Property HasError() As Boolean
            Get
                Return Not String.IsNullOrEmpty(_errorMessage)
            End Get
        End Property
        Public ReadOnly Property ErrorMessage() As String
            Get
                Return _errorMessage
            End Get
        End Property

        Public Property AssigningAuthority() As String
            Get
                Return _assigningAuthority
            End Get
            Set(ByVal value As String)
                _assigningAuthority = value
            End Set
        End Property
        Friend Property BillingProceduresIn25() As Boolean
            Get
                Return _BillingProceduresIn25
            End Get
            Set(ByVal value As Boolean)
                _BillingProceduresIn25 = value
            End Set
        End Property
        Public Property AppSettingsRefreshRate() As Integer
            Get
                Return _AppSettingsRefreshRate
            End Get
            Set(ByVal value As Integer)
                _AppSettingsRefreshRate = value
            End Set
        End Property
        Public ReadOnly Property LoggingID() As String Implements IHL7Interface.LoggingID
            Get
                Return "Transmitter " & InterfaceGUID.ToString()
            End Get
        End Property

#Region "Main methods"
        ''' <summary>
        ''' Defaults applied before any configuration: MLLP framing through the mllp2 protocol, a
        ''' three-second ACK timeout, five retries, HL7 version 2.3, processing ID P,
        ''' acknowledgments expected in HL7 mode, and error-level logging. Assigning Protocol
        ''' already runs SetProtocol through the property setter.
        ''' </summary>
        Private Sub New()
            MyBase.New()
            AppSettingsRefreshRate = 5
            Me._processingID = "P"
            Me.Protocol = "mllp2"
            Me.SetProtocol()
            Me._destIP = ""
            Me._destPort = ""
            Me._errorMessage = ""
            Me._ackTimeout = 3
            Me._numRetries = 5
            Me._hl7Version = "2.3"
            Me._status = "Stopped"
            Me._autoStart = False
            Me._active = False
            Me._useNumericMessageControlID = False
            Me._expectAcknowledgment = True
            Me._useSingleOBX = False
            Me.ResponseMode = HL7Enumerations.ResponseMode.HL7
            Me.LogLevel = HL7Enumerations.Logging.Error
        End Sub

        ''' <summary>
        ''' Chains to the private constructor for defaults, then loads XML and database settings. A
        ''' failure is caught and stored in ErrorMessage and not thrown, so callers check HasError
        ''' after construction; the object still exists with whatever settings were applied before
        ''' the failure.
        ''' </summary>
        Public Sub New(ByVal transmitterNode As Xml.XmlNode, ByVal parentHospital As Hospital)
            Me.new()
            Try
                Me._parentHospital = parentHospital
                ' The parent must be assigned before this line, because HospitalID reads through
                ' it and clsLogging is created with that value.
                Me._logging = New clsLogging(Me.HospitalID, Me)

                LoadSettings(transmitterNode)
            Catch ex As System.Threading.ThreadAbortException
            Catch ex As Exception
                Me._errorMessage = "An error occurred creating the transmitter object.  The error was: " & ex.ToString
                Me._logging.WriteCriticalLogEntry(Me._errorMessage)
            End Try
        End Sub

        ''' <summary>
        ''' Every protocol name gets the same framing: start Chr(11), end Chr(28) &amp; Chr(13), CR
        ''' between segments, ACK byte Chr(6), NAK byte Chr(21). The name is compared in lower
        ''' case, and unknown names fall into Case Else with the same values.
        ''' </summary>
        Private Sub SetProtocol()
            Select Case Me.Protocol.ToLower
                Case "mllp", "mlp"
                    Me.StartBlockChar = "11"
                    Me.EndBlockChar = "28,13"
                    Me.SegmentSeparator = vbCr
                    Me.ackChar = Chr(6)
                    Me.nakChar = Chr(21)
                Case "mllp2"
                    Me.StartBlockChar = "11"
                    Me.EndBlockChar = "28,13"
                    Me.SegmentSeparator = vbCr
                    Me.ackChar = Chr(6)
                    Me.nakChar = Chr(21)
                Case "custom"
                    Me.StartBlockChar = "11"
                    Me.EndBlockChar = "28,13"
                    Me.SegmentSeparator = vbCr
                    Me.ackChar = Chr(6)
                    Me.nakChar = Chr(21)
                Case Else
                    Me.StartBlockChar = "11"
                    Me.EndBlockChar = "28,13"
                    Me.SegmentSeparator = vbCr
                    Me.ackChar = Chr(6)
                    Me.nakChar = Chr(21)
            End Select
        End Sub
        ''' <summary>
        ''' Each of these wrappers catches only ThreadAbortException; any other exception from
        ''' clsLogging propagates to the caller, which in most methods here lands in that method's
        ''' own catch.
        ''' </summary>
        Private Sub WriteLogEntry(ByVal entryLine As String, ByVal logLevel As Integer)
            Try
                _logging.WriteLogEntry(logLevel, entryLine)
            Catch ex As System.Threading.ThreadAbortException
            End Try

        End Sub
        Private Sub WriteMessageLogEntry(ByVal message As String, ByVal logLevel As Integer)
            Try
                _logging.WriteMessageLogEntry(logLevel, message)
            Catch ex As System.Threading.ThreadAbortException
            End Try
        End Sub
        Private Sub WriteCriticalLogEntry(ByVal entryLine As String)
            Try
                _logging.WriteCriticalLogEntry(entryLine)
            Catch ex As System.Threading.ThreadAbortException
            End Try
        End Sub

        ''' <summary>
        ''' Runs PurgeLog on a background thread named after the calling thread plus " Log Purging":
        ''' with a transmitter thread named "Lab", the thread is "Lab Log Purging", and its log
        ''' lines carry that prefix. Start calls this again whenever the previous purge thread is no
        ''' longer alive.
        ''' </summary>
        Private Function StartLogPurgingThread() As Boolean

            WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Starting Log Purging.  Log will be purged every " & _numMinutesToPurge & " minutes.  Entries older than " & Me.NumDaysBeforePurge & " days will be purged.", HL7Enumerations.Logging.Error)
            _logPurgeThread = New System.Threading.Thread(AddressOf Me.PurgeLog)
            _logPurgeThread.Name = System.Threading.Thread.CurrentThread.Name & " Log Purging"
            _logPurgeThread.IsBackground = True
            Try
                _logPurgeThread.Start()
                Me._logPurgingThreadStarted = True
                _allThreads.Add(_logPurgeThread)
            Catch ex As System.Threading.ThreadAbortException
                WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Ending Log Purging", HL7Enumerations.Logging.Error)
            End Try
        End Function
        ''' <summary>
        ''' Each pass checks _active first, so the thread ends within one sleep interval after
        ''' StopInterface. It then purges rows older than NumDaysBeforePurge days, syncs the
        ''' auxiliary interface log over a fresh connection, and sleeps. An unexpected error ends
        ''' the thread with False after setting ErrorMessage, and Start starts a new one on its next
        ''' pass.
        ''' </summary>
        Private Function PurgeLog() As Boolean
            Try
                While True
                    If Not _active Then
                        WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Stopping Log Purge Thread", HL7Enumerations.Logging.Full)
                        Return True
                    End If

                    Dim numPurged As Int32 = 0
                    numPurged = _logging.PurgeLog(HospitalID, "Transmitter", NumDaysBeforePurge)
                    WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Purged " & numPurged & " records  prior to " & Now.AddDays(-NumDaysBeforePurge).ToString, HL7Enumerations.Logging.Serial)
                    Try
                        Dim cn As System.Data.IDbConnection = Nothing
                        ' A connection string containing "jet" in any letter case is opened as a
                        ' Jet source; any other string is opened as SQL.
                        Dim CfgSQLTarget As Boolean = Not ConnectionString.ToLower.Contains("jet")
                        ' The connection is opened only for the sync and closed right after it. A
                        ' sync failure is logged inside the inner catch and does not end the purge
                        ' loop.
                        If GenericADO.CnCreateAndOpen(cn, ConnectionString, CfgSQLTarget, Nothing) Then
                            Me.Logging.SyncAuxInterfaceLog(cn)
                            GenericADO.CnCloseAndDispose(cn)
                        End If
                    Catch ex As Exception
                        WriteCriticalLogEntry("Failed to Sync AuxInterfaceLog.  The error was: " + ex.ToString)
                    End Try
                    ' With the default of 15 minutes this sleeps 900,000 ms; a value set by
                    ' ProcessConfigFiles during the sleep applies to the next one.
                    System.Threading.Thread.Sleep(Me._numMinutesToPurge * 60 * 1000)
                End While
            Catch ex As System.Threading.ThreadAbortException

            Catch ex As Exception
                _errorMessage = "An error occurred purging the log.  The error was: " & ex.ToString
                WriteCriticalLogEntry(_errorMessage)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Runs CheckVersion on a background thread named after the calling thread plus " Version
        ''' Checker". Start restarts it whenever it finds the previous checker dead.
        ''' </summary>
        Private Function StartVersionCheckingThread() As Boolean

            WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Starting Version Checking.  Version will be checked every 1 minute.", HL7Enumerations.Logging.Full)
            _versionCheckThread = New System.Threading.Thread(AddressOf Me.CheckVersion)
            _versionCheckThread.Name = System.Threading.Thread.CurrentThread.Name & " Version Checker"
            _versionCheckThread.IsBackground = True
            Try
                _versionCheckThread.Start()
                Me._logPurgingThreadStarted = True
                _allThreads.Add(_versionCheckThread)
            Catch ex As System.Threading.ThreadAbortException
                WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Ending Version Checker", HL7Enumerations.Logging.Full)
            End Try
        End Function
        ''' <summary>
        ''' Sleeps 300,000 ms (five minutes) before each check, so the first check comes five
        ''' minutes after the thread starts. A failed database test ends only this thread with
        ''' False, and Start restarts it later. A failed version check, or any other error, calls
        ''' StopInterface, which makes Start leave its send loop and clean up.
        ''' </summary>
        Private Function CheckVersion() As Boolean
            Dim ado = New HL7ADO(ConnectionString)
            Try
                While True

                    System.Threading.Thread.Sleep(300000)
                    If (Not ado.TestConnection) Then
                        Me.WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": Could not connect to database.  Unable to verify the version of the target application.")
                        Return False
                    End If
                    If Not _active Then
                        WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Stopping Version Checker", HL7Enumerations.Logging.Full)
                        Return True
                    End If
                    Me.WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Checking Version Now", HL7Enumerations.Logging.Full)
                    Dim interopHelper As New InteropHelpers
                    ' HL7ADO.IsNNM picks the application to compare against: appNNM when it is
                    ' set, appNeodata otherwise. The whole condition is True when the applicable
                    ' bidirectional check fails.
                    If ((Not HL7ADO.IsNNM AndAlso Not interopHelper.BidirectionalVersionCheck(GarvefenAppsEnum.appNeodata, GarvefenAppsEnum.appHL7Interface, ado.ConnectionString)) OrElse (HL7ADO.IsNNM AndAlso Not interopHelper.BidirectionalVersionCheck(GarvefenAppsEnum.appNNM, GarvefenAppsEnum.appHL7Interface, ado.ConnectionString))) Then
                        If interopHelper.HasError Then
                            Me.WriteCriticalLogEntry(interopHelper.ErrorMessage)
                        End If

                        Me.StopInterface()
                        Return False
                    Else
                        Me.WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Version Check OK", HL7Enumerations.Logging.Full)
                    End If
                End While
            Catch ex As System.Threading.ThreadAbortException

            Catch ex As Exception
                _errorMessage = "An error occurred checking the version against the Reference table.  The error was: " & ex.ToString
                WriteCriticalLogEntry(_errorMessage)
                Me.StopInterface()
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Applies the XML child nodes in document order, so a later node can undo an earlier one;
        ''' a Protocol node resets the framing, ACK and NAK characters. Unknown node names are
        ''' ignored. A conversion failure, such as a non-Guid TransmitterID or a non-Boolean
        ''' AutoStart, throws out of this method to the public constructor's catch. Logging runs at
        ''' Full while loading and switches to the configured LogLevel afterwards.
        ''' </summary>
        Public Sub LoadSettings(ByVal transmitterNode As Xml.XmlNode)
            Me._logging.LoggingLevel = HL7Enumerations.Logging.Full
            Me.ConnectionString = Me._parentHospital.ConnectionString

            For Each configNode As Xml.XmlNode In transmitterNode.ChildNodes
                Select Case configNode.Name
                    Case "TransmitterID"
                        Me.InterfaceGUID = New Guid(configNode.InnerText)
                    Case "DestinationIP"
                        Me.DestinationIP = configNode.InnerText
                    Case "DestinationPort"
                        Me.DestinationPort = configNode.InnerText
                    Case "DisplayName"
                        Me.DisplayName = configNode.InnerText
                    Case "Protocol"
                        Me.Protocol = configNode.InnerText
                    Case "StartBlockChar"
                        If configNode.InnerText.Trim() = "" Then
                            'do nothing, accept the protocol values
                        Else
                            ' A blank node leaves the framing that SetProtocol set; any other text
                            ' goes through the parsing setter, with its fallback on invalid codes.
                            Me.StartBlockChar = configNode.InnerText
                        End If

                    Case "EndBlockChar"
                        If configNode.InnerText.Trim() = "" Then
                            'do nothing, accept the protocol values
                        Else
                            Me.EndBlockChar = configNode.InnerText
                        End If


                    ' Honored only when Protocol is exactly "custom" at this point, which needs
                    ' the Protocol node earlier in the XML. This comparison is case-sensitive,
                    ' while SetProtocol lowercases the name before matching.
                    Case "AckChar"
                        If Me.Protocol = "custom" Then
                            Me.ackChar = configNode.InnerText
                        Else
                            'blocks will be handled by the settings in SetProtocol()
                        End If
                    Case "NakChar"
                        If Me.Protocol = "custom" Then
                            Me.nakChar = configNode.InnerText
                        Else
                            'blocks will be handled by the settings in SetProtocol()
                        End If
                    Case "AckTimeout"
                        Me.AckTimeout = Convert.ToInt32(configNode.InnerText)
                    Case "NumRetries"
                        Me.NumRetries = Convert.ToInt32(configNode.InnerText)
                    Case "HL7Version"
                        Me.HL7Version = configNode.InnerText
                    Case "ProcessingID"
                        ' Only the first character is kept; an empty node throws an index
                        ' exception, which ends loading in the constructor's catch.
                        Me.ProcessingID = configNode.InnerText(0)
                    Case "NumDaysBeforePurge"
                        Me.NumDaysBeforePurge = Convert.ToInt32(configNode.InnerText)
                    Case "ResponseMode"
                        ' Only the exact strings HL7 and SimpleByte are recognized; any other text
                        ' leaves the mode from the constructor or from an earlier node.
                        Select Case configNode.InnerText
                            Case "HL7"
                                Me.ResponseMode = HL7Enumerations.ResponseMode.HL7
                            Case "SimpleByte"
                                Me.ResponseMode = HL7Enumerations.ResponseMode.SimpleByte
                        End Select
                    Case "AutoStart"
                        Me.AutoStart = Convert.ToBoolean(configNode.InnerText)
                    Case "UseNumericMessageControlID"
                        Me.UseNumericMessageControlID = Convert.ToBoolean(configNode.InnerText)
                    Case "ExpectAcknowledgment"
                        Me.ExpectAcknowledgment = Convert.ToBoolean(configNode.InnerText)
                    Case "LoggingLevel"
                        Me.LogLevel = Convert.ToInt32(configNode.InnerText)
                    Case "IncludeFinalSegmentTerminator"
                        Me.IncludeFinalSegmentTerminator = Convert.ToBoolean(configNode.InnerText)
                    Case "TransmissionType"
                        Me.TransmissionType = Convert.ToInt32(configNode.InnerText)
                    Case "Recipient"
                        Me.Recipient = configNode.InnerText
                    Case "OutboundNotesRequeryTime"
                        Me.OutboundNotesRequeryTime = Convert.ToInt32(configNode.InnerText)
                    Case "AppSettingsRefreshRate"
                        Me.AppSettingsRefreshRate = Convert.ToInt32(configNode.InnerText)

                End Select
            Next


            ' Immunization and Problem transmitters are always set to version 2.3.1, overriding
            ' any HL7Version node.
            If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Immunization Then
                Me.HL7Version = "2.3.1"
            ElseIf Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Problem Then
                Me.HL7Version = "2.3.1"
            End If

            Me._logging.LoggingLevel = Me.LogLevel
            Dim ado As New HL7ADO(Me.ConnectionString)
            ' When the database is unreachable the method returns before reading database
            ' settings. _settings then stays Nothing, and every Use* flag stays False, so
            ' SendEntries skips each transmission type gated by those flags.
            If Not ado.TestConnection Then
                Me._logging.WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": Could not connect to database.  NeoData settings will not be loaded for the transmitter.")
                Return
            End If

            ' Passing True makes ProcessConfigFiles run one synchronous pass even though _active
            ' is still False, and it also sets needToSendOtherTypeOfNotes so the first send pass
            ' drains the other note source. MessageSettings is created after that pass, so the
            ' pushes into _settings inside it are skipped on this call.
            ProcessConfigFiles(True)
            _settings = New MessageSettings(Me)

        End Sub

        ''' <summary>
        ''' Runs ProcessConfigFiles with calledFromInit left at False, so the thread keeps reading
        ''' while Active is True and sleeps AppSettingsRefreshRate minutes between reads.
        ''' </summary>
        Private Function StartConfigReadThread() As Boolean

            WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Starting Configuration Checker.  Configuration will be re-read every 1 minute.", HL7Enumerations.Logging.Full)
            _configFileThread = New System.Threading.Thread(AddressOf Me.ProcessConfigFiles)
            _configFileThread.Name = System.Threading.Thread.CurrentThread.Name & " Config Checker"
            _configFileThread.IsBackground = True
            Try
                _configFileThread.Start()
                Me._configCheckThreadStarted = True
                _allThreads.Add(_configFileThread)
            Catch ex As System.Threading.ThreadAbortException
                WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Ending Config Checker", HL7Enumerations.Logging.Full)
            End Try
        End Function
        ''' <summary>
        ''' Refuses only when _active is already set. Otherwise it starts Start on a background
        ''' thread named DisplayName and returns at once without waiting; Start's outcome shows
        ''' later through Status, ErrorMessage and the events. The thread name becomes the prefix of
        ''' log lines and of the helper thread names.
        ''' </summary>
        Public Function StartInNewThread() As Boolean
            If _active Then
                Return False
            End If
            _transmitterThread = New Threading.Thread(AddressOf Start)
            _transmitterThread.Name = DisplayName
            _transmitterThread.IsBackground = True

            Try
                _transmitterThread.Start()
            Catch ex As System.Threading.ThreadAbortException
                helpers.WriteToConsole(_transmitterThread.Name + " Stopped")
                Return False
            End Try
            'returning immidiately
        End Function
        ''' <summary>
        ''' Runs the whole transmitter on the calling thread until stopped: a database test and
        ''' version check, a connect loop, the send loop, and then cleanup. Failures before the send
        ''' loop return False with ErrorMessage set. Only StopInterface, called directly or by a
        ''' helper thread, clears _active and so ends the send loop; an abort of this thread returns
        ''' True.
        ''' </summary>
        Public Function Start() As Boolean
            Try
                Dim ado = New HL7ADO(Me.ConnectionString)
                If (Not ado.TestConnection) Then
                    _errorMessage = "Transmitter could not start because a database connection could not be established.  Please check the database connection for this hospital"
                    WriteCriticalLogEntry(_errorMessage)
                    Return False
                End If


                Dim interopHelper As New InteropHelpers
                ' When the check fails, an error already recorded on this HL7ADO instance is
                ' reported instead of the generic incompatibility message; either way Start
                ' returns False before touching _active.
                If ((Not HL7ADO.IsNNM AndAlso Not interopHelper.BidirectionalVersionCheck(GarvefenAppsEnum.appNeodata, GarvefenAppsEnum.appHL7Interface, ado.ConnectionString)) OrElse (HL7ADO.IsNNM AndAlso Not interopHelper.BidirectionalVersionCheck(GarvefenAppsEnum.appNNM, GarvefenAppsEnum.appHL7Interface, ado.ConnectionString))) Then
                    If ado.HasError Then
                        _errorMessage = ado.ErrorMessage
                        WriteCriticalLogEntry(_errorMessage)
                        Return False
                    End If

                    _errorMessage = "This version of the interface is incompatible with the current version of the target application.  The interface and the target application must be upgraded to the latest version before the transmitter can start."
                    WriteCriticalLogEntry(_errorMessage)
                    Return False
                End If


                ' Guards against a second run on the same object. ConnectionEstablished is probed
                ' as well, so an open socket left from an earlier run also blocks a start.
                If _active OrElse ConnectionEstablished Then
                    _errorMessage = "Transmitter Already Started."
                    WriteCriticalLogEntry(_errorMessage)
                    Return False
                End If
                ' _active is set before connecting so StopInterface can end the connect loop
                ' below; _numSent restarts at zero on every run.
                _active = True
                _startTime = Now
                _numSent = 0
                ' Retries every five seconds until a connection is up or the transmitter is
                ' stopped. Exceptions are discarded so a failing attempt never ends the loop, and
                ' OpenConnection throttles its own failure logging.
                While _active And Not ConnectionEstablished
                    Try
                        OpenConnection()
                        ' DateDiff counts minute boundaries since the last status write, and
                        ' Math.Abs keeps a backward clock change from blocking updates. Starting
                        ' from Date.MinValue the difference is huge, so the first pass always
                        ' writes a row; after that a write needs more than 2 boundaries, roughly
                        ' every three minutes.
                        If Math.Abs(DateDiff(DateInterval.Minute, _lastInterfaceStatusUpdateDateTime, Now)) > 2 Then
                            UpdateInterfaceStatus()
                        End If

                        If Not ConnectionEstablished Then
                            SendStatusUpdate("Not Connected")
                            System.Threading.Thread.Sleep(5000)
                        End If
                    Catch ex As Exception

                    End Try

                End While

                ' Reached without a connection only when StopInterface ran during the connect loop
                ' above.
                If Not ConnectionEstablished Then
                    SendStatusUpdate("Not Connected")
                    Return False
                End If

                'Now, execute the message send loop
                While _active
                    ' Each pass first tests the database. Helper threads are started, or restarted
                    ' once they have ended, only while it is reachable; a reference that is
                    ' Nothing means that helper was never started on this object.
                    If ado.TestConnection Then
                        If _configFileThread Is Nothing Then
                            StartConfigReadThread()
                        ElseIf Not _configFileThread.IsAlive Then
                            StartConfigReadThread()
                        End If
                        If _logPurgeThread Is Nothing Then
                            StartLogPurgingThread()
                        ElseIf Not _logPurgeThread.IsAlive Then
                            StartLogPurgingThread()

                        End If
                        If _versionCheckThread Is Nothing Then
                            StartVersionCheckingThread()
                        ElseIf Not _versionCheckThread.IsAlive Then
                            StartVersionCheckingThread()
                        End If


                        'Need to reestablish a connection for the next series of packets
                        While _active AndAlso Not ConnectionEstablished
                            ' Reconnects after a send failure closed the socket. Here the status
                            ' update runs before the connect attempt, the reverse of the order in
                            ' the first connect loop.
                            Try
                                If Math.Abs(DateDiff(DateInterval.Minute, _lastInterfaceStatusUpdateDateTime, Now)) > 2 Then
                                    UpdateInterfaceStatus()
                                End If
                                OpenConnection()

                                If Not ConnectionEstablished Then
                                    SendStatusUpdate("Not Connected")
                                    System.Threading.Thread.Sleep(5000)
                                End If

                            Catch ex As Exception
                            End Try

                        End While


                        Dim sigingEnabled = Me.SigningEnabled
                        ' The first pass sends from the source that matches the current signing
                        ' setting. A False result, whether from a failed send or from a database
                        ' problem, closes the socket so the next pass reconnects.
                        If Not SendEntries(sigingEnabled) Then
                            If ConnectionEstablished Then
                                CloseConnection()
                            End If
                        End If
                        ' Runs once with the opposite signing value to flush rows queued under the
                        ' previous mode. The flag is cleared whenever a connection was available,
                        ' even if that pass failed, and is kept for a later pass only when there
                        ' was no connection.
                        If needToSendOtherTypeOfNotes Then
                            If ConnectionEstablished Then
                                If Not SendEntries(Not sigingEnabled) Then
                                    If ConnectionEstablished Then
                                        CloseConnection()
                                    End If
                                End If
                                needToSendOtherTypeOfNotes = False
                            End If
                        End If

                        ' Captured once, so the wait below measures from the end of this pass's
                        ' sending.
                        Dim WaitUntilForRefreshStart = Now


                        ' Idles OutboundNotesRequeryTime seconds in one-second sleeps and stops
                        ' early when the transmitter is stopped or the clock is set back before
                        ' the start time. For example, 30 gives about thirty sleeps; 0 or a
                        ' negative value skips the wait.
                        While _active And (Now - WaitUntilForRefreshStart).TotalSeconds < OutboundNotesRequeryTime And WaitUntilForRefreshStart <= Now
                            System.Threading.Thread.Sleep(1000)
                        End While
                        If Math.Abs(DateDiff(DateInterval.Minute, _lastInterfaceStatusUpdateDateTime, Now)) > 2 Then
                            UpdateInterfaceStatus()
                        End If
                    Else
                        ' With the database unreachable the socket is closed and the loop waits 60
                        ' seconds before testing again; the helper threads keep running and check
                        ' the database themselves.
                        If ConnectionEstablished Then
                            CloseConnection()
                        End If
                        WriteCriticalLogEntry("Outbound HL7 connections are disabled because of a temporary network or database related issue.  Restarting the Transmitter in 60 seconds.")

                        System.Threading.Thread.Sleep(60 * 1000)
                    End If

                End While
                ' After the send loop ends the socket is closed and each live helper is aborted,
                ' so none of them waits out its remaining sleep before noticing _active.
                If ConnectionEstablished Then
                    CloseConnection()
                End If

                Try
                    If Not _logPurgeThread Is Nothing AndAlso _logPurgeThread.IsAlive Then
                        _logPurgeThread.Abort()
                    End If
                Catch ex As Threading.ThreadAbortException
                End Try
                Try
                    If Not _configFileThread Is Nothing AndAlso _configFileThread.IsAlive Then
                        _configFileThread.Abort()
                    End If
                Catch ex As Threading.ThreadAbortException
                End Try
                Try
                    If Not _versionCheckThread Is Nothing AndAlso _versionCheckThread.IsAlive Then
                        _versionCheckThread.Abort()
                    End If
                Catch ex As Threading.ThreadAbortException
                End Try

            Catch ex As Threading.ThreadAbortException
                ' An abort of this thread ends the run and reports True; in this case the socket
                ' is left as it is and the helpers are not aborted.
                Return True
            End Try
        End Function

        ''' <summary>
        ''' Only changes fields and closes nothing: Start notices _active at its next check, then
        ''' closes the connection and aborts the helpers. Moving _lastErrorDateTime an hour back
        ''' makes the next run log its first connection failure at once. Clearing _startTime makes
        ''' MessagesSentString stop reporting the count.
        ''' </summary>
        Public Sub StopInterface() Implements IHL7Interface.StopInterface
            Try
                _active = False
                _lastErrorDateTime = Now.AddHours(-1)
                _startTime = Nothing
            Catch ex As Exception

            End Try

        End Sub
        Private Function OpenConnection() As Boolean
            Try
                ClearError()

                If String.IsNullOrEmpty(Me.DestinationIP) Then
                    WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Destination IP not specified.  Assuming 127.0.0.1", HL7Enumerations.Logging.Serial)
                    Me.DestinationIP = "127.0.0.1"
                End If
                If String.IsNullOrEmpty(Me.DestinationPort) Then
                    WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Destination Port not specified.  Assuming port 2200", HL7Enumerations.Logging.Serial)
                    Me.DestinationPort = "2200"
                End If
                ' IsNumeric accepts values such as "2200.5" that Convert.ToInt32 then rejects;
                ' those, and ports outside the range IPEndPoint allows, fail through the catch
                ' below.
                If Not IsNumeric(Me.DestinationPort) Then
                    Me._errorMessage = System.Threading.Thread.CurrentThread.Name & ": Destination Port must be numeric (" & Me.DestinationPort & ")"
                    WriteCriticalLogEntry(Me._errorMessage)
                    Return False
                End If

                'Create the network endpoint. (This is a combination of a port number and an IP address.)
                Dim ip As System.Net.IPAddress = System.Net.IPAddress.Parse(DestinationIP)
                ' IPAddress.Parse on the line above accepts only a literal address, so a host name
                ' in DestinationIP raises a FormatException that the catch handles like any other
                ' connection failure.
                Dim endPoint As New System.Net.IPEndPoint(ip, Convert.ToInt32(DestinationPort))

                'Create the socket for connecting to the server.
                Dim skt As New System.Net.Sockets.Socket(endPoint.AddressFamily, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
                ' Example: with the default 5 minutes and a failure logged at 10:00, attempts
                ' before 10:05 skip this line and the failure log, and the first attempt at or
                ' after 10:05 logs again.
                If Me._lastErrorDateTime.AddMinutes(Me._numMinutesBetweenErrors) <= Now Then
                    WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Connecting to " & Me.DestinationIP & ":" & Me.DestinationPort & "...", HL7Enumerations.Logging.Serial)
                End If

                'Make the connection to the server.
                skt.Connect(endPoint)
                'we now have a connection
                If skt.Connected Then
                    WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Connected to " & Me.DestinationIP & ":" & Me.DestinationPort & "...Getting Network Stream", HL7Enumerations.Logging.Serial)
                Else
                    ' Socket.Connect reports a refused or unreachable endpoint by throwing, so
                    ' those failures normally reach the catch below, which uses the same throttle.
                    If Me._lastErrorDateTime.AddMinutes(Me._numMinutesBetweenErrors) <= Now Then
                        WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & "Connection to " & Me.DestinationIP & ":" & Me.DestinationPort & " failed.  Will retry connection every 10 seconds but logging will be suppressed until: " & Now.AddMinutes(Me._numMinutesBetweenErrors))
                        Me._lastErrorDateTime = Now
                    End If
                    Return False
                End If

                activeStreams = New isoCollection(Of MyNetworkStream)
                Dim ns As New MyNetworkStream(skt, True)

                ' Only a stream that is both readable and writable is added; otherwise
                ' activeStreams stays empty and ConnectionEstablished reads False.
                If ns.CanWrite And ns.CanRead Then
                    activeStreams.Add(ns)
                    SendStatusUpdate(System.Threading.Thread.CurrentThread.Name & ": Stream Acquired.  Ready to send.")
                    helpers.WriteToConsole("Connected to " & Me.DestinationIP & ":" & Me.DestinationPort & ".  Ready to send.")
                    WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ":  Ready to send to " & Me.DestinationIP & ":" & Me.DestinationPort)
                    ' Resetting the throttle after a success lets the next failure be logged
                    ' immediately.
                    _lastErrorDateTime = Now.AddHours(-1)
                    Return True
                Else
                    SendStatusUpdate(System.Threading.Thread.CurrentThread.Name & ": Connection to " & Me.DestinationIP & ":" & Me.DestinationPort & " failed.  The connection either was not readable or not writable.")
                    _errorMessage = System.Threading.Thread.CurrentThread.Name & ": Connection to " & Me.DestinationIP & ":" & Me.DestinationPort & " failed.  The connection either was not readable or not writable."
                    WriteCriticalLogEntry(_errorMessage)
                    Return False
                End If
            Catch ex As System.Threading.ThreadAbortException
                Return True
            Catch ex As Exception
                ' The throttle timestamp moves only when an entry is actually logged, so failures
                ' every five seconds produce one entry per interval and not one per attempt.
                If Me._lastErrorDateTime.AddMinutes(Me._numMinutesBetweenErrors) <= Now Then
                    Me._lastErrorDateTime = Now
                    _errorMessage = System.Threading.Thread.CurrentThread.Name & "Connection to " & Me.DestinationIP & ":" & Me.DestinationPort & " failed with error: " & ex.Message & ".  Will retry connection every 10 seconds but logging will be suppressed until: " & Now.AddMinutes(Me._numMinutesBetweenErrors)
                    WriteCriticalLogEntry(_errorMessage)
                End If
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Closes every stream in activeStreams and sets it to Nothing, which is how
        ''' ConnectionEstablished and ReadAndSendMessage learn the link is gone. Start,
        ''' ReadAndSendMessage and NSSend all call it, sometimes for the same failure; with
        ''' activeStreams already Nothing the close loop is skipped and only the status and log
        ''' lines repeat.
        ''' </summary>
        Friend Sub CloseConnection()
            Try
                SendStatusUpdate(System.Threading.Thread.CurrentThread.Name & "Connection to " & Me.DestinationIP & ":" & Me.DestinationPort & " closed.")
                helpers.WriteToConsole("Connection to " & Me.DestinationIP & ":" & Me.DestinationPort & " closed.")
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & "Connection to " & Me.DestinationIP & ":" & Me.DestinationPort & " closed.")
                If Not activeStreams Is Nothing AndAlso activeStreams.Count > 0 Then
                    For Each netStream As MyNetworkStream In activeStreams
                        netStream.Close()
                    Next
                End If
                activeStreams = Nothing
            Catch ex As Exception
                _errorMessage = "An error occurred closing the connection.  The error was: " & ex.ToString
                WriteCriticalLogEntry(_errorMessage)
            End Try
        End Sub

        ''' <summary>
        ''' Sends one batch of pending rows for this transmitter's TransmissionType. Returns True
        ''' when the feature is disabled, when no rows are pending, or after every row was handled,
        ''' including rows that failed to convert to HL7, which are marked as transmitter errors and
        ''' skipped. Returns False at the first row that fails to send or on a database error,
        ''' leaving later rows for the next pass. Finally always closes the HL7ADO connection.
        ''' </summary>
        Public Function SendEntries(ByVal passSigningEnabled As Boolean) As Boolean
            Dim ado As New HL7ADO(Me.ConnectionString)
            Try
                Select Case Me.TransmissionType
                    Case HL7Enumerations.TransmissionTypeEnum.Billing
                        If Not UseBillingInterface Then Return True
                    Case HL7Enumerations.TransmissionTypeEnum.Immunization
                        If Not UseImmunizationInterface Then Return True
                    Case HL7Enumerations.TransmissionTypeEnum.Problem
                        If Not UseProblemInterface Then Return True
                    Case HL7Enumerations.TransmissionTypeEnum.Note
                        If Not UseMDMInterface Then Return True
                    Case HL7Enumerations.TransmissionTypeEnum.TPN
                        If Not UseTPN Then Return True
                End Select
                ' Non-SQL providers always read the unsigned note source, whatever the caller
                ' passed.
                If Not ado.IsSQLProvider Then
                    passSigningEnabled = False
                End If
                ' The connection must pass both a test and an actual open, because ado.Connection
                ' is used later for the per-row detail queries.
                If Not ado.TestConnection OrElse ado.CreateAndOpenCn() Is Nothing Then
                    WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": Could not connect to database.  Unable to send outbound transmissions.")
                    ado.CloseConnection()
                    Return False
                End If

                Dim ds As New DataSet()
                ' The table name and the query both depend on the signing choice. The batch fills
                ' this table, and each row's detail tables are added to the same DataSet.
                Dim tableName As String = helpers.GetTableName(Me.TransmissionType, passSigningEnabled)
                Dim sql As String = Me.GenerateSQL(Me.TransmissionType, tableName, ado, passSigningEnabled)


                Dim da As Common.DbDataAdapter = Nothing

                ' The batch query is tried up to three times. Exceptions from the first two
                ' attempts are discarded, and only the third failure gives up with False.
                For i As Integer = 1 To 3
                    Try
                        ado.CreateDaAndFillDs(da, sql, GenericADO.DaCommands.dacNone, True, ds, tableName)
                        Exit For
                    Catch ex As Exception
                        If i >= 3 Then
                            WriteCriticalLogEntry("Could not retrieve messages from database. Unable to send outbound transmissions.")
                            ado.CloseConnection()
                            Return False
                        End If
                    End Try
                Next
                ' Rows.Count is used as a Boolean here, so any non-zero count is True; zero skips
                ' to the end and returns True.
                If Not ds.Tables(tableName) Is Nothing AndAlso _
                    ds.Tables(tableName).Rows.Count Then

                    ' Holds the name of the current detail table so the rows loaded for the
                    ' previous batch row can be cleared before the next fill.
                    Dim previousTableLastName As String = ""
                    For i As Integer = 0 To ds.Tables(tableName).Rows.Count - 1

                        Dim row As DataRow = ds.Tables(tableName).Rows(i)

                        'For now, just ship one message per line in the database

                        WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ": Building Transaction from database ", 3)
                        Dim hl7 As HL7Message
                        ' For notes, the body lines of the current row are loaded into their own
                        ' table: lines by DocumentID and Revision for appNNM; for other targets,
                        ' DocumentASCII lines when signing is enabled and PatientNoteLines
                        ' otherwise. The two non-NNM queries leave out lines whose text is
                        ' CHAR(14), and all three sort by SortOrder.
                        If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Note Then
                            Dim noteRow = row

                            'clear out the body if it's being refreshed

                            If HL7ADO.TargetApplication = GarvefenAppsEnum.appNNM Then
                                sql = "SELECT * FROM [InterfaceOutboundDocumentLines] WHERE DocumentID = " & GenericADO.DbInt(row("DocumentID")) & " and Revision = " & GenericADO.DbInt(row("Revision")) & " ORDER BY SortOrder"

                                previousTableLastName = "InterfaceOutboundDocumentLines"
                            Else


                                If passSigningEnabled Then
                                    sql = "SELECT *,DocumentASCIIId As OutboundDocumentLineID FROM DocumentASCII WHERE DocumentID = " & GenericADO.DbInt(noteRow("DocHeaderDocumentID")) & " AND LineText <> CHAR(14) ORDER BY SortOrder"
                                    previousTableLastName = "DocumentASCII"
                                Else
                                    ' The SQL form converts LineText before comparing it with
                                    ' CHAR(14); the other form uses chr(14) instead.
                                    If ado.IsSQLProvider Then
                                        sql = "SELECT *, PatientNoteLineID As OutboundDocumentLineID FROM PatientNoteLines WHERE PatientNoteID = " & GenericADO.DbInt(noteRow("PatientNoteID")) & " AND CONVERT(CHAR, LineText) <> CHAR(14) ORDER BY SortOrder"
                                    Else
                                        sql = "SELECT *, PatientNoteLineID As OutboundDocumentLineID FROM PatientNoteLines WHERE PatientNoteID = " & GenericADO.DbInt(noteRow("PatientNoteID")) & " AND  LineText <> chr(14) ORDER BY SortOrder"
                                    End If
                                    previousTableLastName = "PatientNoteLines"
                                End If
                            End If

                            ' Clearing before the fill keeps the previous row's lines out of this
                            ' message, because HL7Message receives the whole DataSet.
                            If Not ds.Tables(previousTableLastName) Is Nothing Then ds.Tables(previousTableLastName).Clear()
                            GenericADO.CreateDaAndFillDs(Nothing, ado.Connection, sql, GenericADO.DaCommands.dacNone, False, ds, previousTableLastName, , True)
                            noteRow = Nothing
                        End If
                        ' TPN rows load their elements by TPNTransID, and billing rows load their
                        ' diagnoses by InterfaceOutboundBillingID, each clearing the previous
                        ' row's entries first.
                        If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.TPN Then
                            sql = ""
                            If Not ds.Tables("InterfaceOutboundTPNElements") Is Nothing Then ds.Tables("InterfaceOutboundTPNElements").Clear()
                            sql = "SELECT * FROM InterfaceOutboundTPNElements WHERE TPNTransID = " & GenericADO.SQLInt(row("TPNTransID"))
                            GenericADO.CreateDaAndFillDs(Nothing, ado.Connection, sql, GenericADO.DaCommands.dacNone, False, ds, "InterfaceOutboundTPNElements", , True)
                        End If
                        If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Billing Then
                            previousTableLastName = "InterfaceOutboundBillingDiagnosis"
                            sql = "SELECT * FROM InterfaceOutboundBillingDiagnosis WHERE InterfaceOutboundBillingID = " & GenericADO.SQLInt(GenericADO.DbInt(row("InterfaceOutboundBillingID")))
                            If Not ds.Tables(previousTableLastName) Is Nothing Then ds.Tables(previousTableLastName).Clear()
                            GenericADO.CreateDaAndFillDs(Nothing, ado.Connection, sql, GenericADO.DaCommands.dacNone, False, ds, previousTableLastName, , True)
                        End If

                        WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ": Loaded Data, Creating Message Object ", 4)


                        ' The message gets the whole DataSet plus this transmitter's map from the
                        ' parent hospital; the row index i, passed to SetOutboundID and
                        ' CreateHL7FromOutboundTable, tells it which batch row to build.
                        hl7 = New HL7Message(ds, Me.Settings, Logging, _parentHospital, _parentHospital.GetTransmitterMap(InterfaceGUID.ToString))


                        ' Signed notes and TPN rows carry their current InterfaceStatus so
                        ' ReadAndSendMessage can pick the follow-up status, such as a correction
                        ' or a cancellation.
                        If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Note And passSigningEnabled Then
                            hl7.PriorNoteStatus = CType(GenericADO.DbInt(row("InterfaceStatus")), HL7Enumerations.OutboundStatusEnum)
                        End If
                        If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.TPN Then
                            hl7.PriorNoteStatus = CType(GenericADO.DbInt(row("InterfaceStatus")), HL7Enumerations.OutboundStatusEnum)
                        End If
                        hl7.TransmissionType = Me.TransmissionType
                        hl7.NDSigningEnabled = passSigningEnabled
                        hl7.SetOutboundID(i, Me.TransmissionType, passSigningEnabled)

                        ' A setup error stops the whole batch with False, unlike a conversion
                        ' failure below, which only marks and skips the row.
                        If hl7.HasError Then
                            _errorMessage = hl7.ErrorMessage
                            WriteCriticalLogEntry(_errorMessage)
                            Return False
                        End If
                        If hl7.CreateHL7FromOutboundTable(i) Then
                            ' Appends one more segment terminator when
                            ' IncludeFinalSegmentTerminator is set, so the last segment ends like
                            ' the others.
                            If Me.IncludeFinalSegmentTerminator Then
                                hl7.MessageText &= hl7.SEGMENT_TERMINATOR
                            End If

                            If ReadAndSendMessage(hl7) Then
                                WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & " Message Control ID: " & hl7.MessageControlID & "...File sent ", 3)
                                ' Only sends that ReadAndSendMessage confirms are counted, and the
                                ' count feeds NumSent and MessagesSentString.
                                _numSent += 1
                            Else
                                WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & " Message Control ID: " & hl7.MessageControlID & "...Error Sending: " & hl7.ErrorMessage, 3)
                                Return False
                            End If
                        Else
                            ' A row that cannot be turned into HL7 gets a transmitter-error status
                            ' with the conversion message: for notes the tables updated depend on
                            ' the target and the signing mode, and for other types only the
                            ' outbound log. The loop then moves on to the next row.
                            Dim hl7ErrorMessage As String = hl7.ErrorMessage
                            If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Note Then
                                Select Case HL7ADO.TargetApplication
                                    Case GarvefenAppsEnum.appNeodata
                                        If Not hl7.NDSigningEnabled Then
                                            ado.UpdateNotesLogStatusFromTransmitter(hl7, HL7Enumerations.OutboundStatusEnum.osTransmitterError, hl7ErrorMessage)
                                        Else
                                            ado.UpdateDocumentsStatusFromTransmitter(hl7, HL7Enumerations.OutboundStatusEnum.osTransmitterError, hl7ErrorMessage)
                                            ado.UpdateOutboundLogStatusFromTransmitter(hl7, HL7Enumerations.OutboundStatusEnum.osTransmitterError, hl7ErrorMessage)
                                            ado.UpdateDocumentsFinalStatusFromTransmitter(hl7)
                                        End If
                                    Case GarvefenAppsEnum.appNNM
                                        ado.UpdateOutboundLogStatusFromTransmitter(hl7, HL7Enumerations.OutboundStatusEnum.osTransmitterError, hl7ErrorMessage)
                                        ado.UpdateDocumentsFinalStatusFromTransmitter(hl7)
                                    Case Else
                                End Select
                            Else
                                ado.UpdateOutboundLogStatusFromTransmitter(hl7, HL7Enumerations.OutboundStatusEnum.osTransmitterError, hl7ErrorMessage)
                            End If

                            WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & " Message Control ID: " & hl7.MessageControlID & "...Error Parsing to HL7: " & hl7.ErrorMessage, 3)
                            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & " Message Control ID: " & hl7.MessageControlID & "...Error Parsing to HL7: " & hl7.ErrorMessage)
                        End If
                    Next
                Else
                    'no more entries. do nothing.
                End If
                ' Assigning the function name sets the result while still letting Finally close
                ' the connection.
                SendEntries = True

            Catch ex As Exception
                _errorMessage = "An error occurred sending messages.  The error was: " & ex.ToString
                Me.WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & " Error Sending Message: " & _errorMessage)
                SendEntries = False
            Finally
                ado.CloseConnection()
            End Try
        End Function
        ''' <summary>
        ''' Sends one message over the first active stream and retries until an acceptable reply
        ''' arrives or NumRetries + 1 attempts are used. It then records the outcome in the
        ''' transaction log and in the source row's status. A message that exhausts its retries
        ''' returns True once its failure is recorded, so SendEntries moves on. A lost connection, a
        ''' database write error, or an unhandled target returns False, which stops the batch.
        ''' </summary>
        Private Function ReadAndSendMessage(ByVal message As HL7Message) As Boolean
            ClearError()
            Try

                If activeStreams Is Nothing OrElse activeStreams.Count = 0 Then
                    _errorMessage = System.Threading.Thread.CurrentThread.Name & " Message Control ID: " & message.MessageControlID & ": No Active Connections availble to send message.  SEND FAILED!"
                    WriteMessageLogEntry(_errorMessage, 3)

                    WriteCriticalLogEntry(_errorMessage)
                    CloseConnection()
                    Return False
                End If

                ' Reading DataAvailable acts as a probe: on a socket the peer has dropped it can
                ' throw an IOException, which is treated as having no connection.
                Dim ns As MyNetworkStream = activeStreams.Item(0)
                Try
                    Dim available As Boolean = ns.DataAvailable
                Catch ioe As System.IO.IOException
                    _errorMessage = System.Threading.Thread.CurrentThread.Name & " Message Control ID: " & message.MessageControlID & ": No Active Connections availble to send message.  SEND FAILED!"
                    WriteMessageLogEntry(_errorMessage, 3)

                    WriteCriticalLogEntry(_errorMessage)
                    CloseConnection()
                    Return False
                End Try

                If ns.CanWrite And ns.CanRead Then
                    Dim response As String
                    Dim ack As String
                    Dim tries As Integer = 1
                    Dim success As Boolean = False
                    ' With NumRetries 5 the loop makes attempts 1 to 6. tries is incremented after
                    ' each attempt, so after six failures it is 7 and the loop ends; the
                    ' adjustment after the loop brings it back to 6, the number of attempts made.
                    Do
                        success = False
                        WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ":...Sending Message " & message.MessageControlID & ", Attempt " & tries & " of " & (Me.NumRetries + 1) & ": " & vbCrLf & message.MessageText, 4)
                        ' NSSend returns Nothing when no reply is expected or none arrived, "-999"
                        ' when the connection failed, and otherwise the raw reply text, including
                        ' any framing characters.
                        response = NSSend(ns, message.MessageText)

                        If response Is Nothing OrElse response.Length = 0 Then
                            response = ""
                            If Me.ExpectAcknowledgment Then
                                WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ":...Message " & message.MessageControlID & " No ACK Received", 3)

                            End If

                        Else
                            ' A lost connection is not retried. The failure goes to the
                            ' transaction log and the row status, and False is returned even when
                            ' those writes succeed, so SendEntries stops the batch and Start
                            ' reconnects.
                            If response = "-999" Then
                                'connection was lost during transmission
                                Dim errorMessageThis As String = "Lost Network Connection to Receiving System During Transmission."
                                Dim ado As New HL7ADO(Me.ConnectionString)
                                ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, errorMessageThis)

                                If ado.HasError Then
                                    _errorMessage = System.Threading.Thread.CurrentThread.Name & " Message Control ID: " & message.MessageControlID & ": " & ado.ErrorMessage & ".  SEND FAILED!"
                                    WriteMessageLogEntry(_errorMessage, 3)

                                    WriteCriticalLogEntry(_errorMessage)
                                    CloseConnection()
                                    Return False
                                End If
                                If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Note Then
                                    Select Case HL7ADO.TargetApplication
                                        Case GarvefenAppsEnum.appNeodata
                                            If Not message.NDSigningEnabled Then
                                                ado.UpdateNotesLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterError, errorMessageThis)

                                            Else
                                                ado.UpdateDocumentsStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterError, errorMessageThis)
                                                ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterError, errorMessageThis)
                                                ado.UpdateDocumentsFinalStatusFromTransmitter(message)
                                            End If
                                        Case GarvefenAppsEnum.appNNM
                                            ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterError, errorMessageThis)
                                            ado.UpdateDocumentsFinalStatusFromTransmitter(message)
                                        Case Else
                                    End Select
                                Else
                                    If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Billing Then
                                        ado.UpdateOutboundBillingLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterError, errorMessageThis)
                                    Else
                                        ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterError, errorMessageThis)
                                    End If

                                End If


                                If ado.HasError Then
                                    _errorMessage = System.Threading.Thread.CurrentThread.Name & " Message Control ID: " & message.MessageControlID & ": " & ado.ErrorMessage & ".  SEND FAILED!"
                                    WriteMessageLogEntry(_errorMessage, 3)

                                    WriteCriticalLogEntry(_errorMessage)
                                    CloseConnection()
                                    Return False
                                Else
                                    WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ":...Message " & message.MessageControlID & " " & errorMessageThis & "  Send Complete (Failed).", 3)
                                    Return False
                                End If

                            Else

                                WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ":...Message " & message.MessageControlID & " Sent, Response Received: " & response.ToString, 4)


                            End If

                        End If

                        'validate the response
                        If response.Length > 0 Then
                            ' MSA-6 of the reply is kept in ack only to enrich the failure text if
                            ' every attempt fails; the success test below uses ValidAck instead.
                            Dim responseMessage As New HL7Message(response, Settings, Logging, _parentHospital)
                            responseMessage.ValidateAndParseHL7()
                            Dim acknowledgmentMSA6 As HL7Field = responseMessage.FindField("MSA", 6)
                            If acknowledgmentMSA6 Is Nothing Then
                                ack = ""
                            Else
                                ack = acknowledgmentMSA6.Value
                            End If
                        Else
                            If Me.ExpectAcknowledgment Then
                                ack = "No ACK received from external system."
                            Else
                                ack = ""
                            End If
                        End If


                        ' Without ExpectAcknowledgment the first attempt always counts as a
                        ' success. Otherwise a non-empty reply must pass ValidAck: MSA-1 equal to
                        ' AA in HL7 mode, or text exactly equal to ackChar in SimpleByte mode.
                        If Not Me.ExpectAcknowledgment OrElse (Not response Is Nothing AndAlso response.Length > 0 AndAlso Me.ValidAck(response.ToString(), False)) Then
                            success = True
                        Else
                            success = False
                        End If

                        tries += 1
                    Loop Until success OrElse tries > Me.NumRetries + 1
                    tries -= 1 'adjust for off by one issue
                    ' success decides this branch; once tries is adjusted, the count check holds
                    ' whenever success is True.
                    If tries <= Me.NumRetries + 1 And success Then
                        If Me.ExpectAcknowledgment Then
                            WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ":...Message " & message.MessageControlID & " " & Me.ResponseMode.ToString & " ACK Received.  Send Complete (Succeeded).", 3)
                        Else
                            WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ":...Message " & message.MessageControlID & "Send Complete (Succeeded).", 3)

                        End If


                        ' The successful transaction is logged before any source status changes,
                        ' and a write error there closes the connection and stops the batch.
                        Dim ado As New HL7ADO(Me.ConnectionString)
                        ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traSuccess)

                        If ado.HasError Then
                            _errorMessage = System.Threading.Thread.CurrentThread.Name & " Message Control ID: " & message.MessageControlID & ": " & ado.ErrorMessage & ".  SEND FAILED!"
                            WriteMessageLogEntry(_errorMessage, 3)

                            WriteCriticalLogEntry(_errorMessage)
                            CloseConnection()
                            Return False
                        End If

                        ' The follow-up status depends on the target application and the type.
                        ' Signed appNeodata notes pending correction become
                        ' SubmittedWithCorrection, TPN cancel and discontinue requests become
                        ' Cancelled and Discontinued, and everything else becomes
                        ' TransmitterCompleted; billing rows also update the billing log. Under
                        ' appNNM only notes are handled, and other types or unknown targets return
                        ' False, which stops the batch.
                        Select Case HL7ADO.TargetApplication
                            Case GarvefenAppsEnum.appNeodata
                                If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Note Then
                                    If Not message.NDSigningEnabled Then
                                        ado.UpdateNotesLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterCompleted)
                                    Else
                                        If message.PriorNoteStatus = HL7Enumerations.OutboundStatusEnum.osSubmittedWithCorrectionPending Then
                                            ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osSubmittedWithCorrection)
                                            ado.UpdateDocumentsStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osSubmittedWithCorrection)
                                        Else
                                            ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterCompleted)
                                            ado.UpdateDocumentsStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterCompleted)
                                        End If
                                        ado.UpdateDocumentsFinalStatusFromTransmitter(message)

                                    End If
                                Else
                                    If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.TPN Then
                                        If message.PriorNoteStatus = HL7Enumerations.OutboundStatusEnum.osCancelPending Then
                                            ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osCancelled)
                                            ado.UpdateIVFluidStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osCancelled)
                                        ElseIf message.PriorNoteStatus = HL7Enumerations.OutboundStatusEnum.osDiscontinuePending Then
                                            ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osDiscontinued)
                                            ado.UpdateIVFluidStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osDiscontinued)
                                        Else
                                            ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterCompleted)
                                            ado.UpdateIVFluidStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterCompleted)
                                        End If
                                    Else
                                        ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterCompleted)

                                    End If
                                End If

                                If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Billing Then
                                    ado.UpdateOutboundBillingLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterCompleted)
                                End If
                            Case GarvefenAppsEnum.appNNM
                                If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Note Then
                                    If message.PriorNoteStatus = HL7Enumerations.OutboundStatusEnum.osSubmittedWithCorrectionPending Then
                                        ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osSubmittedWithCorrection)
                                    Else
                                        ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterCompleted)
                                    End If
                                    ado.UpdateDocumentsFinalStatusFromTransmitter(message)
                                Else
                                    Return False
                                End If
                            Case Else
                                Return False
                        End Select
                        If ado.HasError Then
                            _errorMessage = System.Threading.Thread.CurrentThread.Name & " Message Control ID: " & message.MessageControlID & ": " & ado.ErrorMessage & ".  SEND FAILED!"
                            WriteMessageLogEntry(_errorMessage, 3)

                            WriteCriticalLogEntry(_errorMessage)
                            CloseConnection()
                            Return False
                        End If

                    Else
                        ' Retries ran out: the failure goes to the transaction log first, and then
                        ' the source row is marked as a transmitter error with the last ack text
                        ' attached.
                        WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ":...Message " & message.MessageControlID & " Number of Retries Exceeded.  Send Complete (Failed).", 3)
                        Dim ado As New HL7ADO(Me.ConnectionString)
                        ado.WriteMessageToDB(message, HL7Enumerations.TransactionStatusEnum.traFail, "Number of Retries Exceeded.")
                        If ado.HasError Then
                            _errorMessage = System.Threading.Thread.CurrentThread.Name & " Message Control ID: " & message.MessageControlID & ": " & ado.ErrorMessage & ".  SEND FAILED!"
                            WriteMessageLogEntry(_errorMessage, 3)

                            WriteCriticalLogEntry(_errorMessage)
                            CloseConnection()
                            Return False
                        End If
                        'Update the message status for the relevant data sources

                        Dim hl7ResponseErrorMessage As String = "Number of Retries Exceeded."
                        ' Example stored text: "Number of Retries Exceeded. Last error was: No ACK
                        ' received from external system.  ", or the reply's MSA-6 text when a
                        ' reply arrived but was not accepted.
                        If Not String.IsNullOrEmpty(ack) Then
                            hl7ResponseErrorMessage &= " Last error was: " & ack
                        End If
                        hl7ResponseErrorMessage &= "  "

                        Select Case HL7ADO.TargetApplication
                            Case GarvefenAppsEnum.appNeodata
                                If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Note Then
                                    If Not message.NDSigningEnabled Then
                                        ado.UpdateNotesLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterError, hl7ResponseErrorMessage)

                                    Else
                                        ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterError, hl7ResponseErrorMessage)
                                        ado.UpdateDocumentsStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterError, hl7ResponseErrorMessage)
                                        ado.UpdateDocumentsFinalStatusFromTransmitter(message)
                                    End If
                                Else

                                    ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterError, hl7ResponseErrorMessage)

                                End If

                                If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Billing Then
                                    ado.UpdateOutboundBillingLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterError, hl7ResponseErrorMessage)
                                End If
                            Case GarvefenAppsEnum.appNNM
                                If Me.TransmissionType = HL7Enumerations.TransmissionTypeEnum.Note Then
                                    ado.UpdateOutboundLogStatusFromTransmitter(message, HL7Enumerations.OutboundStatusEnum.osTransmitterError, hl7ResponseErrorMessage)
                                    ado.UpdateDocumentsFinalStatusFromTransmitter(message)
                                Else
                                    Return False
                                End If
                            Case Else
                                Return False
                        End Select

                        If ado.HasError Then
                            _errorMessage = System.Threading.Thread.CurrentThread.Name & " Message Control ID: " & message.MessageControlID & ": " & ado.ErrorMessage & ".  SEND FAILED!"
                            WriteMessageLogEntry(_errorMessage, 3)

                            WriteCriticalLogEntry(_errorMessage)
                            CloseConnection()
                            Return False
                        End If

                    End If
                    Return True
                ElseIf Not ns.CanRead Then
                    WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ":  cannot not write data to this stream")
                    Return False
                ElseIf Not ns.CanWrite Then
                    WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ":  cannot write data to this stream")
                    Return False
                End If
            Catch ex As Exception
                _errorMessage = System.Threading.Thread.CurrentThread.Name & " Message Control ID: " & message.MessageControlID & ":An error occurred sending the message.  The error was: " & ex.ToString
                WriteCriticalLogEntry(_errorMessage)
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Frames the message as StartBlockChar + text + EndBlockChar, encodes it as ASCII
        ''' (characters outside ASCII become '?') and writes it. When acknowledgments are expected,
        ''' it collects the reply for up to AckTimeout seconds. An IOException from writing or
        ''' reading closes the connection and returns the "-999" marker that ReadAndSendMessage
        ''' checks.
        ''' </summary>
        Private Function NSSend(ByVal networkStream As MyNetworkStream, ByVal message As String) As String
            Dim byteBuffer As Byte() = System.Text.Encoding.ASCII.GetBytes(StartBlockChar & message & EndBlockChar)
            Try

                Dim awaitACK As Boolean = Me._expectAcknowledgment
                Dim bytesRead As Int32 = 0
                Dim sb As New System.Text.StringBuilder
                ' Declaring buffer(8192) gives indices 0 to 8192, so each Read can take up to 8193
                ' bytes.
                Dim buffer(8192) As Byte
                If awaitACK Then
                    WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ":...Sending " & byteBuffer.Length & " bytes, waiting " & AckTimeout & " seconds for ACK", 4)


                Else
                    WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ":...Sending " & byteBuffer.Length & " bytes", 4)


                End If

                networkStream.Write(byteBuffer, 0, byteBuffer.Length)

                If Not awaitACK Then
                    WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ":...Sent " & byteBuffer.Length & " bytes, not expecting response", 3)


                    Return Nothing
                End If

                ' The timeout works in ticks: New Date() has 0 ticks, so the loop bound is
                ' AckTimeout * 10,000,000. With AckTimeout 3, collection stops once 30,000,000
                ' ticks (three seconds) have passed since this start value.
                Dim start As Int64 = Now.Ticks
                Dim elapsed As Int64
                ' Reads pile up in sb until the text both starts with StartBlockChar and ends with
                ' EndBlockChar (in Simple Byte mode, until the reply's byte arrives), or until
                ' AckTimeout seconds pass. A reply split across several TCP
                ' reads is joined here. A reply whose framing never completes is returned as it
                ' stands once the time runs out.
                Do

                    Dim reading As Boolean = False
                    Do
                        Try
                            bytesRead = networkStream.Read(buffer, 0, buffer.Length)

                            sb.AppendFormat("{0}", System.Text.Encoding.ASCII.GetString(buffer, 0, bytesRead))
                            If Not bytesRead = 0 Then
                                WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ":...Read " & bytesRead & " bytes of data", 4)

                            End If
                            reading = False
                        Catch ioe As System.IO.IOException When ioe.InnerException IsNot Nothing
                            ' Winsock error 10035 is WSAEWOULDBLOCK, returned by a non-blocking
                            ' read. Any other socket error code leaves reading False and ends the
                            ' inner loop. An IOException with no inner exception is not caught
                            ' here; it reaches the outer handler, which returns "-999".
                            If (CType(ioe.InnerException, System.Net.Sockets.SocketException)).ErrorCode = 10035 Then 'there is no data available now
                                System.Threading.Thread.Sleep(1)
                                reading = True

                            End If

                        End Try

                    Loop While reading = True And networkStream.DataAvailable

                    'Once the read loop is closed, determine if we have got all data yet
                    If bytesRead > 0 AndAlso (Me.ResponseMode = HL7Enumerations.ResponseMode.SimpleByte OrElse sb.ToString().StartsWith(Me.StartBlockChar) And sb.ToString().EndsWith(Me.EndBlockChar)) Then
                        WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ":...Has Valid start and stop", 4)
                        Exit Do
                    Else
                        ' When the framing is incomplete, the text is tried again with
                        ' StartBlockChar prepended. If that passes a silent ValidAck, the start
                        ' block is inserted so the next completion check can succeed. In
                        ' SimpleByte mode any read with bytes ends collection at once.
                        If bytesRead > 0 Then
                            'we may be missing the start block char

                            If Me.ValidAck(sb.ToString.Insert(0, Me.StartBlockChar), True) Then
                                WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ":...Inserting Start Block", 4)
                                sb.Insert(0, Me.StartBlockChar)
                            End If


                        End If

                    End If

                    System.Threading.Thread.Sleep(1)
                    ' elapsed is the tick difference between now and start, compared with the
                    ' AckTimeout bound computed above.
                    elapsed = Now.AddTicks(-start).Ticks
                Loop While elapsed < New Date().AddSeconds(AckTimeout).Ticks


                ' An empty buffer, including a timeout with no bytes read, is returned as Nothing,
                ' which ReadAndSendMessage treats as no ACK received.
                If sb Is Nothing OrElse sb.Length = 0 Then
                    Return Nothing
                Else
                    Return sb.ToString()
                End If
            Catch ee As IO.IOException
                _errorMessage = System.Threading.Thread.CurrentThread.Name & ":  Connection was lost.  Cannot send"
                WriteCriticalLogEntry(_errorMessage)
                CloseConnection()
                Return "-999"
            End Try
        End Function
        ''' <summary>
        ''' suppressError True, as used by NSSend's framing probe, skips the trace logs and the
        ''' ErrorMessage update for parse errors. In HL7 mode the first MSA-1 field found decides:
        ''' AA is accepted, and any other code such as AE or AR is rejected. A reply with no MSA-1,
        ''' one that fails to parse, or an unknown mode gives False, and exceptions are logged and
        ''' also give False.
        ''' </summary>
        Private Function ValidAck(ByVal messageText As String, ByVal suppressError As Boolean) As Boolean
            Try
                If Not suppressError Then WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ": Running Validation on ACK", 4)
                Select Case Me.ResponseMode
                    Case HL7Enumerations.ResponseMode.SimpleByte
                        If Not suppressError Then WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ": Running Simple Byte Validation", 4)
                        ' The whole text must match, so a reply with extra bytes around the ACK
                        ' character, such as framing, does not count as an ACK.
                        If messageText = ackChar Then
                            Return True
                        Else
                            Return False
                        End If
                    Case HL7Enumerations.ResponseMode.HL7
                        If Not suppressError Then WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ": Running HL7 Validation", 4)
                        Dim hl7ACK As New HL7Message(messageText, Me.Settings, Me._logging, _parentHospital)
                        If Not suppressError Then WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ": Running Validation on ACK: Message Created", 4)
                        If hl7ACK.ValidateAndParseHL7 Then
                            For Each fld As HL7Field In hl7ACK.HL7Fields
                                If fld.Segment = "MSA" AndAlso fld.Field = 1 Then
                                    If Not suppressError Then WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ": Running Validation on ACK: MSA Found", 4)
                                    If fld.Value = "AA" Then
                                        If Not suppressError Then WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ": Running Validation on ACK: AA Found in MSA-1", 4)
                                        Return True
                                    Else
                                        If Not suppressError Then WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ": Running Validation on ACK: MSA-1 is not AA, so we assume NAK or incomplete message", 4)
                                        'NAK
                                        Return False
                                    End If
                                End If
                            Next

                        ElseIf hl7ACK.HasError Then
                            If Not suppressError Then
                                _errorMessage = hl7ACK.ErrorMessage
                                WriteCriticalLogEntry(_errorMessage)
                            End If

                            Return False
                        Else
                            If Not suppressError Then WriteMessageLogEntry(System.Threading.Thread.CurrentThread.Name & ": Running Validation on ACK: Error Validating (" & hl7ACK.ErrorMessage & ")", 4)
                            'NAK

                        End If
                    Case Else

                End Select
                Return False
            Catch ex As Exception
                _errorMessage = "An error occurred trying to validate the ACK.  The error was: " & ex.ToString
                WriteCriticalLogEntry(_errorMessage)
                Return False
            End Try
        End Function

        Private Sub ClearError()
            _errorMessage = ""
        End Sub
        ''' <summary>
        ''' Builds the batch query for the target application and type; any other combination
        ''' returns an empty string. Problem, Immunization and TPN read the tableName passed in,
        ''' while Billing always reads InterfaceOutboundBilling and appNNM notes read
        ''' ListOutboundDocuments. Several queries rename columns, for example MedRecNum As MedRecId
        ''' and AdmitID As HospitalID, so HL7Message finds the same names for each source.
        ''' </summary>
        Private Function GenerateSQL(ByVal transType As HL7Enumerations.TransmissionTypeEnum, ByVal tableName As String, ByRef ado As HL7ADO, ByVal passSigningEnabled As Boolean) As String
            Select Case HL7ADO.TargetApplication
                Case GarvefenAppsEnum.appNeodata
                    Select Case transType
                        Case HL7Enumerations.TransmissionTypeEnum.Problem

                            Return "SELECT *, MedRecNum As MedRecId, AdmitID As HospitalID, AlternateID as SecondaryID FROM " & tableName & " WHERE TransStatus = 2"
                        Case HL7Enumerations.TransmissionTypeEnum.Immunization
                            Return "SELECT *, MedRecNum As MedRecId, AdmitID As HospitalID, AlternateID as SecondaryID FROM " & tableName & " WHERE TransStatus = 2"

                        Case HL7Enumerations.TransmissionTypeEnum.Billing
                            ' At most 100 billing rows per pass, taken from statuses 2, 8 and 13,
                            ' oldest LastTransmittedDateTime first.
                            Dim sql As String = "SELECT TOP 100 iob.*, iob.MedRecNum As MedRecID, iob.ChargeDate as TransactionDate, iob.BillCode As TransactionCode, iob.AutoRuleName FROM InterfaceOutboundBilling AS iob"
                            sql &= " WHERE InterfaceStatus = 2"
                            sql &= " OR InterfaceStatus = 8"
                            sql &= " OR InterfaceStatus = 13"

                            sql &= " ORDER BY LastTransmittedDateTime"

                            Return sql
                        Case HL7Enumerations.TransmissionTypeEnum.TPN
                            ' TPN rows with InterfaceStatus 2, 15 or 17 are selected, with no row
                            ' limit.
                            Return "SELECT *,PatientFirstName As FirstName, PatientLastName As LastName,  MedRecNum As MedRecId, AdmitID As HospitalID, AlternateID as SecondaryID FROM " & tableName & " WHERE InterfaceStatus in (2, 15, 17)"

                        Case HL7Enumerations.TransmissionTypeEnum.Note
                            Dim sql As String = ""
                            If passSigningEnabled Then
                                ' Joins the outbound queue to the document header on
                                ' InterfaceDocumentID and Revision, keeping ReadyToSubmit,
                                ' DeletePending and SubmittedWithCorrectionPending rows ordered by
                                ' document and then revision, so earlier revisions go first.
                                ' DocumentDateTime adds DocumentTime's hours and minutes to
                                ' DocumentDate and drops seconds: a time of 14:35:20 gives 14:35
                                ' on that date.
                                sql &= "SELECT dh.DocumentID As DocHeaderDocumentID, dh.PatientFirstName AS FirstName, dh.PatientMiddleName AS MiddleName, dh.PatientLastName AS LastName, "
                                sql &= "dh.Revision, dh.PatientMRN AS MedRecID, dh.PatientSecondaryID AS SecondaryID, dh.Sex, dh.BirthDate, "
                                sql &= "dh.PrimarySignerUserID, dh.PrimarySignerNPI, dh.PrimarySignerDictationCode, "
                                sql &= "dh.PrimarySignedOn, dh.PrimarySignerFullName, dh.PrimarySignerFirstName, "
                                sql &= "dh.PrimarySignerLastName, dh.SecondarySignerUserID, dh.SecondarySignerDictationCode, "
                                sql &= "dh.SecondarySignerNPI, dh.SecondarySignedOn, dh.SecondarySignerFullName, "
                                sql &= "dh.SecondarySignerFirstName, dh.SecondarySignerLastName, dh.AdmitAttendingUserID, "
                                sql &= "dh.AdmitAttendingNPI, dh.AdmitAttendingDictationCode, dh.AdmitAttendingFullName, "
                                sql &= "dh.AdmitAttendingFirstName, dh.AdmitAttendingLastName, dh.CurrentAttendingUserID, "
                                sql &= "dh.CurrentAttendingDictationCode, dh.CurrentAttendingNPI, dh.CurrentAttendingFullName, "
                                sql &= "dh.CurrentAttendingFirstName, dh.CurrentAttendingLastName, dh.DischargeAttendingUserID, "
                                sql &= "dh.DischargeAttendingDictationCode, dh.DischargeAttendingNPI, dh.DischargeAttendingFullName, "
                                sql &= "dh.DischargeAttendingFirstName, dh.PreparerUserID, dh.DischargeAttendingLastName, "
                                sql &= "dh.PreparerDictationCode, dh.PreparerNPI, dh.PreparerFullName, "
                                sql &= "dh.DailyAttendingUserID, dh.DailyAttendingNPI, dh.DailyAttendingDictationCode, dh.DailyAttendingFullName, dh.DailyAttendingFirstName, dh.DailyAttendingLastName, "
                                sql &= "dh.PreparerFirstName, dh.PreparerLastName, dateadd(mi,datepart(mi,DocumentTime),dateadd(hh,datepart(hh,DocumentTime),DocumentDate )) As DocumentDateTime, "
                                sql &= "dh.CreationDateTime, dh.PatientAdmissionID AS HospitalID, dh.PatientID, "
                                sql &= "iod.DocumentIDFinal,iod.DocumentType, iod.DocumentCompletionStatus, iod.InterfaceStatus, "
                                sql &= "iod.Recipient, iod.MessageControlID, iod.TransmitErrorMessage, "
                                sql &= "iod.LastTransmittedByUserName, iod.LastTransmittedDateTime, "
                                sql &= "iod.TranscriptionistID, iod.DepartmentID, iod.ServiceDateTime, "
                                sql &= "iod.TranscriptionDateTime, iod.DictationDateTime, iod.InterfaceOutboundDocumentID, iod.DocumentID "
                                sql &= "FROM InterfaceOutboundDocuments AS iod INNER JOIN DocumentsHeader AS dh ON iod.DocumentID = dh.InterfaceDocumentID AND "
                                sql &= "iod.Revision = dh.Revision "
                                sql &= "WHERE iod.InterfaceStatus in  (" & GenericADO.SQLInt(HL7Enumerations.OutboundStatusEnum.osReadyToSubmit) & "," & GenericADO.SQLInt(HL7Enumerations.OutboundStatusEnum.osDeletePending) & "," & GenericADO.SQLInt(HL7Enumerations.OutboundStatusEnum.osSubmittedWithCorrectionPending) & ") "
                                sql &= "ORDER BY dh.DocumentID ASC, dh.Revision ASC "

                            Else


                                ' The TOP 5 subquery below caps each pass at five notes: those
                                ' ready to submit or pending deletion, plus pending notes created
                                ' before the cutoff.
                                sql &= "SELECT *, MedRecNum As MedRecId, AdmitID As HospitalID, AlternateID As SecondaryID, NoteType As DocumentType,PatientFirstName As FirstName, PatientLastName As LastName, NoteDateTime as DocumentDateTime, InterfaceNoteID as DocumentID, '' As DocumentName from PatientNotes"

                                'read the config settings
                                Dim hrsUntilOutboundNote As Integer

                                ' Pending notes wait CfgGarvefenMDMNumHoursPending hours only when
                                ' updates are allowed. Otherwise the wait is 0, and a pending note
                                ' qualifies once its creation time is before the database's
                                ' current time.
                                If CfgGarvefenMDMAllowUpdates AndAlso CfgGarvefenMDMNumHoursPending.ToString <> "" Then
                                    hrsUntilOutboundNote = CfgGarvefenMDMNumHoursPending
                                Else
                                    hrsUntilOutboundNote = 0
                                End If

                                ' The cutoff is based on the database clock read through
                                ' NDDateTime, not on the local clock.
                                Dim mysqlDateTime = NDDateTime.CurDateTime(ado.Connection)
                                Dim CfgMaxSqlDateTime = mysqlDateTime.Date.AddTicks(mysqlDateTime.TimeOfDay.Ticks)

                                ' Example: a database time of 14:00 with updates allowed and 4
                                ' hours pending gives a cutoff of 10:00, so a pending note created
                                ' at 9:59 is sent and one created at 10:30 waits.
                                Dim CfgMaxNoteDateTime = CfgMaxSqlDateTime.AddHours(-hrsUntilOutboundNote)


                                sql &= " WHERE PatientNotes.PatientNoteID IN (SELECT TOP 5 PatientNoteID FROM PatientNotes"
                                sql &= " WHERE (PatientNotes.NoteStatus in  (" & GenericADO.SQLInt(HL7Enumerations.OutboundStatusEnum.osReadyToSubmit) & "," & GenericADO.SQLInt(HL7Enumerations.OutboundStatusEnum.osDeletePending) & ")"
                                sql &= " OR (PatientNotes.NoteStatus = " & GenericADO.SQLInt(HL7Enumerations.OutboundStatusEnum.osPending)
                                sql &= " AND (PatientNotes.CreationDateTime < " & GenericADO.SQLDateTime(CfgMaxNoteDateTime, ado.IsSQLProvider) & "))))"

                            End If


                            Return sql

                        Case Else
                            Return ""
                    End Select

                Case GarvefenAppsEnum.appNNM
                    Select Case transType
                        Case HL7Enumerations.TransmissionTypeEnum.Note
                            Dim sql As New System.Text.StringBuilder()
                            sql.Append("SELECT * " & vbCrLf)
                            sql.Append("FROM   [ListOutboundDocuments] " & vbCrLf)
                            ' appNNM notes use the same three statuses as signed documents and
                            ' come from a single list, ordered by DocumentID and then Revision.
                            sql.Append("WHERE  InterfaceStatus IN (" & GenericADO.SQLInt(HL7Enumerations.OutboundStatusEnum.osReadyToSubmit) & "," & GenericADO.SQLInt(HL7Enumerations.OutboundStatusEnum.osDeletePending) & "," & GenericADO.SQLInt(HL7Enumerations.OutboundStatusEnum.osSubmittedWithCorrectionPending) & ") " & vbCrLf)
                            sql.Append("ORDER  BY DocumentID, " & vbCrLf)
                            sql.Append("          Revision ")
                            Return sql.ToString()
                        Case Else
                            Return ""
                    End Select

                Case Else
                    Return ""


            End Select
        End Function
        ''' <summary>
        ''' Reads the interface settings table and copies recognized keys into fields; each item's
        ''' Value holds the key and Text holds the setting, and unknown keys are ignored. Called
        ''' with True it makes one pass and returns; on the config thread it repeats while Active.
        ''' Losing the database returns False and ends only this thread, while an ADO error or a
        ''' conversion error stops the whole interface.
        ''' </summary>
        Friend Function ProcessConfigFiles(Optional ByVal calledFromInit As Boolean = False) As Boolean
            Try
                Dim ado As New HL7ADO(Me.ConnectionString)
                While Me.Active OrElse calledFromInit
                    Me.WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Reading Config Now", HL7Enumerations.Logging.Full)
                    If Not ado.TestConnection Then
                        WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": Could not connect to database.  The Interface's settings will not be loaded for the transmitter.")
                        Return False
                    End If

                    Dim configColl As isoCollection(Of isoListItem) = ado.GetInterfaceSettings()
                    If ado.HasError Then
                        WriteCriticalLogEntry("An ADO error occurred, could not read Interface Settings.  The error was: " & ado.ErrorMessage)
                        Me.StopInterface()
                        Return False
                    End If

                    For Each configItem As isoListItem In configColl
                        Select Case configItem.Value


                            Case "GarvefenTPN"
                                UseTPN = Convert.ToBoolean(configItem.Text)
                            Case "GarvefenMDM"
                                UseMDMInterface = Convert.ToBoolean(configItem.Text)
                            Case "EnableSignedDocuments"
                                ' The old value is compared before the new one is stored, so only
                                ' a real change, or the initial load, requests the extra pass with
                                ' the opposite signing value.
                                If Me.SigningEnabled <> Convert.ToBoolean(configItem.Text) OrElse calledFromInit Then
                                    needToSendOtherTypeOfNotes = True
                                End If
                                SigningEnabled = Convert.ToBoolean(configItem.Text)
                            Case "GarvefenMDMAllowUpdates"
                                CfgGarvefenMDMAllowUpdates = Convert.ToBoolean(configItem.Text)
                            Case "GarvefenMDMNumHoursPending"
                                CfgGarvefenMDMNumHoursPending = Convert.ToInt32(configItem.Text)
                            Case "OutboundImmunizations"
                                UseImmunizationInterface = Convert.ToBoolean(configItem.Text)
                            Case "OutboundProblems"
                                UseProblemInterface = Convert.ToBoolean(configItem.Text)
                            Case "GarvefenBilling"
                                UseBillingInterface = Convert.ToBoolean(configItem.Text)

                            Case "GarvefenLabUseSingleOBX"
                                UseSingleOBX = Convert.ToBoolean(configItem.Text)
                                ' Values shared with MessageSettings are also pushed into
                                ' _settings when it exists, so messages built after this pass use
                                ' them.
                                If Not Me._settings Is Nothing Then
                                    Me._settings.UseSingleOBX = Me.UseSingleOBX
                                End If

                            Case "GarvefenLabOBXSeparator"
                                Me.OBXSeparator = configItem.Text
                                If Not Me._settings Is Nothing Then
                                    Me._settings.OBXSeparator = Me.OBXSeparator
                                End If

                            Case "TransmitterNumMinutesBetweenErrors"
                                ' Changes how long OpenConnection holds back repeated failure
                                ' logs; the field default is 5 minutes.
                                Me._numMinutesBetweenErrors = Convert.ToInt32(configItem.Text)
                            Case "NumMinutesToPurge"
                                Me._numMinutesToPurge = Convert.ToInt32(configItem.Text)

                            Case "AssigningAuthority"
                                Me.AssigningAuthority = configItem.Text
                                If Not Me._settings Is Nothing Then
                                    Me._settings.AssigningAuthority = Me.AssigningAuthority
                                End If

                            Case "GarvefenTPNOrderStartTime"
                                TPNOrderStartTime = configItem.Text

                            Case "GarvefenTPNFacilityID"
                                FacilityID = configItem.Text
                            Case "GarvefenTPNOverfill"
                                OverFill = Convert.ToInt32(configItem.Text)
                            Case "GarvefenBillingProceduresIn25"
                                BillingProceduresIn25 = Convert.ToBoolean(configItem.Text)
                                If _settings IsNot Nothing Then
                                    _settings.BillingProceduresIn25 = BillingProceduresIn25
                                End If
                            Case Else
                                'do nothing for unknown config items
                        End Select
                    Next
                    If Not calledFromInit Then
                        ' With the default of 5 the sleep is 5 * 60 * 1000 = 300,000 ms; during
                        ' the sleep Active is not checked, so a stopped transmitter's config
                        ' thread ends only after waking, unless Start aborts it first.
                        Threading.Thread.Sleep(Me.AppSettingsRefreshRate * 60 * 1000)
                    Else
                        Return True
                    End If

                End While
            Catch ex As Threading.ThreadAbortException
            Catch ex As Exception
                _errorMessage = "An error occurred, could not read Interface Settings.  The error was: " & ex.ToString
                WriteCriticalLogEntry(_errorMessage)
                Me.StopInterface()
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Writes one InterfaceStatus row keyed by "Transmitter - " plus the display name,
        ''' inserting it when missing, with the update time, start time, number of live streams and
        ''' MessagesSentString. The timestamp is taken before any database work, so a failed write
        ''' still holds off the next attempt for the same interval. Errors are logged and never
        ''' thrown.
        ''' </summary>
        Public Sub UpdateInterfaceStatus()
            _lastInterfaceStatusUpdateDateTime = Now
            Dim adoInterface As New HL7ADO(Me.ConnectionString)
            Dim hl7Interface = "Transmitter - " & Me._displayName
            Try
                Dim da As Common.DbDataAdapter = Nothing
                Dim ds As DataSet = Nothing
                ds = New DataSet()
                Dim sql As String = Nothing
                sql = "SELECT * FROM InterfaceStatus "
                sql &= "WHERE HL7Interface = " & GenericADO.SQLStr(hl7Interface)
                Dim interfaceStatusRow As DataRow = Nothing
                Dim interfaceStatusTable As DataTable = Nothing

                ' The adapter is filled with dacAll, unlike the other fills here, and the same
                ' adapter writes the row back with da.Update below.
                adoInterface.CreateDaAndFillDs(da, sql, GenericADO.DaCommands.dacAll, True, ds, "InterfaceStatus")
                interfaceStatusTable = ds.Tables(0)
                If interfaceStatusTable.Rows.Count > 0 Then
                    interfaceStatusRow = interfaceStatusTable.Rows(0)
                Else
                    'create a new row and add it to the table
                    interfaceStatusRow = interfaceStatusTable.NewRow()
                    interfaceStatusTable.Rows.Add(interfaceStatusRow)
                End If


                Dim numActiveConnections As Integer = 0
                If Not activeStreams Is Nothing Then


                    For i As Integer = 0 To activeStreams.Count - 1
                        If activeStreams(i).TestConnectionAlive Then
                            numActiveConnections += 1
                        End If
                    Next
                Else
                    numActiveConnections = 0
                End If

                interfaceStatusRow("HL7Interface") = hl7Interface
                interfaceStatusRow("LastUpdateDateTime") = _lastInterfaceStatusUpdateDateTime
                ' After StopInterface _startTime is Nothing, which a Date holds as Date.MinValue,
                ' so that value is what gets stored.
                interfaceStatusRow("StartTime") = _startTime
                interfaceStatusRow("ActiveConnections") = numActiveConnections
                interfaceStatusRow("MessagesProcessed") = MessagesSentString
                da.Update(interfaceStatusTable)

            Catch ex As Threading.ThreadAbortException
            Catch ex As Exception
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": An error occurred in the " & hl7Interface & " UpdateInterfaceStatus routine.  The error was: " & ex.ToString)
            End Try
        End Sub

#End Region

    End Class
End Namespace
