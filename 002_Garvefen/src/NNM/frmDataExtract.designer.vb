Namespace NNM
Partial Class frmDataExtract
    Inherits Garvefen.NNM.frmNNMCfgBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblProgress = New Garvefen.ISOLabel()
        Me.cmdRun = New Garvefen.ISOButton()
        Me.cmdBrowse = New Garvefen.ISOButton()
        Me.lblUpdatedBy = New Garvefen.ISOLabel()
        Me.label999 = New Garvefen.ISOLabel()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdDelete = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.lblUpdatedOn = New Garvefen.ISOLabel()
        Me.cmdSaveAndClose = New Garvefen.ISOButton()
        Me.label = New Garvefen.ISOLabel()
        Me.lblHeader = New Garvefen.ISOLabel()
        Me.txtExtractFileName = New Garvefen.ISOTextBox()
        Me.Label3 = New Garvefen.ISOLabel()
        Me.txtExtractDescription = New Garvefen.ISOTextBox()
        Me.Label2 = New Garvefen.ISOLabel()
        Me.cmdExtractDataPoints = New Garvefen.ISOButton()
        Me.cmdSelectRules = New Garvefen.ISOButton()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblLastRunBy = New Garvefen.ISOLabel()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.lblLastRunOn = New Garvefen.ISOLabel()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        CType(Me.lblProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdRun, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label999, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExtractFileName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtExtractDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdExtractDataPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSelectRules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLastRunBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLastRunOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblProgress
        '
        Me.lblProgress.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.ForeColor = System.Drawing.Color.Navy
        Me.lblProgress.Location = New System.Drawing.Point(152, 208)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(510, 21)
        Me.lblProgress.TabIndex = 206
        Me.lblProgress.Tag = Nothing
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgress.Value = "Data was extracted for  NNNN patients"
        Me.lblProgress.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdRun
        '
        Me.cmdRun.Location = New System.Drawing.Point(385, 367)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(121, 23)
        Me.cmdRun.TabIndex = 2
        Me.cmdRun.Text = "Run Extract Now"
        Me.cmdRun.UseVisualStyleBackColor = True
        Me.cmdRun.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdRun.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(788, 108)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(70, 23)
        Me.cmdBrowse.TabIndex = 204
        Me.cmdBrowse.Text = "Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        Me.cmdBrowse.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdBrowse.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedBy
        '
        Me.lblUpdatedBy.AutoSize = True
        Me.lblUpdatedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedBy.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedBy.Location = New System.Drawing.Point(359, 314)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
        Me.lblUpdatedBy.TabIndex = 202
        Me.lblUpdatedBy.Tag = Nothing
        Me.lblUpdatedBy.Value = "userid"
        Me.lblUpdatedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'label999
        '
        Me.label999.AutoSize = True
        Me.label999.BackColor = System.Drawing.Color.Transparent
        Me.label999.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.label999.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label999.ForeColor = System.Drawing.Color.Black
        Me.label999.Location = New System.Drawing.Point(434, 314)
        Me.label999.Name = "label999"
        Me.label999.Size = New System.Drawing.Size(25, 13)
        Me.label999.TabIndex = 201
        Me.label999.Tag = Nothing
        Me.label999.Value = "on:"
        Me.label999.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.label999.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(824, 418)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 199
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(393, 418)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(105, 23)
        Me.cmdDelete.TabIndex = 197
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(541, 418)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 198
        Me.cmdClose.Text = "Cancel And Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(457, 314)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
        Me.lblUpdatedOn.TabIndex = 203
        Me.lblUpdatedOn.Tag = Nothing
        Me.lblUpdatedOn.Value = "date"
        Me.lblUpdatedOn.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(245, 418)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 3
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'label
        '
        Me.label.AutoSize = True
        Me.label.BackColor = System.Drawing.Color.Transparent
        Me.label.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label.ForeColor = System.Drawing.Color.Black
        Me.label.Location = New System.Drawing.Point(248, 314)
        Me.label.Name = "label"
        Me.label.Size = New System.Drawing.Size(109, 13)
        Me.label.TabIndex = 200
        Me.label.Tag = Nothing
        Me.label.Value = "Last Updated By: "
        Me.label.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.label.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(221, 15)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(448, 24)
        Me.lblHeader.TabIndex = 194
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Data Extract Definition"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtExtractFileName
        '
        Me.txtExtractFileName.BackColor = System.Drawing.Color.Cyan
        Me.txtExtractFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExtractFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExtractFileName.Location = New System.Drawing.Point(131, 110)
        Me.txtExtractFileName.MaxLength = 200
        Me.txtExtractFileName.Name = "txtExtractFileName"
        Me.txtExtractFileName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtExtractFileName.Size = New System.Drawing.Size(628, 18)
        Me.txtExtractFileName.TabIndex = 1
        Me.txtExtractFileName.Tag = Nothing
        Me.txtExtractFileName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(17, 113)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 13)
        Me.Label3.TabIndex = 193
        Me.Label3.Tag = Nothing
        Me.Label3.Value = "Extract File Name:"
        Me.Label3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtExtractDescription
        '
        Me.txtExtractDescription.BackColor = System.Drawing.Color.Cyan
        Me.txtExtractDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExtractDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExtractDescription.Location = New System.Drawing.Point(131, 69)
        Me.txtExtractDescription.MaxLength = 50
        Me.txtExtractDescription.Name = "txtExtractDescription"
        Me.txtExtractDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtExtractDescription.Size = New System.Drawing.Size(376, 18)
        Me.txtExtractDescription.TabIndex = 0
        Me.txtExtractDescription.Tag = Nothing
        Me.txtExtractDescription.Value = ""
        Me.txtExtractDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(41, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 192
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Extract Name:"
        Me.Label2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdExtractDataPoints
        '
        Me.cmdExtractDataPoints.Location = New System.Drawing.Point(249, 150)
        Me.cmdExtractDataPoints.Name = "cmdExtractDataPoints"
        Me.cmdExtractDataPoints.Size = New System.Drawing.Size(139, 23)
        Me.cmdExtractDataPoints.TabIndex = 207
        Me.cmdExtractDataPoints.Text = "Extract Data Points"
        Me.cmdExtractDataPoints.UseVisualStyleBackColor = True
        Me.cmdExtractDataPoints.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdExtractDataPoints.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSelectRules
        '
        Me.cmdSelectRules.Location = New System.Drawing.Point(427, 150)
        Me.cmdSelectRules.Name = "cmdSelectRules"
        Me.cmdSelectRules.Size = New System.Drawing.Size(139, 23)
        Me.cmdSelectRules.TabIndex = 208
        Me.cmdSelectRules.Text = "Infant Selection Rules"
        Me.cmdSelectRules.UseVisualStyleBackColor = True
        Me.cmdSelectRules.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSelectRules.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(131, 232)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(628, 22)
        Me.ProgressBar1.TabIndex = 209
        '
        'lblLastRunBy
        '
        Me.lblLastRunBy.AutoSize = True
        Me.lblLastRunBy.BackColor = System.Drawing.Color.Transparent
        Me.lblLastRunBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblLastRunBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastRunBy.ForeColor = System.Drawing.Color.Blue
        Me.lblLastRunBy.Location = New System.Drawing.Point(360, 285)
        Me.lblLastRunBy.Name = "lblLastRunBy"
        Me.lblLastRunBy.Size = New System.Drawing.Size(35, 13)
        Me.lblLastRunBy.TabIndex = 212
        Me.lblLastRunBy.Tag = Nothing
        Me.lblLastRunBy.Value = "userid"
        Me.lblLastRunBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.AutoSize = True
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(435, 285)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(25, 13)
        Me.IsoLabel2.TabIndex = 211
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.Value = "on:"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblLastRunOn
        '
        Me.lblLastRunOn.BackColor = System.Drawing.Color.Transparent
        Me.lblLastRunOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblLastRunOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastRunOn.ForeColor = System.Drawing.Color.Blue
        Me.lblLastRunOn.Location = New System.Drawing.Point(458, 285)
        Me.lblLastRunOn.Name = "lblLastRunOn"
        Me.lblLastRunOn.Size = New System.Drawing.Size(147, 13)
        Me.lblLastRunOn.TabIndex = 213
        Me.lblLastRunOn.Tag = Nothing
        Me.lblLastRunOn.Value = "date"
        Me.lblLastRunOn.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.AutoSize = True
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(229, 285)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(128, 13)
        Me.IsoLabel4.TabIndex = 210
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.Value = "Last Extract Run By: "
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmDataExtract
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(890, 473)
        Me.Controls.Add(Me.lblLastRunBy)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.lblLastRunOn)
        Me.Controls.Add(Me.IsoLabel4)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.cmdSelectRules)
        Me.Controls.Add(Me.cmdExtractDataPoints)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.cmdRun)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.label999)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.label)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.txtExtractFileName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtExtractDescription)
        Me.Controls.Add(Me.Label2)
        Me.Name = "frmDataExtract"
        Me.Text = "Data Extract Definition"
        CType(Me.lblProgress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdRun, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label999, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExtractFileName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtExtractDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdExtractDataPoints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSelectRules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLastRunBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLastRunOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents lblProgress As ISOLabel
    Protected WithEvents cmdRun As ISOButton
    Protected WithEvents cmdBrowse As ISOButton
    Protected WithEvents lblUpdatedBy As ISOLabel
    Protected WithEvents label999 As ISOLabel
    Protected WithEvents cmdHelp As ISOButton
    Protected WithEvents cmdDelete As ISOButton
    Protected WithEvents cmdClose As ISOButton
    Protected WithEvents lblUpdatedOn As ISOLabel
    Protected WithEvents cmdSaveAndClose As ISOButton
    Protected WithEvents label As ISOLabel
    Protected WithEvents lblHeader As ISOLabel
    Friend WithEvents txtExtractFileName As ISOTextBox
    Protected WithEvents Label3 As ISOLabel
    Friend WithEvents txtExtractDescription As ISOTextBox
    Protected WithEvents Label2 As ISOLabel
    Protected WithEvents cmdExtractDataPoints As ISOButton
    Protected WithEvents cmdSelectRules As ISOButton
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Protected WithEvents lblLastRunBy As ISOLabel
    Protected WithEvents IsoLabel2 As ISOLabel
    Protected WithEvents lblLastRunOn As ISOLabel
    Protected WithEvents IsoLabel4 As ISOLabel
End Class
End Namespace
