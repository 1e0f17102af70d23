Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfantClassifications
  Inherits Garvefen.NNM.frmNNMPtBase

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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfantClassifications))
    Me.grdClassifications = New Garvefen.ISOGrid()
    Me.cmdClose = New Garvefen.ISOButton()
    Me.cmdSaveAndClose = New Garvefen.ISOButton()
    Me.IsoLabel1 = New Garvefen.ISOLabel()
    Me.cmdHelp = New Garvefen.ISOButton()
    CType(Me.grdClassifications, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'grdClassifications
    '
    Me.grdClassifications.AllowColMove = False
    Me.grdClassifications.AllowColSelect = False
    Me.grdClassifications.AllowFilter = False
    Me.grdClassifications.AllowRowSelect = False
    Me.grdClassifications.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
    Me.grdClassifications.AllowSort = False
    Me.grdClassifications.AllowUpdateOnBlur = False
    Me.grdClassifications.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grdClassifications.ColumnHeaders = False
    Me.grdClassifications.EmptyRows = True
    Me.grdClassifications.ExtendRightColumn = True
    Me.grdClassifications.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.grdClassifications.GroupByCaption = "Drag a column header here to group by that column"
    Me.grdClassifications.Images.Add(CType(resources.GetObject("grdClassifications.Images"), System.Drawing.Image))
    Me.grdClassifications.Location = New System.Drawing.Point(12, 36)
    Me.grdClassifications.Name = "grdClassifications"
    Me.grdClassifications.PreviewInfo.Location = New System.Drawing.Point(0, 0)
    Me.grdClassifications.PreviewInfo.Size = New System.Drawing.Size(0, 0)
    Me.grdClassifications.PreviewInfo.ZoomFactor = 75.0R
    Me.grdClassifications.PrintInfo.PageSettings = CType(resources.GetObject("grdClassifications.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
    Me.grdClassifications.RecordSelectors = False
    Me.grdClassifications.Size = New System.Drawing.Size(433, 275)
    Me.grdClassifications.SortStr = ""
    Me.grdClassifications.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
    Me.grdClassifications.TabIndex = 1
    Me.grdClassifications.Text = "C1TrueDBGrid1"
    Me.grdClassifications.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
    Me.grdClassifications.PropBag = resources.GetString("grdClassifications.PropBag")
    '
    'cmdClose
    '
    Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdClose.Location = New System.Drawing.Point(236, 317)
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.Size = New System.Drawing.Size(105, 23)
    Me.cmdClose.TabIndex = 7
    Me.cmdClose.Text = "Cancel And Close"
    Me.cmdClose.UseVisualStyleBackColor = True
    Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdSaveAndClose
    '
    Me.cmdSaveAndClose.Location = New System.Drawing.Point(115, 317)
    Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
    Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
    Me.cmdSaveAndClose.TabIndex = 6
    Me.cmdSaveAndClose.Text = "Save and Close"
    Me.cmdSaveAndClose.UseVisualStyleBackColor = True
    Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'IsoLabel1
    '
    Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
    Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.IsoLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.IsoLabel1.Location = New System.Drawing.Point(12, 9)
    Me.IsoLabel1.Name = "IsoLabel1"
    Me.IsoLabel1.Size = New System.Drawing.Size(433, 24)
    Me.IsoLabel1.TabIndex = 109
    Me.IsoLabel1.Tag = Nothing
    Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.IsoLabel1.Value = "Infant Classifications"
    Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdHelp
    '
    Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdHelp.Location = New System.Drawing.Point(417, 317)
    Me.cmdHelp.Name = "cmdHelp"
    Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
    Me.cmdHelp.TabIndex = 110
    Me.cmdHelp.Text = "?"
    Me.cmdHelp.UseVisualStyleBackColor = True
    Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'frmInfantClassifications
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(457, 352)
    Me.Controls.Add(Me.cmdHelp)
    Me.Controls.Add(Me.IsoLabel1)
    Me.Controls.Add(Me.cmdClose)
    Me.Controls.Add(Me.cmdSaveAndClose)
    Me.Controls.Add(Me.grdClassifications)
    Me.Name = "frmInfantClassifications"
    Me.Text = "Infant Classifications"
    CType(Me.grdClassifications, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents grdClassifications As ISOGrid
  Protected WithEvents cmdClose As ISOButton
  Protected WithEvents cmdSaveAndClose As ISOButton
  Public WithEvents IsoLabel1 As ISOLabel
  Protected WithEvents cmdHelp As ISOButton
End Class
End Namespace
