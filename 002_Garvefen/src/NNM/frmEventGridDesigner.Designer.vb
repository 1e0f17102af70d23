Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEventGridDesigner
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetToCurrentProductionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddSplitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddSplitLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddSplitRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveSelectedSplitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveSplitLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveSplitRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColumnPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlaceholderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewColumnLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewColumnRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReactivateHiddenColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveColumnMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveColumnLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveColumnRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveColOtherSplit = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlaceholderToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertToMultiSelectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.lblLastMoved = New Garvefen.ISOLabel()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.C1SplitContainer1 = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.SplitContainer1 = New Garvefen.Flowsheet.ISOSplitterPanel()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.C1SplitterPanel2 = New Garvefen.Flowsheet.ISOSplitterPanel()
        Me.lblProp = New Garvefen.ISOLabel()
        Me.PropDetails = New System.Windows.Forms.PropertyGrid()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLastMoved, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SplitContainer1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SplitterPanel2.SuspendLayout()
        CType(Me.lblProp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.GridToolStripMenuItem, Me.SplitToolStripMenuItem, Me.ColumnToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1000, 24)
        Me.MenuStrip1.TabIndex = 34
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PreviewToolStripMenuItem, Me.ResetToCurrentProductionToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'PreviewToolStripMenuItem
        '
        Me.PreviewToolStripMenuItem.Name = "PreviewToolStripMenuItem"
        Me.PreviewToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.PreviewToolStripMenuItem.Text = "Preview"
        '
        'ResetToCurrentProductionToolStripMenuItem
        '
        Me.ResetToCurrentProductionToolStripMenuItem.Name = "ResetToCurrentProductionToolStripMenuItem"
        Me.ResetToCurrentProductionToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
        Me.ResetToCurrentProductionToolStripMenuItem.Text = "Reset to Current Production"
        '
        'GridToolStripMenuItem
        '
        Me.GridToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GridPropertiesToolStripMenuItem})
        Me.GridToolStripMenuItem.Name = "GridToolStripMenuItem"
        Me.GridToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.GridToolStripMenuItem.Text = "Grid"
        Me.GridToolStripMenuItem.Visible = False
        '
        'GridPropertiesToolStripMenuItem
        '
        Me.GridPropertiesToolStripMenuItem.Name = "GridPropertiesToolStripMenuItem"
        Me.GridPropertiesToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.GridPropertiesToolStripMenuItem.Text = "Grid Properties"
        '
        'SplitToolStripMenuItem
        '
        Me.SplitToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SplitPropertiesToolStripMenuItem, Me.AddSplitToolStripMenuItem, Me.MoveSelectedSplitToolStripMenuItem})
        Me.SplitToolStripMenuItem.Name = "SplitToolStripMenuItem"
        Me.SplitToolStripMenuItem.Size = New System.Drawing.Size(47, 20)
        Me.SplitToolStripMenuItem.Text = "Splits"
        Me.SplitToolStripMenuItem.Visible = False
        '
        'SplitPropertiesToolStripMenuItem
        '
        Me.SplitPropertiesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.SplitPropertiesToolStripMenuItem.Name = "SplitPropertiesToolStripMenuItem"
        Me.SplitPropertiesToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.SplitPropertiesToolStripMenuItem.Text = "Select Split"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(144, 22)
        Me.ToolStripMenuItem1.Text = "(placeholder)"
        '
        'AddSplitToolStripMenuItem
        '
        Me.AddSplitToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddSplitLeft, Me.AddSplitRight})
        Me.AddSplitToolStripMenuItem.Name = "AddSplitToolStripMenuItem"
        Me.AddSplitToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.AddSplitToolStripMenuItem.Text = "Add Split"
        '
        'AddSplitLeft
        '
        Me.AddSplitLeft.Name = "AddSplitLeft"
        Me.AddSplitLeft.Size = New System.Drawing.Size(163, 22)
        Me.AddSplitLeft.Text = "Left of Selected"
        '
        'AddSplitRight
        '
        Me.AddSplitRight.Name = "AddSplitRight"
        Me.AddSplitRight.Size = New System.Drawing.Size(163, 22)
        Me.AddSplitRight.Text = "Right of Selected"
        '
        'MoveSelectedSplitToolStripMenuItem
        '
        Me.MoveSelectedSplitToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoveSplitLeft, Me.MoveSplitRight})
        Me.MoveSelectedSplitToolStripMenuItem.Name = "MoveSelectedSplitToolStripMenuItem"
        Me.MoveSelectedSplitToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.MoveSelectedSplitToolStripMenuItem.Text = "Move Selected Split"
        '
        'MoveSplitLeft
        '
        Me.MoveSplitLeft.Name = "MoveSplitLeft"
        Me.MoveSplitLeft.Size = New System.Drawing.Size(102, 22)
        Me.MoveSplitLeft.Text = "Left"
        '
        'MoveSplitRight
        '
        Me.MoveSplitRight.Name = "MoveSplitRight"
        Me.MoveSplitRight.Size = New System.Drawing.Size(102, 22)
        Me.MoveSplitRight.Text = "Right"
        '
        'ColumnToolStripMenuItem
        '
        Me.ColumnToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColumnPropertiesToolStripMenuItem, Me.NewColumnToolStripMenuItem, Me.ReactivateHiddenColumnToolStripMenuItem, Me.RemoveColumnMenuItem, Me.MoveColumnToolStripMenuItem, Me.ConvertToMultiSelectToolStripMenuItem})
        Me.ColumnToolStripMenuItem.Name = "ColumnToolStripMenuItem"
        Me.ColumnToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.ColumnToolStripMenuItem.Text = "Columns"
        '
        'ColumnPropertiesToolStripMenuItem
        '
        Me.ColumnPropertiesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlaceholderToolStripMenuItem})
        Me.ColumnPropertiesToolStripMenuItem.Name = "ColumnPropertiesToolStripMenuItem"
        Me.ColumnPropertiesToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.ColumnPropertiesToolStripMenuItem.Text = "Select Column"
        '
        'PlaceholderToolStripMenuItem
        '
        Me.PlaceholderToolStripMenuItem.Name = "PlaceholderToolStripMenuItem"
        Me.PlaceholderToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.PlaceholderToolStripMenuItem.Text = "(splits placeholder)"
        '
        'NewColumnToolStripMenuItem
        '
        Me.NewColumnToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewColumnLeft, Me.NewColumnRight})
        Me.NewColumnToolStripMenuItem.Name = "NewColumnToolStripMenuItem"
        Me.NewColumnToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.NewColumnToolStripMenuItem.Text = "Add Column"
        '
        'NewColumnLeft
        '
        Me.NewColumnLeft.Name = "NewColumnLeft"
        Me.NewColumnLeft.Size = New System.Drawing.Size(163, 22)
        Me.NewColumnLeft.Text = "Left of Selected"
        '
        'NewColumnRight
        '
        Me.NewColumnRight.Name = "NewColumnRight"
        Me.NewColumnRight.Size = New System.Drawing.Size(163, 22)
        Me.NewColumnRight.Text = "Right of Selected"
        '
        'ReactivateHiddenColumnToolStripMenuItem
        '
        Me.ReactivateHiddenColumnToolStripMenuItem.Name = "ReactivateHiddenColumnToolStripMenuItem"
        Me.ReactivateHiddenColumnToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.ReactivateHiddenColumnToolStripMenuItem.Text = "Reactivate Column"
        Me.ReactivateHiddenColumnToolStripMenuItem.Visible = False
        '
        'RemoveColumnMenuItem
        '
        Me.RemoveColumnMenuItem.Name = "RemoveColumnMenuItem"
        Me.RemoveColumnMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.RemoveColumnMenuItem.Text = "Remove Selected Column"
        '
        'MoveColumnToolStripMenuItem
        '
        Me.MoveColumnToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoveColumnLeft, Me.MoveColumnRight, Me.MoveColOtherSplit})
        Me.MoveColumnToolStripMenuItem.Name = "MoveColumnToolStripMenuItem"
        Me.MoveColumnToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.MoveColumnToolStripMenuItem.Text = "Move Selected Column"
        '
        'MoveColumnLeft
        '
        Me.MoveColumnLeft.Name = "MoveColumnLeft"
        Me.MoveColumnLeft.Size = New System.Drawing.Size(145, 22)
        Me.MoveColumnLeft.Text = "Left"
        '
        'MoveColumnRight
        '
        Me.MoveColumnRight.Name = "MoveColumnRight"
        Me.MoveColumnRight.Size = New System.Drawing.Size(145, 22)
        Me.MoveColumnRight.Text = "Right"
        '
        'MoveColOtherSplit
        '
        Me.MoveColOtherSplit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlaceholderToolStripMenuItem1})
        Me.MoveColOtherSplit.Name = "MoveColOtherSplit"
        Me.MoveColOtherSplit.Size = New System.Drawing.Size(145, 22)
        Me.MoveColOtherSplit.Text = "To Other Split"
        Me.MoveColOtherSplit.Visible = False
        '
        'PlaceholderToolStripMenuItem1
        '
        Me.PlaceholderToolStripMenuItem1.Name = "PlaceholderToolStripMenuItem1"
        Me.PlaceholderToolStripMenuItem1.Size = New System.Drawing.Size(144, 22)
        Me.PlaceholderToolStripMenuItem1.Text = "(placeholder)"
        '
        'ConvertToMultiSelectToolStripMenuItem
        '
        Me.ConvertToMultiSelectToolStripMenuItem.Name = "ConvertToMultiSelectToolStripMenuItem"
        Me.ConvertToMultiSelectToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.ConvertToMultiSelectToolStripMenuItem.Text = "Convert Selected to MultiSelect"
        Me.ConvertToMultiSelectToolStripMenuItem.Visible = False
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(948, 636)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 111
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblLastMoved
        '
        Me.lblLastMoved.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLastMoved.BackColor = System.Drawing.Color.Transparent
        Me.lblLastMoved.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblLastMoved.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastMoved.ForeColor = System.Drawing.Color.Black
        Me.lblLastMoved.Location = New System.Drawing.Point(12, 645)
        Me.lblLastMoved.Name = "lblLastMoved"
        Me.lblLastMoved.Size = New System.Drawing.Size(347, 14)
        Me.lblLastMoved.TabIndex = 110
        Me.lblLastMoved.Tag = Nothing
        Me.lblLastMoved.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLastMoved.Value = "Last Moved to Production by jdoe on 11.22.15 23:59"
        Me.lblLastMoved.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.lblLastMoved.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdClose.Location = New System.Drawing.Point(458, 636)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 23)
        Me.cmdClose.TabIndex = 109
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'C1SplitContainer1
        '
        Me.C1SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.C1SplitContainer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.C1SplitContainer1.BorderWidth = 1
        Me.C1SplitContainer1.CollapsingAreaColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.C1SplitContainer1.CollapsingCueColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(164, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.C1SplitContainer1.FixedLineColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.C1SplitContainer1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.C1SplitContainer1.Location = New System.Drawing.Point(12, 45)
        Me.C1SplitContainer1.Name = "C1SplitContainer1"
        Me.C1SplitContainer1.Panels.Add(Me.SplitContainer1)
        Me.C1SplitContainer1.Panels.Add(Me.C1SplitterPanel2)
        Me.C1SplitContainer1.Size = New System.Drawing.Size(980, 584)
        Me.C1SplitContainer1.SplitterColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.C1SplitContainer1.TabIndex = 108
        Me.C1SplitContainer1.ToolTipGradient = C1.Win.C1SplitContainer.ToolTipGradient.Picture
        Me.C1SplitContainer1.UseParentVisualStyle = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Controls.Add(Me.IsoLabel1)
        Me.SplitContainer1.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Fill
        Me.SplitContainer1.HeaderTextAlign = C1.Win.C1SplitContainer.PanelTextAlign.Center
        Me.SplitContainer1.Height = 582
        Me.SplitContainer1.Location = New System.Drawing.Point(1, 22)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Size = New System.Drawing.Size(615, 561)
        Me.SplitContainer1.SizeRatio = 63.115!
        Me.SplitContainer1.TabIndex = 0
        Me.SplitContainer1.Text = "Grid (At ""Requested"" Size)"
        Me.SplitContainer1.Width = 615
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(3, 104)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(100, 23)
        Me.IsoLabel1.TabIndex = 1
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "IsoLabel1"
        '
        'C1SplitterPanel2
        '
        Me.C1SplitterPanel2.Controls.Add(Me.lblProp)
        Me.C1SplitterPanel2.Controls.Add(Me.PropDetails)
        Me.C1SplitterPanel2.Dock = C1.Win.C1SplitContainer.PanelDockStyle.Fill
        Me.C1SplitterPanel2.Height = 582
        Me.C1SplitterPanel2.Location = New System.Drawing.Point(620, 22)
        Me.C1SplitterPanel2.Name = "C1SplitterPanel2"
        Me.C1SplitterPanel2.Size = New System.Drawing.Size(359, 561)
        Me.C1SplitterPanel2.TabIndex = 1
        Me.C1SplitterPanel2.Text = "Properties"
        Me.C1SplitterPanel2.Width = 359
        '
        'lblProp
        '
        Me.lblProp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProp.BackColor = System.Drawing.Color.Transparent
        Me.lblProp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblProp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProp.ForeColor = System.Drawing.Color.Black
        Me.lblProp.Location = New System.Drawing.Point(3, 8)
        Me.lblProp.Name = "lblProp"
        Me.lblProp.Size = New System.Drawing.Size(353, 23)
        Me.lblProp.TabIndex = 16
        Me.lblProp.Tag = Nothing
        '
        'PropDetails
        '
        Me.PropDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PropDetails.Location = New System.Drawing.Point(0, 34)
        Me.PropDetails.Name = "PropDetails"
        Me.PropDetails.PropertySort = System.Windows.Forms.PropertySort.Categorized
        Me.PropDetails.Size = New System.Drawing.Size(359, 524)
        Me.PropDetails.TabIndex = 15
        Me.PropDetails.ToolbarVisible = False
        '
        'frmEventGridDesigner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 669)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.lblLastMoved)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.C1SplitContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "frmEventGridDesigner"
        Me.Text = "Event Grid Editor"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLastMoved, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SplitContainer1.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SplitterPanel2.ResumeLayout(False)
        CType(Me.lblProp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetToCurrentProductionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GridPropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitPropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddSplitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddSplitLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddSplitRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveSelectedSplitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveSplitLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveSplitRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnPropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlaceholderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewColumnLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewColumnRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReactivateHiddenColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveColumnMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveColumnLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveColumnRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveColOtherSplit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlaceholderToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvertToMultiSelectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Protected WithEvents cmdHelp As ISOButton
    Friend WithEvents lblLastMoved As ISOLabel
    Friend WithEvents cmdClose As ISOButton
    Friend WithEvents C1SplitContainer1 As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents SplitContainer1 As Flowsheet.ISOSplitterPanel
    Friend WithEvents IsoLabel1 As ISOLabel
    Friend WithEvents C1SplitterPanel2 As Flowsheet.ISOSplitterPanel
    Friend WithEvents lblProp As ISOLabel
    Friend WithEvents PropDetails As System.Windows.Forms.PropertyGrid
End Class
End Namespace
