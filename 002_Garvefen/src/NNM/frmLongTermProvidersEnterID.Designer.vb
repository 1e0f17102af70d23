Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLongTermProvidersEnterID
    Inherits frmNNMCfgBase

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
        Me.cmdClose = New ISOButton()
        Me.cmdOK = New ISOButton()
        Me.cmdNew = New ISOButton()
        Me.lblMedicationID = New ISOLabel()
        Me.lblDescription = New ISOLabel()
        Me.cmbLongTermProvider = New ISOComboBox()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMedicationID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLongTermProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(312, 93)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 23)
        Me.cmdClose.TabIndex = 146
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(146, 93)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(70, 23)
        Me.cmdOK.TabIndex = 144
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdOK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(230, 93)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(70, 23)
        Me.cmdNew.TabIndex = 145
        Me.cmdNew.Text = "New"
        Me.cmdNew.UseVisualStyleBackColor = True
        Me.cmdNew.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNew.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblMedicationID
        '
        Me.lblMedicationID.AutoSize = True
        Me.lblMedicationID.BackColor = System.Drawing.Color.Transparent
        Me.lblMedicationID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMedicationID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedicationID.ForeColor = System.Drawing.Color.Black
        Me.lblMedicationID.Location = New System.Drawing.Point(28, 47)
        Me.lblMedicationID.Name = "lblMedicationID"
        Me.lblMedicationID.Size = New System.Drawing.Size(131, 13)
        Me.lblMedicationID.TabIndex = 148
        Me.lblMedicationID.Tag = Nothing
        Me.lblMedicationID.Value = "Referral Organization:"
        Me.lblMedicationID.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblMedicationID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDescription.Location = New System.Drawing.Point(45, 8)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(356, 21)
        Me.lblDescription.TabIndex = 147
        Me.lblDescription.Tag = Nothing
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDescription.Value = "Select a Referral Organization for Record Maintenance:"
        Me.lblDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbLongTermProvider
        '
        Me.cmbLongTermProvider.AllowSpinLoop = False
        Me.cmbLongTermProvider.BackColor = System.Drawing.Color.White
        Me.cmbLongTermProvider.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbLongTermProvider.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbLongTermProvider.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbLongTermProvider.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLongTermProvider.GapHeight = 0
        Me.cmbLongTermProvider.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbLongTermProvider.ItemsDisplayMember = ""
        Me.cmbLongTermProvider.ItemsValueMember = ""
        Me.cmbLongTermProvider.Location = New System.Drawing.Point(163, 45)
        Me.cmbLongTermProvider.Name = "cmbLongTermProvider"
        Me.cmbLongTermProvider.Size = New System.Drawing.Size(302, 18)
        Me.cmbLongTermProvider.TabIndex = 149
        Me.cmbLongTermProvider.Tag = Nothing
        Me.cmbLongTermProvider.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmLongTermProvidersEnterID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(529, 143)
        Me.Controls.Add(Me.cmbLongTermProvider)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.lblMedicationID)
        Me.Controls.Add(Me.lblDescription)
        Me.Name = "frmLongTermProvidersEnterID"
        Me.Text = "Referral Organization"
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMedicationID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLongTermProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents cmdClose As ISOButton
    Protected WithEvents cmdOK As ISOButton
    Protected WithEvents cmdNew As ISOButton
    Protected WithEvents lblMedicationID As ISOLabel
    Protected WithEvents lblDescription As ISOLabel
    Public WithEvents cmbLongTermProvider As ISOComboBox
End Class
End Namespace
