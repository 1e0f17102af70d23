<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigureReceiver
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
        Me.noPageTitle = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IPAddress = New System.Windows.Forms.TextBox()
        Me.Port = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.MaxSimultaneousConnectionsFromOneEndpoint = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.IncludeFinalSegmentTerminator = New System.Windows.Forms.CheckBox()
        Me.ValidateProcessingID = New System.Windows.Forms.CheckBox()
        Me.Protocol = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.EndBlockChar = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.StartBlockChar = New System.Windows.Forms.TextBox()
        Me.ProcessingID = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Filters = New System.Windows.Forms.GroupBox()
        Me.AcceptedDepartmentsDailyData = New System.Windows.Forms.TextBox()
        Me.lblDailyDataDepartments = New System.Windows.Forms.Label()
        Me.ValidateDepartmentsDailyData = New System.Windows.Forms.CheckBox()
        Me.AcceptedDepartmentsMonitors = New System.Windows.Forms.TextBox()
        Me.lblMonitorsDepts = New System.Windows.Forms.Label()
        Me.ValidateDepartmentsMonitors = New System.Windows.Forms.CheckBox()
        Me.AppendRoomToDeptFilter = New System.Windows.Forms.CheckBox()
        Me.AcceptedDepartmentsORU = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.AcceptedDepartmentsADT = New System.Windows.Forms.TextBox()
        Me.ValidateDepartmentsORU = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ValidateDepartmentsADT = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.UseMessageEventInAck = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.AlwaysSendAck = New System.Windows.Forms.CheckBox()
        Me.SendAcknowledgment = New System.Windows.Forms.CheckBox()
        Me.ResponseMode = New System.Windows.Forms.ComboBox()
        Me.ApplicationName = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ResponseHL7Version = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmdMaps = New System.Windows.Forms.Button()
        Me.lblHospitalName = New System.Windows.Forms.Label()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.lblChanges = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumDaysBeforePurge = New System.Windows.Forms.TextBox()
        Me.AutoStart = New System.Windows.Forms.CheckBox()
        Me.LogIgnoredHL7 = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LoggingLevel = New System.Windows.Forms.ComboBox()
        Me.grpBirthData = New System.Windows.Forms.GroupBox()
        Me.ORUBirthInfoCodes = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ORUBirthInfoField = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.AppSettingsRefreshRate = New System.Windows.Forms.TextBox()
        Me.lblBirthDataPorts = New System.Windows.Forms.Label()
        Me.BTHPort = New System.Windows.Forms.TextBox()
        Me.lblMonitorsPorts = New System.Windows.Forms.Label()
        Me.MonitorPort = New System.Windows.Forms.TextBox()
        Me.lblDailyDataPorts = New System.Windows.Forms.Label()
        Me.DailyDataPort = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.Filters.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpBirthData.SuspendLayout()
        Me.SuspendLayout()
        '
        'noPageTitle
        '
        Me.noPageTitle.AutoSize = True
        Me.noPageTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.noPageTitle.Location = New System.Drawing.Point(362, 9)
        Me.noPageTitle.Name = "noPageTitle"
        Me.noPageTitle.Size = New System.Drawing.Size(190, 24)
        Me.noPageTitle.TabIndex = 0
        Me.noPageTitle.Text = "Configure Receiver"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(28, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Hospital Name:"
        '
        'IPAddress
        '
        Me.IPAddress.Location = New System.Drawing.Point(171, 58)
        Me.IPAddress.Name = "IPAddress"
        Me.IPAddress.Size = New System.Drawing.Size(146, 20)
        Me.IPAddress.TabIndex = 0
        '
        'Port
        '
        Me.Port.Location = New System.Drawing.Point(119, 83)
        Me.Port.Name = "Port"
        Me.Port.Size = New System.Drawing.Size(63, 20)
        Me.Port.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.MaxSimultaneousConnectionsFromOneEndpoint)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.IncludeFinalSegmentTerminator)
        Me.GroupBox1.Controls.Add(Me.ValidateProcessingID)
        Me.GroupBox1.Controls.Add(Me.Protocol)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.EndBlockChar)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.StartBlockChar)
        Me.GroupBox1.Controls.Add(Me.ProcessingID)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Location = New System.Drawing.Point(91, 133)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(735, 136)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "HL7 / Protocol Settings"
        '
        'MaxSimultaneousConnectionsFromOneEndpoint
        '
        Me.MaxSimultaneousConnectionsFromOneEndpoint.Location = New System.Drawing.Point(555, 86)
        Me.MaxSimultaneousConnectionsFromOneEndpoint.Name = "MaxSimultaneousConnectionsFromOneEndpoint"
        Me.MaxSimultaneousConnectionsFromOneEndpoint.Size = New System.Drawing.Size(63, 20)
        Me.MaxSimultaneousConnectionsFromOneEndpoint.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(415, 89)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 13)
        Me.Label6.TabIndex = 96
        Me.Label6.Text = "Max Duplicate Connections"
        '
        'IncludeFinalSegmentTerminator
        '
        Me.IncludeFinalSegmentTerminator.AutoSize = True
        Me.IncludeFinalSegmentTerminator.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IncludeFinalSegmentTerminator.Location = New System.Drawing.Point(48, 108)
        Me.IncludeFinalSegmentTerminator.Name = "IncludeFinalSegmentTerminator"
        Me.IncludeFinalSegmentTerminator.Size = New System.Drawing.Size(184, 17)
        Me.IncludeFinalSegmentTerminator.TabIndex = 3
        Me.IncludeFinalSegmentTerminator.Text = "Include Final Segment Terminator"
        Me.IncludeFinalSegmentTerminator.UseVisualStyleBackColor = True
        '
        'ValidateProcessingID
        '
        Me.ValidateProcessingID.AutoSize = True
        Me.ValidateProcessingID.Location = New System.Drawing.Point(423, 34)
        Me.ValidateProcessingID.Name = "ValidateProcessingID"
        Me.ValidateProcessingID.Size = New System.Drawing.Size(133, 17)
        Me.ValidateProcessingID.TabIndex = 6
        Me.ValidateProcessingID.Text = "Validate Processing ID"
        Me.ValidateProcessingID.UseVisualStyleBackColor = True
        '
        'Protocol
        '
        Me.Protocol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Protocol.FormattingEnabled = True
        Me.Protocol.Items.AddRange(New Object() {"MLLP (Minimal Lower Level Protocol)", "MLLP2 (Minimal Lower Level Protocol, Version 2)", "Custom (Start and End Block)"})
        Me.Protocol.Location = New System.Drawing.Point(103, 30)
        Me.Protocol.Name = "Protocol"
        Me.Protocol.Size = New System.Drawing.Size(269, 21)
        Me.Protocol.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(48, 33)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 13)
        Me.Label13.TabIndex = 88
        Me.Label13.Text = "Protocol:"
        '
        'EndBlockChar
        '
        Me.EndBlockChar.Location = New System.Drawing.Point(144, 78)
        Me.EndBlockChar.Name = "EndBlockChar"
        Me.EndBlockChar.Size = New System.Drawing.Size(63, 20)
        Me.EndBlockChar.TabIndex = 2
        Me.EndBlockChar.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(76, 82)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 13)
        Me.Label12.TabIndex = 86
        Me.Label12.Text = "End Block:"
        Me.Label12.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(450, 60)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 13)
        Me.Label9.TabIndex = 81
        Me.Label9.Text = "HL7 Processing ID:"
        '
        'StartBlockChar
        '
        Me.StartBlockChar.Location = New System.Drawing.Point(144, 55)
        Me.StartBlockChar.Name = "StartBlockChar"
        Me.StartBlockChar.Size = New System.Drawing.Size(63, 20)
        Me.StartBlockChar.TabIndex = 1
        Me.StartBlockChar.Visible = False
        '
        'ProcessingID
        '
        Me.ProcessingID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProcessingID.FormattingEnabled = True
        Me.ProcessingID.Items.AddRange(New Object() {"P (Production)", "T (Training)", "D (Debugging)"})
        Me.ProcessingID.Location = New System.Drawing.Point(555, 56)
        Me.ProcessingID.Name = "ProcessingID"
        Me.ProcessingID.Size = New System.Drawing.Size(137, 21)
        Me.ProcessingID.TabIndex = 7
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(76, 59)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 13)
        Me.Label11.TabIndex = 84
        Me.Label11.Text = "Start Block:"
        Me.Label11.Visible = False
        '
        'Filters
        '
        Me.Filters.Controls.Add(Me.AcceptedDepartmentsDailyData)
        Me.Filters.Controls.Add(Me.lblDailyDataDepartments)
        Me.Filters.Controls.Add(Me.ValidateDepartmentsDailyData)
        Me.Filters.Controls.Add(Me.AcceptedDepartmentsMonitors)
        Me.Filters.Controls.Add(Me.lblMonitorsDepts)
        Me.Filters.Controls.Add(Me.ValidateDepartmentsMonitors)
        Me.Filters.Controls.Add(Me.AppendRoomToDeptFilter)
        Me.Filters.Controls.Add(Me.AcceptedDepartmentsORU)
        Me.Filters.Controls.Add(Me.Label14)
        Me.Filters.Controls.Add(Me.AcceptedDepartmentsADT)
        Me.Filters.Controls.Add(Me.ValidateDepartmentsORU)
        Me.Filters.Controls.Add(Me.Label8)
        Me.Filters.Controls.Add(Me.ValidateDepartmentsADT)
        Me.Filters.Location = New System.Drawing.Point(475, 275)
        Me.Filters.Name = "Filters"
        Me.Filters.Size = New System.Drawing.Size(351, 285)
        Me.Filters.TabIndex = 9
        Me.Filters.TabStop = False
        Me.Filters.Text = "Filters"
        '
        'AcceptedDepartmentsDailyData
        '
        Me.AcceptedDepartmentsDailyData.Enabled = False
        Me.AcceptedDepartmentsDailyData.Location = New System.Drawing.Point(155, 200)
        Me.AcceptedDepartmentsDailyData.Name = "AcceptedDepartmentsDailyData"
        Me.AcceptedDepartmentsDailyData.Size = New System.Drawing.Size(163, 20)
        Me.AcceptedDepartmentsDailyData.TabIndex = 102
        '
        'lblDailyDataDepartments
        '
        Me.lblDailyDataDepartments.Location = New System.Drawing.Point(39, 203)
        Me.lblDailyDataDepartments.Name = "lblDailyDataDepartments"
        Me.lblDailyDataDepartments.Size = New System.Drawing.Size(110, 13)
        Me.lblDailyDataDepartments.TabIndex = 103
        Me.lblDailyDataDepartments.Text = "Daily Data Depts"
        Me.lblDailyDataDepartments.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ValidateDepartmentsDailyData
        '
        Me.ValidateDepartmentsDailyData.AutoSize = True
        Me.ValidateDepartmentsDailyData.Location = New System.Drawing.Point(24, 182)
        Me.ValidateDepartmentsDailyData.Name = "ValidateDepartmentsDailyData"
        Me.ValidateDepartmentsDailyData.Size = New System.Drawing.Size(179, 17)
        Me.ValidateDepartmentsDailyData.TabIndex = 101
        Me.ValidateDepartmentsDailyData.Text = "Validate Daily Data Departments"
        Me.ValidateDepartmentsDailyData.UseVisualStyleBackColor = True
        '
        'AcceptedDepartmentsMonitors
        '
        Me.AcceptedDepartmentsMonitors.Enabled = False
        Me.AcceptedDepartmentsMonitors.Location = New System.Drawing.Point(155, 153)
        Me.AcceptedDepartmentsMonitors.Name = "AcceptedDepartmentsMonitors"
        Me.AcceptedDepartmentsMonitors.Size = New System.Drawing.Size(163, 20)
        Me.AcceptedDepartmentsMonitors.TabIndex = 5
        '
        'lblMonitorsDepts
        '
        Me.lblMonitorsDepts.Location = New System.Drawing.Point(70, 156)
        Me.lblMonitorsDepts.Name = "lblMonitorsDepts"
        Me.lblMonitorsDepts.Size = New System.Drawing.Size(79, 13)
        Me.lblMonitorsDepts.TabIndex = 100
        Me.lblMonitorsDepts.Text = "Monitors Depts"
        Me.lblMonitorsDepts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ValidateDepartmentsMonitors
        '
        Me.ValidateDepartmentsMonitors.AutoSize = True
        Me.ValidateDepartmentsMonitors.Location = New System.Drawing.Point(24, 135)
        Me.ValidateDepartmentsMonitors.Name = "ValidateDepartmentsMonitors"
        Me.ValidateDepartmentsMonitors.Size = New System.Drawing.Size(170, 17)
        Me.ValidateDepartmentsMonitors.TabIndex = 4
        Me.ValidateDepartmentsMonitors.Text = "Validate Monitors Departments"
        Me.ValidateDepartmentsMonitors.UseVisualStyleBackColor = True
        '
        'AppendRoomToDeptFilter
        '
        Me.AppendRoomToDeptFilter.AutoSize = True
        Me.AppendRoomToDeptFilter.Location = New System.Drawing.Point(24, 227)
        Me.AppendRoomToDeptFilter.Name = "AppendRoomToDeptFilter"
        Me.AppendRoomToDeptFilter.Size = New System.Drawing.Size(209, 17)
        Me.AppendRoomToDeptFilter.TabIndex = 6
        Me.AppendRoomToDeptFilter.Text = "Append Room to Department for Filters"
        Me.AppendRoomToDeptFilter.UseVisualStyleBackColor = True
        '
        'AcceptedDepartmentsORU
        '
        Me.AcceptedDepartmentsORU.Enabled = False
        Me.AcceptedDepartmentsORU.Location = New System.Drawing.Point(155, 108)
        Me.AcceptedDepartmentsORU.Name = "AcceptedDepartmentsORU"
        Me.AcceptedDepartmentsORU.Size = New System.Drawing.Size(163, 20)
        Me.AcceptedDepartmentsORU.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(93, 111)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 13)
        Me.Label14.TabIndex = 95
        Me.Label14.Text = "Lab Depts"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AcceptedDepartmentsADT
        '
        Me.AcceptedDepartmentsADT.Enabled = False
        Me.AcceptedDepartmentsADT.Location = New System.Drawing.Point(155, 62)
        Me.AcceptedDepartmentsADT.Name = "AcceptedDepartmentsADT"
        Me.AcceptedDepartmentsADT.Size = New System.Drawing.Size(163, 20)
        Me.AcceptedDepartmentsADT.TabIndex = 1
        '
        'ValidateDepartmentsORU
        '
        Me.ValidateDepartmentsORU.AutoSize = True
        Me.ValidateDepartmentsORU.Location = New System.Drawing.Point(24, 90)
        Me.ValidateDepartmentsORU.Name = "ValidateDepartmentsORU"
        Me.ValidateDepartmentsORU.Size = New System.Drawing.Size(148, 17)
        Me.ValidateDepartmentsORU.TabIndex = 2
        Me.ValidateDepartmentsORU.Text = "Validate Lab Departments"
        Me.ValidateDepartmentsORU.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(33, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(116, 13)
        Me.Label8.TabIndex = 89
        Me.Label8.Text = "Admit/Birth Data Depts"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ValidateDepartmentsADT
        '
        Me.ValidateDepartmentsADT.AutoSize = True
        Me.ValidateDepartmentsADT.Location = New System.Drawing.Point(24, 44)
        Me.ValidateDepartmentsADT.Name = "ValidateDepartmentsADT"
        Me.ValidateDepartmentsADT.Size = New System.Drawing.Size(229, 17)
        Me.ValidateDepartmentsADT.TabIndex = 0
        Me.ValidateDepartmentsADT.TabStop = False
        Me.ValidateDepartmentsADT.Text = "Validate Admission/Birth Data Departments"
        Me.ValidateDepartmentsADT.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(47, 62)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(119, 13)
        Me.Label16.TabIndex = 34
        Me.Label16.Text = """Listen On"" IP Address:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(31, 87)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(82, 13)
        Me.Label17.TabIndex = 36
        Me.Label17.Text = "ADT/Lab Ports:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.UseMessageEventInAck)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.AlwaysSendAck)
        Me.GroupBox3.Controls.Add(Me.SendAcknowledgment)
        Me.GroupBox3.Controls.Add(Me.ResponseMode)
        Me.GroupBox3.Controls.Add(Me.ApplicationName)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.ResponseHL7Version)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Location = New System.Drawing.Point(91, 275)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(368, 200)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Response Settings"
        '
        'UseMessageEventInAck
        '
        Me.UseMessageEventInAck.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UseMessageEventInAck.Enabled = False
        Me.UseMessageEventInAck.FormattingEnabled = True
        Me.UseMessageEventInAck.Items.AddRange(New Object() {"HL7", "Simple Byte"})
        Me.UseMessageEventInAck.Location = New System.Drawing.Point(178, 149)
        Me.UseMessageEventInAck.Name = "UseMessageEventInAck"
        Me.UseMessageEventInAck.Size = New System.Drawing.Size(176, 21)
        Me.UseMessageEventInAck.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(41, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(131, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "Response Message Type:"
        '
        'AlwaysSendAck
        '
        Me.AlwaysSendAck.AutoSize = True
        Me.AlwaysSendAck.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AlwaysSendAck.Location = New System.Drawing.Point(84, 46)
        Me.AlwaysSendAck.Name = "AlwaysSendAck"
        Me.AlwaysSendAck.Size = New System.Drawing.Size(109, 17)
        Me.AlwaysSendAck.TabIndex = 1
        Me.AlwaysSendAck.Text = "Always Send Ack"
        Me.AlwaysSendAck.UseVisualStyleBackColor = True
        '
        'SendAcknowledgment
        '
        Me.SendAcknowledgment.AutoSize = True
        Me.SendAcknowledgment.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SendAcknowledgment.Location = New System.Drawing.Point(95, 22)
        Me.SendAcknowledgment.Name = "SendAcknowledgment"
        Me.SendAcknowledgment.Size = New System.Drawing.Size(98, 17)
        Me.SendAcknowledgment.TabIndex = 0
        Me.SendAcknowledgment.Text = "Send Ack/Nak"
        Me.SendAcknowledgment.UseVisualStyleBackColor = True
        '
        'ResponseMode
        '
        Me.ResponseMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ResponseMode.Enabled = False
        Me.ResponseMode.FormattingEnabled = True
        Me.ResponseMode.Items.AddRange(New Object() {"HL7", "Simple Byte"})
        Me.ResponseMode.Location = New System.Drawing.Point(178, 119)
        Me.ResponseMode.Name = "ResponseMode"
        Me.ResponseMode.Size = New System.Drawing.Size(176, 21)
        Me.ResponseMode.TabIndex = 4
        '
        'ApplicationName
        '
        Me.ApplicationName.Enabled = False
        Me.ApplicationName.Location = New System.Drawing.Point(178, 68)
        Me.ApplicationName.Name = "ApplicationName"
        Me.ApplicationName.Size = New System.Drawing.Size(141, 20)
        Me.ApplicationName.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(84, 122)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(88, 13)
        Me.Label18.TabIndex = 71
        Me.Label18.Text = "Response Mode:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(79, 71)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(93, 13)
        Me.Label20.TabIndex = 67
        Me.Label20.Text = "Application Name:"
        '
        'ResponseHL7Version
        '
        Me.ResponseHL7Version.Enabled = False
        Me.ResponseHL7Version.Location = New System.Drawing.Point(178, 93)
        Me.ResponseHL7Version.Name = "ResponseHL7Version"
        Me.ResponseHL7Version.Size = New System.Drawing.Size(56, 20)
        Me.ResponseHL7Version.TabIndex = 3
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(53, 96)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(119, 13)
        Me.Label19.TabIndex = 69
        Me.Label19.Text = "Response HL7 Version:"
        '
        'cmdMaps
        '
        Me.cmdMaps.Location = New System.Drawing.Point(372, 567)
        Me.cmdMaps.Name = "cmdMaps"
        Me.cmdMaps.Size = New System.Drawing.Size(180, 30)
        Me.cmdMaps.TabIndex = 11
        Me.cmdMaps.Text = "Configure Maps"
        Me.cmdMaps.UseVisualStyleBackColor = True
        '
        'lblHospitalName
        '
        Me.lblHospitalName.AutoSize = True
        Me.lblHospitalName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHospitalName.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblHospitalName.Location = New System.Drawing.Point(116, 38)
        Me.lblHospitalName.Name = "lblHospitalName"
        Me.lblHospitalName.Size = New System.Drawing.Size(134, 13)
        Me.lblHospitalName.TabIndex = 67
        Me.lblHospitalName.Text = "Sample Hospital Name"
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(526, 610)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(110, 23)
        Me.cmdHelp.TabIndex = 14
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(407, 610)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(110, 23)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(288, 610)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 23)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "Save and Close"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'lblChanges
        '
        Me.lblChanges.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblChanges.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanges.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblChanges.Location = New System.Drawing.Point(159, 661)
        Me.lblChanges.Name = "lblChanges"
        Me.lblChanges.Size = New System.Drawing.Size(598, 13)
        Me.lblChanges.TabIndex = 113
        Me.lblChanges.Text = "Changes to these settings will not take effect until you restart the receiver for " & _
    "this hospital"
        Me.lblChanges.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(530, 87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(198, 13)
        Me.Label1.TabIndex = 114
        Me.Label1.Text = "Num Days to Keep Logs Before Purging:"
        '
        'NumDaysBeforePurge
        '
        Me.NumDaysBeforePurge.Location = New System.Drawing.Point(730, 83)
        Me.NumDaysBeforePurge.Name = "NumDaysBeforePurge"
        Me.NumDaysBeforePurge.Size = New System.Drawing.Size(54, 20)
        Me.NumDaysBeforePurge.TabIndex = 5
        '
        'AutoStart
        '
        Me.AutoStart.AutoSize = True
        Me.AutoStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoStart.Location = New System.Drawing.Point(79, 108)
        Me.AutoStart.Name = "AutoStart"
        Me.AutoStart.Size = New System.Drawing.Size(309, 17)
        Me.AutoStart.TabIndex = 2
        Me.AutoStart.Text = "Automatically Start When Interface Program (Process) Starts"
        Me.AutoStart.UseVisualStyleBackColor = True
        '
        'LogIgnoredHL7
        '
        Me.LogIgnoredHL7.AutoSize = True
        Me.LogIgnoredHL7.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LogIgnoredHL7.Location = New System.Drawing.Point(618, 60)
        Me.LogIgnoredHL7.Name = "LogIgnoredHL7"
        Me.LogIgnoredHL7.Size = New System.Drawing.Size(209, 17)
        Me.LogIgnoredHL7.TabIndex = 4
        Me.LogIgnoredHL7.Text = "Log HL7 Text on Ignored Transactions"
        Me.LogIgnoredHL7.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(581, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 13)
        Me.Label3.TabIndex = 118
        Me.Label3.Text = "Logging Level:"
        '
        'LoggingLevel
        '
        Me.LoggingLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LoggingLevel.FormattingEnabled = True
        Me.LoggingLevel.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.LoggingLevel.Location = New System.Drawing.Point(661, 33)
        Me.LoggingLevel.Name = "LoggingLevel"
        Me.LoggingLevel.Size = New System.Drawing.Size(168, 21)
        Me.LoggingLevel.TabIndex = 3
        '
        'grpBirthData
        '
        Me.grpBirthData.Controls.Add(Me.ORUBirthInfoCodes)
        Me.grpBirthData.Controls.Add(Me.Label22)
        Me.grpBirthData.Controls.Add(Me.Label21)
        Me.grpBirthData.Controls.Add(Me.Label15)
        Me.grpBirthData.Controls.Add(Me.ORUBirthInfoField)
        Me.grpBirthData.Location = New System.Drawing.Point(91, 480)
        Me.grpBirthData.Name = "grpBirthData"
        Me.grpBirthData.Size = New System.Drawing.Size(368, 80)
        Me.grpBirthData.TabIndex = 10
        Me.grpBirthData.TabStop = False
        Me.grpBirthData.Text = "Birth Data Settings (Legacy Only)"
        '
        'ORUBirthInfoCodes
        '
        Me.ORUBirthInfoCodes.Location = New System.Drawing.Point(197, 50)
        Me.ORUBirthInfoCodes.Name = "ORUBirthInfoCodes"
        Me.ORUBirthInfoCodes.Size = New System.Drawing.Size(163, 20)
        Me.ORUBirthInfoCodes.TabIndex = 1
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(45, 53)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(150, 13)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "Birth Data Identification Codes"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(25, 28)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(128, 13)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Field to Identify ORU type"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(165, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(30, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "OBR"
        '
        'ORUBirthInfoField
        '
        Me.ORUBirthInfoField.Location = New System.Drawing.Point(197, 24)
        Me.ORUBirthInfoField.Name = "ORUBirthInfoField"
        Me.ORUBirthInfoField.Size = New System.Drawing.Size(100, 20)
        Me.ORUBirthInfoField.TabIndex = 0
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(786, 113)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(43, 13)
        Me.Label23.TabIndex = 136
        Me.Label23.Text = "minutes"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(569, 112)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(159, 13)
        Me.Label24.TabIndex = 135
        Me.Label24.Text = "Read Application Settings Every"
        '
        'AppSettingsRefreshRate
        '
        Me.AppSettingsRefreshRate.Location = New System.Drawing.Point(730, 109)
        Me.AppSettingsRefreshRate.MaxLength = 2
        Me.AppSettingsRefreshRate.Name = "AppSettingsRefreshRate"
        Me.AppSettingsRefreshRate.Size = New System.Drawing.Size(54, 20)
        Me.AppSettingsRefreshRate.TabIndex = 6
        '
        'lblBirthDataPorts
        '
        Me.lblBirthDataPorts.AutoSize = True
        Me.lblBirthDataPorts.Location = New System.Drawing.Point(201, 88)
        Me.lblBirthDataPorts.Name = "lblBirthDataPorts"
        Me.lblBirthDataPorts.Size = New System.Drawing.Size(84, 13)
        Me.lblBirthDataPorts.TabIndex = 138
        Me.lblBirthDataPorts.Text = "Birth Data Ports:"
        '
        'BTHPort
        '
        Me.BTHPort.Location = New System.Drawing.Point(288, 84)
        Me.BTHPort.Name = "BTHPort"
        Me.BTHPort.Size = New System.Drawing.Size(63, 20)
        Me.BTHPort.TabIndex = 2
        '
        'lblMonitorsPorts
        '
        Me.lblMonitorsPorts.AutoSize = True
        Me.lblMonitorsPorts.Location = New System.Drawing.Point(364, 87)
        Me.lblMonitorsPorts.Name = "lblMonitorsPorts"
        Me.lblMonitorsPorts.Size = New System.Drawing.Size(77, 13)
        Me.lblMonitorsPorts.TabIndex = 140
        Me.lblMonitorsPorts.Text = "Monitors Ports:"
        '
        'MonitorPort
        '
        Me.MonitorPort.Location = New System.Drawing.Point(442, 84)
        Me.MonitorPort.Name = "MonitorPort"
        Me.MonitorPort.Size = New System.Drawing.Size(63, 20)
        Me.MonitorPort.TabIndex = 4
        '
        'lblDailyDataPorts
        '
        Me.lblDailyDataPorts.AutoSize = True
        Me.lblDailyDataPorts.Location = New System.Drawing.Point(353, 62)
        Me.lblDailyDataPorts.Name = "lblDailyDataPorts"
        Me.lblDailyDataPorts.Size = New System.Drawing.Size(86, 13)
        Me.lblDailyDataPorts.TabIndex = 142
        Me.lblDailyDataPorts.Text = "Daily Data Ports:"
        '
        'DailyDataPort
        '
        Me.DailyDataPort.Location = New System.Drawing.Point(442, 59)
        Me.DailyDataPort.Name = "DailyDataPort"
        Me.DailyDataPort.Size = New System.Drawing.Size(63, 20)
        Me.DailyDataPort.TabIndex = 3
        '
        'frmConfigureReceiver
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(916, 698)
        Me.Controls.Add(Me.lblDailyDataPorts)
        Me.Controls.Add(Me.DailyDataPort)
        Me.Controls.Add(Me.lblMonitorsPorts)
        Me.Controls.Add(Me.MonitorPort)
        Me.Controls.Add(Me.lblBirthDataPorts)
        Me.Controls.Add(Me.BTHPort)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.AppSettingsRefreshRate)
        Me.Controls.Add(Me.grpBirthData)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LoggingLevel)
        Me.Controls.Add(Me.LogIgnoredHL7)
        Me.Controls.Add(Me.AutoStart)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumDaysBeforePurge)
        Me.Controls.Add(Me.lblChanges)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblHospitalName)
        Me.Controls.Add(Me.cmdMaps)
        Me.Controls.Add(Me.Filters)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Port)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.IPAddress)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.noPageTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigureReceiver"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configure Receiver"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Filters.ResumeLayout(False)
        Me.Filters.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grpBirthData.ResumeLayout(False)
        Me.grpBirthData.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents noPageTitle As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents IPAddress As System.Windows.Forms.TextBox
    Friend WithEvents Port As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Filters As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Protocol As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents EndBlockChar As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents StartBlockChar As System.Windows.Forms.TextBox
    Friend WithEvents ProcessingID As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ResponseMode As System.Windows.Forms.ComboBox
    Friend WithEvents ApplicationName As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ResponseHL7Version As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmdMaps As System.Windows.Forms.Button
    Friend WithEvents ValidateProcessingID As System.Windows.Forms.CheckBox
    Friend WithEvents lblHospitalName As System.Windows.Forms.Label
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents AcceptedDepartmentsADT As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ValidateDepartmentsADT As System.Windows.Forms.CheckBox
    Friend WithEvents SendAcknowledgment As System.Windows.Forms.CheckBox
    Friend WithEvents lblChanges As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumDaysBeforePurge As System.Windows.Forms.TextBox
    Friend WithEvents AutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents LogIgnoredHL7 As System.Windows.Forms.CheckBox
    Friend WithEvents AlwaysSendAck As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LoggingLevel As System.Windows.Forms.ComboBox
    Friend WithEvents UseMessageEventInAck As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents AcceptedDepartmentsORU As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ValidateDepartmentsORU As System.Windows.Forms.CheckBox
    Friend WithEvents grpBirthData As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ORUBirthInfoField As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ORUBirthInfoCodes As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents IncludeFinalSegmentTerminator As System.Windows.Forms.CheckBox
    Friend WithEvents MaxSimultaneousConnectionsFromOneEndpoint As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents AppSettingsRefreshRate As System.Windows.Forms.TextBox
    Friend WithEvents AppendRoomToDeptFilter As System.Windows.Forms.CheckBox
    Friend WithEvents AcceptedDepartmentsMonitors As System.Windows.Forms.TextBox
    Friend WithEvents lblMonitorsDepts As System.Windows.Forms.Label
    Friend WithEvents ValidateDepartmentsMonitors As System.Windows.Forms.CheckBox
    Friend WithEvents lblBirthDataPorts As System.Windows.Forms.Label
    Friend WithEvents BTHPort As System.Windows.Forms.TextBox
    Friend WithEvents lblMonitorsPorts As System.Windows.Forms.Label
    Friend WithEvents MonitorPort As System.Windows.Forms.TextBox
    Friend WithEvents lblDailyDataPorts As System.Windows.Forms.Label
    Friend WithEvents DailyDataPort As System.Windows.Forms.TextBox
    Friend WithEvents AcceptedDepartmentsDailyData As System.Windows.Forms.TextBox
    Friend WithEvents lblDailyDataDepartments As System.Windows.Forms.Label
    Friend WithEvents ValidateDepartmentsDailyData As System.Windows.Forms.CheckBox
End Class
