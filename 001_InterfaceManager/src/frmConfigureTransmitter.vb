' Edits one transmitter's XML configuration node by matching each child element to the form
' control with the same name, then writing the control values back. The caller must assign
' TransmitterNode before the form loads, or Load ends the program. Load fills the combo lists,
' copies node values into controls and sets the HL7 version from the transmission type. Save runs
' the ValidateFields chain, then SaveToConfigFile updates the node, writes audit entries, persists
' the configuration and, through the remote hManager, offers to restart a running transmitter.
' mapsChanged links the map dialog to Save, so a saved map alone can trigger the restart prompt.
Imports System.Xml
Imports Garvefen
Public Class frmConfigureTransmitter
    ''' <summary>
    ''' The live node from the hospital configuration document; SaveToConfigFile writes edits
    ''' straight into it.
    ''' </summary>
    Private transmitterHeadNode As XmlNode = Nothing
    ''' <summary>
    ''' Set only when the map dialog reports a save, and cleared at the end of Load, so it reflects
    ''' map edits made while this form is open.
    ''' </summary>
    Private mapsChanged As Boolean = False
    ''' <summary>
    ''' Filled by the TransmitterNode setter and used to identify the transmitter in map lookups and
    ''' remote start/stop calls.
    ''' </summary>
    Private transmitterID As System.Guid = Nothing
    ''' <summary>
    ''' The TransmitterNode must be in memory, else a Save to File will not occur
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property TransmitterNode() As XmlNode
        Get
            Return transmitterHeadNode
        End Get
        Set(ByVal newNode As XmlNode)
            transmitterHeadNode = newNode
            ' The node must contain a TransmitterID child; without one the program ends, and text
            ' that is not a valid Guid makes the Guid constructor throw.
            Dim child As XmlNode = newNode.SelectSingleNode("TransmitterID")
            If child Is Nothing Then
                MsgBox("Could not find TransmitterID for Transmitter. Config file likely corrupt.")
                End
            End If
            transmitterID = New System.Guid(child.InnerText)
        End Set
    End Property
    ''' <summary>
    ''' When True, changes are not written to the audit log, and the flag is passed on to the map
    ''' dialog as IsNewMap.
    ''' </summary>
    Public IsNewTransmitter As Boolean = False

    Private Sub frmConfigureTransmitter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load cannot work without a node to bind, so the program ends here.
        If transmitterHeadNode Is Nothing Then
            MsgBox("This hospital does not have a transmitter configuration section.  This should not have happened.  Please contact Garvefen Technical Support.  This program will now exit.")
            End
            Exit Sub
        End If
        ' Order matters: the combo data sources must be bound before PopulateFromConfigFile
        ' assigns SelectedValue, and RefreshName runs after it because DisplayName is built from
        ' the loaded DataType and Recipient.
        FillComboBoxes()
        PopulateFromConfigFile()
        RefreshName()
        ' Only Note and Admission change HL7Version; any other transmission type keeps whatever
        ' text was loaded from the node.
        Select Case CType(TransmitterNode.SelectSingleNode("TransmissionType").InnerText, Garvefen.HL7.HL7Enumerations.TransmissionTypeEnum)
            Case Garvefen.HL7.HL7Enumerations.TransmissionTypeEnum.Note
                HL7Version.Text = "2.5.1"
                HL7Version.Enabled = True
            Case Garvefen.HL7.HL7Enumerations.TransmissionTypeEnum.Admission
                HL7Version.Text = "2.3.1"
                HL7Version.Enabled = False
        End Select
        lblHospitalName.Text = currentHospital.Name
        ' Loading the form does not count as a map change, so the restart prompt is not triggered
        ' by merely opening the form.
        mapsChanged = False
    End Sub

    Private Sub PopulateFromConfigFile()
        Dim childNode As XmlNode
        Dim controlToPopulate As Control
        ' Each child element is matched by name against the top-level controls and against
        ' controls one level inside a GroupBox; children with no matching control are skipped.
        For Each childNode In transmitterHeadNode.ChildNodes
            controlToPopulate = Nothing
            For Each ctrl As Control In Controls
                ' Only a top-level match ends the search; a match inside a GroupBox exits just the
                ' inner loop, so a later control with the same name replaces it.
                If ctrl.Name = childNode.Name Then controlToPopulate = ctrl : Exit For
                If TypeOf (ctrl) Is GroupBox Then
                    For Each innerControl As Control In ctrl.Controls
                        If innerControl.Name = childNode.Name Then controlToPopulate = innerControl : Exit For
                    Next
                End If
            Next
            If TypeOf (controlToPopulate) Is CheckBox Then
                ' Convert.ToBoolean accepts "True" or "False" in any letter case; any other text
                ' throws.
                DirectCast(controlToPopulate, CheckBox).Checked = Convert.ToBoolean(childNode.InnerText)
            ElseIf TypeOf (controlToPopulate) Is ComboBox Then
                ' The stored text is matched against the combo's "value" member, so FillComboBoxes
                ' must have bound the list first.
                DirectCast(controlToPopulate, ComboBox).SelectedValue = childNode.InnerText
            ElseIf Not (controlToPopulate Is Nothing) Then
                controlToPopulate.Text = childNode.InnerText
            End If
        Next
        'Force this to refresh various elements that should be visible or not depending on certain flags
        Dim sender As New Object
        Dim e As New EventArgs
        ' Assigning Checked to the value it already holds raises no CheckedChanged event, so the
        ' handler is called directly to make sure the acknowledgment fields match the loaded flag.
        ExpectAcknowledgment_CheckedChanged(sender, e)
    End Sub

    Private Sub FillComboBoxes()
        'Processing ID combo box
        Dim comboFillData As New isoCollection(Of isoListItem)
        comboFillData.Add(New isoListItem("P", "P (Production)"))
        comboFillData.Add(New isoListItem("T", "T (Training)"))
        comboFillData.Add(New isoListItem("D", "D (Debugging)"))
        ProcessingID.ValueMember = "value"
        ProcessingID.DisplayMember = "text"
        ProcessingID.DataSource = comboFillData
        ProcessingID.SelectedIndex = 0

        'Protocol combo box
        comboFillData = New isoCollection(Of isoListItem)
        comboFillData.Add(New isoListItem("mllp", "MLLP (Minimal Lower Level Protocol)"))
        comboFillData.Add(New isoListItem("mllp2", "MLLP2 (Minimal Lower Level Protocol, Version 2)"))
        Protocol.ValueMember = "value"
        Protocol.DisplayMember = "text"
        Protocol.DataSource = comboFillData

        'Response Mode combo box
        comboFillData = New isoCollection(Of isoListItem)
        comboFillData.Add(New isoListItem("HL7", "HL7"))
        comboFillData.Add(New isoListItem("SimpleByte", "Simple Byte"))
        ResponseMode.ValueMember = "value"
        ResponseMode.DisplayMember = "text"
        ResponseMode.DataSource = comboFillData

        'Logging Level
        comboFillData = New isoCollection(Of isoListItem)
        ' These values are strings; ValidateLogFile converts the selection to a number and applies
        ' a special limit when it is 4.
        comboFillData.Add(New isoListItem("1", "1 (Critical Only)"))
        comboFillData.Add(New isoListItem("2", "2 (Basic Logging)"))
        comboFillData.Add(New isoListItem("3", "3 (Troubleshooting)"))
        comboFillData.Add(New isoListItem("4", "4 (Advanced Troubleshooting)"))
        LoggingLevel.ValueMember = "value"
        LoggingLevel.DisplayMember = "text"
        LoggingLevel.DataSource = comboFillData
    End Sub

    ''' <summary>
    ''' Returns False only when the config file cannot be saved, leaving the form open. Changed
    ''' values are written into the node before the save is attempted, and each change is recorded
    ''' as a name, old value and new value for the audit log.
    ''' </summary>
    Private Function SaveToConfigFile() As Boolean
        Dim changesWereMade As Boolean = False
        Dim newValue As String
        Dim oldNewValues As New List(Of String())
        Dim childNode As XmlNode
        For Each childNode In transmitterHeadNode.ChildNodes
            Dim controlToSave As Control = Nothing
            For Each ctrl As Control In Controls
                If ctrl.Name = childNode.Name Then controlToSave = ctrl : Exit For
                If TypeOf (ctrl) Is GroupBox Then
                    For Each innerControl As Control In ctrl.Controls
                        If innerControl.Name = childNode.Name Then controlToSave = innerControl : Exit For
                    Next
                End If
            Next

            If TypeOf (controlToSave) Is CheckBox Then
                ' Comparing parsed Booleans means "true" and "True" are not counted as a change;
                ' the new value is always written as "True" or "False".
                If Convert.ToBoolean(childNode.InnerText) <> Convert.ToBoolean(DirectCast(controlToSave, CheckBox).Checked) Then
                    changesWereMade = True
                    newValue = Convert.ToBoolean(DirectCast(controlToSave, CheckBox).Checked).ToString()
                    If Not (IsNewTransmitter) Then oldNewValues.Add(New String() {childNode.Name, childNode.InnerText, newValue})
                    childNode.InnerText = newValue
                End If
            ElseIf TypeOf (controlToSave) Is ComboBox Then
                ' Requires the combo to have a selected item, since SelectedValue is converted to
                ' text here.
                newValue = DirectCast(controlToSave, ComboBox).SelectedValue.ToString
                If childNode.InnerText <> newValue Then
                    changesWereMade = True
                    If Not (IsNewTransmitter) Then oldNewValues.Add(New String() {childNode.Name, childNode.InnerText, newValue})
                    childNode.InnerText = newValue
                End If
            ElseIf Not (controlToSave Is Nothing) Then
                ' Plain text controls are compared exactly and case-sensitively, so a change of
                ' letter case alone counts as a change.
                If childNode.InnerText <> controlToSave.Text Then
                    changesWereMade = True
                    If Not (IsNewTransmitter) Then
                        If childNode.Name = "DisplayName" Then
                            ' A DisplayName change is placed first so it is logged before the
                            ' other changes; for example, Recipient and DisplayName edits are
                            ' logged as DisplayName, then Recipient.
                            oldNewValues.Insert(0, New String() {childNode.Name, childNode.InnerText, controlToSave.Text})
                        Else
                            oldNewValues.Add(New String() {childNode.Name, childNode.InnerText, controlToSave.Text})
                        End If
                    End If
                    childNode.InnerText = controlToSave.Text
                End If
            End If
        Next
        Dim logEntry() As String
        ' Audit entries are written before the file save is attempted, and all of them carry the
        ' display name currently shown on the form.
        For Each logEntry In oldNewValues
            Audit.AddLogEntry(currentHospital.Name, DisplayName.Text, "CHANGE", logEntry(0), logEntry(1), logEntry(2))
        Next
        Dim result As String = ""
        ' When the save fails, the returned message is shown and the form stays open for
        ' correction.
        If Garvefen.HL7.Config.SaveConfigFile(result) = False Then
            MsgBox(result)
            Return False
        Else
            If changesWereMade Or mapsChanged Then
                Me.Cursor = Cursors.WaitCursor
                Dim transmitterIsRunning As Boolean = False
                Try
                    ' The first attempt uses the existing proxy; on any error a new proxy is
                    ' created and the query retried once, and a second failure is treated as not
                    ' running, which suppresses the restart prompt.
                    transmitterIsRunning = hManager.IsTransmitterRunning(currentHospital.HospitalID, transmitterID)
                Catch ex As Exception
                    Try
                        'We've been disconnected from the server; perhaps the service was restarted at some point since this GUI started
                        hManager = DirectCast(Garvefen.RemotingHelper.CreateProxy(GetType(Garvefen.HL7.IHospitalManager)), Garvefen.HL7.IHospitalManager)
                        transmitterIsRunning = hManager.IsTransmitterRunning(currentHospital.HospitalID, transmitterID)
                    Catch exx As Exception
                        transmitterIsRunning = False
                    End Try
                End Try
                Me.Cursor = Cursors.Default
                If transmitterIsRunning Then
                    ' A restart is a stop followed by a start, each logged to the audit trail
                    ' before its remote call.
                    If MsgBox("The values you have changed will not take effect until you restart the transmitter. Do you want to restart the transmitter now?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        Audit.AddLogEntry(currentHospital.Name, DisplayName.Text, "STOP")
                        hManager.StopTransmitter(currentHospital.HospitalID, transmitterID)
                        Audit.AddLogEntry(currentHospital.Name, DisplayName.Text, "START")
                        hManager.StartTransmitter(currentHospital.HospitalID, transmitterID)
                    End If
                End If
            End If
            ' Success does not depend on whether the user accepts the restart.
            Return True
        End If
    End Function

#Region "Validate Fields"
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, so the user sees one message at a
    ''' time.
    ''' </summary>
    Private Function ValidateFields() As Boolean
        If ValidateBasicfields() = False Then
            Return False
        ElseIf ValidateLogFile = False Then
            Return False
        ElseIf ValidateProtocolSettings() = False Then
            Return False
        ElseIf ValidateResponseSettings() = False Then
            Return False
        Else
            Return True
        End If
    End Function
    Private Function ValidateBasicfields() As Boolean
        Dim OutboundNotesRequeryTimeValue As Integer
        Dim AppSettingsRefreshRateValue As Integer
        Dim DestinationPortValue As Integer
        ' The address must be 1 to 40 characters, split into exactly four dot-separated numeric
        ' parts of at most three characters, and then parse as an IPAddress; for example "10.0.0"
        ' fails the part count and "10.a.0.1" fails the numeric test.
        If DestinationIP.Text.Length < 1 OrElse DestinationIP.Text.Length > 40 Then
            MsgBox("Invalid Destination IP Address")
            Return False
        End If
        Dim ipParts() As String = DestinationIP.Text.Split(New Char() {"."c})
        If (ipParts.Length) <> 4 Then MsgBox("Invalid IP Address") : Return False
        For Each ipPart As String In ipParts
            If ipPart.Length > 3 OrElse Not (IsNumeric(ipPart)) Then
                MsgBox("Invalid Destination IP Address")
                Return False
            End If
        Next
        Try
            Net.IPAddress.Parse(DestinationIP.Text)
        Catch ex As Exception
            MsgBox("Invalid Destination IP Address")
            Return False
        End Try
        ' Port text is limited to 1 to 5 characters and a value from 1 to 65535.
        If DestinationPort.Text.Length < 1 OrElse DestinationPort.Text.Length > 5 Then
            MsgBox("Destination Port must be between 1 and 65,535")
            Return False
        ElseIf Not Int32.TryParse(DestinationPort.Text, DestinationPortValue) OrElse DestinationPortValue < 1 OrElse DestinationPortValue > 65535 Then
            MsgBox("Destination Port must be between 1 and 65,535")
            Return False
        ElseIf Int32.TryParse(OutboundNotesRequeryTime.Text, OutboundNotesRequeryTimeValue) Then
            If OutboundNotesRequeryTimeValue < 1 Or OutboundNotesRequeryTimeValue > 3600 Then
                OutboundNotesRequeryTime.Focus()
                MsgBox("Check for Transmissions Every N seconds must be between 1 and 3600 seconds (1 hour).")
                Return False
            End If
        Else
            OutboundNotesRequeryTime.Focus()
            MsgBox("Transmitter Sleep Time must be a valid number.")
            Return False
        End If
        ' The settings refresh rate must parse as a whole number from 1 to 99 minutes.
        If Int32.TryParse(AppSettingsRefreshRate.Text, AppSettingsRefreshRateValue) Then
            If AppSettingsRefreshRateValue < 1 Or AppSettingsRefreshRateValue > 99 Then
                AppSettingsRefreshRate.Focus()
                MsgBox("Read Application Settings Every N minutes must be between 1 and 99 minutes.")
                Return False
            End If
        Else
            AppSettingsRefreshRate.Focus()
            MsgBox("Read Application Settings Every N minutes must be a valid number.")
            Return False
        End If
        ' No other TransmitterConfig node of this hospital may have the same Recipient and
        ' TransmissionType; the current node is skipped by reference, and Recipient is compared
        ' exactly and case-sensitively.
        Dim nodeList As XmlNodeList = currentHospital.configurationNode.SelectNodes("TransmitterConfig")
        For Each otherNode As XmlNode In nodeList
            If Not (otherNode Is TransmitterNode) Then
                If otherNode.SelectSingleNode("Recipient").InnerText = Recipient.Text AndAlso _
                    otherNode.SelectSingleNode("TransmissionType").InnerText = TransmitterNode.SelectSingleNode("TransmissionType").InnerText Then
                    MsgBox("There already exists a transmitter of this Data Type with the Recipient """ & Recipient.Text & """.")
                    Return False
                End If
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' The purge days must be numeric; at logging level 4 at most 2 days are allowed, so level 4
    ''' with 3 days is rejected while level 3 with 30 days passes.
    ''' </summary>
    Private Function ValidateLogFile() As Boolean
        If Not (IsNumeric(NumDaysBeforePurge.Text)) Then
            MsgBox("Number of days to keep log must be numeric")
            Return False
        ElseIf IsNumeric(LoggingLevel.SelectedValue) Then
            If Convert.ToInt32(LoggingLevel.SelectedValue) = 4 Then
                If IsNumeric(NumDaysBeforePurge.Text) AndAlso Convert.ToInt32(NumDaysBeforePurge.Text) > 2 Then
                    MsgBox("When the Logging Level is set to 4, the maximum number of days allowed to keep the log is 2.")
                    Return False
                End If
            End If
        End If
        Return True
    End Function
    Private Function ValidateProtocolSettings() As Boolean
        ' A custom protocol needs both block characters filled in.
        If Protocol.SelectedValue.ToString.ToLower = "custom" Then
            If StartBlockChar.Text.Length < 1 Then
                MsgBox("If you choose a custom protocol you must enter a Start Block Char")
                Return False
            ElseIf EndBlockChar.Text.Length < 1 Then
                MsgBox("If you choose a custom protocol you must enter an End Block Char")
                Return False
            End If
        End If
        'Validate the HL7 version
        If HL7Version.Text.Length < 1 Then
            MsgBox("If you choose to validate the HL7 version you must enter a comma-separated list of allowable versions.")
            Return False
        ElseIf HL7Version.Text.Contains(",") Then
            MsgBox("You must choose a specific HL7 version.  You may not enter more than 1.")
            Return False
        End If
        Return True
    End Function
    Private Function ValidateResponseSettings() As Boolean
        ' Both response values must be numeric even when acknowledgment is switched off and the
        ' fields are disabled.
        If Not (IsNumeric(AckTimeout.Text)) Then
            MsgBox("Ack Timeout must be numeric")
            Return False
        ElseIf Not (IsNumeric(NumRetries.Text)) Then
            MsgBox("Num Retries must be numeric")
            Return False
        End If
        Return True
    End Function
#End Region
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The node is only changed in SaveToConfigFile, so cancelling leaves the configuration as
        ' it was loaded.
        If MsgBox("Are you sure you want to cancel your changes?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The form closes only when validation and the file save both succeed.
        If ValidateFields() Then
            If SaveToConfigFile() Then
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub
    Private Sub cmdMaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMaps.Click
        Dim adoObj As New Garvefen.HL7.HL7ADO(currentHospital.ConnectionString)
        ' The map is loaded from the hospital database by hospital and transmitter ID; any error
        ' reported by the data object ends the program.
        Dim thisMap As Garvefen.HL7.HL7Map = adoObj.GetTransmitterMap(currentHospital.HospitalID, currentHospital.GetApplicationFields, transmitterID.ToString)
        If adoObj.HasError Then
            MsgBox("An unexpected error occurred.  Please contact Garvefen Technical Support and report the following error: " & adoObj.ErrorMessage & ".  This program will now end")
            End
        End If

        Using configureMap As New frmConfigureMap
            configureMap.Map = thisMap
            configureMap.DisplayName = DisplayName.Text
            configureMap.IsNewMap = IsNewTransmitter
            configureMap.ShowDialog()
            ' Recording a saved map makes SaveToConfigFile offer a restart even when no field on
            ' this form changed.
            If configureMap.MapSaved Then
                mapsChanged = True
            End If
        End Using
    End Sub
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        Help.ShowHelp(Me, gHelpFileName, HelpNavigator.Topic, "Configure_Transmitter_Form.htm")
    End Sub
    Private Sub Protocol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Protocol.SelectedIndexChanged
        ' Block-character fields are hidden for any protocol other than "custom".
        If Protocol.SelectedValue.ToString.ToLower <> "custom" Then
            StartBlockChar.Visible = False
            EndBlockChar.Visible = False
            lblStartBlock.Visible = False
            lblEndBlock.Visible = False
        End If
    End Sub
    Private Sub ExpectAcknowledgment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpectAcknowledgment.CheckedChanged
        ' The response mode, retry count and timeout only apply when an acknowledgment is
        ' expected, so they are enabled together with the checkbox.
        If ExpectAcknowledgment.Checked Then
            ResponseMode.Enabled = True
            NumRetries.Enabled = True
            AckTimeout.Enabled = True
        Else
            ResponseMode.Enabled = False
            NumRetries.Enabled = False
            AckTimeout.Enabled = False
        End If
    End Sub
    Private Sub Recipient_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Recipient.TextChanged
        RefreshName()
    End Sub
    Private Sub RefreshName()
        ' For example DataType "Note" and Recipient "Lab" give "Note - Lab"; this runs on every
        ' Recipient change, so it replaces any DisplayName loaded from the node.
        DisplayName.Text = DataType.Text & " - " & Recipient.Text
    End Sub
End Class
