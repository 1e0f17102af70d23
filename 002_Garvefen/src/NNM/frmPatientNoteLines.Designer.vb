Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPatientNoteLines
    Inherits frmNNMPtBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPatientNoteLines))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutlineDetail = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutlineTopic = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuClearDiagnosisText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDiagnoses = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.grdPatientNoteLines = New Garvefen.ISOGrid()
        Me.lblTitle = New Garvefen.ISOLabel()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.grdInfantProblems = New Garvefen.ISOGrid()
        Me.grdNoteLineCodes = New Garvefen.ISOGrid()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.cmbClinicalCategory = New Garvefen.NNM.ISOComboBox()
        Me.cmdInfantProblems = New Garvefen.ISOButton()
        Me.cmdNoteLineDelete = New Garvefen.ISOButton()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.grdPatientNoteLines, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdInfantProblems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdNoteLineCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbClinicalCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdInfantProblems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNoteLineDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuClose})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'mnuClose
        '
        Me.mnuClose.Name = "mnuClose"
        Me.mnuClose.Size = New System.Drawing.Size(103, 22)
        Me.mnuClose.Text = "Close"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOutlineDetail, Me.mnuOutlineTopic, Me.ToolStripMenuItem1, Me.mnuClearDiagnosisText, Me.mnuDiagnoses})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "&Edit"
        '
        'mnuOutlineDetail
        '
        Me.mnuOutlineDetail.Name = "mnuOutlineDetail"
        Me.mnuOutlineDetail.Size = New System.Drawing.Size(200, 22)
        Me.mnuOutlineDetail.Text = "Outline Detail"
        '
        'mnuOutlineTopic
        '
        Me.mnuOutlineTopic.Name = "mnuOutlineTopic"
        Me.mnuOutlineTopic.Size = New System.Drawing.Size(200, 22)
        Me.mnuOutlineTopic.Text = "Outline Topic Selections"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(197, 6)
        '
        'mnuClearDiagnosisText
        '
        Me.mnuClearDiagnosisText.Name = "mnuClearDiagnosisText"
        Me.mnuClearDiagnosisText.Size = New System.Drawing.Size(200, 22)
        Me.mnuClearDiagnosisText.Text = "Clear Diagonsis Text"
        '
        'mnuDiagnoses
        '
        Me.mnuDiagnoses.Name = "mnuDiagnoses"
        Me.mnuDiagnoses.Size = New System.Drawing.Size(200, 22)
        Me.mnuDiagnoses.Text = "Patient Diagnoses"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(133, 22)
        Me.mnuHelp.Text = "This Screen"
        '
        'grdPatientNoteLines
        '
        Me.grdPatientNoteLines.AllowColMove = False
        Me.grdPatientNoteLines.AllowColSelect = False
        Me.grdPatientNoteLines.AllowDrag = True
        Me.grdPatientNoteLines.AllowDrop = True
        Me.grdPatientNoteLines.AllowFilter = False
        Me.grdPatientNoteLines.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdPatientNoteLines.AllowSort = False
        Me.grdPatientNoteLines.AllowUpdateOnBlur = False
        Me.grdPatientNoteLines.ExtendRightColumn = True
        Me.grdPatientNoteLines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPatientNoteLines.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdPatientNoteLines.Images.Add(CType(resources.GetObject("grdPatientNoteLines.Images"), System.Drawing.Image))
        Me.grdPatientNoteLines.Location = New System.Drawing.Point(103, 50)
        Me.grdPatientNoteLines.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.NoMarquee
        Me.grdPatientNoteLines.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdPatientNoteLines.Name = "grdPatientNoteLines"
        Me.grdPatientNoteLines.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdPatientNoteLines.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdPatientNoteLines.PreviewInfo.ZoomFactor = 75.0R
        Me.grdPatientNoteLines.PrintInfo.PageSettings = CType(resources.GetObject("grdPatientNoteLines.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdPatientNoteLines.Size = New System.Drawing.Size(893, 217)
        Me.grdPatientNoteLines.SortStr = ""
        Me.grdPatientNoteLines.TabIndex = 6
        Me.grdPatientNoteLines.Text = "C1TrueDBGrid1"
        Me.grdPatientNoteLines.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdPatientNoteLines.PropBag = resources.GetString("grdPatientNoteLines.PropBag")
        '
        'lblTitle
        '
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblTitle.Location = New System.Drawing.Point(120, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(837, 23)
        Me.lblTitle.TabIndex = 7
        Me.lblTitle.Tag = Nothing
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTitle.Value = "IsoLabel1"
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(672, 585)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(72, 23)
        Me.cmdClose.TabIndex = 150
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(929, 590)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 151
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdInfantProblems
        '
        Me.grdInfantProblems.AllowColMove = False
        Me.grdInfantProblems.AllowColSelect = False
        Me.grdInfantProblems.AllowFilter = False
        Me.grdInfantProblems.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdInfantProblems.AllowSort = False
        Me.grdInfantProblems.AllowUpdate = False
        Me.grdInfantProblems.AllowUpdateOnBlur = False
        Me.grdInfantProblems.ExtendRightColumn = True
        Me.grdInfantProblems.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdInfantProblems.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdInfantProblems.Images.Add(CType(resources.GetObject("grdInfantProblems.Images"), System.Drawing.Image))
        Me.grdInfantProblems.Location = New System.Drawing.Point(427, 309)
        Me.grdInfantProblems.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.NoMarquee
        Me.grdInfantProblems.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdInfantProblems.Name = "grdInfantProblems"
        Me.grdInfantProblems.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdInfantProblems.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdInfantProblems.PreviewInfo.ZoomFactor = 75.0R
        Me.grdInfantProblems.PrintInfo.PageSettings = CType(resources.GetObject("grdInfantProblems.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdInfantProblems.Size = New System.Drawing.Size(569, 188)
        Me.grdInfantProblems.SortStr = ""
        Me.grdInfantProblems.TabIndex = 152
        Me.grdInfantProblems.Text = "C1TrueDBGrid1"
        Me.grdInfantProblems.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdInfantProblems.PropBag = resources.GetString("grdInfantProblems.PropBag")
        '
        'grdNoteLineCodes
        '
        Me.grdNoteLineCodes.AllowColMove = False
        Me.grdNoteLineCodes.AllowColSelect = False
        Me.grdNoteLineCodes.AllowDrag = True
        Me.grdNoteLineCodes.AllowFilter = False
        Me.grdNoteLineCodes.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdNoteLineCodes.AllowSort = False
        Me.grdNoteLineCodes.AllowUpdate = False
        Me.grdNoteLineCodes.AllowUpdateOnBlur = False
        Me.grdNoteLineCodes.ExtendRightColumn = True
        Me.grdNoteLineCodes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdNoteLineCodes.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdNoteLineCodes.Images.Add(CType(resources.GetObject("grdNoteLineCodes.Images"), System.Drawing.Image))
        Me.grdNoteLineCodes.Location = New System.Drawing.Point(8, 309)
        Me.grdNoteLineCodes.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.NoMarquee
        Me.grdNoteLineCodes.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdNoteLineCodes.Name = "grdNoteLineCodes"
        Me.grdNoteLineCodes.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdNoteLineCodes.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdNoteLineCodes.PreviewInfo.ZoomFactor = 75.0R
        Me.grdNoteLineCodes.PrintInfo.PageSettings = CType(resources.GetObject("grdNoteLineCodes.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdNoteLineCodes.Size = New System.Drawing.Size(413, 277)
        Me.grdNoteLineCodes.SortStr = ""
        Me.grdNoteLineCodes.TabIndex = 153
        Me.grdNoteLineCodes.Text = "C1TrueDBGrid1"
        Me.grdNoteLineCodes.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdNoteLineCodes.PropBag = resources.GetString("grdNoteLineCodes.PropBag")
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.Location = New System.Drawing.Point(49, 595)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(149, 13)
        Me.IsoLabel1.TabIndex = 155
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "List for Clinical Category:"
        '
        'cmbClinicalCategory
        '
        Me.cmbClinicalCategory.AllowSpinLoop = False
        Me.cmbClinicalCategory.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbClinicalCategory.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbClinicalCategory.GapHeight = 0
        Me.cmbClinicalCategory.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbClinicalCategory.ItemsDisplayMember = Nothing
        Me.cmbClinicalCategory.ItemsValueMember = Nothing
        Me.cmbClinicalCategory.Location = New System.Drawing.Point(205, 595)
        Me.cmbClinicalCategory.Name = "cmbClinicalCategory"
        Me.cmbClinicalCategory.Size = New System.Drawing.Size(200, 18)
        Me.cmbClinicalCategory.TabIndex = 156
        Me.cmbClinicalCategory.Tag = Nothing
        '
        'cmdInfantProblems
        '
        Me.cmdInfantProblems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdInfantProblems.Location = New System.Drawing.Point(597, 503)
        Me.cmdInfantProblems.Name = "cmdInfantProblems"
        Me.cmdInfantProblems.Size = New System.Drawing.Size(243, 23)
        Me.cmdInfantProblems.TabIndex = 157
        Me.cmdInfantProblems.Text = "Maintain Patient Diagnoses"
        Me.cmdInfantProblems.UseVisualStyleBackColor = True
        Me.cmdInfantProblems.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdInfantProblems.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNoteLineDelete
        '
        Me.cmdNoteLineDelete.AllowDrop = True
        Me.cmdNoteLineDelete.Image = My.Resources.Resources.TrashCan
        Me.cmdNoteLineDelete.Location = New System.Drawing.Point(32, 106)
        Me.cmdNoteLineDelete.Name = "cmdNoteLineDelete"
        Me.cmdNoteLineDelete.Size = New System.Drawing.Size(28, 38)
        Me.cmdNoteLineDelete.TabIndex = 158
        Me.cmdNoteLineDelete.UseVisualStyleBackColor = True
        Me.cmdNoteLineDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmPatientNoteLines
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 622)
        Me.Controls.Add(Me.cmdNoteLineDelete)
        Me.Controls.Add(Me.cmdInfantProblems)
        Me.Controls.Add(Me.cmbClinicalCategory)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.grdNoteLineCodes)
        Me.Controls.Add(Me.grdInfantProblems)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.grdPatientNoteLines)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmPatientNoteLines"
        Me.Text = "Maintain Outline Topics for"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.grdPatientNoteLines, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdInfantProblems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdNoteLineCodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbClinicalCategory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdInfantProblems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNoteLineDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grdPatientNoteLines As ISOGrid
    Friend WithEvents lblTitle As ISOLabel
    Public WithEvents cmdClose As ISOButton
    Protected WithEvents cmdHelp As ISOButton
    Friend WithEvents grdInfantProblems As ISOGrid
    Friend WithEvents grdNoteLineCodes As ISOGrid
    Friend WithEvents IsoLabel1 As ISOLabel
    Friend WithEvents cmbClinicalCategory As ISOComboBox
    Public WithEvents cmdInfantProblems As ISOButton
    Public WithEvents cmdNoteLineDelete As ISOButton
    Friend WithEvents mnuClearDiagnosisText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOutlineDetail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOutlineTopic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDiagnoses As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
