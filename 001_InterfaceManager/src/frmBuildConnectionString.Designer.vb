<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBuildConnectionString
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
        Me.gbSQL = New System.Windows.Forms.GroupBox()
        Me.gbNNM = New System.Windows.Forms.GroupBox()
        Me.txtNNMPassword = New System.Windows.Forms.TextBox()
        Me.txtNNMUserID = New System.Windows.Forms.TextBox()
        Me.txtNNMDBName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNNMServer = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.txtDatabaseName = New System.Windows.Forms.TextBox()
        Me.txtInstanceName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbAccess = New System.Windows.Forms.GroupBox()
        Me.txtAccessPassword = New System.Windows.Forms.TextBox()
        Me.txtAccessLogin = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.txtAccessFilePath = New System.Windows.Forms.TextBox()
        Me.lblAccess = New System.Windows.Forms.Label()
        Me.gbNDConnection = New System.Windows.Forms.GroupBox()
        Me.rblAccess = New System.Windows.Forms.RadioButton()
        Me.rblSQL = New System.Windows.Forms.RadioButton()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdTestConnection = New System.Windows.Forms.Button()
        Me.cmdHelp = New System.Windows.Forms.Button()
        Me.gbSQL.SuspendLayout()
        Me.gbNNM.SuspendLayout()
        Me.gbAccess.SuspendLayout()
        Me.gbNDConnection.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSQL
        '
        Me.gbSQL.Controls.Add(Me.txtPassword)
        Me.gbSQL.Controls.Add(Me.txtUserID)
        Me.gbSQL.Controls.Add(Me.txtDatabaseName)
        Me.gbSQL.Controls.Add(Me.txtInstanceName)
        Me.gbSQL.Controls.Add(Me.Label4)
        Me.gbSQL.Controls.Add(Me.Label3)
        Me.gbSQL.Controls.Add(Me.Label2)
        Me.gbSQL.Controls.Add(Me.Label1)
        Me.gbSQL.Location = New System.Drawing.Point(12, 118)
        Me.gbSQL.Name = "gbSQL"
        Me.gbSQL.Size = New System.Drawing.Size(526, 143)
        Me.gbSQL.TabIndex = 0
        Me.gbSQL.TabStop = False
        Me.gbSQL.Text = "SQL Server"
        '
        'gbNNM
        '
        Me.gbNNM.Controls.Add(Me.txtNNMPassword)
        Me.gbNNM.Controls.Add(Me.txtNNMUserID)
        Me.gbNNM.Controls.Add(Me.txtNNMDBName)
        Me.gbNNM.Controls.Add(Me.Label7)
        Me.gbNNM.Controls.Add(Me.Label8)
        Me.gbNNM.Controls.Add(Me.Label10)
        Me.gbNNM.Controls.Add(Me.txtNNMServer)
        Me.gbNNM.Controls.Add(Me.Label9)
        Me.gbNNM.Location = New System.Drawing.Point(368, 12)
        Me.gbNNM.Name = "gbNNM"
        Me.gbNNM.Size = New System.Drawing.Size(526, 143)
        Me.gbNNM.TabIndex = 115
        Me.gbNNM.TabStop = False
        Me.gbNNM.Text = "Neonatal Notes Manager"
        '
        'txtNNMPassword
        '
        Me.txtNNMPassword.Location = New System.Drawing.Point(180, 103)
        Me.txtNNMPassword.Name = "txtNNMPassword"
        Me.txtNNMPassword.Size = New System.Drawing.Size(207, 20)
        Me.txtNNMPassword.TabIndex = 13
        Me.txtNNMPassword.UseSystemPasswordChar = True
        '
        'txtNNMUserID
        '
        Me.txtNNMUserID.Location = New System.Drawing.Point(180, 76)
        Me.txtNNMUserID.Name = "txtNNMUserID"
        Me.txtNNMUserID.Size = New System.Drawing.Size(207, 20)
        Me.txtNNMUserID.TabIndex = 12
        '
        'txtNNMDBName
        '
        Me.txtNNMDBName.Location = New System.Drawing.Point(180, 49)
        Me.txtNNMDBName.Name = "txtNNMDBName"
        Me.txtNNMDBName.Size = New System.Drawing.Size(207, 20)
        Me.txtNNMDBName.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(52, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(122, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "System Login Password:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(70, 79)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 13)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "System Login Name:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(87, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(87, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Database Name:"
        '
        'txtNNMServer
        '
        Me.txtNNMServer.Location = New System.Drawing.Point(180, 22)
        Me.txtNNMServer.Name = "txtNNMServer"
        Me.txtNNMServer.Size = New System.Drawing.Size(207, 20)
        Me.txtNNMServer.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(34, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(140, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "SQL Server Instance Name:"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(180, 103)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(207, 20)
        Me.txtPassword.TabIndex = 7
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(180, 76)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(207, 20)
        Me.txtUserID.TabIndex = 6
        '
        'txtDatabaseName
        '
        Me.txtDatabaseName.Location = New System.Drawing.Point(180, 49)
        Me.txtDatabaseName.Name = "txtDatabaseName"
        Me.txtDatabaseName.Size = New System.Drawing.Size(207, 20)
        Me.txtDatabaseName.TabIndex = 5
        '
        'txtInstanceName
        '
        Me.txtInstanceName.Location = New System.Drawing.Point(180, 22)
        Me.txtInstanceName.Name = "txtInstanceName"
        Me.txtInstanceName.Size = New System.Drawing.Size(207, 20)
        Me.txtInstanceName.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(52, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "System Login Password:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(70, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "System Login Name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(34, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "SQL Server Instance Name:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(87, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Database Name:"
        '
        'gbAccess
        '
        Me.gbAccess.Controls.Add(Me.txtAccessPassword)
        Me.gbAccess.Controls.Add(Me.txtAccessLogin)
        Me.gbAccess.Controls.Add(Me.Label5)
        Me.gbAccess.Controls.Add(Me.Label6)
        Me.gbAccess.Controls.Add(Me.cmdBrowse)
        Me.gbAccess.Controls.Add(Me.txtAccessFilePath)
        Me.gbAccess.Controls.Add(Me.lblAccess)
        Me.gbAccess.Location = New System.Drawing.Point(6, 137)
        Me.gbAccess.Name = "gbAccess"
        Me.gbAccess.Size = New System.Drawing.Size(526, 124)
        Me.gbAccess.TabIndex = 1
        Me.gbAccess.TabStop = False
        Me.gbAccess.Text = "MS Access"
        '
        'txtAccessPassword
        '
        Me.txtAccessPassword.Location = New System.Drawing.Point(136, 73)
        Me.txtAccessPassword.Name = "txtAccessPassword"
        Me.txtAccessPassword.Size = New System.Drawing.Size(207, 20)
        Me.txtAccessPassword.TabIndex = 90
        Me.txtAccessPassword.UseSystemPasswordChar = True
        '
        'txtAccessLogin
        '
        Me.txtAccessLogin.Location = New System.Drawing.Point(136, 46)
        Me.txtAccessLogin.Name = "txtAccessLogin"
        Me.txtAccessLogin.Size = New System.Drawing.Size(207, 20)
        Me.txtAccessLogin.TabIndex = 89
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(122, 13)
        Me.Label5.TabIndex = 88
        Me.Label5.Text = "System Login Password:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(26, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 13)
        Me.Label6.TabIndex = 87
        Me.Label6.Text = "System Login Name:"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(441, 17)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(75, 23)
        Me.cmdBrowse.TabIndex = 86
        Me.cmdBrowse.Text = "Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'txtAccessFilePath
        '
        Me.txtAccessFilePath.Location = New System.Drawing.Point(136, 19)
        Me.txtAccessFilePath.Name = "txtAccessFilePath"
        Me.txtAccessFilePath.Size = New System.Drawing.Size(298, 20)
        Me.txtAccessFilePath.TabIndex = 85
        '
        'lblAccess
        '
        Me.lblAccess.AutoSize = True
        Me.lblAccess.Location = New System.Drawing.Point(38, 22)
        Me.lblAccess.Name = "lblAccess"
        Me.lblAccess.Size = New System.Drawing.Size(92, 13)
        Me.lblAccess.TabIndex = 84
        Me.lblAccess.Text = "NeoData.mdb file:"
        '
        'gbNDConnection
        '
        Me.gbNDConnection.Controls.Add(Me.rblAccess)
        Me.gbNDConnection.Controls.Add(Me.rblSQL)
        Me.gbNDConnection.Location = New System.Drawing.Point(12, 12)
        Me.gbNDConnection.Name = "gbNDConnection"
        Me.gbNDConnection.Size = New System.Drawing.Size(174, 71)
        Me.gbNDConnection.TabIndex = 2
        Me.gbNDConnection.TabStop = False
        Me.gbNDConnection.Text = "Database"
        '
        'rblAccess
        '
        Me.rblAccess.AutoSize = True
        Me.rblAccess.Location = New System.Drawing.Point(19, 42)
        Me.rblAccess.Name = "rblAccess"
        Me.rblAccess.Size = New System.Drawing.Size(79, 17)
        Me.rblAccess.TabIndex = 3
        Me.rblAccess.TabStop = True
        Me.rblAccess.Text = "MS Access"
        Me.rblAccess.UseVisualStyleBackColor = True
        '
        'rblSQL
        '
        Me.rblSQL.AutoSize = True
        Me.rblSQL.Location = New System.Drawing.Point(19, 19)
        Me.rblSQL.Name = "rblSQL"
        Me.rblSQL.Size = New System.Drawing.Size(80, 17)
        Me.rblSQL.TabIndex = 2
        Me.rblSQL.TabStop = True
        Me.rblSQL.Text = "SQL Server"
        Me.rblSQL.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(99, 267)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(105, 23)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "Save and Close"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(222, 267)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(109, 23)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdTestConnection
        '
        Me.cmdTestConnection.Location = New System.Drawing.Point(205, 43)
        Me.cmdTestConnection.Name = "cmdTestConnection"
        Me.cmdTestConnection.Size = New System.Drawing.Size(128, 23)
        Me.cmdTestConnection.TabIndex = 5
        Me.cmdTestConnection.Text = "Test Connection"
        Me.cmdTestConnection.UseVisualStyleBackColor = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdHelp.Location = New System.Drawing.Point(349, 267)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(110, 23)
        Me.cmdHelp.TabIndex = 112
        Me.cmdHelp.Text = "Help"
        Me.cmdHelp.UseVisualStyleBackColor = True
        '
        'frmBuildConnectionString
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(559, 302)
        Me.Controls.Add(Me.gbNNM)
        Me.Controls.Add(Me.gbNDConnection)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdTestConnection)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.gbSQL)
        Me.Controls.Add(Me.gbAccess)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBuildConnectionString"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Build Connection String"
        Me.gbSQL.ResumeLayout(False)
        Me.gbSQL.PerformLayout()
        Me.gbNNM.ResumeLayout(False)
        Me.gbNNM.PerformLayout()
        Me.gbAccess.ResumeLayout(False)
        Me.gbAccess.PerformLayout()
        Me.gbNDConnection.ResumeLayout(False)
        Me.gbNDConnection.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbSQL As System.Windows.Forms.GroupBox
    Friend WithEvents gbAccess As System.Windows.Forms.GroupBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents txtAccessFilePath As System.Windows.Forms.TextBox
    Friend WithEvents lblAccess As System.Windows.Forms.Label
    Friend WithEvents gbNDConnection As System.Windows.Forms.GroupBox
    Friend WithEvents rblAccess As System.Windows.Forms.RadioButton
    Friend WithEvents rblSQL As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtInstanceName As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents txtDatabaseName As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdTestConnection As System.Windows.Forms.Button
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents txtAccessPassword As TextBox
    Friend WithEvents txtAccessLogin As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents gbNNM As GroupBox
    Friend WithEvents txtNNMServer As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtNNMPassword As TextBox
    Friend WithEvents txtNNMUserID As TextBox
    Friend WithEvents txtNNMDBName As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label10 As Label
End Class
