Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintainPediatrician
    Inherits frmNNMPtBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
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
        Me.cmdFindPediatrician = New Garvefen.ISOButton
        Me.cmdClose = New Garvefen.ISOButton
        Me.cmdSaveAndClose = New Garvefen.ISOButton
        Me.txtPediatricianID = New Garvefen.ISOTextBox
        Me.lblMedicationID = New Garvefen.ISOLabel
        Me.lblDescription = New Garvefen.ISOLabel
        Me.lblPediatrician = New Garvefen.ISOLabel
        CType(Me.cmdFindPediatrician, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPediatricianID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMedicationID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPediatrician, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdFindPediatrician
        '
        Me.cmdFindPediatrician.Image = Global.Garvefen.My.Resources.Resources.Find_VS
        Me.cmdFindPediatrician.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFindPediatrician.Location = New System.Drawing.Point(343, 53)
        Me.cmdFindPediatrician.Name = "cmdFindPediatrician"
        Me.cmdFindPediatrician.Size = New System.Drawing.Size(24, 23)
        Me.cmdFindPediatrician.TabIndex = 142
        Me.cmdFindPediatrician.UseVisualStyleBackColor = True
        Me.cmdFindPediatrician.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(264, 128)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(112, 23)
        Me.cmdClose.TabIndex = 139
        Me.cmdClose.Text = "Cancel and Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(136, 128)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(103, 23)
        Me.cmdSaveAndClose.TabIndex = 137
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPediatricianID
        '
        Me.txtPediatricianID.BackColor = System.Drawing.Color.White
        Me.txtPediatricianID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPediatricianID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPediatricianID.Location = New System.Drawing.Point(211, 55)
        Me.txtPediatricianID.Name = "txtPediatricianID"
        Me.txtPediatricianID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPediatricianID.Size = New System.Drawing.Size(126, 18)
        Me.txtPediatricianID.TabIndex = 136
        Me.txtPediatricianID.Tag = Nothing
        Me.txtPediatricianID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblMedicationID
        '
        Me.lblMedicationID.AutoSize = True
        Me.lblMedicationID.BackColor = System.Drawing.Color.Transparent
        Me.lblMedicationID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMedicationID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedicationID.ForeColor = System.Drawing.Color.Black
        Me.lblMedicationID.Location = New System.Drawing.Point(129, 57)
        Me.lblMedicationID.Name = "lblMedicationID"
        Me.lblMedicationID.Size = New System.Drawing.Size(82, 13)
        Me.lblMedicationID.TabIndex = 141
        Me.lblMedicationID.Tag = Nothing
        Me.lblMedicationID.Value = "Pediatrician ID: "
        Me.lblMedicationID.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblMedicationID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDescription.Location = New System.Drawing.Point(94, 18)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(190, 21)
        Me.lblDescription.TabIndex = 140
        Me.lblDescription.Tag = Nothing
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDescription.Value = "Enter or find Pediatrician ID"
        Me.lblDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblPediatrician
        '
        Me.lblPediatrician.BackColor = System.Drawing.Color.Transparent
        Me.lblPediatrician.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPediatrician.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPediatrician.ForeColor = System.Drawing.Color.Navy
        Me.lblPediatrician.Location = New System.Drawing.Point(191, 79)
        Me.lblPediatrician.Name = "lblPediatrician"
        Me.lblPediatrician.Size = New System.Drawing.Size(190, 21)
        Me.lblPediatrician.TabIndex = 223
        Me.lblPediatrician.Tag = Nothing
        Me.lblPediatrician.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPediatrician.Value = "Pediatrician name"
        Me.lblPediatrician.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmMaintainPediatrician
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(513, 183)
        Me.Controls.Add(Me.lblPediatrician)
        Me.Controls.Add(Me.cmdFindPediatrician)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.txtPediatricianID)
        Me.Controls.Add(Me.lblMedicationID)
        Me.Controls.Add(Me.lblDescription)
        Me.Name = "frmMaintainPediatrician"
        Me.Text = "Select Pediatrician"
        CType(Me.cmdFindPediatrician, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPediatricianID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMedicationID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPediatrician, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents cmdFindPediatrician As Garvefen.ISOButton
    Protected WithEvents cmdClose As Garvefen.ISOButton
    Protected WithEvents cmdSaveAndClose As Garvefen.ISOButton
    Friend WithEvents txtPediatricianID As Garvefen.ISOTextBox
    Protected WithEvents lblMedicationID As Garvefen.ISOLabel
    Protected WithEvents lblDescription As Garvefen.ISOLabel
    Protected WithEvents lblPediatrician As Garvefen.ISOLabel
End Class
End Namespace
