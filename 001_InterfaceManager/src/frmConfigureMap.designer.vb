<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigureMap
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
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdMap = New System.Windows.Forms.DataGridView()
        Me.lblMap = New System.Windows.Forms.Label()
        Me.noPageTitle = New System.Windows.Forms.Label()
        Me.cmdEditLine = New System.Windows.Forms.Button()
        Me.cmdTestHL7File = New System.Windows.Forms.Button()
        Me.cmbHL7Version = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdResetMap = New System.Windows.Forms.Button()
        Me.cmdClearMapLine = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdImport = New System.Windows.Forms.Button()
        CType(Me.grdMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdMap
        '
        Me.grdMap.AllowUserToAddRows = False
        Me.grdMap.AllowUserToDeleteRows = False
        Me.grdMap.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdMap.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.grdMap.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMap.DefaultCellStyle = DataGridViewCellStyle20
        Me.grdMap.Location = New System.Drawing.Point(15, 73)
        Me.grdMap.Name = "grdMap"
        Me.grdMap.ReadOnly = True
        Me.grdMap.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMap.Size = New System.Drawing.Size(754, 377)
        Me.grdMap.TabIndex = 2
        '
        'lblMap
        '
        Me.lblMap.AutoSize = True
        Me.lblMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMap.Location = New System.Drawing.Point(9, 49)
        Me.lblMap.Name = "lblMap"
        Me.lblMap.Size = New System.Drawing.Size(76, 13)
        Me.lblMap.TabIndex = 4
        Me.lblMap.Text = "Current Map"
        '
        'noPageTitle
        '
        Me.noPageTitle.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.noPageTitle.AutoSize = True
        Me.noPageTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.noPageTitle.Location = New System.Drawing.Point(319, 9)
        Me.noPageTitle.Name = "noPageTitle"
        Me.noPageTitle.Size = New System.Drawing.Size(147, 24)
        Me.noPageTitle.TabIndex = 7
        Me.noPageTitle.Text = "Configure Map"
        '
        'cmdEditLine
        '
        Me.cmdEditLine.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdEditLine.Location = New System.Drawing.Point(282, 467)
        Me.cmdEditLine.Name = "cmdEditLine"
        Me.cmdEditLine.Size = New System.Drawing.Size(107, 22)
        Me.cmdEditLine.TabIndex = 94
        Me.cmdEditLine.Text = "Edit Map Line"
        Me.cmdEditLine.UseVisualStyleBackColor = True
        '
        'cmdTestHL7File
        '
        Me.cmdTestHL7File.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdTestHL7File.Location = New System.Drawing.Point(615, 509)
        Me.cmdTestHL7File.Name = "cmdTestHL7File"
        Me.cmdTestHL7File.Size = New System.Drawing.Size(65, 43)
        Me.cmdTestHL7File.TabIndex = 97
        Me.cmdTestHL7File.Text = "Test HL7 File"
        Me.cmdTestHL7File.UseVisualStyleBackColor = True
        '
        'cmbHL7Version
        '
        Me.cmbHL7Version.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbHL7Version.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHL7Version.FormattingEnabled = True
        Me.cmbHL7Version.Items.AddRange(New Object() {"2.1", "2.2", "2.3", "2.3.1", "2.4", "2.5", "2.5.1", "2.6"})
        Me.cmbHL7Version.Location = New System.Drawing.Point(673, 46)
        Me.cmbHL7Version.Name = "cmbHL7Version"
        Me.cmbHL7Version.Size = New System.Drawing.Size(96, 21)
        Me.cmbHL7Version.TabIndex = 99
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(602, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 98
        Me.Label6.Text = "HL7 Version"
        '
        'cmdResetMap
        '
        Me.cmdResetMap.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdResetMap.Location = New System.Drawing.Point(557, 467)
        Me.cmdResetMap.Name = "cmdResetMap"
        Me.cmdResetMap.Size = New System.Drawing.Size(134, 22)
        Me.cmdResetMap.TabIndex = 100
        Me.cmdResetMap.Text = "Reset Map to Defaults"
        Me.cmdResetMap.UseVisualStyleBackColor = True
        '
        'cmdClearMapLine
        '
        Me.cmdClearMapLine.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdClearMapLine.Location = New System.Drawing.Point(395, 467)
        Me.cmdClearMapLine.Name = "cmdClearMapLine"
        Me.cmdClearMapLine.Size = New System.Drawing.Size(107, 22)
        Me.cmdClearMapLine.TabIndex = 101
        Me.cmdClearMapLine.Text = "Clear Map Line"
        Me.cmdClearMapLine.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdHelp.Location = New System.Drawing.Point(456, 517)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(110, 23)
        Me.cmdHelp.TabIndex = 111
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.Location = New System.Drawing.Point(337, 517)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(110, 23)
        Me.cmdCancel.TabIndex = 110
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSave.Location = New System.Drawing.Point(218, 517)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 23)
        Me.cmdSave.TabIndex = 109
        Me.cmdSave.Text = "Save and Close"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdExport.Location = New System.Drawing.Point(15, 467)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(107, 22)
        Me.cmdExport.TabIndex = 112
        Me.cmdExport.Text = "Export Map"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cmdImport
        '
        Me.cmdImport.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdImport.Location = New System.Drawing.Point(15, 495)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(107, 22)
        Me.cmdImport.TabIndex = 113
        Me.cmdImport.Text = "Import Map"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'frmConfigureMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(785, 561)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClearMapLine)
        Me.Controls.Add(Me.cmdResetMap)
        Me.Controls.Add(Me.cmbHL7Version)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdTestHL7File)
        Me.Controls.Add(Me.cmdEditLine)
        Me.Controls.Add(Me.noPageTitle)
        Me.Controls.Add(Me.lblMap)
        Me.Controls.Add(Me.grdMap)
        Me.MinimizeBox = False
        Me.Name = "frmConfigureMap"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configure Map"
        CType(Me.grdMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdMap As System.Windows.Forms.DataGridView
    Friend WithEvents lblMap As System.Windows.Forms.Label
    Friend WithEvents noPageTitle As System.Windows.Forms.Label
    Friend WithEvents cmdEditLine As System.Windows.Forms.Button
    Friend WithEvents cmdTestHL7File As System.Windows.Forms.Button
    Friend WithEvents cmbHL7Version As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdResetMap As System.Windows.Forms.Button
    Friend WithEvents cmdClearMapLine As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdImport As System.Windows.Forms.Button
End Class
