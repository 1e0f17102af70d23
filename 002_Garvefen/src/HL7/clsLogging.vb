Option Strict On
Option Explicit On
Imports System.IO
Imports System.Diagnostics
Imports System.Threading

Namespace HL7
''' <summary>
''' This function is called to log various messages from the interface
''' Typically, a message comes in once a second or so for each HL7 connection
''' that is being processed.  This message is written and stored in the
''' Interface log database.
''' </summary>
<Serializable(), System.Runtime.InteropServices.ComVisible(False), CodeAnalysis.SuppressMessage("Microsoft.Interoperability", "CA1405:ComVisibleTypeBaseTypesShouldBeComVisible")> _
Public Class clsLogging
    Implements IDisposable

#Region "Class Variables and constructors"
    ''' <summary>
    ''' Sent with every broadcast and stored on every log row.
    ''' </summary>
    Public hospitalID As String  'The hospital ID associated with the connection.  This is set from outside this class
    ''' <summary>
    ''' Entries with a level above this are skipped. The default of 1 keeps only level 1 and
    ''' critical entries.
    ''' </summary>
    Public LoggingLevel As Integer = 1   'Controls how verbose the logging becomes

    Private _connectionString As String
    ''' <summary>This is the connection to write out log entries to.</summary>
    ''' <remarks>This is in the initial log file so that reads/writes occur quickly.  It is used as a temporary log</remarks>
    Private Shared _connection As OleDb.OleDbConnection

    Private bcast As LogFileBroadcaster         'Used to broadcast messages to remote objects
    Private _hl7interface As IHL7Interface      'Used to get the loggingid
    Private asyncDelegate As BaseWriteToLogDelegate

#Region "Events"
    ''' <summary>
    ''' This event is raised whenever a message is written to the log.
    ''' This event is monitored by the form that launched the interface
    ''' so that the text can be displayed to the user.
    ''' </summary>
    Public Event WriteToLog(ByVal message As String)

    ''' <summary>
    ''' This event is raised whenever a message is written to the log.
    ''' This event is monitored by the form that launched the interface
    ''' so that the text can be displayed to the user.
    ''' </summary>
    Public Event WriteToMessageLog(ByVal mesage As String)

    ''' <summary>
    ''' This event is raised whenever a message is crititical.  This will result in the execution of this
    ''' interface to halt.
    ''' </summary>
    Public Event WriteToCriticalLog(ByVal mesage As String)
#End Region

    Public Sub New(ByVal hospitalID As String, ByVal hl7interface As IHL7Interface)
        Me.New(hospitalID)
        _hl7interface = hl7interface
    End Sub

    Public Sub New(ByVal hospitalID As String)
        ' bcast may be Nothing and is checked before every broadcast.
        bcast = CType(RemoteSingletonObjectsList.Instance().GetRemoteSingletonObject(GetType(LogFileBroadcaster)), LogFileBroadcaster)
        Me.hospitalID = hospitalID      'For logging purposes
        _connectionString = ""

        ' The connection is shared. Only the first instance opens it, and later instances reopen
        ' it if it was closed. A failed open leaves a closed connection object that EnsureCnOpen
        ' can retry.
        SyncLock _lockLogFile
        If _connection Is Nothing Then
            Dim filePath As String = LogFilePath()

            Dim provider As String
            provider = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="

            _connectionString = provider & filePath 'It's an Access database.

            _connection = New OleDb.OleDbConnection(_connectionString)

            'Connect to the database
            Try
                _connection.Open()
            Catch ex As Exception
                WriteWindowsEvent("Logging Database could not be opened.  Event logging will be disabled")
            End Try

        Else
            EnsureCnOpen()
        End If
        End SyncLock
    End Sub
#End Region


#Region "Critical Functionality, Public"

    ''' <summary>
    ''' Ensures that the database connection is open 
    ''' </summary>
    Public Function EnsureCnOpen() As Boolean
        ' Returns True when the shared connection is open or could be opened, and False otherwise.
        Try
            'Connect to the database
            If _connection IsNot Nothing Then
                If _connection.State <> ConnectionState.Open Then
                    _connection.Open()
                End If
                Return True
            Else
                _connectionString = ""

                Dim filePath As String = LogFilePath()

                Dim provider As String
                provider = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="

                _connectionString = provider & filePath 'It's an Access database.

                _connection = New OleDb.OleDbConnection(_connectionString)
                Try
                    _connection.Open()
                Catch ex As Exception
                    WriteWindowsEvent("Logging Database could not be opened.  Event logging will be disabled")
                    Return False
                End Try
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Every instance, the repair and the template copy all use this one fixed path.
    ''' </summary>
    Public Shared Function LogFilePath() As String
        'Master connection for logging.
        Return AppDomain.CurrentDomain.BaseDirectory & "ndinterface.mdb"
    End Function

    ''' <summary>
    ''' A throwaway instance is created only to run the shared connection setup. The returned
    ''' connection is the shared one, so closing or disposing it affects every logger.
    ''' </summary>
    Public Shared Function CnCreateAndOpen() As IDbConnection

        Try
            Dim ls As New clsLogging(Nothing)

            If ls.EnsureCnOpen Then
                Return _connection
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes an entry to the interface Log
    ''' </summary>
    Public Function WriteLogEntry(ByVal logLevel As Integer, ByVal entryLine As String) As Boolean
        Return BaseWriteToLog(entryLine, LoggingID, "Info", logLevel)
    End Function

    ''' <summary>
    ''' Writes a message entry to the interface Log.
    ''' </summary>
    Public Function WriteMessageLogEntry(ByVal logLevel As Integer, ByVal entryLine As String) As Boolean
        Return BaseWriteToLog(entryLine, LoggingID, "Message", logLevel)
    End Function

    Private ReadOnly Property LoggingID() As String
        Get
            If _hl7interface IsNot Nothing Then
                ' Without an interface, entries are attributed to "Receiver".
                Return _hl7interface.LoggingID
            Else
                Return "Receiver"
            End If
        End Get
    End Property

    Public Function WriteCriticalLogEntry(ByVal entryLine As String) As Boolean
        Return WriteCriticalLogEntry(entryLine, LoggingID)
    End Function

    Public Function WriteCriticalLogEntry(ByVal entryLine As String, ByVal eventSource As String) As Boolean
        ' Level 1 passes any LoggingLevel of 1 or more.
        Return BaseWriteToLog(entryLine, eventSource, "Critical", 1) '1 is the lowest logging level so that the critical entry always show
    End Function

    Public Delegate Function BaseWriteToLogDelegate(ByVal entryLine As String, ByVal eventSource As String, ByVal broadcastType As String, ByVal messageLogLevel As Integer) As Boolean
    Private Function BaseWriteToLog(ByVal entryLine As String, ByVal eventSource As String, ByVal broadcastType As String, ByVal messageLogLevel As Integer) As Boolean
        ' Entries whose level is above LoggingLevel are dropped and still count as success. With
        ' LoggingLevel 1, a level 2 entry is skipped, while level 1 and critical entries are
        ' written.
        If LoggingLevel < messageLogLevel Then
            Return True ' No need to log this message.
        End If

        ' This lock is shared by every instance and by the shared members, and so is the
        ' connection. Writes, purges, aux inserts and repairs therefore never overlap on the one
        ' file.
        SyncLock _lockLogFile
            ' Console and broadcast failures are swallowed, so the database write below still
            ' runs.
            Try
                'Write the message to the console
                WriteToConsole(entryLine)

                'Now broadcast the message to anyone listening through remoting
                If bcast IsNot Nothing Then
                    bcast.BroadcastMessage(entryLine, broadcastType & eventSource, hospitalID)
                End If
            Catch ex As Exception
                'Do nothing.  This functionality ensures that logging never fails. 
            End Try

            Dim verboseMessage As Boolean = True
            ' Only level 1 entries, which include critical ones, are stored as non-verbose.
            If messageLogLevel = 1 Then
                verboseMessage = False
            End If
            Dim messageEntry As Boolean = False
            If broadcastType = "Message" Then
                messageEntry = True
            End If
            Try
                EnsureCnOpen()
                Dim cmd As OleDb.OleDbCommand = BuildInterfaceLogCmd(entryLine, eventSource, verboseMessage, messageEntry, hospitalID)
                ' A failed insert triggers a file repair and one retry. The command is rebuilt so
                ' the retry runs against whatever _connection holds after the repair.
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    RepairLogFile()
                    Try
                        BuildInterfaceLogCmd(entryLine, eventSource, verboseMessage, messageEntry, hospitalID).ExecuteNonQuery()
                    Catch ex2 As Exception
                        'Oh, well.  No more calls to this.  Just exit.
                        CriticalErrorHandler("Failed to write entry to Interface Log.  The error was: " & ex2.ToString, eventSource)
                        ' A second failure goes to CriticalErrorHandler, which shuts the interface
                        ' process down.
                        Return False
                    End Try
                End Try
                Return True
            Catch exAbort As System.Threading.ThreadAbortException
                Return False  'Do nothing
            Catch ex As Exception
                CriticalErrorHandler("Could not write entry to Interface Log.  The error was: " & ex.ToString, eventSource)
                Return False
            End Try
        End SyncLock
    End Function

#End Region

    Public Sub SyncAuxInterfaceLog(ByVal cnRemote As IDbConnection)
        Try
            Dim cn As IDbConnection = _connection
            Dim primaryTable As DataTable = Nothing
            Dim da As Common.DbDataAdapter = Nothing
            Dim remoteTable As DataTable = Nothing
            Dim remoteDa As Common.DbDataAdapter = Nothing
            If GenericADO.EnsureCnOpen(cn, False) Then
                ' At most 100 queued rows for this interface are moved per call. Later calls pick
                ' up the rest.
                If Not GenericADO.CreateDaAndFillDs(da, cn, "select top 100 * from AuxInterfaceLog where InterfaceGUID = " & GenericADO.SQLStr(_hl7interface.InterfaceGUID.ToString), GenericADO.DaCommands.dacAll, True, primaryTable, Nothing, False) Then
                    Throw New Exception("Unable to retrieve entries from the local AuxInterfaceLog table.")
                End If
                ' With nothing queued, the remote database is never touched.
                If primaryTable.Rows.Count = 0 Then
                    Exit Sub
                End If
            Else
                Throw New modError.ExceptionDBUnavailable(cn)
            End If
            'Make sure we have an open data adapter to work with
            If GenericADO.EnsureCnOpen(cnRemote, False) Then
                ' Only the remote column layout and the adapter's insert command are needed from
                ' this query.
                If Not GenericADO.CreateDaAndFillDs(remoteDa, cnRemote, "select * from InterfaceLog Where InterfaceLogID = 0", GenericADO.DaCommands.dacAll, True, remoteTable, Nothing, False) Then
                    Throw New Exception("Unable to retrieve the remote InterfaceLog table schema.")
                End If
            Else
                Throw New modError.ExceptionDBUnavailable(cnRemote)
            End If

            For Each row As DataRow In primaryTable.Rows
                Dim newRemoteRow As DataRow = remoteTable.NewRow
                ' Columns are matched by name. Remote auto-increment columns are left out so the
                ' remote side assigns its own IDs.
                For Each col As DataColumn In remoteTable.Columns
                    If Not col.AutoIncrement Then
                        If primaryTable.Columns.Contains(col.ColumnName) Then
                            newRemoteRow(col) = row(col.ColumnName)
                        End If
                    End If
                Next
                remoteTable.Rows.Add(newRemoteRow)

                Dim inserted As Boolean = False
                For i As Integer = 1 To 3
                    Try
                        ' Each row is sent on its own, so one bad row does not block the others.
                        remoteDa.Update(New System.Data.DataRow() {newRemoteRow})
                        inserted = True
                        Exit For
                    Catch ex As Exception
                        ' The entry is logged only after the third failed attempt. The row stays
                        ' queued locally for the next sync.
                        If i >= 3 Then
                            WriteCriticalLogEntry("Could not sync Interface Log for AuxInterfaceLog entry with InterfaceLogID of: " & GenericADO.DbStr(row("InterfaceLogID")) & vbCrLf & _
                                                  "The error was: " & ex.ToString)
                        End If
                    End Try
                Next
                If inserted Then
                    ' A local row is marked for deletion only once its remote copy was inserted.
                    row.Delete()
                End If
            Next

            ' Local deletions are committed here in one pass. If this fails, the copied rows stay
            ' queued and will be sent again on the next call.
            da.Update(primaryTable)

        Catch ex As Exception
            WriteCriticalLogEntry("Could not sync Interface Log.  The error was: " & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes an entry to the AuxInterfaceLog table in the local file database
    ''' </summary>
    ''' <remarks>This data can be automatically synced up to the remote Interface Log every so often.
    ''' If that occurs, then the data in this table is automatically removed.</remarks>
    Public Shared Sub WriteToAuxInterfaceLog(ByVal message As HL7Message, _
                                             ByVal status As HL7Enumerations.TransactionStatusEnum, _
                                             ByVal errorMessage As String)

        ' This uses the same lock as the instance writers. The repair and critical handling go
        ' through the message's own logger.
        SyncLock _lockLogFile
            Try
                HL7ADO.CreateInterfaceLogCmd(CType(CnCreateAndOpen(), OleDb.OleDbConnection), True, message, status, errorMessage).ExecuteNonQuery()
            Catch ex As Exception
                message.Logger.RepairLogFile()
                Try
                    HL7ADO.CreateInterfaceLogCmd(CType(CnCreateAndOpen(), OleDb.OleDbConnection), True, message, status, errorMessage).ExecuteNonQuery()
                Catch ex2 As Exception
                    'Oh, well.  No more calls to this.  Just exit.
                    message.Logger.CriticalErrorHandler("Could not write entry to AuxInterfaceLog.  The error was: " & ex2.ToString, message.HL7Interface.LoggingID)
                End Try
            End Try
        End SyncLock


    End Sub

    ''' <summary>
    ''' Over time, the interface log will become very large and impact operations.  It must be purged periodically.
    ''' </summary>
    Public Function PurgeLog(ByVal hospitalId As String, ByVal eventSource As String, ByVal numDaysToKeep As Integer) As Integer
        SyncLock _lockLogFile
            ' Purging never reopens the connection. With no connection, or a closed one, it
            ' returns 0 rows.
            If _connection Is Nothing Then
                Return 0
            End If
            If _connection.State = ConnectionState.Closed Then
                Return 0
            End If
            ' This removes this hospital and source's rows that are either more than MaxLogLimit
            ' sequence numbers behind the newest row in the whole table, or older than
            ' numDaysToKeep. With a newest SequenceNum of 500000, rows at 300000 or below go.
            Dim cmd As New OleDb.OleDbCommand("Delete from InterfaceLog where HospitalID=? and EventSource = ? and (SequenceNum <= (SELECT MAX(SequenceNum) FROM InterfaceLog) - " & clsLogging.MaxLogLimit & " OR EntryDateTime < #" & Now.AddDays(0 - numDaysToKeep).ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#)", _connection)
            ' OLE DB binds the ? placeholders by position, so these must stay in the order of the
            ' SQL.
            cmd.Parameters.AddWithValue("HospitalID", hospitalId)
            cmd.Parameters.AddWithValue("eventSource", eventSource)
            Try
                Return Convert.ToInt32(cmd.ExecuteNonQuery)
            Catch ex As Exception
                ' A failed delete repairs the file and reports 0 rows removed.
                RepairLogFile()
                Return 0
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Max log limit.
    ''' </summary>
    ''' <remarks>This is for 1000 connections, times 200 entries, for the last 5 days of logging.</remarks>
    Public Shared MaxLogLimit As Integer = 200000

    ''' <summary>
    ''' Only AuxInterfaceLog is checked and created here.
    ''' </summary>
    Public Function MaintainAndValidate(ByRef err As String) As Boolean
        If EnsureCnOpen() Then
            'If the table doesn't exist, create it
            If Not GenericADO.TableExist("AuxInterfaceLog", CType(_connection, IDbConnection), False) Then
                If Not CreateAuxInterfaceLog(err) Then
                    Return False
                End If
            End If
        Else

            err = "No connection to ndinterface.mdb"
            Return False
        End If

        Return True
    End Function

    Private Function CreateAuxInterfaceLog(ByRef err As String) As Boolean
        Dim sql As String = "create table AuxInterfaceLog  ("
        sql &= " InterfaceLogID long IDENTITY (1,1) NOT NULL CONSTRAINT PK_InTerfaceLog PRIMARY KEY NONCLUSTERED,"
        sql &= " TransactionDateTime date NULL,"
        sql &= " MsgType text (3) NULL,"
        sql &= " TriggerEvent text (3) NULL,"
        sql &= " [Direction] int NULL,"
        sql &= " [Status] int NULL,"
        sql &= " [Error] text (255) NULL,"
        sql &= " FKField text (255) NULL,"
        sql &= " HL7Data memo NULL,"
        sql &= " [MedRecNum] text (60) NULL,"
        sql &= " [HospitalID] text (60) NULL,"
        sql &= " [MessageControlID] text (50) NULL,"
        sql &= " [TransmitterID] text (50) NULL,"
        sql &= " [TransmissionType] int NULL,"
        ' Sync selects rows by InterfaceGUID, so every row must carry one.
        sql &= " [InterfaceGUID] text (40) NOT NULL)"

        Try
            If Not GenericADO.ExecNonQuery(CType(_connection, IDbConnection), sql, "") Then
                err = "Unable to create AuxInterfaceLog table."
                Return False
            End If

        Catch ex As Exception
            err = ex.ToString
            Return False
        End Try

        Return True
    End Function


#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' The connection is shared, so disposing any instance closes logging for all of
                ' them until the next write opens a new connection.
                SyncLock _lockLogFile
                If _connection IsNot Nothing Then
                    _connection.Dispose()
                    _connection = Nothing
                End If
                End SyncLock
            End If
        End If
        Me.disposedValue = True
    End Sub
#End Region


#Region "Critical Error Code"
    Private Shared _lockLogFile As New Object()

    Private Sub RepairLogFile()
        Try
            CriticalEventLog("Starting Log File Repair: " & LogFilePath())
            ' The file must be closed before it can be renamed.
            GenericADO.CnClose(CType(_connection, IDbConnection))
            ' The backup is named by day, month and two-digit year. A second repair on the same
            ' day finds the name taken and stops with a critical error.
            Dim existingBackupName As String = "ndinterface" & Now.ToString("ddMMyy") & ".mdb"
            Dim location As String = System.IO.Path.GetDirectoryName(LogFilePath)
            Dim newFilePath As String = System.IO.Path.Combine(location, existingBackupName)

            If File.Exists(newFilePath) Then
                CriticalErrorHandler("Failed to repair ndinterface.mdb. There is already a file with the same name, '" & existingBackupName & "' in this location: " & location & ".", LoggingID)
                Exit Sub
            Else
                Try
                    File.Move(LogFilePath(), newFilePath)
                Catch ex As Exception
                    CriticalErrorHandler("Failed to repair ndinterface.mdb, could not move " & LogFilePath() & " to " & newFilePath & "." & vbCrLf & "This could be because the Interface Manager is currently open.  Restart the service while the Interface Manager is closed." & vbCrLf & vbCrLf & "The error was: " & ex.ToString, LoggingID)
                End Try

                'Recreating the database
                CreateMDBDatabase()

                'Now recreate the Interface log
                Dim err As String = "Unable to create the AuxInterfaceLog table."
                If Not MaintainAndValidate(err) Then
                    CriticalErrorHandler(err, LoggingID)
                End If

                CriticalEventLog("Log File Repair Successful.  Backup to: " & newFilePath)
            End If
        Catch ex As Exception
            CriticalErrorHandler("Failed to repair ndinterface.mdb. The error was: " & ex.ToString, LoggingID)
        End Try
    End Sub

    Private Sub CreateMDBDatabase()
        Try
            Dim stream As IO.Stream
            stream = Me.GetType.Assembly.GetManifestResourceStream("Garvefen.NdInterfaceEmpty.mdb")
            Dim buf(CInt(stream.Length) - 1) As Byte
            stream.Read(buf, 0, CInt(stream.Length))
            stream.Close()

            ' Save them blocks to the destination file.

            Dim str As IO.FileStream
            ' FileMode.Create overwrites any file already at the log path.
            str = IO.File.Open(LogFilePath, FileMode.Create)
            Dim writer As New IO.BinaryWriter(str)
            writer.Write(buf)
            writer.Flush()
            writer.Close()
            str.Close()
        Catch ex As Exception
            CriticalErrorHandler("Could not create a new ndinterface.mdb file. The error was: " & ex.ToString, LoggingID)

        End Try
    End Sub

    Public Shared Function BuildInterfaceLogCmd(ByVal entryLine As String, ByVal eventSource As String, ByVal verboseMessage As Boolean, ByVal messageEntry As Boolean, ByVal hospitalID As String) As OleDb.OleDbCommand
        ' The values bind by position to the column list, not by parameter name.
        Dim cmd As New OleDb.OleDbCommand("Insert into InterfaceLog (EntryDateTime, MessageText, EventSource,Verbose,MessageEntry, HospitalID) values(?,?,?,?,?,?)", _connection)

        ' The timestamp is sent as month-first text rather than as a DateTime.
        cmd.Parameters.AddWithValue("EntryDateTime", Now.ToString("MM/dd/yyyy HH:mm:ss"))
        cmd.Parameters.AddWithValue("Message", entryLine)
        cmd.Parameters.AddWithValue("EventSource", eventSource)
        cmd.Parameters.AddWithValue("Verbose", verboseMessage)
        cmd.Parameters.AddWithValue("MessageEntry", messageEntry)
        cmd.Parameters.AddWithValue("HospitalID", hospitalID)

        Return cmd
    End Function

    ''' <param name="err">The error message to display.</param>
    Public Sub CriticalErrorHandler(ByVal err As String, ByVal eventSource As String)
        ' Every critical error ends in shutdown. Notification failures are swallowed so the
        ' shutdown call is always reached.
        err &= vbCrLf & vbCrLf & "The interface process will shutdown."
        Try

            WriteWindowsEvent(err)
            WriteToConsole(err)
            If bcast IsNot Nothing Then
                bcast.BroadcastMessage(err, "Critical" & eventSource, hospitalID)
            End If
        Catch ex As Exception
            'Keep going.  We just want to write to the events
        End Try
        helpers.ShutdownInterfaceProcess()
    End Sub

    ''' <summary>
    ''' This is informational only and does not shut the process down.
    ''' </summary>
    Public Sub CriticalEventLog(ByVal msg As String)
        Try
            WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Information, msg)
            WriteToConsole(msg)
            If bcast IsNot Nothing Then
                bcast.BroadcastMessage(msg, "Critical" & LoggingID, hospitalID)
            End If
        Catch ex As Exception
            'Just ignore
        End Try
    End Sub
#End Region

#Region "Windows Event Logging"

    Public Function WriteWindowsEvent(ByVal message As String) As Boolean

        Helpers.WriteToWindowsLog("Garvefen Interface", EventLogEntryType.Error, message)
        Return True
    End Function

#End Region


    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace
