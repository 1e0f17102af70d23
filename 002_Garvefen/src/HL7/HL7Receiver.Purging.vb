' Builds an HL7 receiver from an XML configuration node and runs its background maintenance work.
' The constructor reads per-receiver settings from child elements, then checks the database and
' loads the log-purge interval from the interface settings before creating the message settings.
' Each Start method launches a named background thread and records it in _allThreads. The worker
' loops run only while the receiver is Active, either Listening or starting, and not stopping, and
' they sleep between passes. The logging wrappers pass entries to the shared _logging instance and
' catch thread aborts.
Imports System.Threading
Imports System.Data.OleDb
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.Xml
Imports System.Data.Common
Imports System.Data.SqlClient

Namespace HL7
  Partial Public Class HL7Receiver
#Region "Properties"

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Calls the parameterless constructor first so defaults exist before any element overrides
    ''' them. Any exception is caught, recorded in _errorMessage and logged, so the caller still
    ''' receives an object even when configuration failed partway through.
    ''' </summary>
    Public Sub New(receiverNode As XmlNode, parentHospital As Hospital)
      Me.New()
      Try
        _parentHospital = parentHospital
        ConnectionString = _parentHospital.ConnectionString

        ' Logging starts at Full so that problems while parsing are recorded; the configured level
        ' replaces it once parsing ends.
        _logging = New clsLogging(HospitalID, Me)
        _logging.LoggingLevel = HL7Enumerations.Logging.Full
        ' Unrecognised element names are ignored, and absent elements keep their defaults.
        ' Malformed text for Convert.ToBoolean or Convert.ToInt32 throws, which skips all
        ' remaining elements and goes to the Catch.
        For Each node As XmlNode In receiverNode.ChildNodes
          Select Case node.Name
            Case "IPAddress" : listenIP = node.InnerText
            Case "Port" : listenPort = node.InnerText
            Case "BTHPort" : BTHPort = node.InnerText
            Case "MonitorPort" : MonitorPort = node.InnerText
            Case "DailyDataPort" : DailyDataPort = node.InnerText
            Case "ValidateDepartmentsADT" : ValidateDepartmentsADT = Convert.ToBoolean(node.InnerText)
            Case "AcceptedDepartmentsADT" : AcceptedDepartmentsADT = node.InnerText
            Case "ValidateDepartmentsMonitors" : ValidateDepartmentsMonitors = Convert.ToBoolean(node.InnerText)
            Case "AcceptedDepartmentsMonitors" : AcceptedDepartmentsMonitors = node.InnerText
            Case "ValidateDepartmentsDailyData" : ValidateDepartmentsDailyData = Convert.ToBoolean(node.InnerText)
            Case "AcceptedDepartmentsDailyData" : AcceptedDepartmentsDailyData = node.InnerText
            Case "ValidateDepartmentsORU" : ValidateDepartmentsORU = Convert.ToBoolean(node.InnerText)
            Case "AcceptedDepartmentsORU" : AcceptedDeaprtmentsORU = node.InnerText
            Case "AppendRoomToDeptFilter" : AppendRoomToDeptFilter = Convert.ToBoolean(node.InnerText)
            Case "ValidateProcessingID" : ValidateProcessingID = Convert.ToBoolean(node.InnerText)
            Case "SendAcknowledgment" : SendAcknowledgment = Convert.ToBoolean(node.InnerText)
            Case "ApplicationName" : ApplicationName = node.InnerText
            ' Only the first character of the text is kept; an empty element throws and ends
            ' parsing through the Catch.
            Case "ProcessingID" : ProcessingID = node.InnerText(0)
            Case "ResponseHL7Version" : ResponseHL7Version = node.InnerText
            Case "NumDaysBeforePurge" : NumDaysBeforePurge = Convert.ToInt32(node.InnerText)
            Case "Protocol" : Protocol = node.InnerText
            ' Blank or whitespace-only values leave the current block characters unchanged.
            Case "StartBlockChar" : If node.InnerText.Trim <> "" Then StartBlockChar = node.InnerText
            Case "EndBlockChar" : If node.InnerText.Trim <> "" Then EndBlockChar = node.InnerText
            Case "ResponseMode"
              ' Any other text leaves ResponseMode at its previous value.
              Select Case node.InnerText
                Case "HL7" : ResponseMode = HL7Enumerations.ResponseMode.HL7
                Case "SimpleByte" : ResponseMode = HL7Enumerations.ResponseMode.SimpleByte
              End Select
            Case "ReceiverID" : ReceiverID = node.InnerText
            Case "AutoStart" : AutoStart = Convert.ToBoolean(node.InnerText)
            Case "LogIgnoredHL7" : LogIgnoredHL7 = Convert.ToBoolean(node.InnerText)
            Case "AlwaysSendAck" : AlwaysSendAck = Convert.ToBoolean(node.InnerText)
            Case "UseMessageEventInAck" : UseMessageEventInAck = Convert.ToBoolean(node.InnerText)
            Case "LoggingLevel" : LogLevel = Convert.ToInt32(node.InnerText)
            Case "ThrottleTimeout" : ThrottleTimeout = Convert.ToInt32(node.InnerText)
            Case "ORUBirthInfoField" : ORUBirthInfoField = node.InnerText
            Case "ORUBirthInfoCodes" : ORUBirthInfoCodes = node.InnerText
            Case "IncludeFinalSegmentTerminator" : IncludeFinalSegmentTerminator = Convert.ToBoolean(node.InnerText)
            Case "MaxSimultaneousConnectionsFromOneEndpoint" : MaxSimultaneousConnectionsFromOneEndpoint = Convert.ToInt32(node.InnerText)
            Case "DBCommandTimeout" : DBCommandTimeout = Convert.ToInt32(node.InnerText)
            Case "AppSettingsRefreshRate" : AppSettingsRefreshRate = Convert.ToInt32(node.InnerText)
          End Select
        Next

        ' Without a LoggingLevel element, LogLevel keeps whatever value it already had.
        _logging.LoggingLevel = LogLevel

        'Bring in the settings that may come from the DB...
        Dim g As New HL7ADO(ConnectionString)
        Dim testCnResult As Boolean = g.TestConnection
        ' When the test fails, neither _numMinutesToPurge nor _settings is set from the database.
        If Not testCnResult Then
          _logging.WriteCriticalLogEntry(Thread.CurrentThread.Name & ": Could not connect to database.  NeoData settings will not be loaded for the receiver.")
        Else
          ' Only the NumMinutesToPurge entry is used, with Value as the key and Text as the
          ' number. That number later sets the sleep between PurgeLog passes.
          Dim coll As isoCollection(Of isoListItem) = g.GetInterfaceSettings
          If g.HasError Then
            _errorMessage = Thread.CurrentThread.Name & ": A critical error occurred creating the receiver: " & g.ErrorMessage
            _logging.WriteCriticalLogEntry(_errorMessage)
          Else
            If coll IsNot Nothing Then
              For Each setting As isoListItem In coll
                Select Case setting.Value
                  Case "NumMinutesToPurge"
                    _numMinutesToPurge = Convert.ToInt32(setting.Text)
                End Select
              Next
            End If

            ' _settings is created only when the database settings loaded without error.
            _settings = New MessageSettings(Me)
          End If
        End If
      Catch ex As Exception
        _errorMessage = "An error occurred creating the receiver object.  The error was: " & ex.ToString
        _logging.WriteCriticalLogEntry(_errorMessage)
      End Try
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Sets the StartBlockChar, EndBlockChar, SegmentSeparator and Ack char (ackChar) according to the given protocol.
    ''' </summary>
    Private Sub SetProtocol()
      ' The match ignores case, but a Nothing Protocol throws on ToLower. Every branch, including
      ' Case Else, assigns the same framing and acknowledgement values.
      Select Case Protocol.ToLower
        Case "mllp", "mlp"
          ' This is the HL7 specification.
          StartBlockChar = "11"
          EndBlockChar = "28,13"
          SegmentSeparator = Chr(13)
          ackChar = Chr(6)
          nakChar = Chr(21)
        Case "mllp2"
          StartBlockChar = "11"
          EndBlockChar = "28,13"
          SegmentSeparator = Chr(13)
          ackChar = Chr(6)
          nakChar = Chr(21)
        Case "custom"
          ' This option allows for other formats.
          StartBlockChar = "11"
          EndBlockChar = "28,13"
          SegmentSeparator = Chr(13)
          ackChar = Chr(6)
          nakChar = Chr(21)
        Case Else
          StartBlockChar = "11"
          EndBlockChar = "28,13"
          SegmentSeparator = Chr(13)
          ackChar = Chr(6)
          nakChar = Chr(21)

      End Select
    End Sub

    ''' <summary>
    ''' The argument order is reversed relative to _logging, which takes the level first. Only
    ''' ThreadAbortException is caught; other exceptions reach the caller.
    ''' </summary>
    Private Sub WriteLogEntry(entryLine As String, logLevel As Integer)
      Try
        _logging.WriteLogEntry(logLevel, entryLine)
      Catch tae As ThreadAbortException

        ' Swallow the exception.
      End Try
    End Sub

    Private Sub WriteMessageLogEntry(message As String, logLevel As Integer)
      Try
        _logging.WriteMessageLogEntry(logLevel, message)
      Catch tae As ThreadAbortException

        ' Swallow the exception.
      End Try
    End Sub

    Private Sub WriteCriticalLogEntry(entryLine As String)
      Try
        _logging.WriteCriticalLogEntry(entryLine)

      Catch tae As ThreadAbortException

        ' Swallow the exception.
      End Try
    End Sub

#End Region

#Region "Private Purge Functionality"

    ''' <summary>
    ''' A failure is logged rather than thrown, so callers continue even if the stream stays in
    ''' activeStreams.
    ''' </summary>
    Private Sub RemoveStreamFromActiveStreams(ns As MyNetworkStream)
      Try
        activeStreams.Remove(ns)
      Catch ex As System.Exception
        _errorMessage = "An error occurred removing the stream from the array of active streams.  The error was: " & ex.ToString
        WriteCriticalLogEntry(_errorMessage)
      End Try
    End Sub

#Region "Purge Log"
    ''' <summary>
    ''' The catch covers only an abort of the calling thread, not failures inside the new thread.
    ''' </summary>
    Private Sub StartLogPurgingThread()
      WriteLogEntry(Thread.CurrentThread.Name & ": Starting Log Purging.  Log will be purged every " & _numMinutesToPurge & " minutes.  Entries older than " & NumDaysBeforePurge & " days will be purged.", HL7Enumerations.Logging.Error)
      Dim purge As New Thread(AddressOf PurgeLog)
      purge.Name = Thread.CurrentThread.Name & " Log Purging"
      purge.IsBackground = True
      Try
        purge.Start()
        ' The flag is set only after Start returns; none of the other Start methods keeps such a
        ' flag.
        _logPurgingThreadStarted = True
        _allThreads.Add(purge)
      Catch ex As ThreadAbortException
        ' If the thread is killed, just swallow.
        WriteLogEntry(Thread.CurrentThread.Name & ": Ending Log Purging", HL7Enumerations.Logging.Error)
      End Try
    End Sub

    Private Function PurgeLog() As Boolean
      Dim recsDeleted As Integer
      Try
        ' The condition is checked again only after each sleep, so a stop request can take up to
        ' one full interval to end the loop. And does not short-circuit, so all three flags are
        ' read each time.
        While Active And (Listening Or isStarting) And Not isStopping
          ' Removes this hospital's "Receiver" entries older than NumDaysBeforePurge days; with
          ' 30, anything before now minus 30 days goes.
          recsDeleted = _logging.PurgeLog(HospitalID, "Receiver", NumDaysBeforePurge)
          WriteLogEntry(Thread.CurrentThread.Name & ": Purged " & recsDeleted & " records  prior to " & Now.AddDays(-NumDaysBeforePurge).ToString, HL7Enumerations.Logging.Serial)

          Dim cn As IDbConnection = Nothing
          Try
            ' A new connection is opened on each pass and always closed in Finally. The third
            ' argument is False only when the connection string mentions Jet.
            If GenericADO.CnCreateAndOpen(cn, ConnectionString, (Not ConnectionString.ToLower.Contains("jet")), Nothing, False) Then
              ' IMPORTANT: Logging INSTANCE routines CANNOT be expected to use transactions!!  The reason is that log entries are not privileged;
              ' the log entry WRITES, and is committed all in the space of one function call.
              Logging.SyncAuxInterfaceLog(cn)
            End If

          Catch ex As Exception
            ' A sync failure is logged but does not stop the loop; the next pass purges and tries
            ' to sync again.
            WriteCriticalLogEntry("Failed to Sync AuxInterfaceLog.  The error was: " & ex.ToString)
          Finally
            If cn IsNot Nothing Then GenericADO.CnCloseAndDispose(cn)
          End Try

          ' For example, 15 minutes gives 15 * 60 * 1000 = 900000 ms. Zero means no pause, and
          ' values above 35791 overflow Integer, which throws into the outer Catch and ends the
          ' thread.
          Threading.Thread.Sleep(_numMinutesToPurge * 60 * 1000)
        End While

      Catch tae As ThreadAbortException
        ' Swallow the exception.
        ' Thread was aborted.  This is OK.
      Catch ex As System.Exception
        ' Any other error ends the thread for good. Its False result is discarded because the
        ' method runs as a thread entry point.
        _errorMessage = "An error occurred purging the log.  The error was: " & ex.ToString
        WriteCriticalLogEntry(_errorMessage)
        Return False
      End Try
    End Function

#End Region

#Region "Purge Monitor Data"

    ''' <summary>
    ''' Starts a thread to purge Monitor Data that is older than MonitorDataPurgeHours hours.
    ''' </summary>
    Private Sub StartMonitorDataPurgingThread()
      ' The new thread is named after the calling thread so its log lines can be told apart.
      WriteLogEntry(Thread.CurrentThread.Name & ": Starting Monitor Data Purging.", HL7Enumerations.Logging.Error)
      Dim purge As New Thread(AddressOf PurgeMonitorData)
      purge.Name = Thread.CurrentThread.Name & " Monitor Data Purging"
      purge.IsBackground = True
      Try
        purge.Start()
        _allThreads.Add(purge)
      Catch ex As ThreadAbortException
        ' If the thread is killed, just swallow.
        WriteLogEntry(Thread.CurrentThread.Name & ": Ending Monitor Data Purging", HL7Enumerations.Logging.Error)
      End Try
    End Sub

    ''' <summary>
    ''' Starts a thread to purge the daily interface data.
    ''' </summary>
    Private Sub StartDailyDataPurgingThread()
      WriteLogEntry(Thread.CurrentThread.Name & ": Starting Daily Data Purging.", HL7Enumerations.Logging.Error)
      ' This follows the same start pattern as the log and monitor threads; the running loop
      ' decides how long the work continues.
      Dim purge As New Thread(AddressOf PurgeDailyInterfaceData)
      purge.Name = Thread.CurrentThread.Name & " Daily Data Purging"
      purge.IsBackground = True
      Try
        purge.Start()
        _allThreads.Add(purge)
      Catch ex As ThreadAbortException
        ' If the thread is killed, just swallow.
        WriteLogEntry(Thread.CurrentThread.Name & ": Ending Daily Data Purging", HL7Enumerations.Logging.Error)
      End Try
    End Sub


    Private Function PurgeMonitorData() As Boolean
      Try
        While Active And (Listening Or isStarting) And Not isStopping
          ' The time is stamped on every pass, including passes that skip the purge.
          LastMonitorPurgeDateTime = Now
          ' When monitors are not processed, the loop checks again every 5 minutes (300000 ms).
          If Not ProcessMonitors Then Threading.Thread.Sleep(300000) : Continue While '<When no HL7 port is configured for Monitors, we don't need to rest...
          ' A value of -1 turns purging off; the loop checks again every 10 seconds without
          ' opening a connection.
          If MonitorDataPurgeHours = -1 Then Threading.Thread.Sleep(10000) : Continue While '<For now, hard coded that the NO-PURGE willl be ACTUALLY no purge, but no DB connection
          Dim g As New HL7ADO(ConnectionString)
          Dim testCnResult As Boolean = g.TestConnection
          If Not testCnResult Then
            _logging.WriteCriticalLogEntry(Threading.Thread.CurrentThread.Name & ": Could not connect to database.  Unable to purge monitor data")
            ' Unlike PurgeLog, a failed connection test ends this thread for good instead of
            ' retrying on the next pass.
            Return False
          ElseIf g.CreateAndOpenCn Is Nothing Then
            ' The throw goes to the outer Catch, which logs it and also ends the thread.
            Throw New Exception("Connection failed")

          Else
            Dim deleteCmd As DbCommand
            ' The command class matches the provider, and SQLDateTime formats the cutoff for it.
            ' For example, with 48 hours at noon, rows observed before noon two days earlier are
            ' deleted.
            If g.IsSQLProvider Then
              deleteCmd = New SqlCommand("Delete from MonitorData where ObservationDateTime < " & GenericADO.SQLDateTime(Now.AddHours(-MonitorDataPurgeHours), g.IsSQLProvider), g.Connection)
            Else
              deleteCmd = New OleDbCommand("Delete from MonitorData where ObservationDateTime < " & GenericADO.SQLDateTime(Now.AddHours(-MonitorDataPurgeHours), g.IsSQLProvider), g.Connection)
            End If

            Dim rowsEffected As Integer = 0
            Try
              rowsEffected = deleteCmd.ExecuteNonQuery()
            Catch ex As System.Exception
              _errorMessage = "An error occurred purging the stale monitors data.  The error was: " & ex.ToString
              WriteCriticalLogEntry(_errorMessage)
              Return False
            Finally
              ' The connection is disposed whether or not the delete succeeded; a failed delete
              ' has already returned False, ending the thread.
              If g.Connection IsNot Nothing Then g.Connection.Dispose()
            End Try

            WriteLogEntry(Thread.CurrentThread.Name & ": Purged " & rowsEffected & " stale monitor data records prior to " & Now.AddHours(-MonitorDataPurgeHours).ToString, HL7Enumerations.Logging.Full)
            ' Successful passes are spaced 2 minutes (120000 ms) apart.
            Threading.Thread.Sleep(120000)
          End If
        End While
      Catch tae As ThreadAbortException
        ' Swallow the exception.
      Catch ex As System.Exception
        _errorMessage = "An error occurred purging the stale monitors data.  The error was: " & ex.ToString
        WriteCriticalLogEntry(_errorMessage)
        Return False
      End Try
    End Function

#End Region

#End Region

  End Class
End Namespace
