<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInterfaceMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInterfaceMain))
        Me.noPageTitle = New System.Windows.Forms.Label()
        Me.cmbHospitals = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmdCopyHospital = New System.Windows.Forms.Button()
        Me.cmdChangePassword = New System.Windows.Forms.Button()
        Me.cmdDeleteHospital = New System.Windows.Forms.Button()
        Me.cmdAddHospital = New System.Windows.Forms.Button()
        Me.Filters = New System.Windows.Forms.GroupBox()
        Me.cmdReceiverStatus = New System.Windows.Forms.Button()
        Me.cmdConfigureReceiver = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdConfigureTransmitters = New System.Windows.Forms.Button()
        Me.cmdEditHospital = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdStartStopService = New System.Windows.Forms.Button()
        Me.lblServiceStatus = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.processController = New System.ServiceProcess.ServiceController()
        Me.tmrServiceStatus = New System.Windows.Forms.Timer(Me.components)
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.cmdViewAuditLog = New System.Windows.Forms.Button()
        Me.cmdBackupConfigFile = New System.Windows.Forms.Button()
        Me.Filters.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'noPageTitle
        '
        Me.noPageTitle.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.noPageTitle.AutoSize = True
        Me.noPageTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.noPageTitle.Location = New System.Drawing.Point(207, 23)
        Me.noPageTitle.Name = "noPageTitle"
        Me.noPageTitle.Size = New System.Drawing.Size(307, 24)
        Me.noPageTitle.TabIndex = 99
        Me.noPageTitle.Text = "Garvefen HL7 Interface Manager"
        '
        'cmbHospitals
        '
        Me.cmbHospitals.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbHospitals.DisplayMember = "Name"
        Me.cmbHospitals.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHospitals.FormattingEnabled = True
        Me.cmbHospitals.Location = New System.Drawing.Point(235, 79)
        Me.cmbHospitals.Name = "cmbHospitals"
        Me.cmbHospitals.Size = New System.Drawing.Size(239, 21)
        Me.cmbHospitals.TabIndex = 100
        Me.cmbHospitals.ValueMember = "Name"
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(148, 82)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(81, 13)
        Me.Label16.TabIndex = 101
        Me.Label16.Text = "Select Hospital:"
        '
        'cmdCopyHospital
        '
        Me.cmdCopyHospital.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCopyHospital.Location = New System.Drawing.Point(283, 113)
        Me.cmdCopyHospital.Name = "cmdCopyHospital"
        Me.cmdCopyHospital.Size = New System.Drawing.Size(127, 24)
        Me.cmdCopyHospital.TabIndex = 102
        Me.cmdCopyHospital.Text = "Copy to New Hospital"
        Me.cmdCopyHospital.UseVisualStyleBackColor = True
        '
        'cmdChangePassword
        '
        Me.cmdChangePassword.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdChangePassword.Location = New System.Drawing.Point(401, 322)
        Me.cmdChangePassword.Name = "cmdChangePassword"
        Me.cmdChangePassword.Size = New System.Drawing.Size(161, 24)
        Me.cmdChangePassword.TabIndex = 103
        Me.cmdChangePassword.Text = "Change Password"
        Me.cmdChangePassword.UseVisualStyleBackColor = True
        '
        'cmdDeleteHospital
        '
        Me.cmdDeleteHospital.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdDeleteHospital.Location = New System.Drawing.Point(420, 113)
        Me.cmdDeleteHospital.Name = "cmdDeleteHospital"
        Me.cmdDeleteHospital.Size = New System.Drawing.Size(127, 24)
        Me.cmdDeleteHospital.TabIndex = 104
        Me.cmdDeleteHospital.Text = "Delete Hospital"
        Me.cmdDeleteHospital.UseVisualStyleBackColor = True
        '
        'cmdAddHospital
        '
        Me.cmdAddHospital.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdAddHospital.Location = New System.Drawing.Point(493, 76)
        Me.cmdAddHospital.Name = "cmdAddHospital"
        Me.cmdAddHospital.Size = New System.Drawing.Size(84, 24)
        Me.cmdAddHospital.TabIndex = 105
        Me.cmdAddHospital.Text = "Add Hospital"
        Me.cmdAddHospital.UseVisualStyleBackColor = True
        '
        'Filters
        '
        Me.Filters.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Filters.Controls.Add(Me.cmdReceiverStatus)
        Me.Filters.Controls.Add(Me.cmdConfigureReceiver)
        Me.Filters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Filters.Location = New System.Drawing.Point(113, 166)
        Me.Filters.Name = "Filters"
        Me.Filters.Size = New System.Drawing.Size(217, 115)
        Me.Filters.TabIndex = 106
        Me.Filters.TabStop = False
        Me.Filters.Text = "Receiver"
        '
        'cmdReceiverStatus
        '
        Me.cmdReceiverStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReceiverStatus.Location = New System.Drawing.Point(32, 69)
        Me.cmdReceiverStatus.Name = "cmdReceiverStatus"
        Me.cmdReceiverStatus.Size = New System.Drawing.Size(141, 24)
        Me.cmdReceiverStatus.TabIndex = 104
        Me.cmdReceiverStatus.Text = "Start/Stop/View"
        Me.cmdReceiverStatus.UseVisualStyleBackColor = True
        '
        'cmdConfigureReceiver
        '
        Me.cmdConfigureReceiver.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfigureReceiver.Location = New System.Drawing.Point(32, 29)
        Me.cmdConfigureReceiver.Name = "cmdConfigureReceiver"
        Me.cmdConfigureReceiver.Size = New System.Drawing.Size(141, 24)
        Me.cmdConfigureReceiver.TabIndex = 103
        Me.cmdConfigureReceiver.Text = "Configure"
        Me.cmdConfigureReceiver.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GroupBox1.Controls.Add(Me.cmdConfigureTransmitters)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(378, 166)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(217, 115)
        Me.GroupBox1.TabIndex = 107
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Transmitters"
        '
        'cmdConfigureTransmitters
        '
        Me.cmdConfigureTransmitters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfigureTransmitters.Location = New System.Drawing.Point(32, 45)
        Me.cmdConfigureTransmitters.Name = "cmdConfigureTransmitters"
        Me.cmdConfigureTransmitters.Size = New System.Drawing.Size(141, 24)
        Me.cmdConfigureTransmitters.TabIndex = 103
        Me.cmdConfigureTransmitters.Text = "Manage"
        Me.cmdConfigureTransmitters.UseVisualStyleBackColor = True
        '
        'cmdEditHospital
        '
        Me.cmdEditHospital.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdEditHospital.Location = New System.Drawing.Point(146, 113)
        Me.cmdEditHospital.Name = "cmdEditHospital"
        Me.cmdEditHospital.Size = New System.Drawing.Size(127, 24)
        Me.cmdEditHospital.TabIndex = 109
        Me.cmdEditHospital.Text = "Edit Hospital"
        Me.cmdEditHospital.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdHelp.Location = New System.Drawing.Point(361, 401)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(110, 23)
        Me.cmdHelp.TabIndex = 113
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(237, 400)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(110, 23)
        Me.cmdCancel.TabIndex = 112
        Me.cmdCancel.Text = "Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GroupBox2.Controls.Add(Me.cmdStartStopService)
        Me.GroupBox2.Controls.Add(Me.lblServiceStatus)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(113, 287)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(217, 88)
        Me.GroupBox2.TabIndex = 107
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Windows Service"
        '
        'cmdStartStopService
        '
        Me.cmdStartStopService.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStartStopService.Location = New System.Drawing.Point(32, 46)
        Me.cmdStartStopService.Name = "cmdStartStopService"
        Me.cmdStartStopService.Size = New System.Drawing.Size(141, 24)
        Me.cmdStartStopService.TabIndex = 119
        Me.cmdStartStopService.Text = "Start"
        Me.cmdStartStopService.UseVisualStyleBackColor = True
        '
        'lblServiceStatus
        '
        Me.lblServiceStatus.AutoSize = True
        Me.lblServiceStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblServiceStatus.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblServiceStatus.Location = New System.Drawing.Point(54, 22)
        Me.lblServiceStatus.Name = "lblServiceStatus"
        Me.lblServiceStatus.Size = New System.Drawing.Size(76, 13)
        Me.lblServiceStatus.TabIndex = 118
        Me.lblServiceStatus.Text = "Searching..."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 117
        Me.Label2.Text = "Status:"
        '
        'processController
        '
        Me.processController.ServiceName = "Garvefen Interface Processor"
        '
        'tmrServiceStatus
        '
        Me.tmrServiceStatus.Enabled = True
        Me.tmrServiceStatus.Interval = 1000
        '
        'lblVersion
        '
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(519, 401)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(190, 50)
        Me.lblVersion.TabIndex = 115
        Me.lblVersion.Text = "Version"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdViewAuditLog
        '
        Me.cmdViewAuditLog.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdViewAuditLog.Location = New System.Drawing.Point(401, 352)
        Me.cmdViewAuditLog.Name = "cmdViewAuditLog"
        Me.cmdViewAuditLog.Size = New System.Drawing.Size(161, 24)
        Me.cmdViewAuditLog.TabIndex = 116
        Me.cmdViewAuditLog.Text = "View Audit Log"
        Me.cmdViewAuditLog.UseVisualStyleBackColor = True
        '
        'cmdBackupConfigFile
        '
        Me.cmdBackupConfigFile.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdBackupConfigFile.Location = New System.Drawing.Point(401, 292)
        Me.cmdBackupConfigFile.Name = "cmdBackupConfigFile"
        Me.cmdBackupConfigFile.Size = New System.Drawing.Size(161, 24)
        Me.cmdBackupConfigFile.TabIndex = 117
        Me.cmdBackupConfigFile.Text = "Copy Config File"
        Me.cmdBackupConfigFile.UseVisualStyleBackColor = True
        '
        'frmInterfaceMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(708, 446)
        Me.Controls.Add(Me.cmdBackupConfigFile)
        Me.Controls.Add(Me.cmdViewAuditLog)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdEditHospital)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Filters)
        Me.Controls.Add(Me.cmdAddHospital)
        Me.Controls.Add(Me.cmdDeleteHospital)
        Me.Controls.Add(Me.cmdChangePassword)
        Me.Controls.Add(Me.cmdCopyHospital)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cmbHospitals)
        Me.Controls.Add(Me.noPageTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmInterfaceMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Garvefen HL7 Interface Manager"
        Me.Filters.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents noPageTitle As System.Windows.Forms.Label
    Friend WithEvents cmbHospitals As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmdCopyHospital As System.Windows.Forms.Button
    Friend WithEvents cmdChangePassword As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteHospital As System.Windows.Forms.Button
    Friend WithEvents cmdAddHospital As System.Windows.Forms.Button
    Friend WithEvents Filters As System.Windows.Forms.GroupBox
    Friend WithEvents cmdReceiverStatus As System.Windows.Forms.Button
    Friend WithEvents cmdConfigureReceiver As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdConfigureTransmitters As System.Windows.Forms.Button
    Friend WithEvents cmdEditHospital As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblServiceStatus As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdStartStopService As System.Windows.Forms.Button
    Friend WithEvents processController As System.ServiceProcess.ServiceController
    Friend WithEvents tmrServiceStatus As System.Windows.Forms.Timer
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents cmdViewAuditLog As System.Windows.Forms.Button
    Friend WithEvents cmdBackupConfigFile As System.Windows.Forms.Button
End Class
