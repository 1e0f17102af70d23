Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoteLineCodesList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNoteLineCodesList))
        Me.grdNoteLineCodes = New Garvefen.ISOGrid()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdEdit = New Garvefen.ISOButton()
        Me.cmdAdd = New Garvefen.ISOButton()
        Me.cmdFind = New Garvefen.ISOButton()
        Me.cmdPrint = New Garvefen.ISOButton()
        Me.cmdViewHelpText = New Garvefen.ISOButton()
        CType(Me.grdNoteLineCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFind, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewHelpText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdNoteLineCodes
        '
        Me.grdNoteLineCodes.AllowColMove = False
        Me.grdNoteLineCodes.AllowColSelect = False
        Me.grdNoteLineCodes.AllowDrag = True
        Me.grdNoteLineCodes.AllowFilter = False
        Me.grdNoteLineCodes.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdNoteLineCodes.AllowUpdate = False
        Me.grdNoteLineCodes.AllowUpdateOnBlur = False
        Me.grdNoteLineCodes.ExtendRightColumn = True
        Me.grdNoteLineCodes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdNoteLineCodes.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdNoteLineCodes.Images.Add(CType(resources.GetObject("grdNoteLineCodes.Images"), System.Drawing.Image))
        Me.grdNoteLineCodes.Location = New System.Drawing.Point(40, 24)
        Me.grdNoteLineCodes.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.NoMarquee
        Me.grdNoteLineCodes.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdNoteLineCodes.Name = "grdNoteLineCodes"
        Me.grdNoteLineCodes.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdNoteLineCodes.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdNoteLineCodes.PreviewInfo.ZoomFactor = 75.0R
        Me.grdNoteLineCodes.PrintInfo.PageSettings = CType(resources.GetObject("grdNoteLineCodes.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdNoteLineCodes.Size = New System.Drawing.Size(489, 277)
        Me.grdNoteLineCodes.SortStr = ""
        Me.grdNoteLineCodes.TabIndex = 154
        Me.grdNoteLineCodes.Text = "C1TrueDBGrid1"
        Me.grdNoteLineCodes.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdNoteLineCodes.PropBag = resources.GetString("grdNoteLineCodes.PropBag")
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(279, 337)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(72, 23)
        Me.cmdClose.TabIndex = 155
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdEdit
        '
        Me.cmdEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdEdit.Location = New System.Drawing.Point(565, 60)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(72, 23)
        Me.cmdEdit.TabIndex = 156
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = True
        Me.cmdEdit.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEdit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Location = New System.Drawing.Point(565, 110)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(72, 23)
        Me.cmdAdd.TabIndex = 157
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        Me.cmdAdd.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdAdd.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdFind
        '
        Me.cmdFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdFind.Location = New System.Drawing.Point(565, 160)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(72, 23)
        Me.cmdFind.TabIndex = 158
        Me.cmdFind.Text = "Find"
        Me.cmdFind.UseVisualStyleBackColor = True
        Me.cmdFind.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdFind.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Location = New System.Drawing.Point(565, 210)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(72, 23)
        Me.cmdPrint.TabIndex = 159
        Me.cmdPrint.Text = "Print Grid"
        Me.cmdPrint.UseVisualStyleBackColor = True
        Me.cmdPrint.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrint.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewHelpText
        '
        Me.cmdViewHelpText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdViewHelpText.Location = New System.Drawing.Point(565, 260)
        Me.cmdViewHelpText.Name = "cmdViewHelpText"
        Me.cmdViewHelpText.Size = New System.Drawing.Size(72, 41)
        Me.cmdViewHelpText.TabIndex = 160
        Me.cmdViewHelpText.Text = "View Help Text"
        Me.cmdViewHelpText.UseVisualStyleBackColor = True
        Me.cmdViewHelpText.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewHelpText.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmNoteLineCodesList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(663, 372)
        Me.Controls.Add(Me.cmdViewHelpText)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdFind)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.grdNoteLineCodes)
        Me.Name = "frmNoteLineCodesList"
        Me.Text = "Outline Topics"
        CType(Me.grdNoteLineCodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdFind, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdViewHelpText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdNoteLineCodes As Garvefen.ISOGrid
    Public WithEvents cmdClose As Garvefen.ISOButton
    Public WithEvents cmdEdit As Garvefen.ISOButton
    Public WithEvents cmdAdd As Garvefen.ISOButton
    Public WithEvents cmdFind As Garvefen.ISOButton
    Public WithEvents cmdPrint As Garvefen.ISOButton
    Public WithEvents cmdViewHelpText As Garvefen.ISOButton
End Class
End Namespace
