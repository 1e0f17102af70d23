Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
 Partial Class frmNNMDiagnosisEnterID
    Inherits Garvefen.NNM.frmNNMCfgBase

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
        Me.cmdDiagnosisFind = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdOK = New Garvefen.ISOButton()
        Me.cmdNew = New Garvefen.ISOButton()
        Me.txtDiagnosisID = New Garvefen.ISOTextBox()
        Me.lblMedicationID = New Garvefen.ISOLabel()
        Me.lblDescription = New Garvefen.ISOLabel()
        Me.FormToolTip = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        CType(Me.cmdDiagnosisFind, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDiagnosisID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMedicationID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdDiagnosisFind
        '
        Me.cmdDiagnosisFind.Image = My.Resources.Resources.Find_VS
        Me.cmdDiagnosisFind.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDiagnosisFind.Location = New System.Drawing.Point(297, 58)
        Me.cmdDiagnosisFind.Name = "cmdDiagnosisFind"
        Me.cmdDiagnosisFind.Size = New System.Drawing.Size(24, 23)
        Me.cmdDiagnosisFind.TabIndex = 142
        Me.FormToolTip.SetToolTip(Me.cmdDiagnosisFind, "Search for Diagnosis ID")
        Me.cmdDiagnosisFind.UseVisualStyleBackColor = True
        Me.cmdDiagnosisFind.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(247, 101)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 23)
        Me.cmdClose.TabIndex = 139
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(81, 101)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(70, 23)
        Me.cmdOK.TabIndex = 137
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdOK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(165, 101)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(70, 23)
        Me.cmdNew.TabIndex = 138
        Me.cmdNew.Text = "New"
        Me.cmdNew.UseVisualStyleBackColor = True
        Me.cmdNew.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNew.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtDiagnosisID
        '
        Me.txtDiagnosisID.BackColor = System.Drawing.Color.White
        Me.txtDiagnosisID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDiagnosisID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiagnosisID.Location = New System.Drawing.Point(165, 60)
        Me.txtDiagnosisID.Name = "txtDiagnosisID"
        Me.txtDiagnosisID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDiagnosisID.Size = New System.Drawing.Size(126, 18)
        Me.txtDiagnosisID.TabIndex = 136
        Me.txtDiagnosisID.Tag = Nothing
        Me.txtDiagnosisID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblMedicationID
        '
        Me.lblMedicationID.AutoSize = True
        Me.lblMedicationID.BackColor = System.Drawing.Color.Transparent
        Me.lblMedicationID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMedicationID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedicationID.ForeColor = System.Drawing.Color.Black
        Me.lblMedicationID.Location = New System.Drawing.Point(86, 62)
        Me.lblMedicationID.Name = "lblMedicationID"
        Me.lblMedicationID.Size = New System.Drawing.Size(73, 13)
        Me.lblMedicationID.TabIndex = 141
        Me.lblMedicationID.Tag = Nothing
        Me.lblMedicationID.Value = "Diagnosis ID: "
        Me.lblMedicationID.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblMedicationID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDescription.Location = New System.Drawing.Point(21, 20)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(356, 21)
        Me.lblDescription.TabIndex = 140
        Me.lblDescription.Tag = Nothing
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDescription.Value = "Enter or find Diagnosis ID for record maintenance:"
        Me.lblDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'FormToolTip
        '
        Me.FormToolTip.Font = New System.Drawing.Font("Tahoma", 8.0!)
        '
        'frmNNMDiagnosisEnterID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(399, 149)
        Me.Controls.Add(Me.cmdDiagnosisFind)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.txtDiagnosisID)
        Me.Controls.Add(Me.lblMedicationID)
        Me.Controls.Add(Me.lblDescription)
        Me.Name = "frmNNMDiagnosisEnterID"
        Me.Text = "Enter Diagnosis ID"
        CType(Me.cmdDiagnosisFind, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDiagnosisID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMedicationID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents cmdDiagnosisFind As ISOButton
    Friend WithEvents FormToolTip As C1.Win.C1SuperTooltip.C1SuperTooltip
    Protected WithEvents cmdClose As ISOButton
    Protected WithEvents cmdOK As ISOButton
    Protected WithEvents cmdNew As ISOButton
    Friend WithEvents txtDiagnosisID As ISOTextBox
    Protected WithEvents lblMedicationID As ISOLabel
    Protected WithEvents lblDescription As ISOLabel
End Class
End Namespace
