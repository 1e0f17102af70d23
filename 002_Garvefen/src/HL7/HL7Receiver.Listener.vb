' Runs the HL7 receiver's start, listen and restart cycle together with its background
' housekeeping threads. StartListening checks the database and version compatibility once, then
' loops: CleanReceiver resets listeners and threads, StartChildThreads calls the purge, version
' and config thread starters, and Listen binds TCP listeners for ADT/lab, birth, daily and monitor
' ports and gives each accepted socket its own MonitorConnection thread. The background loops here
' keep running only while the shared Active, Listening/isStarting and isStopping flags allow it.
' Each thread started here is added to the shared _allThreads list, and StopAllThreads is called
' after every Listen pass.
Imports System.Threading
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Net
Imports System.Net.Sockets
Imports System.Data.Common
Imports Microsoft.VisualBasic.FileIO
Imports System.Xml.Serialization
Imports System.IO
Imports System.Web
Imports System.Runtime.CompilerServices


Namespace HL7
Partial Public Class HL7Receiver
    Implements IHL7Interface
#Region " Declarations "

    'Errror handling

    'Status

    'purge thread

    'Config check thread

    'Status update
#End Region

    ''' <summary>
    ''' Background loop that deletes DailyInterfaceData rows older than DailyDataPurgeHours. It ends
    ''' with False on the first database failure, so purging does not resume until the child threads
    ''' are started again.
    ''' </summary>
    Private Function PurgeDailyInterfaceData() As Boolean
        Try
            ' The loop runs while the receiver is active and either listening or still starting,
            ' and it exits once a stop begins. Because every pass ends in a sleep, a stop is seen
            ' within one sleep interval, which is up to 5 minutes when daily processing is off.
            Do While Active And (Listening Or isStarting) And Not isStopping
                ' Refreshed on every pass, including passes that purge nothing, so the timestamp
                ' shows the loop is still cycling.
                LastDailyPurgeDateTime = Now
                If Not ProcessDaily Then
                    ' Daily processing is disabled: wait 5 minutes (300000 ms) without touching
                    ' the database, then re-read the setting.
                    Threading.Thread.Sleep(300000)
                ElseIf DailyDataPurgeHours = -1 Then
                    Threading.Thread.Sleep(10000)
                Else
                    ' A fresh HL7ADO is built on each pass from the current ConnectionString. If
                    ' the connectivity test fails, the loop ends instead of retrying.
                    Dim ado = New HL7ADO(ConnectionString)
                    If ado.TestConnection = False Then
                        _logging.WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": Could not connect to database.  Unable to purge Daily data")
                        Return False
                    End If

                    ' The delete command below is bound to ado.Connection, so the connection must
                    ' be open first. A Nothing result is turned into an exception, which the outer
                    ' handler logs.
                    If ado.CreateAndOpenCn() Is Nothing Then
                        Throw New Exception("Connection failed")
                    End If
                    Dim cmd As DbCommand
                    ' The command class must match the provider: SqlCommand for SQL Server
                    ' connections, OleDbCommand otherwise. GenericADO.SQLDateTime formats the
                    ' cutoff for that provider. For example, DailyDataPurgeHours = 48 gives a
                    ' cutoff of Now minus 48 hours, so rows observed more than two days ago are
                    ' deleted.
                    If ado.IsSQLProvider Then
                        cmd = New SqlClient.SqlCommand("Delete from DailyInterfaceData where ObservationDateTime < " & GenericADO.SQLDateTime(Now.AddHours(0 - DailyDataPurgeHours), ado.IsSQLProvider), ado.Connection)
                    Else
                        cmd = New OleDb.OleDbCommand("Delete from DailyInterfaceData where ObservationDateTime < " & GenericADO.SQLDateTime(Now.AddHours(0 - DailyDataPurgeHours), ado.IsSQLProvider), ado.Connection)
                    End If
                    Dim recordsAffected As Integer = 0
                    Try
                        ' A failed delete ends the loop with False. The Finally block below still
                        ' disposes the command and closes the connection.
                        recordsAffected = cmd.ExecuteNonQuery
                    Catch ex As Exception
                        _errorMessage = "An error occurred purging the stale Daily data.  The error was: " & ex.ToString
                        WriteCriticalLogEntry(_errorMessage)
                        Return False
                    Finally
                        cmd.Dispose()
                        ado.CloseConnection()
                    End Try
                    WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Purged " & recordsAffected & " stale Daily data records prior to " & Now.AddHours(0 - DailyDataPurgeHours).ToString, HL7Enumerations.Logging.Full)


                    ' After a successful purge, the next one runs 2 minutes (120000 ms) later.
                    Threading.Thread.Sleep(120000)
                End If
            Loop


        Catch ex As ThreadAbortException

        Catch ex As Exception
            ' Any other error ends the purge loop for good. The message is kept in the shared
            ' _errorMessage as well as being logged.
            _errorMessage = "An error occurred purging the stale Daily data.  The error was: " & ex.ToString
            WriteCriticalLogEntry(_errorMessage)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Runs CheckVersion on a background thread, so the thread does not keep the process alive, and
    ''' records it in _allThreads. The thread name adds " Version Checker" to the caller's name, and
    ''' that name prefixes every log line the checker writes.
    ''' </summary>
    Private Function StartVersionCheckingThread() As Boolean
        WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Starting Version Checking.  Version will be checked every 5 minutes.", HL7Enumerations.Logging.Full)
        Dim VersionCheckThread As Thread
        VersionCheckThread = New Thread(Sub() CheckVersion())
        VersionCheckThread.Name = System.Threading.Thread.CurrentThread.Name & " Version Checker"
        VersionCheckThread.IsBackground = True

        Try
            VersionCheckThread.Start()
            _logPurgingThreadStarted = True
            _allThreads.Add(VersionCheckThread)
        Catch ex As ThreadAbortException
            WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Ending Version Checker", HL7Enumerations.Logging.Full)

        End Try
    End Function

    ''' <summary>
    ''' Re-runs the compatibility check between the interface and the target application on every
    ''' pass. An incompatibility or a check error stops the whole interface. A failed database
    ''' connection only calls StopListening.
    ''' </summary>
    Private Function CheckVersion() As Boolean
        Try
            Do While Active And (Listening Or isStarting) And Not isStopping
                ' The loop sleeps first, so the first periodic check comes 5 minutes after start.
                ' StartListening has already done the initial check before the threads exist.
                Threading.Thread.Sleep(300000)
                WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Checking Version Now", HL7Enumerations.Logging.Full)

                Dim ado As New HL7ADO(ConnectionString)
                Dim helper As New InteropHelpers
                If ado.TestConnection = False Then
                    WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": Could not connect to database.  Unable to verify the version of the target application.")
                    StopListening()
                    Return True
                End If
                ' HL7ADO.IsNNM picks which application is checked: appNNM when it is set,
                ' appNeodata otherwise. The whole condition is true only when the check for the
                ' selected application returns False.
                If ((HL7ADO.IsNNM = False AndAlso helper.BidirectionalVersionCheck(GarvefenAppsEnum.appNeodata, GarvefenAppsEnum.appHL7Interface, ado.ConnectionString) = False) OrElse (HL7ADO.IsNNM AndAlso helper.BidirectionalVersionCheck(GarvefenAppsEnum.appNNM, GarvefenAppsEnum.appHL7Interface, ado.ConnectionString) = False)) Then
                    ' A False result with helper.HasError set means the check itself could not
                    ' finish. Without the error flag, the versions were read and found
                    ' incompatible. Both cases stop the interface.
                    If helper.HasError Then
                        _errorMessage = helper.ErrorMessage
                        WriteCriticalLogEntry(_errorMessage)
                        StopInterface()
                        Return False
                    Else
                        WriteCriticalLogEntry("This version of the interface is incompatible with the current version of the target application.  THE RECEIVER WILL NOW SHUT DOWN!  The interface and the target application must be upgraded to the latest version before the receiver can be restarted.")
                        StopInterface()
                        Return False
                    End If
                End If

                WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Version Check OK", HL7Enumerations.Logging.Full)
                ' Closed before the next 5-minute sleep.
                ado.CloseConnection()
            Loop
        Catch ex As ThreadAbortException

        Catch ex As Exception
            ' An unexpected error also stops the interface, because the version can no longer be
            ' verified.
            _errorMessage = "An error occurred checking the version against the Reference table.  The error was: " & ex.ToString
            WriteCriticalLogEntry(_errorMessage)
            StopInterface()
            Return False

        End Try
    End Function


    ''' <summary>
    ''' Same pattern as StartVersionCheckingThread: runs ProcessConfigFiles on a named background
    ''' thread, sets _configCheckThreadStarted and records the thread in _allThreads.
    ''' </summary>
    Private Function StartConfigReadThread() As Boolean
        WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Starting Configuration Checker.  Configuration will be re-read every 1 minute.", HL7Enumerations.Logging.Full)
        Dim ConfigReadThread As Thread
        ConfigReadThread = New Thread(Sub() ProcessConfigFiles())
        ConfigReadThread.Name = System.Threading.Thread.CurrentThread.Name & " Config Checker"
        ConfigReadThread.IsBackground = True

        Try
            ConfigReadThread.Start()
            _configCheckThreadStarted = True
            _allThreads.Add(ConfigReadThread)
        Catch ex As ThreadAbortException
            WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Ending Config Checker", HL7Enumerations.Logging.Full)

        End Try
    End Function

    ''' <summary>
    ''' Enforces MaxSimultaneousConnectionsFromOneEndpoint before a new stream joins activeStreams.
    ''' It walks the list, drops Nothing entries and streams whose address can no longer be read,
    ''' and closes existing streams that share the new stream's endpoint once the allowed count is
    ''' reached. The new stream is not yet in the list, so it is never counted or closed here.
    ''' </summary>
    Private Sub CheckEndPoint(newStream As MyNetworkStream)
        Dim okToCount As Integer = 0

        Dim count As Integer = 0
        ' count advances only when the current entry is kept. After RemoveAt, the next entry
        ' shifts into the same index, so Continue Do re-examines that index rather than skipping
        ' an element.
        Do While count < activeStreams.Count
            Dim existingStream As MyNetworkStream
            existingStream = activeStreams(count)
            If existingStream Is Nothing Then
                activeStreams.RemoveAt(count)
                WriteLogEntry(System.Threading.Thread.CurrentThread.Name & " Empty connection was removed.", HL7Enumerations.Logging.Serial)
                Continue Do
            End If
            Dim existingRemoteIPAddress As String
            Dim existingLocalPort As String

            Try
                ' Reading these properties can throw for a stream whose socket is already
                ' unusable. Such a stream is closed, with any close error swallowed, and removed
                ' from the list.
                existingRemoteIPAddress = existingStream.RemoteIPAddress
                existingLocalPort = existingStream.LocalPort
            Catch ex As Exception
                Try
                    existingStream.Close()
                    existingStream.Dispose()
                Catch
                End Try
                existingStream = Nothing
                activeStreams.RemoveAt(count)
                WriteLogEntry(System.Threading.Thread.CurrentThread.Name & " Connection in an invalid state was removed.", HL7Enumerations.Logging.Serial)
                Continue Do
            End Try

            ' Streams are matched on remote IP and local port, not remote port. Several
            ' connections from one host to the same listening port therefore count as one
            ' endpoint.
            If existingRemoteIPAddress = newStream.RemoteIPAddress AndAlso existingLocalPort = newStream.LocalPort Then
                okToCount += 1
                ' For example, with a maximum of 2, the first matching stream raises okToCount to
                ' 1 and is kept. The second raises it to 2, which is greater than 1, so it is
                ' closed, as is every later match. That leaves room for exactly one older
                ' connection plus the new one.
                If okToCount > MaxSimultaneousConnectionsFromOneEndpoint - 1 Then
                    Try
                        existingStream.Close()
                        existingStream.Dispose()
                    Catch
                    End Try
                    existingStream = Nothing
                    activeStreams.RemoveAt(count)
                    WriteLogEntry(System.Threading.Thread.CurrentThread.Name & " Connection was shut down due to a newer connection that exceeded the maximum number of simultaneous connections from a single server.", HL7Enumerations.Logging.Serial)
                    Continue Do
                End If
            End If
            count += 1
        Loop
    End Sub


    ''' <summary>
    ''' Main entry point; it blocks its calling thread until the receiver stops. It marks the
    ''' receiver active and starting, registers the calling thread in _allThreads, and runs the
    ''' start/listen/restart loop. On the way out, the Finally block clears _isStarting and calls
    ''' StopInterface.
    ''' </summary>
    Public Function StartListening() As Boolean
        Try
            _errorMessage = Nothing
            If Active Then
                _errorMessage = "Could not start receiver.  Already active."
                WriteCriticalLogEntry(_errorMessage)
                Return False
            End If
            _active = True
            _isStarting = True
            _startTime = Now
            _allThreads.Add(System.Threading.Thread.CurrentThread)

            'Test the database connection before proceeding
            Dim ado As New HL7ADO(ConnectionString)
            ' A failed connection test aborts the initial start. Inside the loop below, the same
            ' failure instead waits 60 seconds and retries.
            If ado.TestConnection = False Then
                WriteCriticalLogEntry("Receiver could not start because a database connection could not be established.  Please check the database connection for this hospital")
                Return False
            End If

            'Verify Versions
            Dim helper As New InteropHelpers
            ' The Then branch is empty; only the Else branch acts. The condition passes when IsNNM
            ' is false and the appNeodata check succeeds, or when IsNNM is true and the appNNM
            ' check succeeds. Short-circuiting means only the check for the selected application
            ' runs.
            If (HL7ADO.IsNNM OrElse helper.BidirectionalVersionCheck(GarvefenAppsEnum.appNeodata, GarvefenAppsEnum.appHL7Interface, ado.ConnectionString)) AndAlso (HL7ADO.IsNNM = False OrElse helper.BidirectionalVersionCheck(GarvefenAppsEnum.appNNM, GarvefenAppsEnum.appHL7Interface, ado.ConnectionString)) Then
            Else
                ' Errors are reported in priority order: a database error from ado first, then an
                ' error raised by the check itself, and only then a plain version mismatch.
                If ado.HasError Then
                    _errorMessage = ado.ErrorMessage
                    WriteCriticalLogEntry(_errorMessage)
                    Return False
                ElseIf helper.HasError Then
                    _errorMessage = helper.ErrorMessage
                    WriteCriticalLogEntry(_errorMessage)
                    Return False
                Else
                    WriteCriticalLogEntry("This version of the interface is incompatible with the current version of the target application.  The interface and the target application must be upgraded to the latest version before the receiver can start.")
                    Return False
                End If
            End If

            ' Each pass cleans up the previous listeners and threads. It then either waits 60
            ' seconds after a failed connection test, or starts the child threads and blocks in
            ' Listen. If Listen returns True while Active is still set, the receiver treats it as
            ' a transient outage and goes round again after 60 seconds.
            Do While Active And Not isStopping
                CleanReceiver()
                If Not ado.TestConnection Then
                    WriteCriticalLogEntry("Inbound HL7 connections were disabled because of a temporary network or database related issue.  Restarting the Receiver in 60 seconds.")
                    Threading.Thread.Sleep(60000)
                Else
                    ' Set again on every pass because Listen clears it once bound and
                    ' CleanReceiver clears Listening. The child-thread loops need Listening or
                    ' isStarting to be true, or they exit at once.
                    _isStarting = True
                    If Not StartChildThreads() Then
                        WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": failed to start child threads.")
                        Return False
                    End If

                    If Not Listen() Then
                        WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": Critical error while listening.")
                        Return False
                    End If

                    ' Child threads are stopped after each Listen so the next pass starts a fresh
                    ' set. A failure here ends the receiver.
                    If Not StopAllThreads() Then
                        WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": failed to stop child threads.")
                        Return False
                    End If
                    If Active Then
                        WriteCriticalLogEntry("Inbound HL7 connections were disabled because of a temporary network or database related issue.  Restarting the Receiver in 60 seconds.")
                        Threading.Thread.Sleep(60000)
                    End If
                End If

            Loop
            Return True

        Catch ex As ThreadAbortException
            ' A thread abort is treated as a normal stop.
            Return True
        Catch ex As Exception
            _errorMessage = "An unexpected error occurred in the receiver.  This should not have happened.  Please contact Garvefen Technical Support and report this error." & vbCrLf & vbCrLf & "Error Details: " & vbCrLf & ex.ToString
            WriteCriticalLogEntry(_errorMessage)
            Return False
        Finally
            _isStarting = False
            StopInterface()
        End Try

    End Function

    ''' <summary>
    ''' Returns the receiver to a not-listening state before each start attempt. It clears the error
    ''' and drops the Listening flag, which Listen requires to be false before it binds. It then
    ''' clears the listener list and calls StopAllThreads.
    ''' </summary>
    Public Sub CleanReceiver()
        _errorMessage = Nothing
        _listening = False
        ClearListeners()

        StopAllThreads()
    End Sub

    ''' <summary>
    ''' Calls the five thread starters in a fixed order and returns False at the first one that
    ''' leaves HasError set. Later threads are then not started.
    ''' </summary>
    Private Function StartChildThreads() As Boolean
        Try


            StartLogPurgingThread()
            If HasError Then Return False

            StartVersionCheckingThread()
            If HasError Then Return False

            StartConfigReadThread()
            If HasError Then Return False

            StartMonitorDataPurgingThread()
            If HasError Then Return False

            StartDailyDataPurgingThread()
            If HasError Then Return False

            Return True
        Catch ex As ThreadAbortException
            Return False
        Catch ex As Exception
            _errorMessage = "An unexpected error occurred in the receiver (StartChildThreads).  This should not have happened.  Please contact Garvefen Technical Support and report this error." & vbCrLf & vbCrLf & "Error Details: " & vbCrLf & ex.ToString
            WriteCriticalLogEntry(_errorMessage)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Binds one TCP listener per configured port, then polls the listeners every half second. It
    ''' accepts connections and starts one MonitorConnection thread per stream until
    ''' ActiveAndListening turns false. It returns True on a normal stop. It returns False on a bind
    ''' failure, an unusable stream or a stalled monitor purge, and StartListening turns any False
    ''' into a full shutdown.
    ''' </summary>
    Private Function Listen() As Boolean
        Try
            WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Attempting to start receiver " & listenIP, HL7Enumerations.Logging.Error)
            helpers.WriteToConsole("Starting receiver at " & listenIP & ":" & listenPort)
            If Listening = True Then
                WriteLogEntry(System.Threading.Thread.CurrentThread.Name & "Already Listening", HL7Enumerations.Logging.Error)
                _errorMessage = "Could not start listening.  Already listening."
                WriteCriticalLogEntry(_errorMessage)
                Return False
            End If


            'Establish a TCP Listener for the specified IP Address
            Dim newListener As IsoHL7TcpListener
            Dim ports As String()
            ' listenPort may hold a comma-separated list; for example, "5000, 5001" gives two
            ' ADT/Lab listeners. Each entry is trimmed and converted, so an empty or non-numeric
            ' entry throws, and the general handler below returns False.
            ports = listenPort.Split(","c)
            ' Declared outside the loops so the SocketException handler can name the port that
            ' failed to bind.
            Dim port As String = ""
            Try



                'Start Listening for incomming ADT connections
                For Each port In ports
                    Dim ipA = IPAddress.Parse(listenIP)
                    newListener = New IsoHL7TcpListener(ipA, Convert.ToInt32(port.Trim), HL7Enumerations.ReceiverTcpListnerType.ADTLabs)
                    WriteLogEntry("Attempting to create tcp listener on IP/port: " & listenIP & ":" & port.Trim & " for ADT/Lab Data", HL7Enumerations.Logging.Full)

                    newListener.Start()
                    listeners.Add(newListener)
                Next port

                'Start listening for BTHs if enabled
                For Each port In BTHPort.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                    Dim ipA = IPAddress.Parse(listenIP)
                    newListener = New IsoHL7TcpListener(ipA, Convert.ToInt32(port.Trim), HL7Enumerations.ReceiverTcpListnerType.BirthData)
                    WriteLogEntry("Attempting to create tcp listener on IP/port: " & listenIP & ":" & port.Trim & " for Birth Data", HL7Enumerations.Logging.Full)
                    newListener.Start()
                    listeners.Add(newListener)
                Next port

                'Start listeining for Daily Data if enabled
                For Each port In DailyDataPort.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                    Dim ipA = IPAddress.Parse(listenIP)
                    newListener = New IsoHL7TcpListener(ipA, Convert.ToInt32(port.Trim), HL7Enumerations.ReceiverTcpListnerType.Daily)
                    WriteLogEntry("Attempting to create tcp listener on IP/port: " & listenIP & ":" & port.Trim & " for Daily Data", HL7Enumerations.Logging.Full)
                    newListener.Start()
                    listeners.Add(newListener)
                    ' Binding a daily-data port restarts the daily purge timestamp from now.
                    LastDailyPurgeDateTime = Now

                Next port

                'Start listeining for Monitor Data if enabled
                For Each port In MonitorPort.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                    Dim ipA = IPAddress.Parse(listenIP)
                    newListener = New IsoHL7TcpListener(ipA, Convert.ToInt32(port.Trim), HL7Enumerations.ReceiverTcpListnerType.Monitors)
                    WriteLogEntry("Attempting to create tcp listener on IP/port: " & listenIP & ":" & port.Trim & " for Monitor Data", HL7Enumerations.Logging.Full)

                    newListener.Start()
                    listeners.Add(newListener)
                    ' Starts the monitor purge timestamp from now, so the staleness check in the
                    ' polling loop does not trip on an old value left from before this bind.
                    LastMonitorPurgeDateTime = Now

                Next port
            Catch ex As SocketException
                ' The log message is chosen by matching text in the socket error message. Any
                ' other wording falls through to the generic bind message.
                If ex.Message.Contains("requested address is not valid") Then
                    WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": An error occurred starting the receiver; This is most likely because this machine does not own the specified IP Address (" & listenIP & ")")
                ElseIf ex.Message.Contains("one usage of each socket address") Then
                    WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": An error occurred starting the receiver; This is most likely because the port number is already in use (" & port & ")")
                Else
                    WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": An error occurred starting the receiver; Could not bind to port - the error was: " & ex.Message)

                End If
                Return False
            Catch ex As ThreadAbortException
                Return False
            Catch ex As Exception
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": An error occurred starting the TcpListeners.  The error was: " & ex.ToString)
                Return False
            End Try


            ' The receiver leaves the starting state only after every listener is bound. From here
            ' on, ActiveAndListening governs the loop.
            _listening = True
            _isStarting = False
            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": Listening at " & listenIP & ":" & listenPort & " for ADT/Lab Data")
            If BTHPort.Length > 0 Then WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": Listening at " & listenIP & ":" & BTHPort & " for Birth Data")
            If MonitorPort.Length > 0 Then WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": Listening at " & listenIP & ":" & MonitorPort & " for Monitor Data")
            If DailyDataPort.Length > 0 Then WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": Listening at " & listenIP & ":" & DailyDataPort & " for Daily Data")
            Try
                ' Each outer pass sleeps 500 ms and then visits every listener, and each idle
                ' listener adds another 500 ms. With 4 idle listeners, one pass takes about 500 ×
                ' (4 + 1) = 2500 ms before the purge and status checks run.
                Do While ActiveAndListening
                    Threading.Thread.Sleep(500)

                    For Each lsnr As IsoHL7TcpListener In listeners

                        If ActiveAndListening = False Then
                            Return True
                        End If

                        ' Pending is checked first, so AcceptSocket is called only when a
                        ' connection is waiting. This keeps the loop from blocking and lets it
                        ' notice a stop.
                        If (lsnr.Pending = False) Then
                            Try
                                Thread.Sleep(500)
                                If Not ActiveAndListening Then Return True
                            Catch ex As ThreadAbortException
                            End Try

                            ' Sent for every idle listener visited, so a status update goes out
                            ' roughly every 500 ms while nothing is arriving.
                            SendStatusUpdate("Number of active connections on " & listenIP & ":" & listenPort & ":  " & activeStreams.Count)
                            Continue For
                        Else
                            'Accept all incomming connections
                            Try

                                Dim sk As Socket = lsnr.AcceptSocket()
                                WriteLogEntry(System.Threading.Thread.CurrentThread.Name & ": Receiving Connection...", HL7Enumerations.Logging.Serial)
                                ' The new stream carries the listener's ReceiverType, so the
                                ' connection's data is tied to the port type it arrived on.
                                Dim newstream As New MyNetworkStream(sk, True, lsnr.ReceiverType)

                                ' An unreadable or unwritable stream ends Listen with False.
                                ' StartListening then shuts the receiver down rather than just
                                ' dropping this connection.
                                If newstream.CanRead = False Then
                                    WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": Network stream not readable .  Aborting the connection.")
                                    Return False
                                End If

                                If newstream.CanWrite = False Then
                                    WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": Network stream not writable.  Aborting the connection.")
                                    Return False
                                End If

                                ' Must run before the new stream is added, so the per-endpoint
                                ' limit counts only existing connections and never closes the new
                                ' one.
                                CheckEndPoint(newstream)

                                WriteLogEntry(System.Threading.Thread.CurrentThread.Name & " Connection Established, Adding to Queue and spawning listener.", HL7Enumerations.Logging.Serial)
                                activeStreams.Add(newstream)
                                Dim SocketMonitor As Thread
                                SocketMonitor = New Thread(AddressOf MonitorConnection)
                                ' The name uses the count after adding; for example, the third
                                ' active stream gets " Connection 3".
                                SocketMonitor.Name = System.Threading.Thread.CurrentThread.Name & " Connection " & activeStreams.Count
                                SocketMonitor.IsBackground = True
                                ' The stream is passed as the thread's start parameter, so
                                ' MonitorConnection receives it as its argument.
                                SocketMonitor.Start(newstream)

                                _allThreads.Add(SocketMonitor)
                                WriteLogEntry(System.Threading.Thread.CurrentThread.Name & "Connection added to Queue (" & activeStreams.Count & " active connections)", HL7Enumerations.Logging.Full)
                            Catch ex As Exception
                                ' A failure to accept or set up one connection is only logged, and
                                ' polling continues with the next listener.
                                WriteLogEntry(System.Threading.Thread.CurrentThread.Name & "  Failed to establish new connection.  The error was: " & ex.ToString, HL7Enumerations.Logging.Full)
                            End Try
                        End If
                    Next
                    ' With monitor processing on, something must keep refreshing
                    ' LastMonitorPurgeDateTime. If DateDiff reports more than one hour since the
                    ' last refresh, Listen returns False and the whole receiver shuts down.
                    If ProcessMonitors Then
                        If Math.Abs(DateDiff(DateInterval.Hour, LastMonitorPurgeDateTime, Now)) > 1 Then
                            WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": The Monitor Data Purge thread has stopped unexpectedly.  Aborting.")
                            Return False
                        End If
                    End If

                    ' The interface status is refreshed when DateDiff reports more than 2 minutes
                    ' since the last update.
                    If Math.Abs(DateDiff(DateInterval.Minute, _lastInterfaceStatusUpdateDateTime, Now)) > 2 Then UpdateInterfaceStatus()

                Loop

                'Stop any listeners that are still running
                For Each lsnr As IsoHL7TcpListener In listeners
                    WriteLogEntry(System.Threading.Thread.CurrentThread.Name & " has ended. ", HL7Enumerations.Logging.Serial)
                    helpers.WriteToConsole(System.Threading.Thread.CurrentThread.Name & " has ended.")
                    lsnr.Stop()
                Next
                Return True
            Catch ex As InvalidOperationException
                ' An InvalidOperationException during polling counts as a normal stop. Returning
                ' True lets StartListening restart if the receiver is still active.
                Return True
            Catch ex As ThreadAbortException
                Return True
            Catch ex As Exception
                WriteCriticalLogEntry(System.Threading.Thread.CurrentThread.Name & ": An error occurred in the Receiver Listen routine.  The error was: " & ex.ToString)
                Return False
            End Try
        Catch ex As ThreadAbortException
            Return True
        Catch ex As Exception
            ' Errors outside the inner handlers are stored in _errorMessage and return False,
            ' which makes StartListening shut the receiver down.
            _errorMessage = "An unexpected error occurred starting the Receiver.  This should not have happened.  Please contact Garvefen Technical Support and report this error." & vbCrLf & vbCrLf & "Error Details: " & vbCrLf & ex.ToString
            WriteCriticalLogEntry(_errorMessage)
            Return False
        End Try
    End Function


End Class


End Namespace
