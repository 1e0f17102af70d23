Namespace NNM.QuickAdmit
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNMMQuickAdmitSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNMMQuickAdmitSetup))
        Me.cmdHelp = New ISOButton
        Me.cmdMoveDown = New ISOButton
        Me.cmdMoveUp = New ISOButton
        Me.cmdRemoveField = New ISOButton
        Me.cmdAddField = New ISOButton
        Me.grdAssigned = New ISOGrid
        Me.grdAvailable = New ISOGrid
        Me.lblHeader = New ISOLabel
        Me.cmdClose = New ISOButton
        Me.cmdSaveAndClose = New ISOButton
        Me.cmdPromoteToProduction = New ISOButton
        Me.cmdCompareToProduction = New ISOButton
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdMoveDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdMoveUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdRemoveField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAddField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAssigned, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAvailable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPromoteToProduction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCompareToProduction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(770, 561)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 10
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdMoveDown
        '
        Me.cmdMoveDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoveDown.Location = New System.Drawing.Point(365, 110)
        Me.cmdMoveDown.Name = "cmdMoveDown"
        Me.cmdMoveDown.Size = New System.Drawing.Size(79, 25)
        Me.cmdMoveDown.TabIndex = 4
        Me.cmdMoveDown.Text = "Move Down"
        Me.cmdMoveDown.UseVisualStyleBackColor = True
        Me.cmdMoveDown.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdMoveDown.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdMoveUp
        '
        Me.cmdMoveUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoveUp.Location = New System.Drawing.Point(365, 79)
        Me.cmdMoveUp.Name = "cmdMoveUp"
        Me.cmdMoveUp.Size = New System.Drawing.Size(79, 25)
        Me.cmdMoveUp.TabIndex = 3
        Me.cmdMoveUp.Text = "Move Up"
        Me.cmdMoveUp.UseVisualStyleBackColor = True
        Me.cmdMoveUp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdMoveUp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdRemoveField
        '
        Me.cmdRemoveField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveField.Location = New System.Drawing.Point(365, 291)
        Me.cmdRemoveField.Name = "cmdRemoveField"
        Me.cmdRemoveField.Size = New System.Drawing.Size(79, 25)
        Me.cmdRemoveField.TabIndex = 2
        Me.cmdRemoveField.Text = "<<  Remove"
        Me.cmdRemoveField.UseVisualStyleBackColor = True
        Me.cmdRemoveField.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdRemoveField.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdAddField
        '
        Me.cmdAddField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddField.Location = New System.Drawing.Point(365, 260)
        Me.cmdAddField.Name = "cmdAddField"
        Me.cmdAddField.Size = New System.Drawing.Size(79, 25)
        Me.cmdAddField.TabIndex = 1
        Me.cmdAddField.Text = "Add  >>"
        Me.cmdAddField.UseVisualStyleBackColor = True
        Me.cmdAddField.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdAddField.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdAssigned
        '
        Me.grdAssigned.AllowColMove = False
        Me.grdAssigned.AllowColSelect = False
        Me.grdAssigned.AllowFilter = False
        Me.grdAssigned.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.Disabled
        Me.grdAssigned.AllowSort = False
        Me.grdAssigned.AllowUpdate = False
        Me.grdAssigned.AllowUpdateOnBlur = False
        Me.grdAssigned.ColumnHeaders = False
        Me.grdAssigned.EmptyRows = True
        Me.grdAssigned.ExtendRightColumn = True
        Me.grdAssigned.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAssigned.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdAssigned.Images.Add(CType(resources.GetObject("grdAssigned.Images"), System.Drawing.Image))
        Me.grdAssigned.Location = New System.Drawing.Point(468, 47)
        Me.grdAssigned.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdAssigned.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdAssigned.Name = "grdAssigned"
        Me.grdAssigned.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdAssigned.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdAssigned.PreviewInfo.ZoomFactor = 75.0R
        Me.grdAssigned.PrintInfo.PageSettings = CType(resources.GetObject("grdAssigned.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdAssigned.RecordSelectors = False
        Me.grdAssigned.Size = New System.Drawing.Size(330, 451)
        Me.grdAssigned.TabIndex = 5
        Me.grdAssigned.Text = "C1TrueDBGrid1"
        Me.grdAssigned.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdAssigned.PropBag = resources.GetString("grdAssigned.PropBag")
        '
        'grdAvailable
        '
        Me.grdAvailable.AllowColMove = False
        Me.grdAvailable.AllowColSelect = False
        Me.grdAvailable.AllowFilter = False
        Me.grdAvailable.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.Disabled
        Me.grdAvailable.AllowSort = False
        Me.grdAvailable.AllowUpdate = False
        Me.grdAvailable.AllowUpdateOnBlur = False
        Me.grdAvailable.ColumnHeaders = False
        Me.grdAvailable.EmptyRows = True
        Me.grdAvailable.ExtendRightColumn = True
        Me.grdAvailable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAvailable.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdAvailable.Images.Add(CType(resources.GetObject("grdAvailable.Images"), System.Drawing.Image))
        Me.grdAvailable.Location = New System.Drawing.Point(12, 47)
        Me.grdAvailable.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdAvailable.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdAvailable.Name = "grdAvailable"
        Me.grdAvailable.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdAvailable.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdAvailable.PreviewInfo.ZoomFactor = 75.0R
        Me.grdAvailable.PrintInfo.PageSettings = CType(resources.GetObject("grdAvailable.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdAvailable.RecordSelectors = False
        Me.grdAvailable.Size = New System.Drawing.Size(330, 451)
        Me.grdAvailable.TabIndex = 0
        Me.grdAvailable.Text = "C1TrueDBGrid1"
        Me.grdAvailable.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdAvailable.PropBag = resources.GetString("grdAvailable.PropBag")
        '
        'lblHeader
        '
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(12, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(786, 22)
        Me.lblHeader.TabIndex = 162
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Quick Admission Setup"
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(408, 561)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "Cancel And Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(297, 561)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 8
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPromoteToProduction
        '
        Me.cmdPromoteToProduction.Location = New System.Drawing.Point(408, 528)
        Me.cmdPromoteToProduction.Name = "cmdPromoteToProduction"
        Me.cmdPromoteToProduction.Size = New System.Drawing.Size(133, 23)
        Me.cmdPromoteToProduction.TabIndex = 7
        Me.cmdPromoteToProduction.Text = "Move to Production"
        Me.cmdPromoteToProduction.UseVisualStyleBackColor = True
        Me.cmdPromoteToProduction.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPromoteToProduction.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCompareToProduction
        '
        Me.cmdCompareToProduction.Location = New System.Drawing.Point(269, 528)
        Me.cmdCompareToProduction.Name = "cmdCompareToProduction"
        Me.cmdCompareToProduction.Size = New System.Drawing.Size(133, 23)
        Me.cmdCompareToProduction.TabIndex = 6
        Me.cmdCompareToProduction.Text = "Compare to Production"
        Me.cmdCompareToProduction.UseVisualStyleBackColor = True
        Me.cmdCompareToProduction.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCompareToProduction.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmNMMQuickAdmitSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(810, 596)
        Me.Controls.Add(Me.cmdPromoteToProduction)
        Me.Controls.Add(Me.cmdCompareToProduction)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.cmdMoveDown)
        Me.Controls.Add(Me.cmdMoveUp)
        Me.Controls.Add(Me.cmdRemoveField)
        Me.Controls.Add(Me.cmdAddField)
        Me.Controls.Add(Me.grdAssigned)
        Me.Controls.Add(Me.grdAvailable)
        Me.Controls.Add(Me.cmdHelp)
        Me.Name = "frmNMMQuickAdmitSetup"
        Me.Text = "Quick Admission Setup"
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdMoveDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdMoveUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdRemoveField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAddField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAssigned, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAvailable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPromoteToProduction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCompareToProduction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents cmdHelp As ISOButton
    Protected WithEvents cmdMoveDown As ISOButton
    Protected WithEvents cmdMoveUp As ISOButton
    Protected WithEvents cmdRemoveField As ISOButton
    Protected WithEvents cmdAddField As ISOButton
    Friend WithEvents grdAssigned As ISOGrid
    Friend WithEvents grdAvailable As ISOGrid
    Friend WithEvents lblHeader As ISOLabel
    Protected WithEvents cmdClose As ISOButton
    Protected WithEvents cmdSaveAndClose As ISOButton
    Friend WithEvents cmdPromoteToProduction As ISOButton
    Friend WithEvents cmdCompareToProduction As ISOButton
End Class
End Namespace
