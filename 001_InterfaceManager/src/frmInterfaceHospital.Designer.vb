<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInterfaceHospital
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
        Me.txtHospitalName = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.noPageTitle = New System.Windows.Forms.Label()
        Me.txtLicenseKey = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdConnectionString = New System.Windows.Forms.Button()
        Me.txtConnectionString = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDailyDataLicenseKey = New System.Windows.Forms.TextBox()
        Me.lblDailyDataLicenseKey = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtHospitalName
        '
        Me.txtHospitalName.Location = New System.Drawing.Point(133, 55)
        Me.txtHospitalName.Name = "txtHospitalName"
        Me.txtHospitalName.Size = New System.Drawing.Size(487, 20)
        Me.txtHospitalName.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(51, 58)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(79, 13)
        Me.Label20.TabIndex = 69
        Me.Label20.Text = "Hospital Name:"
        '
        'noPageTitle
        '
        Me.noPageTitle.AutoSize = True
        Me.noPageTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.noPageTitle.Location = New System.Drawing.Point(276, 11)
        Me.noPageTitle.Name = "noPageTitle"
        Me.noPageTitle.Size = New System.Drawing.Size(171, 24)
        Me.noPageTitle.TabIndex = 100
        Me.noPageTitle.Text = "Interface Hospital"
        '
        'txtLicenseKey
        '
        Me.txtLicenseKey.Location = New System.Drawing.Point(133, 93)
        Me.txtLicenseKey.Name = "txtLicenseKey"
        Me.txtLicenseKey.Size = New System.Drawing.Size(144, 20)
        Me.txtLicenseKey.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(51, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "License Key:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(330, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(260, 35)
        Me.Label2.TabIndex = 103
        Me.Label2.Text = "NOTE: License key is based on the Hospital Name.   Contact Garvefen Support for yo" & _
    "ur license key."
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(425, 233)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(110, 23)
        Me.cmdHelp.TabIndex = 7
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(306, 233)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(110, 23)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(187, 233)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 23)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "Save and Close"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdConnectionString
        '
        Me.cmdConnectionString.Location = New System.Drawing.Point(538, 163)
        Me.cmdConnectionString.Name = "cmdConnectionString"
        Me.cmdConnectionString.Size = New System.Drawing.Size(141, 23)
        Me.cmdConnectionString.TabIndex = 4
        Me.cmdConnectionString.Text = "Build Connection String"
        Me.cmdConnectionString.UseVisualStyleBackColor = True
        '
        'txtConnectionString
        '
        Me.txtConnectionString.Location = New System.Drawing.Point(133, 149)
        Me.txtConnectionString.Multiline = True
        Me.txtConnectionString.Name = "txtConnectionString"
        Me.txtConnectionString.ReadOnly = True
        Me.txtConnectionString.Size = New System.Drawing.Size(390, 57)
        Me.txtConnectionString.TabIndex = 111
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(38, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 34)
        Me.Label3.TabIndex = 110
        Me.Label3.Text = "Database Connection String:"
        '
        'txtDailyDataLicenseKey
        '
        Me.txtDailyDataLicenseKey.Location = New System.Drawing.Point(133, 119)
        Me.txtDailyDataLicenseKey.Name = "txtDailyDataLicenseKey"
        Me.txtDailyDataLicenseKey.Size = New System.Drawing.Size(144, 20)
        Me.txtDailyDataLicenseKey.TabIndex = 3
        '
        'lblDailyDataLicenseKey
        '
        Me.lblDailyDataLicenseKey.AutoSize = True
        Me.lblDailyDataLicenseKey.Location = New System.Drawing.Point(12, 122)
        Me.lblDailyDataLicenseKey.Name = "lblDailyDataLicenseKey"
        Me.lblDailyDataLicenseKey.Size = New System.Drawing.Size(120, 13)
        Me.lblDailyDataLicenseKey.TabIndex = 113
        Me.lblDailyDataLicenseKey.Text = "Daily Data License Key:"
        '
        'frmInterfaceHospital
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(722, 273)
        Me.Controls.Add(Me.txtDailyDataLicenseKey)
        Me.Controls.Add(Me.lblDailyDataLicenseKey)
        Me.Controls.Add(Me.cmdConnectionString)
        Me.Controls.Add(Me.txtConnectionString)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtLicenseKey)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.noPageTitle)
        Me.Controls.Add(Me.txtHospitalName)
        Me.Controls.Add(Me.Label20)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInterfaceHospital"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Interface Hospital"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtHospitalName As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents noPageTitle As System.Windows.Forms.Label
    Friend WithEvents txtLicenseKey As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdConnectionString As System.Windows.Forms.Button
    Friend WithEvents txtConnectionString As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDailyDataLicenseKey As System.Windows.Forms.TextBox
    Friend WithEvents lblDailyDataLicenseKey As System.Windows.Forms.Label
End Class
