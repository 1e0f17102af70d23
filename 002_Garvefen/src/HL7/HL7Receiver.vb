Imports System.Runtime.InteropServices
Imports System.Threading

Namespace HL7

    <Serializable(), ComVisible(False)> _
    Partial Public Class HL7Receiver
        Implements IHL7Interface

        ''' <summary>
        ''' Occurs when [update status].
        ''' </summary>
        Public Event UpdateStatus(ByVal message As String)
        ''' <summary>
        ''' Occurs when [update counter status].
        ''' </summary>
        Public Event UpdateCounterStatus(ByVal message As String)
        ''' <summary>
        ''' The _num received
        ''' </summary>
        Private _numReceived As Int32
        ''' <summary>
        ''' The _num successful
        ''' </summary>
        Private _numSuccessful As Int32
        ''' <summary>
        ''' The _num filtered
        ''' </summary>
        Private _numFiltered As Int32
        ''' <summary>
        ''' The _ connection string
        ''' </summary>
        Private _ConnectionString As String
        ''' <summary>
        ''' The _settings
        ''' </summary>
        Private _settings As MessageSettings
        ''' <summary>
        ''' The _status
        ''' </summary>
        Private _status As String
        ''' <summary>
        ''' The _parent hospital
        ''' </summary>
        Private _parentHospital As Hospital
        ''' <summary>
        ''' The _start time
        ''' </summary>
        Private _startTime As DateTime
        ''' <summary>
        ''' The _all threads
        ''' </summary>
        Private _allThreads As ArrayList = New ArrayList
        ''' <summary>
        ''' The open connections and the TCP listeners of this receiver
        ''' </summary>
        Private activeStreams As New List(Of MyNetworkStream)
        Private listeners As New List(Of IsoHL7TcpListener)
        '''<summary>
        '''IP listening on for incoming connections
        '''</summary>
        ''' <value>IP on which to listen for incoming connections</value>
        Private _listenIP As String
        Public Property listenIP As String
            Set(ByVal value As String)
                _listenIP = value
            End Set
            Get
                Return _listenIP
            End Get
        End Property

        '''<summary>
        '''Port listening on for incoming connections
        '''</summary>
        ''' <value>Port on which to listen for incoming connections</value>
        Private _listenPort As String
        Public Property listenPort As String
            Set(ByVal value As String)
                _listenPort = value
            End Set
            Get
                Return _listenPort
            End Get
        End Property

        Private _BTHPort As String
        Public Property BTHPort As String
            Set(value As String)
                _BTHPort = value
            End Set
            Get
                Return _BTHPort
            End Get
        End Property

        Private _MonitorPort As String
        Public Property MonitorPort As String
            Set(value As String)
                _MonitorPort = value
            End Set
            Get
                Return _MonitorPort
            End Get
        End Property

        Private _LastMonitorPurgeDateTime As DateTime
        Public Property LastMonitorPurgeDateTime As DateTime
            Set(value As DateTime)
                _LastMonitorPurgeDateTime = value
            End Set
            Get
                Return _LastMonitorPurgeDateTime
            End Get
        End Property

        Private _LastDailyPurgeDateTime As DateTime
        Public Property LastDailyPurgeDateTime As DateTime
            Set(value As DateTime)
                _LastDailyPurgeDateTime = value
            End Set
            Get
                Return _LastDailyPurgeDateTime
            End Get
        End Property

        Private _DailyDataPort As String
        Public Property DailyDataPort As String
            Set(value As String)
                _DailyDataPort = value
            End Set
            Get
                Return _DailyDataPort
            End Get
        End Property
        '''<summary>
        ''' Value indicating if the listener is ready to receive incoming messages
        '''</summary>
        Private _listening As Boolean = False
        ''' <summary>
        ''' Gets a value indicating whether this <see cref="HL7Receiver"/> is listening.
        ''' </summary>
        ''' <value><c>true</c> if listening; otherwise, <c>false</c>.</value>
        Public ReadOnly Property Listening As Boolean
            Get
                Return _listening
            End Get
        End Property

        ''' <summary>
        ''' The _active
        ''' </summary>
        Private _active As Boolean = False
        ''' <summary>
        ''' Gets a value indicating whether this <see cref="HL7Receiver"/> is active.
        ''' </summary>
        ''' <value><c>true</c> if active; otherwise, <c>false</c>.</value>
        Public ReadOnly Property Active As Boolean
            Get
                Return _active

            End Get
        End Property
        ''' <summary>
        ''' Gets a value indicating whether this instance is active and listening.
        ''' </summary>
        ''' <value><c>true</c> if this instance is active and listening; otherwise, <c>false</c>.</value>
        Public ReadOnly Property ActiveAndListening As Boolean
            Get
                ' Both flags must be true. This property gates MessagesReceivedString.
                Return Active And Listening
            End Get
        End Property
        ''' <summary>
        ''' The _is starting
        ''' </summary>
        Private _isStarting As Boolean = False
        ''' <summary>
        ''' Gets a value indicating whether [is starting].
        ''' </summary>
        ''' <value><c>true</c> if [is starting]; otherwise, <c>false</c>.</value>
        Public ReadOnly Property isStarting As Boolean
            Get
                Return _isStarting
            End Get
        End Property
        ''' <summary>
        ''' The _is stopping
        ''' </summary>
        Private _isStopping As Boolean = False
        ''' <summary>
        ''' Gets a value indicating whether [is stopping].
        ''' </summary>
        ''' <value><c>true</c> if [is stopping]; otherwise, <c>false</c>.</value>
        Public ReadOnly Property isStopping As Boolean
            Get
                Return _isStopping
            End Get
        End Property

        '''<summary>
        '''Application name of this receiver
        '''</summary>
        ''' <value>String value for the application name</value>
        Private _applicationName As String
        Public Property ApplicationName As String
            Set(ByVal value As String)
                _applicationName = value
            End Set
            Get
                Return _applicationName
            End Get

        End Property

        Private _autoStart As Boolean
        Public Property AutoStart As Boolean
            Set(ByVal value As Boolean)
                _autoStart = value
            End Set
            Get
                Return _autoStart
            End Get
        End Property

        Private _oruBirthInfoField As String

        Public Property ORUBirthInfoField() As String
            Get
                Return _oruBirthInfoField
            End Get
            Set(ByVal value As String)
                _oruBirthInfoField = value
            End Set
        End Property
        Private _oruBirthInfoCodes As String
        Public Property ORUBirthInfoCodes() As String
            Get
                Return _oruBirthInfoCodes
            End Get
            Set(ByVal value As String)
                _oruBirthInfoCodes = value
            End Set
        End Property

        ''' <summary>
        ''' The database connection string.
        ''' </summary>
        Public Property ConnectionString() As String
            Get
                Return _ConnectionString
            End Get
            Set(value As String)
                _ConnectionString = value
            End Set
        End Property

        '''<summary>
        '''Message parsing settings for this receiver.
        '''</summary>
        ''' <value>MessageSettings class instance for this HL7 Receiver</value>
        Public ReadOnly Property Settings As MessageSettings
            Get
                Return _settings
            End Get
        End Property

        '''<summary>
        '''Number of this HL7 Receiver in the Receiver list
        '''</summary>
        ''' <value>Integer value</value>
        Private _receiverNumber As Int32
        Public Property ReceiverNumber As Int32
            Set(ByVal value As Int32)
                _receiverNumber = value
            End Set
            Get
                Return _receiverNumber
            End Get
        End Property

        '''<summary>
        '''ID for this receiver
        '''</summary>
        ''' <value>String value for the ID</value>
        Private _receiverID As String
        Public Property ReceiverID As String
            Set(ByVal value As String)
                _receiverID = value
            End Set
            Get
                Return _receiverID
            End Get
        End Property

        Public Property InterfaceGUID() As Guid Implements IHL7Interface.InterfaceGUID
            Get
                ' This is derived on every read from ReceiverID, and nothing is cached. New Guid
                ' throws if ReceiverID is Nothing or is not in a format Guid can parse.
                Return New Guid(ReceiverID)
            End Get
            Set(value As Guid)
                ' Setting this overwrites ReceiverID with the Guid's ToString text, so the getter
                ' parses it back to the same value.
                ReceiverID = value.ToString
            End Set
        End Property

        ''' <summary>
        ''' Gets the hospital ID.
        ''' </summary>
        ''' <value>The hospital ID.</value>
        Public ReadOnly Property HospitalID As String
            Get
                ' _parentHospital is not assigned by the constructor. Reading this before a
                ' hospital is attached throws a NullReferenceException.
                Return _parentHospital.HospitalID
            End Get
        End Property

        '''<summary>
        '''Specifies the protocol type.
        '''</summary>
        ''' <value>String value for the protocol type</value>
        Private _protocol As String
        Public Property Protocol As String
            Set(ByVal value As String)
                _protocol = value
                ' SetProtocol runs only after _protocol holds the new value, so it works from the
                ' value just assigned. Every assignment runs it again, including the one in the
                ' constructor.
                SetProtocol()
            End Set
            Get
                Return _protocol
            End Get
        End Property
        Private _startBlockChar As String
        Public Property StartBlockChar As String
            Get
                Return _startBlockChar
            End Get
            Set(value As String)
                ' The setting is a comma-separated list of decimal character codes, each turned
                ' into one character and appended in the order given. For example, "11" gives the
                ' single character Chr(11), and "28,13" gives the two characters Chr(28) followed
                ' by Chr(13). Passing Nothing throws at Split before any fallback applies.
                Dim characters As String() = value.Split(","c)
                _startBlockChar = ""
                For Each [character] As Object In characters
                    ' Any entry that is not numeric replaces the whole value with the default
                    ' Chr(11), even if earlier entries had already converted. An empty string
                    ' reaches this branch too, because Split returns one empty entry and IsNumeric
                    ' rejects it.
                    If Not IsNumeric([character]) Then
                        ' Whichever way parsing fails, the value that ends up stored is Chr(11).
                        WriteCriticalLogEntry("Invalid start block char.  Defaulting to ASCII 28, ASCII 13 <FS><CR>")
                        _startBlockChar = Chr(11)
                        Exit Property
                    End If
                    ' Text that IsNumeric accepts but Convert.ToInt32 does not, such as "12.5",
                    ' lands in the Catch. A code that Chr rejects lands there too. Either way the
                    ' partial result is discarded for Chr(11), and the remaining entries are not
                    ' read.
                    Try
                        _startBlockChar += Chr(Convert.ToInt32([character]))
                    Catch ex As Exception
                        WriteCriticalLogEntry("Invalid start block char.  Defaulting to ASCII 11 <VT>")
                        _startBlockChar = Chr(11)
                        Exit For
                    End Try
                Next
            End Set
        End Property
        Private _endBlockChar As String
        Public Property EndBlockChar As String
            Get
                Return _endBlockChar
            End Get
            Set(value As String)
                ' This uses the same parsing as StartBlockChar: comma-separated decimal codes,
                ' appended in the order given. "28,13" yields <FS><CR>, and "13,28" yields the
                ' same two characters reversed. Passing Nothing throws at Split.
                Dim characters As String() = value.Split(","c)
                _endBlockChar = ""
                For Each [character] As Object In characters
                    ' A non-numeric or empty entry anywhere in the list replaces the whole value
                    ' with Chr(28) & Chr(13), even if earlier entries had already converted.
                    If Not IsNumeric([character]) Then
                        WriteCriticalLogEntry("Invalid start block char.  Defaulting to ASCII 28, ASCII 13 <FS><CR>")
                        _endBlockChar = Chr(28) & Chr(13)
                        Exit Property
                    End If
                    ' A conversion failure also falls back to Chr(28) & Chr(13), and the remaining
                    ' entries are skipped.
                    Try
                        _endBlockChar += Chr(Convert.ToInt32([character]))
                    Catch ex As Exception
                        WriteCriticalLogEntry("Invalid start block char.  Defaulting to ASCII 28, ASCII 13 <FS><CR>")
                        _endBlockChar = Chr(28) & Chr(13)
                        Exit For
                    End Try
                Next
            End Set
        End Property
        Private _segmentSeparatorChar As String
        Public Property SegmentSeparator As String
            Set(ByVal value As String)
                _segmentSeparatorChar = value
            End Set
            Get
                Return _segmentSeparatorChar
            End Get
        End Property
        Private _responseMode As HL7Enumerations.ResponseMode
        Private _ackChar As String
        Private _nakChar As String
        Public Property ResponseMode As HL7Enumerations.ResponseMode
            Get
                Return _responseMode
            End Get
            Set(value As HL7Enumerations.ResponseMode)
                _responseMode = value
            End Set
        End Property
        Public Property ackChar As String
            Get
                Return _ackChar
            End Get
            Set(value As String)
                _ackChar = value
            End Set
        End Property
        Public Property nakChar As String
            Get
                Return _nakChar
            End Get
            Set(value As String)
                _nakChar = value
            End Set
        End Property
        Private _responseVersion As String
        Public Property ResponseHL7Version As String
            Get
                Return _responseVersion
            End Get
            Set(value As String)
                _responseVersion = value
            End Set
        End Property
        Private _processingID As Char
        Public Property ProcessingID As Char
            Set(ByVal value As Char)
                _processingID = value
            End Set
            Get
                Return _processingID
            End Get
        End Property
        Private _sendAcknowledgment As Boolean
        Public Property SendAcknowledgment As Boolean
            Set(ByVal value As Boolean)
                _sendAcknowledgment = value
            End Set
            Get
                Return _sendAcknowledgment
            End Get
        End Property
        Private _alwaysSendAck As Boolean
        Public Property AlwaysSendAck As Boolean
            Set(ByVal value As Boolean)
                _alwaysSendAck = value
            End Set
            Get
                Return _alwaysSendAck
            End Get
        End Property
        Private _useMessageEventInAck As Boolean
        Public Property UseMessageEventInAck As Boolean
            Set(ByVal value As Boolean)
                _useMessageEventInAck = value
            End Set
            Get
                Return _useMessageEventInAck
            End Get
        End Property
        Private _throttleTimeout As Int32
        Public Property ThrottleTimeout As Int32
            Set(ByVal value As Int32)
                _throttleTimeout = value
            End Set
            Get
                Return _throttleTimeout
            End Get
        End Property
        Private _IncludeFinalSegmentTerminator As Boolean
        Public Property IncludeFinalSegmentTerminator As Boolean
            Get
                Return _IncludeFinalSegmentTerminator
            End Get
            Set(value As Boolean)
                _IncludeFinalSegmentTerminator = value
            End Set
        End Property
        Private _MaxSimultaneousConnectionsFromOneEndpoint As Int32
        Public Property MaxSimultaneousConnectionsFromOneEndpoint As Int32
            Get
                Return _MaxSimultaneousConnectionsFromOneEndpoint
            End Get
            Set(value As Int32)
                _MaxSimultaneousConnectionsFromOneEndpoint = value
            End Set
        End Property
        Private ProcessADT As Boolean = False
        ''' <summary>
        ''' This defaults to False. It is not changed in the constructor shown here.
        ''' </summary>
        Private cfgUseSecondaryID As Boolean = False 'Institution specific
        Private ProcessLabs As Boolean = False
        Private ProcessMonitors As Boolean = False
        Private ProcessDaily As Boolean = False
        Private UseOBXtextNotes As Boolean = False
        Private UseNTEnotes As Boolean = True
        Private ProcessBirth As Boolean = False

        'Monitor Data Settings
        Private WriteSuccessfulMonitorsToInterfaceLog As Boolean = False
        Private WriteSuccessfulDailyDataToInterfaceLog As Boolean = False
        Private MonitorDataPurgeHours As Int32 = -1
        Private DailyDataPurgeHours As Int32 = -1
        Private _adtValidateEvents As Boolean
        Private _oruValidateEvents As Boolean
        Private _adtAcceptedEvents As String
        Private _oruAcceptedEvents As String
        Private _validateDepartmentsADT As Boolean
        Private _acceptedDepartmentsADT As String
        Private _validateDepartmentsORU As Boolean
        Private _acceptedDepartmentsORU As String
        Private _appendRoomToDeptFilter As Boolean
        Public Property ValidateDepartmentsADT As Boolean
            Get
                Return _validateDepartmentsADT
            End Get
            Set(ByVal value As Boolean)
                _validateDepartmentsADT = value
            End Set
        End Property
        Public Property AcceptedDepartmentsADT As String
            Get
                Return _acceptedDepartmentsADT
            End Get
            Set(ByVal value As String)
                _acceptedDepartmentsADT = value
            End Set
        End Property
        Public Property ValidateDepartmentsORU As Boolean
            Get
                Return _validateDepartmentsORU
            End Get
            Set(ByVal value As Boolean)
                _validateDepartmentsORU = value
            End Set
        End Property
        Public Property AcceptedDeaprtmentsORU As String
            Get
                Return _acceptedDepartmentsORU
            End Get
            Set(ByVal value As String)
                _acceptedDepartmentsORU = value
            End Set
        End Property
        Public Property AppendRoomToDeptFilter As Boolean
            Get
                Return _appendRoomToDeptFilter
            End Get
            Set(ByVal value As Boolean)
                _appendRoomToDeptFilter = value
            End Set
        End Property
        ''' <summary>
        ''' The _validate departments monitors
        ''' </summary>
        Private _validateDepartmentsMonitors As Boolean
        ''' <summary>
        '''Is department filtering enabled for monitor data?
        ''' </summary>
        Public Property ValidateDepartmentsMonitors As Boolean
            Get
                Return _validateDepartmentsMonitors
            End Get
            Set(ByVal value As Boolean)
                _validateDepartmentsMonitors = value
            End Set
        End Property
        ''' <summary>
        ''' The _accepted departments monitors
        ''' </summary>
        Private _acceptedDepartmentsMonitors As String
        ''' <summary>
        ''' Gets or sets the accepted departments monitors.
        ''' </summary>
        ''' <value>
        ''' The accepted departments monitors.
        ''' </value>
        Public Property AcceptedDepartmentsMonitors As String
            Get
                Return _acceptedDepartmentsMonitors
            End Get
            Set(ByVal value As String)
                _acceptedDepartmentsMonitors = value
            End Set
        End Property
        ''' <summary>
        ''' The _validate departments daily data
        ''' </summary>
        Private _validateDepartmentsDailyData As Boolean
        ''' <summary>
        '''Is department filtering enabled for daily data?
        ''' </summary>
        Public Property ValidateDepartmentsDailyData As Boolean
            Get
                Return _validateDepartmentsDailyData
            End Get
            Set(ByVal value As Boolean)
                _validateDepartmentsDailyData = value
            End Set
        End Property
        ''' <summary>
        ''' The _accepted departments daily data
        ''' </summary>
        Private _acceptedDepartmentsDailyData As String
        ''' <summary>
        ''' Gets or sets the accepted departments daily data.
        ''' </summary>
        ''' <value>
        ''' The accepted departments daily data.
        ''' </value>
        Public Property AcceptedDepartmentsDailyData As String
            Get
                Return _acceptedDepartmentsDailyData
            End Get
            Set(ByVal value As String)
                _acceptedDepartmentsDailyData = value
            End Set
        End Property

        Private _validateProcessingID As Boolean
        Public Property ValidateProcessingID As Boolean
            Get
                Return _validateProcessingID
            End Get
            Set(ByVal Value As Boolean)
                _validateProcessingID = Value
            End Set
        End Property
        Public Shared ReadOnly Property ThreadID As String
            Get
                ' This is Shared and reports the thread that reads it, not a thread owned by any
                ' receiver.
                Return Thread.CurrentThread.ManagedThreadId.ToString
            End Get
        End Property
        Public ReadOnly Property ThreadName As String
            Get
                ' This also reports the calling thread, not one belonging to this receiver. It
                ' returns Nothing when that thread has not been given a name.
                Return Thread.CurrentThread.Name
            End Get
        End Property
        ''' <summary>
        ''' The _logging
        ''' </summary>
        Private _logging As clsLogging
        Public ReadOnly Property Logging As clsLogging
            Get
                Return _logging
            End Get
        End Property
        ''' <summary>
        ''' The _ num days before purge
        ''' </summary>
        Private _NumDaysBeforePurge As Int32
        ''' <summary>
        '''Number of days to keep HL7 messages before purging.
        ''' </summary>
        ''' <value>Integer value for the number of days to retain HL7 messages</value>
        Public Property NumDaysBeforePurge As Int32
            Get
                Return _NumDaysBeforePurge
            End Get
            Set(ByVal value As Int32)
                _NumDaysBeforePurge = value
            End Set
        End Property
        Private _logPurgingThreadStarted As Boolean = False
        Private _configCheckThreadStarted As Boolean = False
        ''' <summary>
        ''' The _log ignored HL7
        ''' </summary>
        Private _logIgnoredHL7 As Boolean = False
        ''' <summary>
        '''Indicates whether ignored HL7 messages are logged.
        ''' </summary>
        Public Property LogIgnoredHL7 As Boolean
            Get
                Return _logIgnoredHL7
            End Get
            Set(ByVal value As Boolean)
                _logIgnoredHL7 = value
            End Set
        End Property
        ''' <summary>
        ''' The _log level
        ''' </summary>
        Private _logLevel As Integer
        ''' <summary>
        '''Gets or sets the log level enabled.
        ''' </summary>
        ''' <value>
        ''' The current log level.
        ''' </value>
        Public Property LogLevel As Integer
            Get
                Return _logLevel
            End Get
            Set(ByVal value As Integer)
                _logLevel = value
            End Set
        End Property
        ''' <summary>
        ''' Gets the status.
        ''' </summary>
        ''' <value>The status.</value>
        Public ReadOnly Property Status As String
            Get
                ' The checks run in a fixed order, and that order decides the text. Stopped wins
                ' over everything else. Starting is tested before Listening, so a receiver that is
                ' starting and not yet listening reads "Starting Receiver" rather than the restart
                ' message. Only an active receiver that is not starting and not listening reports
                ' the recovery wait.
                If Not Active Then
                    Return "Stopped"
                ElseIf isStarting Then
                    Return "Starting Receiver"
                ElseIf Not Listening Then
                    Return "Restarting: The Receiver is recovering from a critical error. Waiting 60 seconds"
                ElseIf activeStreams Is Nothing Then
                    Return "Active: Listening for Connection"
                ElseIf activeStreams.Count < 1 Then
                    Return "Active: Listening for Connection"
                Else
                    Dim strTemp As String = ""

                    ' There is one line per connected stream, joined with vbCrLf and with no
                    ' trailing line break. For example, two streams give "Connected to <ip> on
                    ' port <port>", then CRLF, then the second entry.
                    For Each strm As MyNetworkStream In activeStreams
                        If strTemp <> "" Then strTemp &= vbCrLf
                        strTemp &= "Connected to " & strm.RemoteIPAddress & " on port " & strm.LocalPort
                    Next
                    Return strTemp
                End If

            End Get
        End Property
        ''' <summary>
        ''' Gets the no of messages received string.
        ''' </summary>
        ''' <value>The no of messages received.</value>
        Public ReadOnly Property MessagesReceivedString As String
            Get
                ' The counters are shown only when the receiver is both active and listening. A
                ' receiver that is starting or recovering reports "Not listening" even if its
                ' counters are non-zero.
                If Not ActiveAndListening Then Return "Not listening"

                ' For example, with 10 received, 8 successful and 2 filtered, this gives "10
                ' received (8 successful / 2 filtered) since startup at " followed by _startTime.
                Return NumReceived & " received (" & NumSuccessful & " successful / " & NumFiltered & " filtered) since startup at " & _startTime.ToStrISODateTimeFmt
            End Get
        End Property
        ''' <summary>
        ''' Gets the number of connections.
        ''' </summary>
        ''' <value>The number of connections.</value>
        Public ReadOnly Property NumConnections As Int32
            Get
                ' The count reflects the streams at the moment of reading. The same streams feed
                ' the per-connection lines in Status.
                Return activeStreams.Count
            End Get
        End Property

        ''' <summary>
        ''' Gets the number of HL7 messages received since this receiver last started.
        ''' </summary>
        ''' <value>The number of HL7 messages received since this receiver last started.</value>
        Public ReadOnly Property NumReceived As Int32
            Get
                Return _numReceived
            End Get
        End Property
        ''' <summary>
        ''' Gets the number of HL7 messages that were received and were successfully processed.
        ''' </summary>
        ''' <value>The number of successfully received HL7 values since this receiver last started.</value>
        Public ReadOnly Property NumSuccessful As Int32
            Get
                Return _numSuccessful
            End Get
        End Property

        ''' <summary>
        ''' Gets the number of HL7 messages that did not need to be processed and were filtered.
        ''' </summary>
        ''' <value>The number of filtered HL7 values since this receiver last started.</value>
        Public ReadOnly Property NumFiltered As Int32
            Get
                Return _numFiltered
            End Get
        End Property

        ''' <summary>
        ''' The _error message
        ''' </summary>
        Private _errorMessage As String
        ''' <summary>
        ''' Gets a value indicating whether this instance has error.
        ''' </summary>
        ''' <value><c>true</c> if this instance has error; otherwise, <c>false</c>.</value>
        Public ReadOnly Property HasError As Boolean
            Get
                ' A Nothing message and an empty message both count as no error.
                Return Not String.IsNullOrEmpty(_errorMessage)
            End Get
        End Property
        ''' <summary>
        ''' Gets the error message.
        ''' </summary>
        ''' <value>The error message.</value>
        Public ReadOnly Property ErrorMessage As String
            Get
                Return _errorMessage
            End Get
        End Property
        ''' <summary>
        ''' The _last interface status update date time
        ''' </summary>
        Private _lastInterfaceStatusUpdateDateTime As DateTime = DateTime.MinValue
        ''' <summary>
        ''' The _num minutes to purge
        ''' </summary>
        Private _numMinutesToPurge As Integer = 15
        ''' <summary>
        ''' Gets or sets the garvefen nicu departments.
        ''' </summary>
        ''' <value>
        ''' The garvefen nicu departments.
        ''' </value>
        Public Property GarvefenNicuDepartments() As String
            Get
                ' Both the getter and the setter pass straight through to Settings. The
                ' constructor never assigns _settings, so it must be set before this property is
                ' used.
                Return Settings.GarvefenNicuDepartments
            End Get
            Set(value As String)
                Settings.GarvefenNicuDepartments = value
            End Set
        End Property
        ''' <summary>
        ''' The _ds ORU translation tables
        ''' </summary>
        Private _dsORUTranslationTables As DataSet
        ''' <summary>
        ''' The _lock ORU trans tables
        ''' </summary>
        Private _lockORUTransTables As Object = New Object
        ''' <summary>
        ''' Gets or sets the ORU translation tables.
        ''' </summary>
        ''' <value>
        ''' The ORU translation tables.
        ''' </value>
        Public Property ORUTranslationTables() As DataSet
            Get
                ' The lock covers only reading or replacing the DataSet reference. Callers that
                ' use the returned DataSet do so outside the lock, while another thread may swap
                ' in a new one.
                SyncLock _lockORUTransTables
                    Return _dsORUTranslationTables
                End SyncLock

            End Get
            Set(value As DataSet)
                SyncLock _lockORUTransTables
                    _dsORUTranslationTables = value
                End SyncLock
            End Set
        End Property

        Private _DBCommandTimeout As Int32
        Public Property DBCommandTimeout() As Int32
            Get
                Return _DBCommandTimeout
            End Get
            Set(ByVal value As Int32)
                _DBCommandTimeout = value
            End Set
        End Property
        Private _AppSettingsRefreshRate As Int32
        Public Property AppSettingsRefreshRate() As Int32
            Get
                Return _AppSettingsRefreshRate
            End Get
            Set(ByVal value As Int32)
                _AppSettingsRefreshRate = value
            End Set
        End Property

        ''' <summary>
        ''' Gets the logger ID.
        ''' </summary>
        ''' <value>The logger ID.</value>
        Public ReadOnly Property LoggingID As String Implements IHL7Interface.LoggingID
            Get
                Return "Receiver"
            End Get
        End Property

        ''' <summary>
        ''' The constructor is Private, so instances can be created only by members of this class.
        ''' The defaults set here apply unless they are overwritten later.
        ''' </summary>
        Private Sub New()
            LastMonitorPurgeDateTime = DateTime.MinValue
            LastDailyPurgeDateTime = DateTime.MinValue
            DBCommandTimeout = 10
            AppSettingsRefreshRate = 5
            _applicationName = "GarvefenHL7"
            _processingID = "P"c
            ValidateDepartmentsADT = False
            ValidateDepartmentsORU = False
            ValidateProcessingID = False
            SendAcknowledgment = True
            AlwaysSendAck = False
            UseMessageEventInAck = False
            ThrottleTimeout = 500
            MaxSimultaneousConnectionsFromOneEndpoint = 1
            ' Assigning Protocol already calls SetProtocol, so together with the next line
            ' SetProtocol runs twice during construction.
            Protocol = "mllp2"
            SetProtocol()
            ' The status starts out as "Stopped", which is also what Status reports while the
            ' receiver is not Active.
            _status = "Stopped"
            _autoStart = False
            _logIgnoredHL7 = False
            LogLevel = HL7Enumerations.Logging.Error

        End Sub

        ''' <summary>
        ''' _status is stored before the event is raised, so handlers that read it already see the
        ''' new message. Handlers run synchronously on whichever thread calls this method. If nobody
        ''' is subscribed, RaiseEvent does nothing.
        ''' </summary>
        Private Sub SendStatusUpdate(message As String)
            _status = message
            RaiseEvent UpdateStatus(message)
        End Sub

        ''' <summary>
        ''' Unlike SendStatusUpdate, this stores nothing; the message exists only in the raised
        ''' event.
        ''' </summary>
        Private Sub SendCounterUpdate(message As String)
            RaiseEvent UpdateCounterStatus(message)
        End Sub
    End Class
End Namespace
