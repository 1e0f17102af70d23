<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTransmitterMain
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
        Me.components = New System.ComponentModel.Container()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.dtToTime = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblLogViewerMode = New System.Windows.Forms.Label()
        Me.Filters = New System.Windows.Forms.GroupBox()
        Me.dtToDate = New System.Windows.Forms.DateTimePicker()
        Me.dtFromTime = New System.Windows.Forms.DateTimePicker()
        Me.dtFromDate = New System.Windows.Forms.DateTimePicker()
        Me.rbTimeframe = New System.Windows.Forms.RadioButton()
        Me.rbRealtime = New System.Windows.Forms.RadioButton()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.tmrUpdateStatusLabels = New System.Windows.Forms.Timer(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblHospital = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtOutput2 = New System.Windows.Forms.TextBox()
        Me.cmdStopListen = New System.Windows.Forms.Button()
        Me.lblReceived = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.cmdClearLog = New System.Windows.Forms.Button()
        Me.lblTransmitterName = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Filters.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(50, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 13)
        Me.Label7.TabIndex = 112
        Me.Label7.Text = "To: "
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'dtToTime
        '
        Me.dtToTime.CustomFormat = "HH:mm"
        Me.dtToTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtToTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtToTime.Location = New System.Drawing.Point(176, 100)
        Me.dtToTime.Name = "dtToTime"
        Me.dtToTime.ShowUpDown = True
        Me.dtToTime.Size = New System.Drawing.Size(59, 20)
        Me.dtToTime.TabIndex = 110
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(50, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 13)
        Me.Label6.TabIndex = 111
        Me.Label6.Text = "From: "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLogViewerMode
        '
        Me.lblLogViewerMode.AutoSize = True
        Me.lblLogViewerMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogViewerMode.ForeColor = System.Drawing.Color.Red
        Me.lblLogViewerMode.Location = New System.Drawing.Point(247, 152)
        Me.lblLogViewerMode.Name = "lblLogViewerMode"
        Me.lblLogViewerMode.Size = New System.Drawing.Size(383, 13)
        Me.lblLogViewerMode.TabIndex = 139
        Me.lblLogViewerMode.Text = "LOG VIEWER MODE, NO REALTIME ACCESS TO TRANSMITTER"
        Me.lblLogViewerMode.Visible = False
        '
        'Filters
        '
        Me.Filters.Controls.Add(Me.Label7)
        Me.Filters.Controls.Add(Me.Label6)
        Me.Filters.Controls.Add(Me.dtToTime)
        Me.Filters.Controls.Add(Me.dtToDate)
        Me.Filters.Controls.Add(Me.dtFromTime)
        Me.Filters.Controls.Add(Me.dtFromDate)
        Me.Filters.Controls.Add(Me.rbTimeframe)
        Me.Filters.Controls.Add(Me.rbRealtime)
        Me.Filters.Controls.Add(Me.cmdRefresh)
        Me.Filters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Filters.Location = New System.Drawing.Point(664, 28)
        Me.Filters.Name = "Filters"
        Me.Filters.Size = New System.Drawing.Size(252, 137)
        Me.Filters.TabIndex = 138
        Me.Filters.TabStop = False
        Me.Filters.Text = "Log View Mode"
        '
        'dtToDate
        '
        Me.dtToDate.CustomFormat = "MM/dd/yy"
        Me.dtToDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtToDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtToDate.Location = New System.Drawing.Point(93, 100)
        Me.dtToDate.Name = "dtToDate"
        Me.dtToDate.Size = New System.Drawing.Size(72, 20)
        Me.dtToDate.TabIndex = 109
        '
        'dtFromTime
        '
        Me.dtFromTime.CustomFormat = "HH:mm"
        Me.dtFromTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtFromTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtFromTime.Location = New System.Drawing.Point(174, 74)
        Me.dtFromTime.Name = "dtFromTime"
        Me.dtFromTime.ShowUpDown = True
        Me.dtFromTime.Size = New System.Drawing.Size(59, 20)
        Me.dtFromTime.TabIndex = 108
        '
        'dtFromDate
        '
        Me.dtFromDate.CustomFormat = "MM/dd/yy"
        Me.dtFromDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtFromDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtFromDate.Location = New System.Drawing.Point(93, 74)
        Me.dtFromDate.Name = "dtFromDate"
        Me.dtFromDate.Size = New System.Drawing.Size(72, 20)
        Me.dtFromDate.TabIndex = 107
        '
        'rbTimeframe
        '
        Me.rbTimeframe.AutoSize = True
        Me.rbTimeframe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTimeframe.Location = New System.Drawing.Point(28, 51)
        Me.rbTimeframe.Name = "rbTimeframe"
        Me.rbTimeframe.Size = New System.Drawing.Size(74, 17)
        Me.rbTimeframe.TabIndex = 106
        Me.rbTimeframe.Text = "Timeframe"
        Me.rbTimeframe.UseVisualStyleBackColor = True
        '
        'rbRealtime
        '
        Me.rbRealtime.AutoSize = True
        Me.rbRealtime.Checked = True
        Me.rbRealtime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbRealtime.Location = New System.Drawing.Point(28, 25)
        Me.rbRealtime.Name = "rbRealtime"
        Me.rbRealtime.Size = New System.Drawing.Size(66, 17)
        Me.rbRealtime.TabIndex = 105
        Me.rbRealtime.TabStop = True
        Me.rbRealtime.Text = "Realtime"
        Me.rbRealtime.UseVisualStyleBackColor = True
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.Location = New System.Drawing.Point(143, 40)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(61, 19)
        Me.cmdRefresh.TabIndex = 104
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'tmrUpdateStatusLabels
        '
        Me.tmrUpdateStatusLabels.Enabled = True
        Me.tmrUpdateStatusLabels.Interval = 500
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(122, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(137, 13)
        Me.Label4.TabIndex = 137
        Me.Label4.Text = "Messages Transmitted:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(122, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 136
        Me.Label3.Text = "Status:"
        '
        'lblHospital
        '
        Me.lblHospital.AutoSize = True
        Me.lblHospital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHospital.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblHospital.Location = New System.Drawing.Point(215, 76)
        Me.lblHospital.Name = "lblHospital"
        Me.lblHospital.Size = New System.Drawing.Size(134, 13)
        Me.lblHospital.TabIndex = 135
        Me.lblHospital.Text = "Sample Hospital Name"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(122, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(93, 13)
        Me.Label9.TabIndex = 134
        Me.Label9.Text = "Hospital Name:"
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(472, 649)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(110, 23)
        Me.cmdHelp.TabIndex = 133
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(348, 649)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(110, 23)
        Me.cmdCancel.TabIndex = 132
        Me.cmdCancel.Text = "Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(19, 343)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 131
        Me.Label2.Text = "Verbose Log:"
        '
        'txtOutput2
        '
        Me.txtOutput2.Location = New System.Drawing.Point(13, 363)
        Me.txtOutput2.Multiline = True
        Me.txtOutput2.Name = "txtOutput2"
        Me.txtOutput2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOutput2.Size = New System.Drawing.Size(903, 271)
        Me.txtOutput2.TabIndex = 130
        '
        'cmdStopListen
        '
        Me.cmdStopListen.Location = New System.Drawing.Point(19, 79)
        Me.cmdStopListen.Name = "cmdStopListen"
        Me.cmdStopListen.Size = New System.Drawing.Size(98, 30)
        Me.cmdStopListen.TabIndex = 129
        Me.cmdStopListen.Text = "Start Transmitter"
        Me.cmdStopListen.UseVisualStyleBackColor = True
        '
        'lblReceived
        '
        Me.lblReceived.AutoSize = True
        Me.lblReceived.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceived.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblReceived.Location = New System.Drawing.Point(258, 122)
        Me.lblReceived.Name = "lblReceived"
        Me.lblReceived.Size = New System.Drawing.Size(203, 13)
        Me.lblReceived.TabIndex = 128
        Me.lblReceived.Text = "25 since startup on 10/9/09 14:25"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblStatus.Location = New System.Drawing.Point(170, 99)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(115, 13)
        Me.lblStatus.TabIndex = 127
        Me.lblStatus.Text = "Running / Stopped"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(19, 150)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 13)
        Me.Label5.TabIndex = 126
        Me.Label5.Text = "Critical Log:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(386, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(157, 24)
        Me.Label1.TabIndex = 125
        Me.Label1.Text = "HL7 Transmitter"
        '
        'txtOutput
        '
        Me.txtOutput.Location = New System.Drawing.Point(13, 176)
        Me.txtOutput.Multiline = True
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOutput.Size = New System.Drawing.Size(903, 159)
        Me.txtOutput.TabIndex = 124
        '
        'cmdClearLog
        '
        Me.cmdClearLog.Location = New System.Drawing.Point(692, 649)
        Me.cmdClearLog.Name = "cmdClearLog"
        Me.cmdClearLog.Size = New System.Drawing.Size(110, 23)
        Me.cmdClearLog.TabIndex = 140
        Me.cmdClearLog.Text = "Clear Log Display"
        Me.cmdClearLog.UseVisualStyleBackColor = True
        '
        'lblTransmitterName
        '
        Me.lblTransmitterName.AutoSize = True
        Me.lblTransmitterName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransmitterName.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblTransmitterName.Location = New System.Drawing.Point(238, 53)
        Me.lblTransmitterName.Name = "lblTransmitterName"
        Me.lblTransmitterName.Size = New System.Drawing.Size(151, 13)
        Me.lblTransmitterName.TabIndex = 142
        Me.lblTransmitterName.Text = "Sample Transmitter Name"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(122, 53)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 13)
        Me.Label10.TabIndex = 141
        Me.Label10.Text = "Transmitter Name:"
        '
        'frmTransmitterMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(929, 684)
        Me.Controls.Add(Me.lblTransmitterName)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmdClearLog)
        Me.Controls.Add(Me.lblLogViewerMode)
        Me.Controls.Add(Me.Filters)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblHospital)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtOutput2)
        Me.Controls.Add(Me.cmdStopListen)
        Me.Controls.Add(Me.lblReceived)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtOutput)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTransmitterMain"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HL7 Transmitter"
        Me.Filters.ResumeLayout(False)
        Me.Filters.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtToTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblLogViewerMode As System.Windows.Forms.Label
    Friend WithEvents Filters As System.Windows.Forms.GroupBox
    Friend WithEvents dtToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtFromTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents rbTimeframe As System.Windows.Forms.RadioButton
    Friend WithEvents rbRealtime As System.Windows.Forms.RadioButton
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents tmrUpdateStatusLabels As System.Windows.Forms.Timer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblHospital As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOutput2 As System.Windows.Forms.TextBox
    Friend WithEvents cmdStopListen As System.Windows.Forms.Button
    Friend WithEvents lblReceived As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents cmdClearLog As System.Windows.Forms.Button
    Friend WithEvents lblTransmitterName As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
