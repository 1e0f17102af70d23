Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFlowsheetEntryCopyFromPrompt
    Inherits Garvefen.NNM.frmNNMPtBase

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
        Me.gbChooseEntry = New System.Windows.Forms.GroupBox()
        Me.lblCurrentUser = New Garvefen.ISOLabel()
        Me.lblStaffType = New Garvefen.ISOLabel()
        Me.lblAnyUser = New Garvefen.ISOLabel()
        Me.lblNone = New Garvefen.ISOLabel()
        Me.rbCurrentUser = New Garvefen.ISORadioButton()
        Me.rbStaffType = New Garvefen.ISORadioButton()
        Me.rbAnyUser = New Garvefen.ISORadioButton()
        Me.rbNone = New Garvefen.ISORadioButton()
        Me.cmdOK = New Garvefen.ISOButton()
        Me.gbChooseEntry.SuspendLayout()
        CType(Me.lblCurrentUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStaffType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAnyUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbChooseEntry
        '
        Me.gbChooseEntry.BackColor = System.Drawing.Color.Transparent
        Me.gbChooseEntry.Controls.Add(Me.lblCurrentUser)
        Me.gbChooseEntry.Controls.Add(Me.lblStaffType)
        Me.gbChooseEntry.Controls.Add(Me.lblAnyUser)
        Me.gbChooseEntry.Controls.Add(Me.lblNone)
        Me.gbChooseEntry.Controls.Add(Me.rbCurrentUser)
        Me.gbChooseEntry.Controls.Add(Me.rbStaffType)
        Me.gbChooseEntry.Controls.Add(Me.rbAnyUser)
        Me.gbChooseEntry.Controls.Add(Me.rbNone)
        Me.gbChooseEntry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbChooseEntry.Location = New System.Drawing.Point(19, 33)
        Me.gbChooseEntry.Name = "gbChooseEntry"
        Me.gbChooseEntry.Size = New System.Drawing.Size(340, 223)
        Me.gbChooseEntry.TabIndex = 103
        Me.gbChooseEntry.TabStop = False
        Me.gbChooseEntry.Text = "Choose an entry for copy"
        '
        'lblCurrentUser
        '
        Me.lblCurrentUser.AutoSize = True
        Me.lblCurrentUser.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentUser.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCurrentUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentUser.ForeColor = System.Drawing.Color.Black
        Me.lblCurrentUser.Location = New System.Drawing.Point(49, 186)
        Me.lblCurrentUser.Name = "lblCurrentUser"
        Me.lblCurrentUser.Size = New System.Drawing.Size(48, 13)
        Me.lblCurrentUser.TabIndex = 139
        Me.lblCurrentUser.Tag = Nothing
        Me.lblCurrentUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCurrentUser.Value = "No Copy"
        Me.lblCurrentUser.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblCurrentUser.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStaffType
        '
        Me.lblStaffType.AutoSize = True
        Me.lblStaffType.BackColor = System.Drawing.Color.Transparent
        Me.lblStaffType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStaffType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaffType.ForeColor = System.Drawing.Color.Black
        Me.lblStaffType.Location = New System.Drawing.Point(49, 143)
        Me.lblStaffType.Name = "lblStaffType"
        Me.lblStaffType.Size = New System.Drawing.Size(48, 13)
        Me.lblStaffType.TabIndex = 138
        Me.lblStaffType.Tag = Nothing
        Me.lblStaffType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStaffType.Value = "No Copy"
        Me.lblStaffType.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblStaffType.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblAnyUser
        '
        Me.lblAnyUser.AutoSize = True
        Me.lblAnyUser.BackColor = System.Drawing.Color.Transparent
        Me.lblAnyUser.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAnyUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnyUser.ForeColor = System.Drawing.Color.Black
        Me.lblAnyUser.Location = New System.Drawing.Point(49, 91)
        Me.lblAnyUser.Name = "lblAnyUser"
        Me.lblAnyUser.Size = New System.Drawing.Size(48, 13)
        Me.lblAnyUser.TabIndex = 137
        Me.lblAnyUser.Tag = Nothing
        Me.lblAnyUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAnyUser.Value = "No Copy"
        Me.lblAnyUser.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblAnyUser.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblNone
        '
        Me.lblNone.AutoSize = True
        Me.lblNone.BackColor = System.Drawing.Color.Transparent
        Me.lblNone.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNone.ForeColor = System.Drawing.Color.Black
        Me.lblNone.Location = New System.Drawing.Point(49, 43)
        Me.lblNone.Name = "lblNone"
        Me.lblNone.Size = New System.Drawing.Size(48, 13)
        Me.lblNone.TabIndex = 136
        Me.lblNone.Tag = Nothing
        Me.lblNone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNone.Value = "No Copy"
        Me.lblNone.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'rbCurrentUser
        '
        Me.rbCurrentUser.AutoSize = True
        Me.rbCurrentUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCurrentUser.ForeColor = System.Drawing.Color.Black
        Me.rbCurrentUser.Location = New System.Drawing.Point(26, 162)
        Me.rbCurrentUser.Name = "rbCurrentUser"
        Me.rbCurrentUser.Size = New System.Drawing.Size(203, 17)
        Me.rbCurrentUser.TabIndex = 3
        Me.rbCurrentUser.Text = "Most Recent From Current User"
        '
        'rbStaffType
        '
        Me.rbStaffType.AutoSize = True
        Me.rbStaffType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStaffType.ForeColor = System.Drawing.Color.Black
        Me.rbStaffType.Location = New System.Drawing.Point(26, 115)
        Me.rbStaffType.Name = "rbStaffType"
        Me.rbStaffType.Size = New System.Drawing.Size(128, 17)
        Me.rbStaffType.TabIndex = 2
        Me.rbStaffType.Text = "Most Recent From"
        '
        'rbAnyUser
        '
        Me.rbAnyUser.AutoSize = True
        Me.rbAnyUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAnyUser.ForeColor = System.Drawing.Color.Black
        Me.rbAnyUser.Location = New System.Drawing.Point(26, 68)
        Me.rbAnyUser.Name = "rbAnyUser"
        Me.rbAnyUser.Size = New System.Drawing.Size(183, 17)
        Me.rbAnyUser.TabIndex = 1
        Me.rbAnyUser.Text = "Most Recent From Any User"
        '
        'rbNone
        '
        Me.rbNone.AutoSize = True
        Me.rbNone.Checked = True
        Me.rbNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNone.ForeColor = System.Drawing.Color.Black
        Me.rbNone.Location = New System.Drawing.Point(26, 21)
        Me.rbNone.Name = "rbNone"
        Me.rbNone.Size = New System.Drawing.Size(55, 17)
        Me.rbNone.TabIndex = 0
        Me.rbNone.TabStop = True
        Me.rbNone.Text = "None"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(154, 272)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(70, 23)
        Me.cmdOK.TabIndex = 140
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdOK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmFlowsheetEntryCopyFromPrompt
        '
        Me.AllowZooming = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(379, 314)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.gbChooseEntry)
        Me.Name = "frmFlowsheetEntryCopyFromPrompt"
        Me.Text = "Choose an entry to copy from"
        Me.gbChooseEntry.ResumeLayout(False)
        Me.gbChooseEntry.PerformLayout()
        CType(Me.lblCurrentUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStaffType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAnyUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents gbChooseEntry As System.Windows.Forms.GroupBox
    Public WithEvents rbStaffType As ISORadioButton
    Public WithEvents rbAnyUser As ISORadioButton
    Public WithEvents rbNone As ISORadioButton
    Public WithEvents rbCurrentUser As ISORadioButton
    Public WithEvents cmdOK As ISOButton
    Public WithEvents lblNone As ISOLabel
    Public WithEvents lblCurrentUser As ISOLabel
    Public WithEvents lblStaffType As ISOLabel
    Public WithEvents lblAnyUser As ISOLabel
End Class
End Namespace
