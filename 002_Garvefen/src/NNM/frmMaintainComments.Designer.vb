Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintainComments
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaintainComments))
        Me.cmdDelete = New Garvefen.ISOButton()
        Me.cmdSaveAndClose = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.cmdAdd = New Garvefen.ISOButton()
        Me.lblHeader = New Garvefen.ISOLabel()
        Me.grdComments = New Garvefen.ISOGrid()
        Me.cmdCopy = New Garvefen.ISOButton()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(244, 393)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(109, 23)
        Me.cmdDelete.TabIndex = 114
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(358, 393)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(109, 23)
        Me.cmdSaveAndClose.TabIndex = 111
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(644, 393)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 113
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(476, 393)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(109, 23)
        Me.cmdCancel.TabIndex = 112
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(129, 393)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(109, 23)
        Me.cmdAdd.TabIndex = 110
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        Me.cmdAdd.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdAdd.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(2, 7)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(723, 24)
        Me.lblHeader.TabIndex = 109
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Copy And Paste Header"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdComments
        '
        Me.grdComments.AllowColMove = False
        Me.grdComments.AllowColSelect = False
        Me.grdComments.AllowFilter = False
        Me.grdComments.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdComments.AllowUpdate = False
        Me.grdComments.AllowUpdateOnBlur = False
        Me.grdComments.AllowVerticalSplit = True
        Me.grdComments.AlternatingRows = True
        Me.grdComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComments.CaptionHeight = 17
        Me.grdComments.ExtendRightColumn = True
        Me.grdComments.FlatStyle = C1.Win.C1TrueDBGrid.FlatModeEnum.Popup
        Me.grdComments.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdComments.Images.Add(CType(resources.GetObject("grdComments.Images"), System.Drawing.Image))
        Me.grdComments.LinesPerRow = 1
        Me.grdComments.Location = New System.Drawing.Point(27, 45)
        Me.grdComments.MaintainRowCurrency = True
        Me.grdComments.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdComments.Name = "grdComments"
        Me.grdComments.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdComments.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdComments.PreviewInfo.ZoomFactor = 75.0R
        Me.grdComments.PrintInfo.PageSettings = CType(resources.GetObject("grdComments.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdComments.RowHeight = 18
        Me.grdComments.Size = New System.Drawing.Size(673, 321)
        Me.grdComments.SortStr = ""
        Me.grdComments.TabIndex = 104
        Me.grdComments.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdComments.PropBag = resources.GetString("grdComments.PropBag")
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(267, 434)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(213, 23)
        Me.cmdCopy.TabIndex = 115
        Me.cmdCopy.Text = "Copy Comments From Another User"
        Me.cmdCopy.UseVisualStyleBackColor = True
        Me.cmdCopy.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCopy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmMaintainComments
        '
        Me.AcceptButton = Me.cmdSaveAndClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(728, 469)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.grdComments)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "frmMaintainComments"
        Me.Text = "Maintain Comments"
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCopy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents grdComments As ISOGrid
    Public WithEvents lblHeader As ISOLabel
    Friend WithEvents cmdSaveAndClose As ISOButton
    Friend WithEvents cmdHelp As ISOButton
    Friend WithEvents cmdCancel As ISOButton
    Friend WithEvents cmdAdd As ISOButton
    Friend WithEvents cmdDelete As ISOButton
    Friend WithEvents cmdCopy As ISOButton

End Class
End Namespace
