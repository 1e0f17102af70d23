Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfantImages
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
	    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfantImages))
        Me.cmdView = New Garvefen.ISOButton()
        Me.cmdDelete = New Garvefen.ISOButton()
        Me.cmdEdit = New Garvefen.ISOButton()
        Me.cmdNew = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.grdImages = New Garvefen.ISOGrid()
        Me.lblHeader = New Garvefen.ISOLabel()
        CType(Me.cmdView,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmdDelete,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmdEdit,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmdNew,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmdClose,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmdHelp,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.grdImages,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblHeader,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'cmdView
        '
        Me.cmdView.Location = New System.Drawing.Point(590, 134)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(57, 23)
        Me.cmdView.TabIndex = 160
        Me.cmdView.Text = "View"
        Me.cmdView.UseVisualStyleBackColor = true
        Me.cmdView.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdView.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(317, 308)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(85, 23)
        Me.cmdDelete.TabIndex = 159
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = true
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(210, 308)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(85, 23)
        Me.cmdEdit.TabIndex = 158
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = true
        Me.cmdEdit.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEdit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(103, 308)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(85, 23)
        Me.cmdNew.TabIndex = 157
        Me.cmdNew.Text = "New"
        Me.cmdNew.UseVisualStyleBackColor = true
        Me.cmdNew.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNew.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(424, 308)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(85, 23)
        Me.cmdClose.TabIndex = 156
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = true
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(619, 308)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 155
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = true
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdImages
        '
        Me.grdImages.AllowColMove = false
        Me.grdImages.AllowColSelect = false
        Me.grdImages.AllowDrag = true
        Me.grdImages.AllowDrop = true
        Me.grdImages.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdImages.AllowUpdate = false
        Me.grdImages.AllowUpdateOnBlur = false
        Me.grdImages.AlternatingRows = true
        Me.grdImages.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdImages.Images.Add(CType(resources.GetObject("grdImages.Images"),System.Drawing.Image))
        Me.grdImages.Location = New System.Drawing.Point(29, 72)
        Me.grdImages.MaintainRowCurrency = true
        Me.grdImages.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.Simple
        Me.grdImages.Name = "grdImages"
        Me.grdImages.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdImages.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdImages.PreviewInfo.ZoomFactor = 75.0R
        Me.grdImages.PrintInfo.PageSettings = CType(resources.GetObject("grdImages.PrintInfo.PageSettings"),System.Drawing.Printing.PageSettings)
        Me.grdImages.Size = New System.Drawing.Size(540, 200)
        Me.grdImages.SortStr = ""
        Me.grdImages.TabIndex = 154
        Me.grdImages.Text = "C1TrueDBGrid1"
        Me.grdImages.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdImages.PropBag = resources.GetString("grdImages.PropBag")
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(194, -1)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(293, 24)
        Me.lblHeader.TabIndex = 161
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Images"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmInfantImages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Garvefen.My.Resources.Resources.Notes_BG_with_Top_Bar
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(680, 362)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.cmdView)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.grdImages)
        Me.Name = "frmInfantImages"
        Me.Text = "Images"
        CType(Me.cmdView,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmdDelete,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmdEdit,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmdNew,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmdClose,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmdHelp,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.grdImages,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblHeader,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Public WithEvents cmdView As ISOButton
    Public WithEvents cmdDelete As ISOButton
    Public WithEvents cmdEdit As ISOButton
    Public WithEvents cmdNew As ISOButton
    Public WithEvents cmdClose As ISOButton
    Protected WithEvents cmdHelp As ISOButton
    Friend WithEvents grdImages As ISOGrid
    Protected WithEvents lblHeader As ISOLabel
End Class
End Namespace
