Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataExtractTranslateSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataExtractTranslateSetup))
        Me.cmdClose = New ISOButton()
        Me.cmdSaveAndClose = New ISOButton()
        Me.cmdHelp = New ISOButton()
        Me.lblUpdatedOn = New ISOLabel()
        Me.lblUpdatedBy = New ISOLabel()
        Me.lblUpdatedOnLbl = New ISOLabel()
        Me.lblUpdatedByLbl = New ISOLabel()
        Me.grdTranslation = New ISOGrid()
        Me.lblHeader = New ISOLabel()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTranslation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(445, 527)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 70
        Me.cmdClose.Text = "Cancel And Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(334, 527)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 68
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(844, 527)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 71
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(473, 496)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
        Me.lblUpdatedOn.TabIndex = 75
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
        Me.lblUpdatedBy.Location = New System.Drawing.Point(366, 496)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
        Me.lblUpdatedBy.TabIndex = 74
        Me.lblUpdatedBy.Tag = Nothing
        Me.lblUpdatedBy.Value = "userid"
        Me.lblUpdatedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOnLbl
        '
        Me.lblUpdatedOnLbl.AutoSize = True
        Me.lblUpdatedOnLbl.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOnLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOnLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOnLbl.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(450, 496)
        Me.lblUpdatedOnLbl.Name = "lblUpdatedOnLbl"
        Me.lblUpdatedOnLbl.Size = New System.Drawing.Size(27, 13)
        Me.lblUpdatedOnLbl.TabIndex = 73
        Me.lblUpdatedOnLbl.Tag = Nothing
        Me.lblUpdatedOnLbl.Value = "On:"
        Me.lblUpdatedOnLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedOnLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedByLbl
        '
        Me.lblUpdatedByLbl.AutoSize = True
        Me.lblUpdatedByLbl.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedByLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedByLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedByLbl.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedByLbl.Location = New System.Drawing.Point(264, 496)
        Me.lblUpdatedByLbl.Name = "lblUpdatedByLbl"
        Me.lblUpdatedByLbl.Size = New System.Drawing.Size(109, 13)
        Me.lblUpdatedByLbl.TabIndex = 72
        Me.lblUpdatedByLbl.Tag = Nothing
        Me.lblUpdatedByLbl.Value = "Last Updated By: "
        Me.lblUpdatedByLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedByLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdTranslation
        '
        Me.grdTranslation.AllowColMove = False
        Me.grdTranslation.AllowColSelect = False
        Me.grdTranslation.AllowFilter = False
        Me.grdTranslation.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdTranslation.AllowSort = False
        Me.grdTranslation.AllowUpdateOnBlur = False
        Me.grdTranslation.AllowVerticalSplit = True
        Me.grdTranslation.AlternatingRows = True
        Me.grdTranslation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdTranslation.CaptionHeight = 17
        Me.grdTranslation.EmptyRows = True
        Me.grdTranslation.ExtendRightColumn = True
        Me.grdTranslation.FetchRowStyles = True
        Me.grdTranslation.FlatStyle = C1.Win.C1TrueDBGrid.FlatModeEnum.Popup
        Me.grdTranslation.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdTranslation.Images.Add(CType(resources.GetObject("grdTranslation.Images"), System.Drawing.Image))
        Me.grdTranslation.LinesPerRow = 1
        Me.grdTranslation.Location = New System.Drawing.Point(12, 48)
        Me.grdTranslation.MaintainRowCurrency = True
        Me.grdTranslation.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdTranslation.Name = "grdTranslation"
        Me.grdTranslation.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdTranslation.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdTranslation.PreviewInfo.ZoomFactor = 75.0R
        Me.grdTranslation.PrintInfo.PageSettings = CType(resources.GetObject("grdTranslation.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdTranslation.RowHeight = 18
        Me.grdTranslation.Size = New System.Drawing.Size(860, 433)
        Me.grdTranslation.TabIndex = 104
        Me.grdTranslation.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdTranslation.PropBag = resources.GetString("grdTranslation.PropBag")
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(12, 12)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(860, 22)
        Me.lblHeader.TabIndex = 105
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Data Extract Flowsheet Codes Setup"
        '
        'frmDataExtractTranslateSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 562)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.grdTranslation)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.lblUpdatedOnLbl)
        Me.Controls.Add(Me.lblUpdatedByLbl)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Name = "frmDataExtractTranslateSetup"
        Me.Text = "Data Extract Flowsheet Codes Setup"
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTranslation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdClose As Garvefen.ISOButton
    Public WithEvents cmdSaveAndClose As Garvefen.ISOButton
    Public WithEvents cmdHelp As Garvefen.ISOButton
    Public WithEvents lblUpdatedOn As Garvefen.ISOLabel
    Public WithEvents lblUpdatedBy As Garvefen.ISOLabel
    Public WithEvents lblUpdatedOnLbl As Garvefen.ISOLabel
    Public WithEvents lblUpdatedByLbl As Garvefen.ISOLabel
    Public WithEvents grdTranslation As Garvefen.ISOGrid
    Friend WithEvents lblHeader As Garvefen.ISOLabel
End Class
End Namespace
