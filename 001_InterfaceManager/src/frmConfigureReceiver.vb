' Edits the receiver section of the current hospital's XML configuration in a Windows form. On
' load, the form locates the ReceiverConfig node, shows the NNM or birth-data layout, binds the
' drop-down lists and then copies each child node's text into the control whose Name matches the
' node name. Save runs every validator in turn, writes changed control values back into those same
' nodes with an audit entry for each, saves the file through Config, and offers to restart a
' running receiver through the shared hManager proxy. The combo lists must be bound before the
' nodes are loaded, so that SelectedValue can match a stored value.
Imports Garvefen
Imports Garvefen.HL7
Imports System.Xml

Public Class frmConfigureReceiver

    ''' <summary>
    ''' Set once on load and read by both the load and save passes, which walk its child nodes by
    ''' control name; every later step assumes it is not Nothing.
    ''' </summary>
    Dim receiverHeadNode As XmlNode = Nothing
    ''' <summary>
    ''' Starts False after load. Only cmdMaps_Click sets it True, and nothing else clears it, so one
    ''' map edit in the session is enough to make the save offer a receiver restart.
    ''' </summary>
    Dim mapsChanged As Boolean = False

    ''' <summary>
    ''' Builds the form state in a fixed order: find the config node, choose the layout, bind the
    ''' lists, load the values, then clear mapsChanged.
    ''' </summary>
    Private Sub frmConfigureReceiver_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only a direct child element named ReceiverConfig is found; without it the form shows a
        ' message and closes before any control is touched.
        receiverHeadNode = currentHospital.configurationNode.SelectSingleNode("ReceiverConfig")
        If receiverHeadNode Is Nothing Then
            MsgBox("This hospital does not have a receiver configuration section.  " & _
                            "This should not have happened.  Please contact Garvefen Technical Support.  This program will now exit.")
            Me.Close()
            Exit Sub
        End If

        ' The two layouts are alternatives: NNM hospitals see the monitor port and department
        ' fields, and the others see the birth-data and daily-data fields.
        If (currentHospital.IsNNM) Then
            grpBirthData.Visible = False
            ValidateDepartmentsADT.Text = "Validate Admission Departments"
            Label8.Text = "Admit Depts"
            Label8.TextAlign = ContentAlignment.MiddleRight
            ValidateDepartmentsMonitors.Visible = True
            AcceptedDepartmentsMonitors.Visible = True
            lblBirthDataPorts.Visible = False
            BTHPort.Visible = False
            lblMonitorsDepts.Visible = True
            lblMonitorsPorts.Visible = True
            MonitorPort.Visible = True
            lblDailyDataPorts.Visible = False
            DailyDataPort.Visible = False
            ValidateDepartmentsDailyData.Visible = False
            lblDailyDataDepartments.Visible = False
            AcceptedDepartmentsDailyData.Visible = False
        Else
            grpBirthData.Visible = True
            ValidateDepartmentsADT.Text = "Validate Admission/Birth Data Departments"
            Label8.Text = "Admit/Birth Data Depts"
            ValidateDepartmentsMonitors.Visible = False
            AcceptedDepartmentsMonitors.Visible = False
            lblBirthDataPorts.Visible = True
            BTHPort.Visible = True
            lblMonitorsDepts.Visible = False
            lblMonitorsPorts.Visible = False
            MonitorPort.Visible = False
            lblDailyDataPorts.Visible = True
            DailyDataPort.Visible = True

            ' In the non-NNM layout the monitor controls are hidden, so the daily-data controls
            ' are moved up to take their vertical positions.
            ValidateDepartmentsDailyData.Top = ValidateDepartmentsMonitors.Top
            lblDailyDataDepartments.Top = lblMonitorsDepts.Top
            AcceptedDepartmentsDailyData.Top = lblMonitorsDepts.Top
        End If

        ' Must run before PopulateFromConfigFile, because assigning ComboBox.SelectedValue only
        ' selects an item once a DataSource with matching values is bound.
        FillComboBoxes()
        PopulateFromConfigFile()
        lblHospitalName.Text = currentHospital.Name
        ' Loading values can raise change events, so the flag is cleared last and the session
        ' starts with no pending map changes.
        mapsChanged = False

    End Sub

    ''' <summary>
    ''' Matches each child node to a control of the same name and copies the node text into it;
    ''' nodes with no matching control are skipped.
    ''' </summary>
    Private Sub PopulateFromConfigFile()
        ' The search covers top-level controls and the direct children of each GroupBox, one level
        ' deep, so a control nested any deeper is never matched.
        For Each curChildNode As XmlNode In receiverHeadNode.ChildNodes
            Dim controlToPopulate As Control = Nothing

            'for each control in the form, find the one with the same name as the config node
            For Each ctl As Control In Me.Controls
                If ctl.Name = curChildNode.Name Then
                    controlToPopulate = ctl
                    Exit For
                End If
                If TypeOf (ctl) Is GroupBox Then
                    For Each ctlGB As Control In ctl.Controls
                        If ctlGB.Name = curChildNode.Name Then
                            controlToPopulate = ctlGB
                            Exit For
                        End If
                    Next
                End If
            Next

            'Populate the control
            If TypeOf (controlToPopulate) Is CheckBox Then
                ' Convert.ToBoolean accepts only "True" or "False" in any letter case, so any
                ' other stored text throws a FormatException here.
                CType(controlToPopulate, CheckBox).Checked = Convert.ToBoolean(curChildNode.InnerText)
            ElseIf TypeOf (controlToPopulate) Is ComboBox Then
                ' The stored text has to equal one of the value strings bound in FillComboBoxes,
                ' such as "mllp2", for an item to be selected.
                CType(controlToPopulate, ComboBox).SelectedValue = curChildNode.InnerText
            Else
                ' Setting Checked above raises CheckedChanged only when the value actually
                ' changes, so the enable handlers below update dependent fields only for values
                ' that differ from the designer's starting state.
                If Not (controlToPopulate Is Nothing) Then controlToPopulate.Text = curChildNode.InnerText
            End If
        Next


        'Set all of the enabled properties
        Dim sndr As New Object, arg As New EventArgs
        ' Calls the protocol handler directly with placeholder arguments, so the block-character
        ' fields get their enabled state even when loading leaves the selected index unchanged.
        Protocol_SelectedIndexChanged(sndr, arg)
    End Sub

    ''' <summary>
    ''' Binds each drop-down to a list of value/text pairs: the text is shown to the user, and the
    ''' value is what the config file stores and what SelectedValue returns.
    ''' </summary>
    Private Sub FillComboBoxes()

        'Processing ID
        Dim ProcessingIDDataSource As New isoCollection(Of isoListItem)

        ProcessingIDDataSource.Add(New isoListItem("P", "P (Production)"))
        ProcessingIDDataSource.Add(New isoListItem("T", "T (Training)"))
        ProcessingIDDataSource.Add(New isoListItem("D", "D (Debugging)"))
        ' ValueMember and DisplayMember name properties of isoListItem, and they are set before
        ' DataSource so that the binding uses them right away.
        Me.ProcessingID.ValueMember = "value"
        Me.ProcessingID.DisplayMember = "text"
        Me.ProcessingID.DataSource = ProcessingIDDataSource

        'Protocol
        Dim dataSource As New isoCollection(Of isoListItem)
        dataSource.Add(New isoListItem("mllp", "MLLP (Minimal Lower Level Protocol)"))
        dataSource.Add(New isoListItem("mllp2", "MLLP2 (Minimal Lower Level Protocol, Version 2)"))
        Me.Protocol.ValueMember = "value"
        Me.Protocol.DisplayMember = "text"
        Me.Protocol.DataSource = dataSource

        'Response Mode
        dataSource = New isoCollection(Of isoListItem)
        dataSource.Add(New isoListItem("HL7", "HL7"))
        dataSource.Add(New isoListItem("SimpleByte", "Simple Byte"))
        Me.ResponseMode.ValueMember = "value"
        Me.ResponseMode.DisplayMember = "text"
        Me.ResponseMode.DataSource = dataSource

        'Logging Level
        dataSource = New isoCollection(Of isoListItem)
        dataSource.Add(New isoListItem("1", "1 (Critical Only)"))
        dataSource.Add(New isoListItem("2", "2 (Basic Logging)"))
        dataSource.Add(New isoListItem("3", "3 (Troubleshooting)"))
        dataSource.Add(New isoListItem("4", "4 (Advanced Troubleshooting)"))
        Me.LoggingLevel.ValueMember = "value"
        Me.LoggingLevel.DisplayMember = "text"
        Me.LoggingLevel.DataSource = dataSource

        'UseMessageTypeInResponse
        dataSource = New isoCollection(Of isoListItem)
        dataSource.Add(New isoListItem("True", "Use Incoming Message Type"))
        dataSource.Add(New isoListItem("False", "Use Literal ""ACK"""))
        Me.UseMessageEventInAck.ValueMember = "value"
        Me.UseMessageEventInAck.DisplayMember = "text"
        Me.UseMessageEventInAck.DataSource = dataSource
    End Sub

    ''' <summary>
    ''' Compares each matched control with its node, writes only the values that differ, logs each
    ''' one, then saves and may restart the receiver. It returns False only when the file save
    ''' fails.
    ''' </summary>
    Private Function SaveToConfigFile() As Boolean
        Dim ConfigurationChanged As Boolean = False

        For Each curChildNode As XmlNode In receiverHeadNode.ChildNodes
            Dim controlToPopulateFrom As Control = Nothing

            'for each control in the form, find the one with the same name as the config node
            For Each ctl As Control In Me.Controls
                If ctl.Name = curChildNode.Name Then
                    controlToPopulateFrom = ctl
                    Exit For
                End If
                If TypeOf (ctl) Is GroupBox Then
                    For Each ctlGB As Control In ctl.Controls
                        If ctlGB.Name = curChildNode.Name Then
                            controlToPopulateFrom = ctlGB
                            Exit For
                        End If
                    Next
                End If
            Next

            'Get that correct text node
            Dim textNode As XmlNode = curChildNode
            ' Removes CRLF pairs and outer spaces before comparing. A stored value spread over
            ' lines, such as "True" with a line break after it, then compares equal to the
            ' control's "True".
            textNode.InnerText = Trim(textNode.InnerText.Replace(vbCrLf, ""))

            'Populate the control
            If TypeOf (controlToPopulateFrom) Is CheckBox Then
                ' Both sides are compared as booleans, so stored "true" and a checked box count as
                ' equal, and no change is logged.
                If Convert.ToBoolean(textNode.InnerText) <> Convert.ToBoolean(CType(controlToPopulateFrom, CheckBox).Checked) Then
                    ConfigurationChanged = True
                    ' The new value is written as "True" or "False", which is the form
                    ' Convert.ToBoolean reads back on the next load.
                    Dim newValue As String = Convert.ToBoolean(CType(controlToPopulateFrom, CheckBox).Checked).ToString

                    'log it
                    Audit.AddLogEntry(currentHospital.Name, "Receiver", "CHANGE", textNode.Name, textNode.InnerText, newValue)
                    textNode.InnerText = newValue
                End If
            ElseIf TypeOf (controlToPopulateFrom) Is ComboBox Then
                ' This is a case-sensitive string comparison of the bound value, so changing the
                ' letter case in the file counts as a change.
                Dim newValue As String = CType(controlToPopulateFrom, ComboBox).SelectedValue.ToString
                If textNode.InnerText <> newValue Then
                    ConfigurationChanged = True

                    'log it
                    Audit.AddLogEntry(currentHospital.Name, "Receiver", "CHANGE", textNode.Name, textNode.InnerText, newValue)
                    textNode.InnerText = newValue
                End If
            Else
                If Not (controlToPopulateFrom Is Nothing) Then
                    ' Plain text fields are compared untrimmed, so a trailing space typed in a box
                    ' counts as a change and is saved as it stands.
                    If textNode.InnerText <> controlToPopulateFrom.Text Then

                        ConfigurationChanged = True

                        'log it
                        Audit.AddLogEntry(currentHospital.Name, "Receiver", "CHANGE", textNode.Name, textNode.InnerText, controlToPopulateFrom.Text)

                        textNode.InnerText = controlToPopulateFrom.Text
                    End If
                End If
            End If
        Next

        Dim errText As String = ""
        ' On failure the message text is shown and False is returned, so cmdSave_Click keeps the
        ' form open, even though the nodes above already hold the new values.
        If Config.SaveConfigFile(errText) = False Then
            MsgBox(errText)
            Return False
        End If

        'Ask if they want to restart the receiver, if necessary
        If ConfigurationChanged Or mapsChanged Then
            Cursor = Cursors.WaitCursor
            Dim receiverCurrentlyRunning As Boolean = False

            ' If the first query throws, the proxy is rebuilt once and the query retried; if that
            ' also fails, the receiver is treated as stopped and no prompt appears.
            Try
                receiverCurrentlyRunning = hManager.IsReceiverRunning(currentHospital.HospitalID)
            Catch ex As Exception
                Try
                    hManager = RemotingHelper.CreateProxy(GetType(IHospitalManager))
                    receiverCurrentlyRunning = hManager.IsReceiverRunning(currentHospital.HospitalID)
                Catch ex1 As Exception
                    receiverCurrentlyRunning = False
                End Try
            End Try


            Cursor = Cursors.Default
            If receiverCurrentlyRunning Then
                If MsgBox("The values you have changed will not take effect until you restart the receiver. Do you want to restart the receiver now?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Cursor = Cursors.WaitCursor


                    ' The restart is a stop followed by a start, each preceded by its own audit
                    ' entry; the outcome does not change the True return value.
                    Audit.AddLogEntry(currentHospital.Name, "Receiver", "STOP")
                    hManager.StopReceiver(currentHospital.HospitalID)


                    Audit.AddLogEntry(currentHospital.Name, "Receiver", "START")
                    hManager.StartReceiver(currentHospital.HospitalID)
                    Cursor = Cursors.Default
                End If
            End If
        End If


        Return True
    End Function

    ''' <summary>
    ''' AndAlso stops at the first validator that returns False, so the user sees only one message
    ''' per save attempt, in this order: basic, log, protocol, response, filters, birth info.
    ''' </summary>
    Private Function ValidateFields() As Boolean
        Return (ValidateBasicfields() AndAlso ValidateLogFile() AndAlso ValidateProtocolSettings() AndAlso ValidateResponseSettings() AndAlso ValidateFilters() AndAlso ValidateBirthInfoSettings())
    End Function

    ''' <summary>
    ''' Checks the listen address, all four port lists and the settings refresh interval. Port
    ''' values are collected in one shared list, so each port must be unique across all four fields.
    ''' </summary>
    Private Function ValidateBasicfields() As Boolean
        'IP Address
        Dim ipPieces() As String = IPAddress.Text.Split(".")
        If IPAddress.Text.Length < 1 OrElse IPAddress.Text.Length > 40 Then
            MsgBox("Invalid IP Address")
            Return False
        ElseIf ipPieces.Length <> 4 Then
            MsgBox("Invalid IP Address")
            Return False
        End If
        For Each piece As String In ipPieces
            If piece.Length > 3 OrElse IsNumeric(piece) = False Then
                MsgBox("Invalid IP Address")
                Return False
            End If
        Next
        Try
            System.Net.IPAddress.Parse(IPAddress.Text)
        Catch ex As Exception
            MsgBox("Invalid IP Address")
            Return False
        End Try

        ' Shared by all the port loops below, so "5000" in the ADT field and "5000" in the monitor
        ' field are reported as a duplicate.
        Dim PortNumbersUsed As New List(Of Integer)

        'Port
        If Port.Text.Length < 1 Then
            MsgBox("Port must be entered")
            Return False
        Else
            For Each prt As String In Port.Text.Split(",")
                prt = prt.Trim()

                ' Range 1 to 65535 inclusive. An empty piece, such as after the trailing
                ' comma in "5000,", is not a whole number and is rejected.
                If Not IsValidPort(prt) Then
                    MsgBox("ADT/Lab ports must be between 1 and 65,535")
                    Return False
                ElseIf PortNumbersUsed.Contains(Convert.ToInt32(prt)) Then
                    MsgBox("All port numbers must be unique.  " & prt & " is used more than once.", , "Error")
                    Return False
                Else
                    PortNumbersUsed.Add(Convert.ToInt32(prt))
                End If

            Next
        End If

        'BTH Port
        If BTHPort.Text.Length >= 1 Then
            For Each prt As String In BTHPort.Text.Split(",")
                prt = prt.Trim()

                If Not IsValidPort(prt) Then
                    MsgBox("Birth Data ports must be between 1 and 65,535")
                    Return False
                ElseIf PortNumbersUsed.Contains(Convert.ToInt32(prt)) Then
                    MsgBox("All port numbers must be unique.  " & prt & " is used more than once.", , "Error")
                    Return False
                Else
                    PortNumbersUsed.Add(Convert.ToInt32(prt))
                End If

            Next
        End If

        'Monitor Port
        If MonitorPort.Text.Length >= 1 Then
            For Each prt As String In MonitorPort.Text.Split(",")
                prt = prt.Trim()

                If Not IsValidPort(prt) Then
                    MsgBox("Monitor ports must be between 1 and 65,535")
                    Return False
                ElseIf PortNumbersUsed.Contains(Convert.ToInt32(prt)) Then
                    MsgBox("All port numbers must be unique.  " & prt & " is used more than once.", , "Error")
                    Return False
                Else
                    PortNumbersUsed.Add(Convert.ToInt32(prt))
                End If

            Next
        End If

        'Daily Data Port
        If DailyDataPort.Text.Length >= 1 Then
            For Each prt As String In DailyDataPort.Text.Split(",")
                prt = prt.Trim()

                If Not IsValidPort(prt) Then
                    MsgBox("Vitals ports must be between 1 and 65,535")
                    Return False
                ElseIf PortNumbersUsed.Contains(Convert.ToInt32(prt)) Then
                    MsgBox("All port numbers must be unique.  " & prt & " is used more than once.", , "Error")
                    Return False
                Else
                    PortNumbersUsed.Add(Convert.ToInt32(prt))
                End If

            Next
        End If

        'App Settings Refresh rate
        Dim appSetsRefresh As Integer
        ' TryParse rejects empty or non-integer text such as "1.5"; the range check then allows 1
        ' to 99. Focus moves to the box before the message is shown.
        If Integer.TryParse(AppSettingsRefreshRate.Text, appSetsRefresh) Then
            If appSetsRefresh < 1 Or appSetsRefresh > 99 Then
                AppSettingsRefreshRate.Focus()
                MsgBox("Read Application Settings Every N minutes must be between 1 and 99 minutes.")
                Return False
            End If
        Else
            AppSettingsRefreshRate.Focus()
            MsgBox("Read Application Settings Every N minutes must be a valid number.")
            Return False
        End If

        Return True


    End Function

    ''' <summary>
    ''' TryParse fails on empty text, non-digits and values beyond Int32, and the range check then
    ''' limits the result to 1–65535; for example, "0" and "70000" both return False.
    ''' </summary>
    Private Function IsValidPort(ByVal prt As String) As Boolean
        Dim portNumber As Integer
        Return Integer.TryParse(prt, portNumber) AndAlso portNumber >= 1 AndAlso portNumber <= 65535
    End Function

    Private Function ValidateLogFile() As Boolean
        ' Level 4 caps retention at 2 days: level "4" with days "3" is rejected, and level "3"
        ' with days "30" passes. The IsNumeric tests guard the conversions.
        If Not (IsNumeric(NumDaysBeforePurge.Text)) Then
            MsgBox("Number of days to keep log must be numeric")
            Return False
        ElseIf IsNumeric(LoggingLevel.SelectedValue) AndAlso Convert.ToInt32(LoggingLevel.SelectedValue) = 4 AndAlso IsNumeric(NumDaysBeforePurge.Text) AndAlso Convert.ToInt32(NumDaysBeforePurge.Text) > 2 Then
            MsgBox("When the Logging Level is set to 4, the maximum number of days allowed to keep the log is 2.")
            Return False
        End If

        Return True
    End Function

    Private Function ValidateProtocolSettings() As Boolean
        ' Start and end block characters are required only when the protocol value is "custom",
        ' compared without regard to case.
        If Protocol.SelectedValue.ToString.ToLower = "custom" Then
            If StartBlockChar.Text.Length < 1 Then
                MsgBox("If you choose a custom protocol you must enter a Start Block Char")
                Return False
            ElseIf EndBlockChar.Text.Length < 1 Then
                MsgBox("If you choose a custom protocol you must enter an End Block Char")
                Return False
            End If
        End If
        ' The processing ID is needed only when its validation box is checked.
        If ValidateProcessingID.Checked AndAlso ProcessingID.SelectedValue.ToString = "" Then
            MsgBox("If you choose to validate the Processing ID you must choose an allowable Processing ID")
            Return False
        ElseIf Not (IsNumeric(MaxSimultaneousConnectionsFromOneEndpoint.Text)) Then
            MsgBox("Please choose a numerical value for Max Duplicate Connections.")
            Return False
        Else
            ' Text that passes IsNumeric can still fail Convert.ToInt32, for example "3.5". The
            ' catch turns that failure into the same 0–10 message.
            Try
                Dim duplicateValue As Integer = Convert.ToInt32(MaxSimultaneousConnectionsFromOneEndpoint.Text)
                If duplicateValue < 0 OrElse duplicateValue > 10 Then
                    MsgBox("Please enter a valid integer between 0 and 10 for Max Duplicate Connections.")
                    Return False
                End If
            Catch ex As Exception
                MsgBox("Please enter a valid integer between 0 and 10 for Max Duplicate Connections.")
                Return False
            End Try
        End If

        Return True
    End Function

    ''' <summary>
    ''' The application name is required even when SendAcknowledgment is unchecked and the field is
    ''' disabled.
    ''' </summary>
    Private Function ValidateResponseSettings() As Boolean
        'App Name
        If ApplicationName.Text.Length < 1 Then
            MsgBox("You must enter an applicaiton name")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Only the ADT department filter is checked for an empty list here; the other department lists
    ''' are saved as entered.
    ''' </summary>
    Private Function ValidateFilters() As Boolean
        'Accepted departments
        If ValidateDepartmentsADT.Checked AndAlso AcceptedDepartmentsADT.Text.Length < 1 Then
            MsgBox("If you choose to validate departments you must enter a comma-separated list of allowable departments")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' An empty OBR field passes. Otherwise the value must be at most 8 characters and one to three
    ''' dot-separated numeric parts, such as "7.1.2"; "7..2" fails because the empty middle part is
    ''' not numeric.
    ''' </summary>
    Private Function ValidateBirthInfoSettings() As Boolean
        'ORU Birth Info
        If ORUBirthInfoField.Text <> "" Then

            'not necessary if a birth data port is entered and NNM mode is off
            If HL7ADO.IsNNM = False AndAlso BTHPort.Text.Trim.Length > 0 Then
                MsgBox("You do not need the Birth Data OBR and Identification Codes if you are using the Birth Data port.  Please clear these fields to proceed.")
                ORUBirthInfoField.SelectAll()
                Return False
            End If

            If ORUBirthInfoField.Text.Length > 8 Then
                MsgBox("Invalid OBR Field")
                ORUBirthInfoField.SelectAll()
                Return False
            End If
            Dim fieldPieces() As String = ORUBirthInfoField.Text.Split(".")
            If fieldPieces.Count > 3 Then
                MsgBox("Invalid OBR Field")
                ORUBirthInfoField.SelectAll()
                Return False
            End If
            For Each piece As String In fieldPieces
                If Not IsNumeric(piece) Then
                    MsgBox("Invalid OBR Field")
                    ORUBirthInfoField.SelectAll()
                    Return False
                End If
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' Nothing is written on cancel, because the config nodes are changed only inside
    ''' SaveToConfigFile.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        If MsgBox("Are you sure you want to cancel your changes?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' The form closes only when every validator passes and the file save succeeds; otherwise it
    ''' stays open with the user's edits.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If ValidateFields() = True Then
            If SaveToConfigFile() = True Then
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the map chooser modally with both directions. A True result sets the session flag, and
    ''' a later False leaves it set.
    ''' </summary>
    Private Sub cmdMaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMaps.Click
        Dim frm As New frmConfigureMapChoose() With {.direction = Garvefen.HL7.HL7Enumerations.MapDirection.dirBoth}
        frm.ShowDialog()
        If frm.MapsChanged = True Then
            mapsChanged = True
        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Help.ShowHelp(Me, modGlobals.gHelpFileName, HelpNavigator.Topic, "Configure_Receiver_Form.htm")
    End Sub

    ''' <summary>
    ''' Disables the block-character fields for any protocol value other than "custom"; when the
    ''' value is custom, their Enabled state is left as it is.
    ''' </summary>
    Private Sub Protocol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Protocol.SelectedIndexChanged

        If Protocol.SelectedValue.ToString.ToLower <> "custom" Then
            StartBlockChar.Enabled = False
            EndBlockChar.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Ties the department list's Enabled state to its checkbox; the three handlers below do the
    ''' same for the ORU, monitor and daily-data lists.
    ''' </summary>
    Private Sub ValidateDepartmentsADT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidateDepartmentsADT.CheckedChanged
        If ValidateDepartmentsADT.Checked Then
            AcceptedDepartmentsADT.Enabled = True
        Else
            AcceptedDepartmentsADT.Enabled = False
        End If
    End Sub

    Private Sub ValidateDepartmentsORU_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValidateDepartmentsORU.CheckedChanged
        If ValidateDepartmentsORU.Checked Then
            AcceptedDepartmentsORU.Enabled = True
        Else
            AcceptedDepartmentsORU.Enabled = False
        End If
    End Sub

    Private Sub ValidateDepartmentsMonitors_CheckedChanged(sender As Object, e As EventArgs) Handles ValidateDepartmentsMonitors.CheckedChanged
        If ValidateDepartmentsMonitors.Checked Then
            AcceptedDepartmentsMonitors.Enabled = True
        Else
            AcceptedDepartmentsMonitors.Enabled = False
        End If
    End Sub

    Private Sub ValidateDepartmentsDailyData_CheckedChanged(sender As Object, e As EventArgs) Handles ValidateDepartmentsDailyData.CheckedChanged
        If ValidateDepartmentsDailyData.Checked Then
            AcceptedDepartmentsDailyData.Enabled = True
        Else
            AcceptedDepartmentsDailyData.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' All five acknowledgment settings follow this one checkbox; validation still checks
    ''' ApplicationName while it is disabled.
    ''' </summary>
    Private Sub SendAcknowledgment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendAcknowledgment.CheckedChanged
        If SendAcknowledgment.Checked Then
            AlwaysSendAck.Enabled = True
            ApplicationName.Enabled = True
            ResponseHL7Version.Enabled = True
            ResponseMode.Enabled = True
            UseMessageEventInAck.Enabled = True
        Else
            AlwaysSendAck.Enabled = False
            ApplicationName.Enabled = False
            ResponseHL7Version.Enabled = False
            ResponseMode.Enabled = False
            UseMessageEventInAck.Enabled = False
        End If
    End Sub

End Class
