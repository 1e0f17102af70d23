' Shows one transmitter's log for the current hospital and lets the user start or stop that
' transmitter. In live mode, the load handler subscribes to a proxy built by RemotingHelper, and
' log events reach WriteToLog. WriteToLog moves to the UI thread, keeps only entries for this
' hospital and transmitter, and puts each new one at the top of the critical or verbose box. In
' timeframe mode, cmdRefresh_Click reads the interface log from the database for the chosen range
' and fills the same two boxes. A timer polls hManager for status, and start and stop requests run
' on a worker thread.
Imports Garvefen
Imports Garvefen.HL7
Imports System.Threading
Imports System.Text


Public Class frmTransmitterMain

    ''' <summary>
    ''' Matches WriteToLog's signature so Invoke can call it again on the UI thread.
    ''' </summary>
    Private Delegate Sub WriteToLogBoxDelegate(message As String, messageType As String, hospitalID As String)

    Private bcaster As ILogFileBroadcaster
    Private eh As New LogEventHandler
    Private ado As HL7ADO
    ''' <summary>
    ''' Stays False during Load, so rbRealtime_CheckedChanged does nothing while the form is being
    ''' set up.
    ''' </summary>
    Private formLoaded As Boolean = False
    ''' <summary>
    ''' Set by the timer when the connection is lost, so FormClosing skips removing the event
    ''' handlers.
    ''' </summary>
    Private forcedClose As Boolean = False
    Private _transmitterID As Guid
    Private _logViewOnly As Boolean ' If we open it up just to view the log file, not to watch the live event stream.
    ''' <summary>
    ''' Counts live entries added to txtOutput2 since the last clear; WriteToLog clears the box once
    ''' the count goes past VERBOSE_LINE_COUNT_MAX.
    ''' </summary>
    Private VerboseLineCount As Integer
    ''' <summary>
    ''' Set on the UI thread before the worker starts, then read by ChangeTransmitterStatus on the
    ''' worker thread.
    ''' </summary>
    Private _startRequested As Boolean
    Const VERBOSE_LINE_COUNT_MAX As Integer = 10000

    Public Property TransmitterID As Guid
        Get
            Return _transmitterID
        End Get
        Set(value As Guid)
            _transmitterID = value
        End Set
    End Property

    Public Property LogViewOnly As Boolean
        Get
            Return _logViewOnly
        End Get
        Set(value As Boolean)
            _logViewOnly = value
        End Set
    End Property

    Private Sub frmServerMain_Load(sender As Object, e As EventArgs) Handles Me.Load

        ado = New HL7ADO(currentHospital.ConnectionString)

        lblHospital.Text = currentHospital.Name
        lblTransmitterName.Text = currentHospital.FindTransmitter(_transmitterID).DisplayName

        If Not LogViewOnly Then
            If hManager.IsTransmitterRunning(currentHospital.HospitalID, _transmitterID) Then
                cmdStopListen.Text = "Stop Transmitter"
            Else
                cmdStopListen.Text = "Start Transmitter"
            End If

            lblStatus.Text = hManager.GetTransmitterStatus(currentHospital.HospitalID, _transmitterID)
            lblReceived.Text = hManager.GetTransmitterMessagesString(currentHospital.HospitalID, _transmitterID)

            ' Refresh only applies to timeframe mode; rbRealtime_CheckedChanged enables it when
            ' the user leaves live mode.
            cmdRefresh.Enabled = False

            bcaster = CType(RemotingHelper.CreateProxy(GetType(ILogFileBroadcaster)), ILogFileBroadcaster)
            ' The broadcaster event goes to eh.HandleMessage, and eh's WriteToScreen event goes to
            ' WriteToLog; FormClosing and rbRealtime_CheckedChanged undo this wiring.
            AddHandler bcaster.MessageArrived, AddressOf eh.HandleMessage

            AddHandler eh.WriteToScreen, AddressOf WriteToLog

        Else
            ' Log-view-only mode never connects to the running process, so polling, start/stop and
            ' live mode are all disabled. Selecting rbTimeframe switches the form to the database
            ' view.
            tmrUpdateStatusLabels.Enabled = False
            cmdStopListen.Enabled = False
            rbTimeframe.Select()
            rbRealtime.Enabled = False
            lblLogViewerMode.Visible = True

            lblStatus.Text = "No Connection."
            lblReceived.Text = "No Connection."
        End If

        ' The default range is the last hour, split across date and time pickers. At 14:25 today,
        ' the range is today 13:25 to today 14:25.
        Dim fromDefault As Date = Now.AddHours(-1)
        dtFromDate.Value = fromDefault.Date
        dtFromTime.Value = fromDefault
        dtToDate.Value = Now.Date
        dtToTime.Value = Now.Date.Add(Now.TimeOfDay)

        formLoaded = True

    End Sub

    Private Sub frmTransmitterMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A forced close or log-view-only session has nothing to unsubscribe.
        If forcedClose Then
            Exit Sub
        End If
        If LogViewOnly Then
            Exit Sub
        End If

        RemoveHandler bcaster.MessageArrived, AddressOf eh.HandleMessage
        RemoveHandler eh.WriteToScreen, AddressOf WriteToLog
    End Sub

    Private Sub WriteToLog(ByVal message As String, messageType As String, hospitalID As String)

        ' Broadcast events arrive on a thread other than the UI thread. Invoke runs this same
        ' method again, synchronously, on the UI thread.
        If Me.InvokeRequired Then
            Dim d As New WriteToLogBoxDelegate(AddressOf WriteToLog)
            Me.Invoke(d, message, messageType, hospitalID)
        Else
            Dim tid As String = TransmitterID.ToString

            ' The hospital must match ignoring case, and the type must end with "transmitter "
            ' plus this GUID. For example, "CriticalTransmitter " followed by the GUID passes, and
            ' the Replace below reduces it to "Critical".
            If hospitalID.ToLower = currentHospital.HospitalID.ToLower AndAlso messageType.ToLower.EndsWith("transmitter " & tid.ToLower) Then

                ' The size limit only applies in realtime mode; the counter is reset whenever the
                ' boxes are cleared.
                If VerboseLineCount > VERBOSE_LINE_COUNT_MAX And rbRealtime.Checked Then
                    ' Clear out the verbose log every N lines.
                    txtOutput2.Clear()
                    VerboseLineCount = 0
                End If

                ' Critical entries go to txtOutput and are not counted. Info and Message entries
                ' go to txtOutput2. Any other suffix is dropped. New text is added in front, so
                ' the newest entry is always on top.
                Select Case messageType.Replace("Transmitter " & tid, "")

                    Case "Info"
                        VerboseLineCount += 1
                        txtOutput2.Text = Now.ToString("MM/dd/yy HH:mm:ss") & ":   " & message & vbCrLf & txtOutput2.Text

                    Case "Critical"
                        txtOutput.Text = Now.ToString("MM/dd/yy HH:mm:ss") & ":   " & message & vbCrLf & txtOutput.Text

                    Case "Message"
                        VerboseLineCount += 1
                        txtOutput2.Text = Now.ToString("MM/dd/yy HH:mm:ss") & ":   " & message & vbCrLf & txtOutput2.Text

                End Select
            End If
        End If
    End Sub

    Private Sub tmrUpdateStatusLabels_Tick(sender As Object, e As EventArgs) Handles tmrUpdateStatusLabels.Tick
        ' Any exception from hManager is taken to mean the interface process is gone.
        Try
            lblStatus.Text = hManager.GetTransmitterStatus(currentHospital.HospitalID, _transmitterID)
            lblReceived.Text = hManager.GetTransmitterMessagesString(currentHospital.HospitalID, _transmitterID)
            ' The button text set here is what cmdStartListen_Click later reads to decide between
            ' start and stop. Enabling the button here undoes the disable done on click.
            If lblStatus.Text.StartsWith("Stopped") Then
                cmdStopListen.Text = "Start Transmitter"
                cmdStopListen.Enabled = True
            Else
                cmdStopListen.Text = "Stop Transmitter"
                cmdStopListen.Enabled = True
            End If
        Catch ex As Exception
            tmrUpdateStatusLabels.Enabled = False
            MsgBox("Connection to interface process lost.  This screen will now close.")
            forcedClose = True
            Me.Close()
        End Try
    End Sub

    Private Sub rbRealtime_CheckedChanged(sender As Object, e As EventArgs) Handles rbRealtime.CheckedChanged

        If formLoaded Then
            If rbRealtime.Checked = False Then
                ' bcaster is Nothing when the form was opened only to view the log.
                If bcaster IsNot Nothing Then
                    RemoveHandler bcaster.MessageArrived, AddressOf eh.HandleMessage
                End If
                txtOutput.Clear()
                txtOutput2.Clear()
                VerboseLineCount = 0
                cmdRefresh.Enabled = True

            Else
                txtOutput.Clear()
                txtOutput2.Clear()
                VerboseLineCount = 0
                ' Realtime can only be checked when rbRealtime is enabled, which means live mode,
                ' where bcaster was created in Load.
                AddHandler bcaster.MessageArrived, AddressOf eh.HandleMessage
                cmdRefresh.Enabled = False

            End If
        End If

    End Sub

    Private Sub rbTimeframe_CheckedChanged(sender As Object, e As EventArgs) Handles rbTimeframe.CheckedChanged
        If rbTimeframe.Checked = True Then
            ' Switching to timeframe mode loads the log for the current range straight away.
            cmdRefresh_Click(sender, e)
        End If
    End Sub

    Private Sub cmdStartListen_Click(sender As Object, e As EventArgs) Handles cmdStopListen.Click
        ' The next timer tick enables the button again and sets its text from the new status.
        cmdStopListen.Enabled = False  ' Disable button in case there is a delay

        Dim t As New Thread(AddressOf ChangeTransmitterStatus)
        ' The choice is fixed from the button text before the thread starts. The audit entry is
        ' written whether or not the request later succeeds.
        _startRequested = (cmdStopListen.Text = "Start Transmitter")
        If _startRequested Then
            Audit.AddLogEntry(currentHospital.Name, lblTransmitterName.Text, "START")
        Else
            Audit.AddLogEntry(currentHospital.Name, lblTransmitterName.Text, "STOP")
        End If

        t.Start()

    End Sub

    Private Sub ChangeTransmitterStatus()
        Try
            If _startRequested Then
                ' Runs on the worker thread and touches no controls; any failure shows up through
                ' the status poll.
                hManager.StartTransmitter(currentHospital.HospitalID, TransmitterID)
            Else
                hManager.StopTransmitter(currentHospital.HospitalID, TransmitterID)
            End If
        Catch ex As Exception
            ' A lost connection is reported by the status poll in tmrUpdateStatusLabels_Tick.
        End Try
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "HL7_Transmitter_Form.htm")
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click

        ' Takes the day from the date picker and the hour and minute from the time picker,
        ' dropping seconds. For example, 3/4 with 13:25:47 becomes 3/4 13:25:00.
        Dim fromDT As Date = New Date(dtFromDate.Value.Date.Year, dtFromDate.Value.Date.Month, dtFromDate.Value.Date.Day, dtFromTime.Value.TimeOfDay.Hours, dtFromTime.Value.TimeOfDay.Minutes, 0)
        Dim toDT As New Date(dtToDate.Value.Date.Year, dtToDate.Value.Date.Month, dtToDate.Value.Date.Day, dtToTime.Value.TimeOfDay.Hours, dtToTime.Value.TimeOfDay.Minutes, 0)
        Dim DT As DataTable

        Cursor.Current = Cursors.WaitCursor
        txtOutput.Clear()
        txtOutput2.Clear()
        VerboseLineCount = 0


        DT = ado.GetInterfaceLog(currentHospital.HospitalID, fromDT, toDT)
        ' A database error shows the message and then ends the whole application.
        If ado.HasError Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " _
                & ado.ErrorMessage & ".  This program will now end")
            End
        End If

        ' A Nothing table is reported as a retrieval error, separately from HasError.
        If Not DT Is Nothing Then

            Dim critStr As New StringBuilder
            Dim verbStr As New StringBuilder

            For Each row As DataRow In DT.Rows

                ' EventSource must match "Transmitter " plus this GUID exactly, including case.
                If row("EventSource").ToString = "Transmitter " & TransmitterID.ToString Then

                    ' Rows flagged Verbose or MessageEntry go to the verbose box; all others go to
                    ' the critical box. Each row is inserted before the earlier ones, so each box
                    ' shows rows in reverse of the order they were returned.
                    If Convert.ToBoolean(row("Verbose")) OrElse Convert.ToBoolean(row("MessageEntry")) Then
                        verbStr.Insert(0, CDate(row("EntryDateTime")).ToString("MM/dd/yy HH:mm:ss") & ":   " & GenericADO.DbStr(row("MessageText")) & vbCrLf)
                    Else
                        critStr.Insert(0, CDate(row("EntryDateTime")).ToString("MM/dd/yy HH:mm:ss") & ":   " & GenericADO.DbStr(row("MessageText")) & vbCrLf)
                    End If

                End If

            Next

            ' VerboseLineCount is not increased for loaded rows, so the live limit only counts
            ' entries that arrive after this point.
            txtOutput.Text = critStr.ToString
            txtOutput2.Text = verbStr.ToString
        Else
            Cursor.Current = Cursors.Default
            MsgBox("There was an error retrieving data from the message log")
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdClearLog_Click(sender As Object, e As EventArgs) Handles cmdClearLog.Click
        txtOutput.Clear()
        txtOutput2.Clear()
        VerboseLineCount = 0
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Closing through this button always reports OK to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
