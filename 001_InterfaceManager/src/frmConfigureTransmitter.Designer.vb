<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigureTransmitter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ExpectAcknowledgment = New System.Windows.Forms.CheckBox()
        Me.NumRetries = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.AckTimeout = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ResponseMode = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.IncludeFinalSegmentTerminator = New System.Windows.Forms.CheckBox()
        Me.Protocol = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.EndBlockChar = New System.Windows.Forms.TextBox()
        Me.HL7Version = New System.Windows.Forms.TextBox()
        Me.lblEndBlock = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.StartBlockChar = New System.Windows.Forms.TextBox()
        Me.ProcessingID = New System.Windows.Forms.ComboBox()
        Me.lblStartBlock = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DestinationPort = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DestinationIP = New System.Windows.Forms.TextBox()
        Me.noPageTitle = New System.Windows.Forms.Label()
        Me.lblHospitalName = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdMaps = New System.Windows.Forms.Button()
        Me.lblChanges = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumDaysBeforePurge = New System.Windows.Forms.TextBox()
        Me.AutoStart = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LoggingLevel = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Recipient = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.DisplayName = New System.Windows.Forms.Label()
        Me.DataType = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.OutboundNotesRequeryTime = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.AppSettingsRefreshRate = New System.Windows.Forms.TextBox()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ExpectAcknowledgment)
        Me.GroupBox3.Controls.Add(Me.NumRetries)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.AckTimeout)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.ResponseMode)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Location = New System.Drawing.Point(92, 347)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(686, 80)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Response Settings"
        '
        'ExpectAcknowledgment
        '
        Me.ExpectAcknowledgment.AutoSize = True
        Me.ExpectAcknowledgment.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ExpectAcknowledgment.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ExpectAcknowledgment.Location = New System.Drawing.Point(137, 18)
        Me.ExpectAcknowledgment.Name = "ExpectAcknowledgment"
        Me.ExpectAcknowledgment.Size = New System.Drawing.Size(144, 17)
        Me.ExpectAcknowledgment.TabIndex = 0
        Me.ExpectAcknowledgment.Text = "Expect Acknowledgment"
        Me.ExpectAcknowledgment.UseVisualStyleBackColor = True
        '
        'NumRetries
        '
        Me.NumRetries.Location = New System.Drawing.Point(505, 45)
        Me.NumRetries.Name = "NumRetries"
        Me.NumRetries.Size = New System.Drawing.Size(63, 20)
        Me.NumRetries.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(437, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 88
        Me.Label6.Text = "Num Retries"
        '
        'AckTimeout
        '
        Me.AckTimeout.Location = New System.Drawing.Point(505, 19)
        Me.AckTimeout.Name = "AckTimeout"
        Me.AckTimeout.Size = New System.Drawing.Size(63, 20)
        Me.AckTimeout.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(437, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 86
        Me.Label3.Text = "Ack Timeout"
        '
        'ResponseMode
        '
        Me.ResponseMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ResponseMode.FormattingEnabled = True
        Me.ResponseMode.Items.AddRange(New Object() {"HL7", "Simple Byte"})
        Me.ResponseMode.Location = New System.Drawing.Point(171, 41)
        Me.ResponseMode.Name = "ResponseMode"
        Me.ResponseMode.Size = New System.Drawing.Size(137, 21)
        Me.ResponseMode.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(77, 44)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(88, 13)
        Me.Label18.TabIndex = 71
        Me.Label18.Text = "Response Mode:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.IncludeFinalSegmentTerminator)
        Me.GroupBox1.Controls.Add(Me.Protocol)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.EndBlockChar)
        Me.GroupBox1.Controls.Add(Me.HL7Version)
        Me.GroupBox1.Controls.Add(Me.lblEndBlock)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.StartBlockChar)
        Me.GroupBox1.Controls.Add(Me.ProcessingID)
        Me.GroupBox1.Controls.Add(Me.lblStartBlock)
        Me.GroupBox1.Location = New System.Drawing.Point(92, 214)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(686, 109)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "HL7 / Protocol Settings"
        '
        'IncludeFinalSegmentTerminator
        '
        Me.IncludeFinalSegmentTerminator.AutoSize = True
        Me.IncludeFinalSegmentTerminator.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IncludeFinalSegmentTerminator.Location = New System.Drawing.Point(448, 78)
        Me.IncludeFinalSegmentTerminator.Name = "IncludeFinalSegmentTerminator"
        Me.IncludeFinalSegmentTerminator.Size = New System.Drawing.Size(184, 17)
        Me.IncludeFinalSegmentTerminator.TabIndex = 5
        Me.IncludeFinalSegmentTerminator.Text = "Include Final Segment Terminator"
        Me.IncludeFinalSegmentTerminator.UseVisualStyleBackColor = True
        '
        'Protocol
        '
        Me.Protocol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Protocol.FormattingEnabled = True
        Me.Protocol.Items.AddRange(New Object() {"MLLP (Minimal Lower Level Protocol)", "MLLP2 (Minimal Lower Level Protocol, Version 2)", "Custom (Start and End Block)"})
        Me.Protocol.Location = New System.Drawing.Point(73, 20)
        Me.Protocol.Name = "Protocol"
        Me.Protocol.Size = New System.Drawing.Size(269, 21)
        Me.Protocol.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(18, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 13)
        Me.Label13.TabIndex = 88
        Me.Label13.Text = "Protocol:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(431, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 13)
        Me.Label5.TabIndex = 79
        Me.Label5.Text = "HL7 Version:"
        '
        'EndBlockChar
        '
        Me.EndBlockChar.Location = New System.Drawing.Point(114, 68)
        Me.EndBlockChar.Name = "EndBlockChar"
        Me.EndBlockChar.Size = New System.Drawing.Size(63, 20)
        Me.EndBlockChar.TabIndex = 2
        '
        'HL7Version
        '
        Me.HL7Version.Location = New System.Drawing.Point(505, 23)
        Me.HL7Version.Name = "HL7Version"
        Me.HL7Version.Size = New System.Drawing.Size(134, 20)
        Me.HL7Version.TabIndex = 3
        '
        'lblEndBlock
        '
        Me.lblEndBlock.AutoSize = True
        Me.lblEndBlock.Location = New System.Drawing.Point(46, 72)
        Me.lblEndBlock.Name = "lblEndBlock"
        Me.lblEndBlock.Size = New System.Drawing.Size(59, 13)
        Me.lblEndBlock.TabIndex = 86
        Me.lblEndBlock.Text = "End Block:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(400, 51)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 13)
        Me.Label9.TabIndex = 81
        Me.Label9.Text = "HL7 Processing ID:"
        '
        'StartBlockChar
        '
        Me.StartBlockChar.Location = New System.Drawing.Point(114, 45)
        Me.StartBlockChar.Name = "StartBlockChar"
        Me.StartBlockChar.Size = New System.Drawing.Size(63, 20)
        Me.StartBlockChar.TabIndex = 1
        '
        'ProcessingID
        '
        Me.ProcessingID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProcessingID.FormattingEnabled = True
        Me.ProcessingID.Items.AddRange(New Object() {"P (Production)", "T (Training)", "D (Debugging)"})
        Me.ProcessingID.Location = New System.Drawing.Point(505, 48)
        Me.ProcessingID.Name = "ProcessingID"
        Me.ProcessingID.Size = New System.Drawing.Size(134, 21)
        Me.ProcessingID.TabIndex = 4
        '
        'lblStartBlock
        '
        Me.lblStartBlock.AutoSize = True
        Me.lblStartBlock.Location = New System.Drawing.Point(46, 49)
        Me.lblStartBlock.Name = "lblStartBlock"
        Me.lblStartBlock.Size = New System.Drawing.Size(62, 13)
        Me.lblStartBlock.TabIndex = 84
        Me.lblStartBlock.Text = "Start Block:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(305, 149)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(29, 13)
        Me.Label17.TabIndex = 69
        Me.Label17.Text = "Port:"
        '
        'DestinationPort
        '
        Me.DestinationPort.Location = New System.Drawing.Point(338, 145)
        Me.DestinationPort.Name = "DestinationPort"
        Me.DestinationPort.Size = New System.Drawing.Size(63, 20)
        Me.DestinationPort.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(38, 149)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(111, 13)
        Me.Label16.TabIndex = 67
        Me.Label16.Text = """Send to"" IP Address:"
        '
        'DestinationIP
        '
        Me.DestinationIP.Location = New System.Drawing.Point(153, 145)
        Me.DestinationIP.Name = "DestinationIP"
        Me.DestinationIP.Size = New System.Drawing.Size(146, 20)
        Me.DestinationIP.TabIndex = 1
        '
        'noPageTitle
        '
        Me.noPageTitle.AutoSize = True
        Me.noPageTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.noPageTitle.Location = New System.Drawing.Point(324, 9)
        Me.noPageTitle.Name = "noPageTitle"
        Me.noPageTitle.Size = New System.Drawing.Size(211, 24)
        Me.noPageTitle.TabIndex = 64
        Me.noPageTitle.Text = "Configure Transmitter"
        '
        'lblHospitalName
        '
        Me.lblHospitalName.AutoSize = True
        Me.lblHospitalName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHospitalName.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblHospitalName.Location = New System.Drawing.Point(122, 42)
        Me.lblHospitalName.Name = "lblHospitalName"
        Me.lblHospitalName.Size = New System.Drawing.Size(134, 13)
        Me.lblHospitalName.TabIndex = 82
        Me.lblHospitalName.Text = "Sample Hospital Name"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(29, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 13)
        Me.Label8.TabIndex = 81
        Me.Label8.Text = "Hospital Name:"
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(501, 501)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(110, 23)
        Me.cmdHelp.TabIndex = 12
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(382, 501)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(110, 23)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(263, 501)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 23)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "Save and Close"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdMaps
        '
        Me.cmdMaps.Location = New System.Drawing.Point(347, 451)
        Me.cmdMaps.Name = "cmdMaps"
        Me.cmdMaps.Size = New System.Drawing.Size(180, 30)
        Me.cmdMaps.TabIndex = 9
        Me.cmdMaps.Text = "Configure Map"
        Me.cmdMaps.UseVisualStyleBackColor = True
        '
        'lblChanges
        '
        Me.lblChanges.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblChanges.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanges.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblChanges.Location = New System.Drawing.Point(130, 543)
        Me.lblChanges.Name = "lblChanges"
        Me.lblChanges.Size = New System.Drawing.Size(598, 13)
        Me.lblChanges.TabIndex = 116
        Me.lblChanges.Text = "Changes to these settings will not take effect until you restart the transmitter " & _
            "for this hospital"
        Me.lblChanges.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(452, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(198, 13)
        Me.Label1.TabIndex = 118
        Me.Label1.Text = "Num Days to Keep Logs Before Purging:"
        '
        'NumDaysBeforePurge
        '
        Me.NumDaysBeforePurge.Location = New System.Drawing.Point(652, 119)
        Me.NumDaysBeforePurge.Name = "NumDaysBeforePurge"
        Me.NumDaysBeforePurge.Size = New System.Drawing.Size(54, 20)
        Me.NumDaysBeforePurge.TabIndex = 5
        '
        'AutoStart
        '
        Me.AutoStart.AutoSize = True
        Me.AutoStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoStart.Location = New System.Drawing.Point(91, 173)
        Me.AutoStart.Name = "AutoStart"
        Me.AutoStart.Size = New System.Drawing.Size(309, 17)
        Me.AutoStart.TabIndex = 3
        Me.AutoStart.Text = "Automatically Start When Interface Program (Process) Starts"
        Me.AutoStart.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(458, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 121
        Me.Label2.Text = "Logging Level:"
        '
        'LoggingLevel
        '
        Me.LoggingLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LoggingLevel.FormattingEnabled = True
        Me.LoggingLevel.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.LoggingLevel.Location = New System.Drawing.Point(538, 84)
        Me.LoggingLevel.Name = "LoggingLevel"
        Me.LoggingLevel.Size = New System.Drawing.Size(168, 21)
        Me.LoggingLevel.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(94, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 123
        Me.Label4.Text = "Recipient:"
        '
        'Recipient
        '
        Me.Recipient.Location = New System.Drawing.Point(153, 119)
        Me.Recipient.Name = "Recipient"
        Me.Recipient.Size = New System.Drawing.Size(247, 20)
        Me.Recipient.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(29, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 13)
        Me.Label7.TabIndex = 125
        Me.Label7.Text = "Transmitter Name:"
        '
        'DisplayName
        '
        Me.DisplayName.AutoSize = True
        Me.DisplayName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayName.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.DisplayName.Location = New System.Drawing.Point(122, 64)
        Me.DisplayName.Name = "DisplayName"
        Me.DisplayName.Size = New System.Drawing.Size(151, 13)
        Me.DisplayName.TabIndex = 126
        Me.DisplayName.Text = "Sample Transmitter Name"
        '
        'DataType
        '
        Me.DataType.AutoSize = True
        Me.DataType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataType.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.DataType.Location = New System.Drawing.Point(122, 88)
        Me.DataType.Name = "DataType"
        Me.DataType.Size = New System.Drawing.Size(36, 13)
        Me.DataType.TabIndex = 128
        Me.DataType.Text = "MDM"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(56, 88)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 13)
        Me.Label14.TabIndex = 127
        Me.Label14.Text = "Data Type:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(498, 149)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(152, 13)
        Me.Label10.TabIndex = 129
        Me.Label10.Text = "Check for Transmissions Every"
        '
        'OutboundNotesRequeryTime
        '
        Me.OutboundNotesRequeryTime.Location = New System.Drawing.Point(652, 145)
        Me.OutboundNotesRequeryTime.Name = "OutboundNotesRequeryTime"
        Me.OutboundNotesRequeryTime.Size = New System.Drawing.Size(54, 20)
        Me.OutboundNotesRequeryTime.TabIndex = 6
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(708, 149)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 130
        Me.Label11.Text = "seconds"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(708, 175)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 13)
        Me.Label12.TabIndex = 133
        Me.Label12.Text = "minutes"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(491, 175)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(159, 13)
        Me.Label15.TabIndex = 132
        Me.Label15.Text = "Read Application Settings Every"
        '
        'AppSettingsRefreshRate
        '
        Me.AppSettingsRefreshRate.Location = New System.Drawing.Point(652, 171)
        Me.AppSettingsRefreshRate.MaxLength = 2
        Me.AppSettingsRefreshRate.Name = "AppSettingsRefreshRate"
        Me.AppSettingsRefreshRate.Size = New System.Drawing.Size(54, 20)
        Me.AppSettingsRefreshRate.TabIndex = 7
        '
        'frmConfigureTransmitter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(858, 562)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.AppSettingsRefreshRate)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.OutboundNotesRequeryTime)
        Me.Controls.Add(Me.DataType)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.DisplayName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Recipient)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LoggingLevel)
        Me.Controls.Add(Me.AutoStart)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumDaysBeforePurge)
        Me.Controls.Add(Me.lblChanges)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdMaps)
        Me.Controls.Add(Me.lblHospitalName)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.DestinationPort)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.DestinationIP)
        Me.Controls.Add(Me.noPageTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigureTransmitter"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configure Transmitter"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ResponseMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Protocol As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents EndBlockChar As System.Windows.Forms.TextBox
    Friend WithEvents HL7Version As System.Windows.Forms.TextBox
    Friend WithEvents lblEndBlock As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents StartBlockChar As System.Windows.Forms.TextBox
    Friend WithEvents ProcessingID As System.Windows.Forms.ComboBox
    Friend WithEvents lblStartBlock As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DestinationPort As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents DestinationIP As System.Windows.Forms.TextBox
    Friend WithEvents noPageTitle As System.Windows.Forms.Label
    Friend WithEvents AckTimeout As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumRetries As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblHospitalName As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdMaps As System.Windows.Forms.Button
    Friend WithEvents ExpectAcknowledgment As System.Windows.Forms.CheckBox
    Friend WithEvents lblChanges As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumDaysBeforePurge As System.Windows.Forms.TextBox
    Friend WithEvents AutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LoggingLevel As System.Windows.Forms.ComboBox
    Friend WithEvents IncludeFinalSegmentTerminator As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Recipient As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DisplayName As System.Windows.Forms.Label
    Friend WithEvents DataType As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents OutboundNotesRequeryTime As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents AppSettingsRefreshRate As System.Windows.Forms.TextBox

End Class
