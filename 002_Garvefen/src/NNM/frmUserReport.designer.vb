Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserReport))
        Me.lblUpdatedOn = New Garvefen.ISOLabel
        Me.lblUpdatedBy = New Garvefen.ISOLabel
        Me.lblUpdatedByPrompt = New Garvefen.ISOLabel
        Me.txtDescription = New Garvefen.ISOTextBox
        Me.Label3 = New Garvefen.ISOLabel
        Me.cmdHelp = New Garvefen.ISOButton
        Me.cmdClose = New Garvefen.ISOButton
        Me.cmdSaveAndClose = New Garvefen.ISOButton
        Me.tpOtherClassifications = New Garvefen.ISOTabPage
        Me.cmdSelectNone = New Garvefen.ISOButton
        Me.cmdSelectAll = New Garvefen.ISOButton
        Me.grdJobCategories = New Garvefen.ISOGrid
        Me.lblUpdatedOnPrompt = New Garvefen.ISOLabel
        Me.tpBasic = New Garvefen.ISOTabPage
        Me.cmdRunReport = New Garvefen.ISOButton
        Me.cmdBrowse = New Garvefen.ISOButton
        Me.txtFileName = New Garvefen.ISOTextBox
        Me.IsoLabel1 = New Garvefen.ISOLabel
        Me.tcMain = New Garvefen.ISOTabControl
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedByPrompt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOtherClassifications.SuspendLayout()
        CType(Me.cmdSelectNone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSelectAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdJobCategories, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOnPrompt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBasic.SuspendLayout()
        CType(Me.cmdRunReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFileName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(422, 425)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
        Me.lblUpdatedOn.TabIndex = 114
        Me.lblUpdatedOn.Tag = Nothing
        Me.lblUpdatedOn.Value = "date"
        Me.lblUpdatedOn.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedBy
        '
        Me.lblUpdatedBy.AutoSize = True
        Me.lblUpdatedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedBy.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedBy.Location = New System.Drawing.Point(315, 425)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
        Me.lblUpdatedBy.TabIndex = 113
        Me.lblUpdatedBy.Tag = Nothing
        Me.lblUpdatedBy.Value = "userid"
        Me.lblUpdatedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedByPrompt
        '
        Me.lblUpdatedByPrompt.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedByPrompt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedByPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedByPrompt.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedByPrompt.Location = New System.Drawing.Point(121, 425)
        Me.lblUpdatedByPrompt.Name = "lblUpdatedByPrompt"
        Me.lblUpdatedByPrompt.Size = New System.Drawing.Size(195, 13)
        Me.lblUpdatedByPrompt.TabIndex = 111
        Me.lblUpdatedByPrompt.Tag = Nothing
        Me.lblUpdatedByPrompt.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblUpdatedByPrompt.Value = "Last Updated By: "
        Me.lblUpdatedByPrompt.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedByPrompt.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtDescription
        '
        Me.txtDescription.BackColor = System.Drawing.Color.Cyan
        Me.txtDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(130, 64)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(528, 18)
        Me.txtDescription.TabIndex = 1
        Me.txtDescription.Tag = Nothing
        Me.txtDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(10, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 13)
        Me.Label3.TabIndex = 92
        Me.Label3.Tag = Nothing
        Me.Label3.Value = "Report Description:"
        Me.Label3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(744, 456)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 110
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(394, 456)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 109
        Me.cmdClose.Text = "Cancel And Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(283, 456)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 107
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tpOtherClassifications
        '
        Me.tpOtherClassifications.Controls.Add(Me.cmdSelectNone)
        Me.tpOtherClassifications.Controls.Add(Me.cmdSelectAll)
        Me.tpOtherClassifications.Controls.Add(Me.grdJobCategories)
        Me.tpOtherClassifications.Location = New System.Drawing.Point(2, 23)
        Me.tpOtherClassifications.Name = "tpOtherClassifications"
        Me.tpOtherClassifications.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOtherClassifications.Size = New System.Drawing.Size(754, 373)
        Me.tpOtherClassifications.TabIndex = 2
        Me.tpOtherClassifications.Text = "Job Category Authorizations"
        '
        'cmdSelectNone
        '
        Me.cmdSelectNone.Location = New System.Drawing.Point(553, 132)
        Me.cmdSelectNone.Name = "cmdSelectNone"
        Me.cmdSelectNone.Size = New System.Drawing.Size(83, 23)
        Me.cmdSelectNone.TabIndex = 163
        Me.cmdSelectNone.Text = "Deselect All"
        Me.cmdSelectNone.UseVisualStyleBackColor = True
        Me.cmdSelectNone.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSelectNone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(553, 91)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(83, 23)
        Me.cmdSelectAll.TabIndex = 162
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        Me.cmdSelectAll.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSelectAll.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdJobCategories
        '
        Me.grdJobCategories.AllowColMove = False
        Me.grdJobCategories.AllowColSelect = False
        Me.grdJobCategories.AllowFilter = False
        Me.grdJobCategories.AllowRowSelect = False
        Me.grdJobCategories.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdJobCategories.AllowSort = False
        Me.grdJobCategories.AllowUpdateOnBlur = False
        Me.grdJobCategories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdJobCategories.ColumnHeaders = False
        Me.grdJobCategories.EmptyRows = True
        Me.grdJobCategories.ExtendRightColumn = True
        Me.grdJobCategories.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdJobCategories.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdJobCategories.Images.Add(CType(resources.GetObject("grdJobCategories.Images"), System.Drawing.Image))
        Me.grdJobCategories.Location = New System.Drawing.Point(64, 16)
        Me.grdJobCategories.Name = "grdJobCategories"
        '
        '
        '
        Me.grdJobCategories.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdJobCategories.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdJobCategories.PreviewInfo.ZoomFactor = 75
        Me.grdJobCategories.PrintInfo.PageSettings = CType(resources.GetObject("grdJobCategories.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdJobCategories.RecordSelectors = False
        Me.grdJobCategories.Size = New System.Drawing.Size(433, 332)
        Me.grdJobCategories.SortStr = ""
        Me.grdJobCategories.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.grdJobCategories.TabIndex = 2
        Me.grdJobCategories.Text = "C1TrueDBGrid1"
        Me.grdJobCategories.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdJobCategories.PropBag = resources.GetString("grdJobCategories.PropBag")
        '
        'lblUpdatedOnPrompt
        '
        Me.lblUpdatedOnPrompt.AutoSize = True
        Me.lblUpdatedOnPrompt.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOnPrompt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOnPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOnPrompt.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedOnPrompt.Location = New System.Drawing.Point(399, 425)
        Me.lblUpdatedOnPrompt.Name = "lblUpdatedOnPrompt"
        Me.lblUpdatedOnPrompt.Size = New System.Drawing.Size(25, 13)
        Me.lblUpdatedOnPrompt.TabIndex = 112
        Me.lblUpdatedOnPrompt.Tag = Nothing
        Me.lblUpdatedOnPrompt.Value = "on:"
        Me.lblUpdatedOnPrompt.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedOnPrompt.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tpBasic
        '
        Me.tpBasic.Controls.Add(Me.cmdRunReport)
        Me.tpBasic.Controls.Add(Me.cmdBrowse)
        Me.tpBasic.Controls.Add(Me.txtFileName)
        Me.tpBasic.Controls.Add(Me.IsoLabel1)
        Me.tpBasic.Controls.Add(Me.txtDescription)
        Me.tpBasic.Controls.Add(Me.Label3)
        Me.tpBasic.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpBasic.Location = New System.Drawing.Point(2, 23)
        Me.tpBasic.Name = "tpBasic"
        Me.tpBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBasic.Size = New System.Drawing.Size(754, 373)
        Me.tpBasic.TabIndex = 0
        Me.tpBasic.Text = "Basic"
        '
        'cmdRunReport
        '
        Me.cmdRunReport.Location = New System.Drawing.Point(342, 175)
        Me.cmdRunReport.Name = "cmdRunReport"
        Me.cmdRunReport.Size = New System.Drawing.Size(70, 23)
        Me.cmdRunReport.TabIndex = 162
        Me.cmdRunReport.Text = "Run Report"
        Me.cmdRunReport.UseVisualStyleBackColor = True
        Me.cmdRunReport.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdRunReport.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(675, 98)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(70, 23)
        Me.cmdBrowse.TabIndex = 161
        Me.cmdBrowse.Text = "Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        Me.cmdBrowse.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdBrowse.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFileName
        '
        Me.txtFileName.BackColor = System.Drawing.Color.Cyan
        Me.txtFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFileName.Location = New System.Drawing.Point(130, 101)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFileName.Size = New System.Drawing.Size(528, 18)
        Me.txtFileName.TabIndex = 93
        Me.txtFileName.Tag = Nothing
        Me.txtFileName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(18, 101)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(109, 13)
        Me.IsoLabel1.TabIndex = 94
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "Report File Name:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpBasic)
        Me.tcMain.Controls.Add(Me.tpOtherClassifications)
        Me.tcMain.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcMain.HotTrack = True
        Me.tcMain.Indent = 2
        Me.tcMain.Location = New System.Drawing.Point(12, 12)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.Padding = New System.Drawing.Point(6, 1)
        Me.tcMain.SelectedTabBold = True
        Me.tcMain.Size = New System.Drawing.Size(760, 400)
        Me.tcMain.TabAreaSpacing = 1
        Me.tcMain.TabIndex = 106
        Me.tcMain.TabLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tcMain.TabsCanFocus = False
        Me.tcMain.TabsSpacing = 2
        Me.tcMain.TabStyle = C1.Win.C1Command.TabStyleEnum.Classic
        Me.tcMain.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
        Me.tcMain.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
        '
        'frmUserReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 491)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.lblUpdatedByPrompt)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.lblUpdatedOnPrompt)
        Me.Controls.Add(Me.tcMain)
        Me.Name = "frmUserReport"
        Me.Text = "frmUserReport"
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedByPrompt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOtherClassifications.ResumeLayout(False)
        CType(Me.cmdSelectNone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSelectAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdJobCategories, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOnPrompt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBasic.ResumeLayout(False)
        Me.tpBasic.PerformLayout()
        CType(Me.cmdRunReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFileName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents lblUpdatedOn As Garvefen.ISOLabel
    Protected WithEvents lblUpdatedBy As Garvefen.ISOLabel
    Protected WithEvents lblUpdatedByPrompt As Garvefen.ISOLabel
    Friend WithEvents txtDescription As Garvefen.ISOTextBox
    Protected WithEvents Label3 As Garvefen.ISOLabel
    Protected WithEvents cmdHelp As Garvefen.ISOButton
    Protected WithEvents cmdClose As Garvefen.ISOButton
    Protected WithEvents cmdSaveAndClose As Garvefen.ISOButton
    Friend WithEvents tpOtherClassifications As Garvefen.ISOTabPage
    Protected WithEvents lblUpdatedOnPrompt As Garvefen.ISOLabel
    Friend WithEvents tpBasic As Garvefen.ISOTabPage
    Friend WithEvents tcMain As Garvefen.ISOTabControl
    Friend WithEvents txtFileName As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel1 As Garvefen.ISOLabel
    Public WithEvents cmdBrowse As Garvefen.ISOButton
    Public WithEvents cmdSelectNone As Garvefen.ISOButton
    Public WithEvents cmdSelectAll As Garvefen.ISOButton
    Friend WithEvents grdJobCategories As Garvefen.ISOGrid
    Public WithEvents cmdRunReport As Garvefen.ISOButton
End Class
End Namespace
