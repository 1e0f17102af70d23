Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGroupNoteComments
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGroupNoteComments))
		Me.lblTitle = New Garvefen.ISOLabel
		Me.cmdHelp = New Garvefen.ISOButton
		Me.cmdClose = New Garvefen.ISOButton
		Me.cmdDelete = New Garvefen.ISOButton
		Me.cmbOutline = New Garvefen.NNM.ISOComboBox
		Me.IsoLabel1 = New Garvefen.ISOLabel
		Me.cmbSelect = New Garvefen.NNM.ISOComboBox
		Me.IsoLabel2 = New Garvefen.ISOLabel
		Me.cmdMaintain = New Garvefen.ISOButton
		Me.cmdAdd = New Garvefen.ISOButton
		Me.grdPatientNoteComments = New Garvefen.ISOGrid
		Me.grdPossibleComments = New Garvefen.ISOGrid
		CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbOutline, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmbSelect, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdMaintain, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdPatientNoteComments, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdPossibleComments, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'lblTitle
		'
		Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTitle.ForeColor = System.Drawing.Color.Navy
		Me.lblTitle.Location = New System.Drawing.Point(180, 9)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.Size = New System.Drawing.Size(383, 23)
		Me.lblTitle.TabIndex = 8
		Me.lblTitle.Tag = Nothing
		Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.lblTitle.Value = "Note Comment Groups"
		'
		'cmdHelp
		'
		Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHelp.Location = New System.Drawing.Point(513, 617)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
		Me.cmdHelp.TabIndex = 153
		Me.cmdHelp.Text = "?"
		Me.cmdHelp.UseVisualStyleBackColor = True
		Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		'
		'cmdClose
		'
		Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdClose.Location = New System.Drawing.Point(351, 617)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(72, 23)
		Me.cmdClose.TabIndex = 152
		Me.cmdClose.Text = "&Close"
		Me.cmdClose.UseVisualStyleBackColor = True
		Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		'
		'cmdDelete
		'
		Me.cmdDelete.AllowDrop = True
		Me.cmdDelete.Image = My.Resources.Resources.TrashCan
		Me.cmdDelete.Location = New System.Drawing.Point(12, 185)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.Size = New System.Drawing.Size(28, 38)
		Me.cmdDelete.TabIndex = 159
		Me.cmdDelete.UseVisualStyleBackColor = True
		Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		'
		'cmbOutline
		'
		Me.cmbOutline.AllowSpinLoop = False
		Me.cmbOutline.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.cmbOutline.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
		Me.cmbOutline.GapHeight = 0
		Me.cmbOutline.ImagePadding = New System.Windows.Forms.Padding(0)
		Me.cmbOutline.ItemsDisplayMember = Nothing
		Me.cmbOutline.ItemsValueMember = Nothing
		Me.cmbOutline.Location = New System.Drawing.Point(162, 49)
		Me.cmbOutline.Name = "cmbOutline"
		Me.cmbOutline.Size = New System.Drawing.Size(200, 18)
		Me.cmbOutline.TabIndex = 161
		Me.cmbOutline.Tag = Nothing
		'
		'IsoLabel1
		'
		Me.IsoLabel1.AutoSize = True
		Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.IsoLabel1.Location = New System.Drawing.Point(69, 49)
		Me.IsoLabel1.Name = "IsoLabel1"
		Me.IsoLabel1.Size = New System.Drawing.Size(87, 13)
		Me.IsoLabel1.TabIndex = 160
		Me.IsoLabel1.Tag = Nothing
		Me.IsoLabel1.Value = "Outline Topic:"
		'
		'cmbSelect
		'
		Me.cmbSelect.AllowSpinLoop = False
		Me.cmbSelect.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.cmbSelect.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
		Me.cmbSelect.GapHeight = 0
		Me.cmbSelect.ImagePadding = New System.Windows.Forms.Padding(0)
		Me.cmbSelect.ItemsDisplayMember = Nothing
		Me.cmbSelect.ItemsValueMember = Nothing
		Me.cmbSelect.Location = New System.Drawing.Point(162, 81)
		Me.cmbSelect.Name = "cmbSelect"
		Me.cmbSelect.Size = New System.Drawing.Size(200, 18)
		Me.cmbSelect.TabIndex = 163
		Me.cmbSelect.Tag = Nothing
		'
		'IsoLabel2
		'
		Me.IsoLabel2.AutoSize = True
		Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.IsoLabel2.Location = New System.Drawing.Point(25, 81)
		Me.IsoLabel2.Name = "IsoLabel2"
		Me.IsoLabel2.Size = New System.Drawing.Size(131, 13)
		Me.IsoLabel2.TabIndex = 162
		Me.IsoLabel2.Tag = Nothing
		Me.IsoLabel2.Value = "Note Comment Group:"
		'
		'cmdMaintain
		'
		Me.cmdMaintain.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdMaintain.Location = New System.Drawing.Point(368, 71)
		Me.cmdMaintain.Name = "cmdMaintain"
		Me.cmdMaintain.Size = New System.Drawing.Size(165, 34)
		Me.cmdMaintain.TabIndex = 164
		Me.cmdMaintain.Text = "Change Group Name/Delete Group"
		Me.cmdMaintain.UseVisualStyleBackColor = True
		Me.cmdMaintain.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		Me.cmdMaintain.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		'
		'cmdAdd
		'
		Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdAdd.Location = New System.Drawing.Point(539, 71)
		Me.cmdAdd.Name = "cmdAdd"
		Me.cmdAdd.Size = New System.Drawing.Size(165, 34)
		Me.cmdAdd.TabIndex = 165
		Me.cmdAdd.Text = "Add Group"
		Me.cmdAdd.UseVisualStyleBackColor = True
		Me.cmdAdd.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		Me.cmdAdd.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		'
		'grdPatientNoteComments
		'
		Me.grdPatientNoteComments.AllowColMove = False
		Me.grdPatientNoteComments.AllowColSelect = False
		Me.grdPatientNoteComments.AllowDrop = True
		Me.grdPatientNoteComments.AllowFilter = False
		Me.grdPatientNoteComments.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
		Me.grdPatientNoteComments.AllowSort = False
		Me.grdPatientNoteComments.AllowUpdate = False
		Me.grdPatientNoteComments.AllowUpdateOnBlur = False
		Me.grdPatientNoteComments.ExtendRightColumn = True
		Me.grdPatientNoteComments.GroupByCaption = "Drag a column header here to group by that column"
		Me.grdPatientNoteComments.Images.Add(CType(resources.GetObject("grdPatientNoteComments.Images"), System.Drawing.Image))
		Me.grdPatientNoteComments.Location = New System.Drawing.Point(59, 111)
		Me.grdPatientNoteComments.Name = "grdPatientNoteComments"
		Me.grdPatientNoteComments.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.grdPatientNoteComments.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.grdPatientNoteComments.PreviewInfo.ZoomFactor = 75
		Me.grdPatientNoteComments.PrintInfo.PageSettings = CType(resources.GetObject("grdPatientNoteComments.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.grdPatientNoteComments.Size = New System.Drawing.Size(687, 225)
		Me.grdPatientNoteComments.TabIndex = 166
		Me.grdPatientNoteComments.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
		Me.grdPatientNoteComments.PropBag = resources.GetString("grdPatientNoteComments.PropBag")
		'
		'grdPossibleComments
		'
		Me.grdPossibleComments.AllowColMove = False
		Me.grdPossibleComments.AllowColSelect = False
		Me.grdPossibleComments.AllowDrop = True
		Me.grdPossibleComments.AllowFilter = False
		Me.grdPossibleComments.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
		Me.grdPossibleComments.AllowSort = False
		Me.grdPossibleComments.AllowUpdate = False
		Me.grdPossibleComments.AllowUpdateOnBlur = False
		Me.grdPossibleComments.ExtendRightColumn = True
		Me.grdPossibleComments.GroupByCaption = "Drag a column header here to group by that column"
		Me.grdPossibleComments.Images.Add(CType(resources.GetObject("grdPossibleComments.Images"), System.Drawing.Image))
		Me.grdPossibleComments.Location = New System.Drawing.Point(59, 356)
		Me.grdPossibleComments.Name = "grdPossibleComments"
		Me.grdPossibleComments.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.grdPossibleComments.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.grdPossibleComments.PreviewInfo.ZoomFactor = 75
		Me.grdPossibleComments.PrintInfo.PageSettings = CType(resources.GetObject("IsoGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.grdPossibleComments.Size = New System.Drawing.Size(687, 243)
		Me.grdPossibleComments.TabIndex = 167
		Me.grdPossibleComments.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
		Me.grdPossibleComments.PropBag = resources.GetString("grdPossibleComments.PropBag")
		'
		'frmGroupNoteComments
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(820, 652)
		Me.Controls.Add(Me.grdPossibleComments)
		Me.Controls.Add(Me.grdPatientNoteComments)
		Me.Controls.Add(Me.cmdAdd)
		Me.Controls.Add(Me.cmdMaintain)
		Me.Controls.Add(Me.cmbSelect)
		Me.Controls.Add(Me.IsoLabel2)
		Me.Controls.Add(Me.cmbOutline)
		Me.Controls.Add(Me.IsoLabel1)
		Me.Controls.Add(Me.cmdDelete)
		Me.Controls.Add(Me.cmdHelp)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.lblTitle)
		Me.Name = "frmGroupNoteComments"
		Me.Text = "Maintain Note Comment Groups"
		CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbOutline, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmbSelect, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdMaintain, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdPatientNoteComments, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdPossibleComments, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents lblTitle As Garvefen.ISOLabel

	Protected WithEvents cmdHelp As Garvefen.ISOButton
	Public WithEvents cmdClose As Garvefen.ISOButton
	Public WithEvents cmdDelete As Garvefen.ISOButton
	Friend WithEvents cmbOutline As Garvefen.NNM.ISOComboBox
	Friend WithEvents IsoLabel1 As Garvefen.ISOLabel
	Friend WithEvents cmbSelect As Garvefen.NNM.ISOComboBox
	Friend WithEvents IsoLabel2 As Garvefen.ISOLabel
	Public WithEvents cmdMaintain As Garvefen.ISOButton
	Public WithEvents cmdAdd As Garvefen.ISOButton
	Friend WithEvents grdPatientNoteComments As Garvefen.ISOGrid
	Friend WithEvents grdPossibleComments As Garvefen.ISOGrid
End Class
End Namespace
