Public Class frmReceiverMain
    ''' <summary>
    ''' Signature matches WriteToLog so that method can hand itself to Me.Invoke when it is called
    ''' off the UI thread.
    ''' </summary>
    Private Delegate Sub WriteToLogBoxDelegate(ByVal message As String, ByVal messageType As String, ByVal hospitalID As String)

    ''' <summary>
    ''' Opens the database log access, defaults the time-range pickers to the last hour, then picks
    ''' the mode. With a live interface it shows receiver status and subscribes to realtime log
    ''' broadcasts. In log-view-only mode it turns off the realtime controls and loads the last hour
    ''' from the database.
    ''' </summary>
    Private Sub frmServerMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ado = New Garvefen.HL7.HL7ADO(currentHospital.ConnectionString)

        lblHospital.Text = currentHospital.Name
        ' Setting this to now lets the status timer run on its first tick.
        dontRunUntil = Date.Now

        ' Example: at 00:20 this gives 23:20 on the previous day, so the from-date picker moves
        ' back a day as well.
        Dim fromTime As Date = Now.AddHours(-1)
        dtFromDate.Value = fromTime.Date
        dtFromTime.Value = fromTime
        dtToDate.Value = Now.Date
        ' This equals Now, split into the date part and the time of day.
        dtToTime.Value = Now.Date.Add(Now().TimeOfDay)

        If Not LogViewOnly Then
            'we have connection to the interface.  set up realtime stuff:
            If hManager.IsReceiverRunning(currentHospital.HospitalID) Then
                cmdStopListen.Text = "Stop Receiver"

            Else
                cmdStopListen.Text = "Start Receiver"

            End If

            Me.lblStatus.Text = hManager.GetReceiverStatus(currentHospital.HospitalID)
            Me.lblReceived.Text = hManager.GetReceiverMessagesString(currentHospital.HospitalID)

            ' Realtime mode is the starting state here, so manual refresh stays off until the
            ' timeframe option is chosen.
            cmdRefresh.Enabled = False



            'realtime checked so subscribe
            bcaster = CType(Garvefen.RemotingHelper.CreateProxy(GetType(Garvefen.HL7.ILogFileBroadcaster)), Garvefen.HL7.ILogFileBroadcaster)
            ' Broadcaster events pass through eh, which raises WriteToScreen, which reaches
            ' WriteToLog.
            AddHandler bcaster.MessageArrived, AddressOf eh.HandleMessage
            AddHandler eh.WriteToScreen, AddressOf WriteToLog

        Else
            'disable realtime stuff
            Me.tmrUpdateStatusLabels.Enabled = False
            Me.cmdStopListen.Enabled = False

            Me.rbTimeframe.Select()
            Me.rbRealtime.Enabled = False
            Me.lblLogViewerMode.Visible = True

            Me.lblStatus.Text = "No Connection."
            Me.lblReceived.Text = "No Connection."

            ' In view-only mode there is no realtime feed, so the last hour is loaded right away.
            Me.cmdRefresh_Click(sender, e)

        End If

        ' Stops rbRealtime_CheckedChanged from clearing boxes or touching handlers while Load is
        ' still changing the radio buttons.
        formLoaded = True

    End Sub

    Private eh As New LogEventHandler()
    Private bcaster As Garvefen.HL7.ILogFileBroadcaster

    Private ado As Garvefen.HL7.HL7ADO

    Private formLoaded As Boolean = False
    ''' <summary>
    ''' Set only when the status timer detects a lost connection, so that closing skips detaching
    ''' from the remote broadcaster.
    ''' </summary>
    Private forcedClose As Boolean = False
    ''' <summary>
    ''' The status timer does nothing until this time has passed.
    ''' </summary>
    Private dontRunUntil As Date
    Private startRequested As Boolean

    Private _logViewOnly As Boolean

    ''' <summary>
    ''' Detaches the realtime handlers only on a normal close of a connected form.
    ''' </summary>
    Private Sub frmReceiverMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not forcedClose Then
            If Not LogViewOnly Then
                RemoveHandler bcaster.MessageArrived, AddressOf eh.HandleMessage
                RemoveHandler eh.WriteToScreen, AddressOf WriteToLog
            End If
        End If
    End Sub

    ''' <summary>
    ''' Broadcast events can arrive on a non-UI thread. In that case the method calls itself again
    ''' on the UI thread through Invoke.
    ''' </summary>
    Private Sub WriteToLog(ByVal message As String, ByVal messageType As String, ByVal hospitalID As String)
        If Me.InvokeRequired Then
            Dim d As New WriteToLogBoxDelegate(AddressOf WriteToLog)
            Me.Invoke(d, New Object() {message, messageType, hospitalID})
        Else
            ' Hospital and the "receiver" suffix are compared case-insensitively. The Replace
            ' below is case-sensitive, so only types ending exactly in "Receiver" reach the Select
            ' cases.
            If hospitalID.ToLower = currentHospital.HospitalID.ToLower AndAlso messageType.ToLower.EndsWith("receiver") Then
                If VerboseLineCount > VERBOSE_LINE_COUNT_MAX And rbRealtime.Checked Then
                    Me.txtOutput2.Clear()
                    VerboseLineCount = 0
                End If

                Select Case messageType.Replace("Receiver", "")
                    Case "Info"
                        VerboseLineCount += 1
                        ' Each new line is put at the top, so the newest entry shows first.
                        Me.txtOutput2.Text = Now.ToString("MM/dd/yy HH:mm:ss") & ":   " & message & ControlChars.NewLine & txtOutput2.Text

                    Case "Critical"
                        Me.txtOutput.Text = Now.ToString("MM/dd/yy HH:mm:ss") & ":   " & message & ControlChars.NewLine & txtOutput.Text

                    Case "Message"
                        VerboseLineCount += 1
                        Me.txtOutput2.Text = Now.ToString("MM/dd/yy HH:mm:ss") & ":   " & message & ControlChars.NewLine & txtOutput2.Text

                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Polls the status labels and decides the button text. Any exception, including one from the
    ''' remote status calls, is treated as a lost connection and closes the form.
    ''' </summary>
    Private Sub tmrUpdateStatusLabels_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrUpdateStatusLabels.Tick
        Try
            If System.DateTime.Now > dontRunUntil Then
                Me.lblStatus.Text = hManager.GetReceiverStatus(currentHospital.HospitalID)
                Me.lblReceived.Text = hManager.GetReceiverMessagesString(currentHospital.HospitalID)

                ' The button is turned back on only for "Stopped" plus inactive, or for active.
                ' Any other combination leaves it as the click left it, disabled.
                If Me.lblStatus.Text.StartsWith("Stopped") AndAlso hManager.GetReceiverActiveStatus(currentHospital.HospitalID).ToLower = "inactive" Then
                    cmdStopListen.Text = "Start Receiver"
                    cmdStopListen.Enabled = True
                ElseIf hManager.GetReceiverActiveStatus(currentHospital.HospitalID).ToLower = "active" Then
                    cmdStopListen.Text = "Stop Receiver"
                    cmdStopListen.Enabled = True
                End If
            End If

        Catch ex As Exception
            Me.tmrUpdateStatusLabels.Enabled = False
            MsgBox("Connection to interface process lost.  This screen will now close.")
            forcedClose = True
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Leaving realtime detaches the broadcast handler and allows manual refresh. Returning to
    ''' realtime clears the boxes and subscribes again.
    ''' </summary>
    Private Sub rbRealtime_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbRealtime.CheckedChanged
        If formLoaded Then
            If Not rbRealtime.Checked Then
                If bcaster IsNot Nothing Then
                    RemoveHandler bcaster.MessageArrived, AddressOf eh.HandleMessage
                End If
                Me.txtOutput.Clear()
                Me.txtOutput2.Clear()
                VerboseLineCount = 0

                cmdRefresh.Enabled = True
            Else
                Me.txtOutput.Clear()
                Me.txtOutput2.Clear()
                VerboseLineCount = 0

                ' Only the broadcaster link is re-added. The eh-to-WriteToLog link set up in Load
                ' was never removed.
                AddHandler bcaster.MessageArrived, AddressOf eh.HandleMessage

                cmdRefresh.Enabled = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Choosing the timeframe option loads the selected range at once.
    ''' </summary>
    Private Sub rbTimeframe_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbTimeframe.CheckedChanged
        If rbTimeframe.Checked Then
            Me.cmdRefresh_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The button is disabled, and the timer is held off for six seconds, so polling cannot change
    ''' the button text while the request runs. The remote start or stop runs on a worker thread so
    ''' the UI stays responsive.
    ''' </summary>
    Private Sub cmdStartListen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStopListen.Click
        Me.cmdStopListen.Enabled = False
        dontRunUntil = System.DateTime.Now.AddSeconds(6)

        ' Records the choice before the thread starts, because ChangeReceiverStatus reads this
        ' field and not the button.
        startRequested = (cmdStopListen.Text = "Start Receiver")
        Dim trdListener As New Threading.Thread(AddressOf ChangeReceiverStatus)

        If cmdStopListen.Text = "Start Receiver" Then
            Audit.AddLogEntry(currentHospital.Name, "Receiver", "START")
        Else
            Audit.AddLogEntry(currentHospital.Name, "Receiver", "STOP")
        End If

        trdListener.Start()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread started by the button click. It uses the choice recorded from the
    ''' button text when clicked; the text changes only in the timer, which is held off for six seconds.
    ''' </summary>
    Private Sub ChangeReceiverStatus()
        Try
            If startRequested Then
                hManager.StartReceiver(currentHospital.HospitalID)

            Else
                hManager.StopReceiver(currentHospital.HospitalID)

            End If
        Catch ex As Exception
            ' The status timer reports a lost connection and closes the form.
        End Try
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "HL7_Receiver_Form.htm")
    End Sub

    ''' <summary>
    ''' Rebuilds both ends of the range from the separate date and time pickers and drops the
    ''' seconds. Example: 13:30:45 becomes 13:30:00.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Dim d1, d2 As Date
        Dim dt As DataTable

        d1 = New Date(dtFromDate.Value.Date.Year, dtFromDate.Value.Date.Month, dtFromDate.Value.Date.Day, dtFromTime.Value.TimeOfDay.Hours, dtFromTime.Value.TimeOfDay.Minutes, 0)
        d2 = New Date(dtToDate.Value.Date.Year, dtToDate.Value.Date.Month, dtToDate.Value.Date.Day, dtToTime.Value.TimeOfDay.Hours, dtToTime.Value.TimeOfDay.Minutes, 0)
        Cursor.Current = Cursors.WaitCursor

        Me.txtOutput.Clear()
        Me.txtOutput2.Clear()
        VerboseLineCount = 0

        ' If ado reports an error, the whole program ends after the message box, not just this
        ' form.
        dt = ado.GetInterfaceLog(currentHospital.HospitalID, d1, d2)

        If ado.HasError Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & ado.ErrorMessage & ".  This program will now end")
            End

        End If

        If dt IsNot Nothing Then
            Dim errorLine As New System.Text.StringBuilder
            Dim infoLine As New System.Text.StringBuilder

            ' Only rows whose EventSource is "Receiver" are shown. Verbose or message-entry rows
            ' go to the info box and the rest to the critical box. Each row is put before the rows
            ' already added, so each box shows rows in the reverse of table order.
            For Each dr As DataRow In dt.Rows
                If dr("EventSource").ToString = "Receiver" Then
                    If Convert.ToBoolean(dr("Verbose")) OrElse Convert.ToBoolean(dr("MessageEntry")) Then
                        'info log
                        infoLine.Insert(0, CDate(dr("EntryDateTime")).ToString("MM/dd/yy HH:mm:ss") & ":   " & Garvefen.GenericADO.DbStr(dr("MessageText")) & ControlChars.NewLine)

                    Else
                        'critical log
                        errorLine.Insert(0, CDate(dr("EntryDateTime")).ToString("MM/dd/yy HH:mm:ss") & ":   " & Garvefen.GenericADO.DbStr(dr("MessageText")) & ControlChars.NewLine)

                    End If
                End If
            Next

            Me.txtOutput.Text = errorLine.ToString
            Me.txtOutput2.Text = infoLine.ToString

        Else
            ' A null table leaves both boxes empty, since they were cleared above.
            Cursor.Current = Cursors.Default

            MsgBox("There was an error retrieving data from the message log")
            Exit Sub

        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdClearLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClearLog.Click
        Me.txtOutput.Clear()
        Me.txtOutput2.Clear()

        VerboseLineCount = 0
    End Sub

    ''' <summary>
    ''' Counts lines in the verbose box. Realtime writes raise it, and refresh, clear and mode
    ''' switches reset it.
    ''' </summary>
    Private VerboseLineCount As Integer
    Private Const VERBOSE_LINE_COUNT_MAX As Integer = 10000

    ''' <summary>
    ''' Must be set before the form loads, because Load reads it once to choose between the realtime
    ''' and view-only setup.
    ''' </summary>
    Public Property LogViewOnly As Boolean
        Get
            Return _logViewOnly
        End Get
        Set(value As Boolean)
            _logViewOnly = value
        End Set
    End Property

End Class
