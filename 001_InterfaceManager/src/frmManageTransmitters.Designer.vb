<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManageTransmitters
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
        Me.lblHospitalName = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdCopyTransmitter = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbTransmitters = New System.Windows.Forms.ComboBox()
        Me.cmdTransmitterStatus = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'noPageTitle
        '
        Me.noPageTitle.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.noPageTitle.AutoSize = True
        Me.noPageTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.noPageTitle.Location = New System.Drawing.Point(222, 9)
        Me.noPageTitle.Name = "noPageTitle"
        Me.noPageTitle.Size = New System.Drawing.Size(205, 24)
        Me.noPageTitle.TabIndex = 100
        Me.noPageTitle.Text = "Manage Transmitters"
        '
        'lblHospitalName
        '
        Me.lblHospitalName.AutoSize = True
        Me.lblHospitalName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHospitalName.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblHospitalName.Location = New System.Drawing.Point(105, 48)
        Me.lblHospitalName.Name = "lblHospitalName"
        Me.lblHospitalName.Size = New System.Drawing.Size(134, 13)
        Me.lblHospitalName.TabIndex = 102
        Me.lblHospitalName.Text = "Sample Hospital Name"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 13)
        Me.Label8.TabIndex = 101
        Me.Label8.Text = "Hospital Name:"
        '
        'cmdEdit
        '
        Me.cmdEdit.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdEdit.Location = New System.Drawing.Point(49, 126)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(127, 24)
        Me.cmdEdit.TabIndex = 115
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdAdd.Location = New System.Drawing.Point(446, 84)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(84, 24)
        Me.cmdAdd.TabIndex = 114
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdDelete.Location = New System.Drawing.Point(329, 126)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(127, 24)
        Me.cmdDelete.TabIndex = 113
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdCopyTransmitter
        '
        Me.cmdCopyTransmitter.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdCopyTransmitter.Location = New System.Drawing.Point(182, 126)
        Me.cmdCopyTransmitter.Name = "cmdCopyTransmitter"
        Me.cmdCopyTransmitter.Size = New System.Drawing.Size(137, 24)
        Me.cmdCopyTransmitter.TabIndex = 112
        Me.cmdCopyTransmitter.Text = "Copy to New Transmitter"
        Me.cmdCopyTransmitter.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(87, 90)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(95, 13)
        Me.Label16.TabIndex = 111
        Me.Label16.Text = "Select Transmitter:"
        '
        'cmbTransmitters
        '
        Me.cmbTransmitters.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbTransmitters.DisplayMember = "Name"
        Me.cmbTransmitters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTransmitters.FormattingEnabled = True
        Me.cmbTransmitters.Location = New System.Drawing.Point(188, 87)
        Me.cmbTransmitters.Name = "cmbTransmitters"
        Me.cmbTransmitters.Size = New System.Drawing.Size(239, 21)
        Me.cmbTransmitters.TabIndex = 110
        Me.cmbTransmitters.ValueMember = "Name"
        '
        'cmdTransmitterStatus
        '
        Me.cmdTransmitterStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTransmitterStatus.Location = New System.Drawing.Point(462, 126)
        Me.cmdTransmitterStatus.Name = "cmdTransmitterStatus"
        Me.cmdTransmitterStatus.Size = New System.Drawing.Size(141, 24)
        Me.cmdTransmitterStatus.TabIndex = 116
        Me.cmdTransmitterStatus.Text = "Start/Stop/View"
        Me.cmdTransmitterStatus.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(209, 173)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(110, 23)
        Me.cmdClose.TabIndex = 117
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(325, 173)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(110, 23)
        Me.cmdHelp.TabIndex = 118
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'frmManageTransmitters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 208)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdTransmitterStatus)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdCopyTransmitter)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cmbTransmitters)
        Me.Controls.Add(Me.lblHospitalName)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.noPageTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmManageTransmitters"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage Transmitters"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents noPageTitle As System.Windows.Forms.Label
    Friend WithEvents lblHospitalName As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdCopyTransmitter As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbTransmitters As System.Windows.Forms.ComboBox
    Friend WithEvents cmdTransmitterStatus As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
End Class
