Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPatientNoteLineComments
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPatientNoteLineComments))
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.grdPatientNoteComments = New Garvefen.ISOGrid()
        Me.cmdDeletePatientComment = New Garvefen.ISOButton()
        Me.cmdCommentSize = New Garvefen.ISOButton()
        Me.grdPossibleComments = New Garvefen.ISOGrid()
        Me.grdNoteGroups = New Garvefen.ISOGrid()
        Me.grdInfantProblems = New Garvefen.ISOGrid()
        Me.cmdMaintainComment = New Garvefen.ISOButton()
        Me.cmdDeleteSelComm = New Garvefen.ISOButton()
        Me.cmdCopyComments = New Garvefen.ISOButton()
        Me.cmdSelectSize = New Garvefen.ISOButton()
        Me.cmdInfantProblems = New Garvefen.ISOButton()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPatientNoteComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDeletePatientComment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCommentSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPossibleComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdNoteGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdInfantProblems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdMaintainComment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDeleteSelComm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCopyComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSelectSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdInfantProblems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(924, 633)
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
        Me.cmdClose.Location = New System.Drawing.Point(443, 633)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(72, 23)
        Me.cmdClose.TabIndex = 152
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdPatientNoteComments
        '
        Me.grdPatientNoteComments.AllowColMove = False
        Me.grdPatientNoteComments.AllowColSelect = False
        Me.grdPatientNoteComments.AllowDrop = True
        Me.grdPatientNoteComments.AllowFilter = False
        Me.grdPatientNoteComments.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdPatientNoteComments.AllowSort = False
        Me.grdPatientNoteComments.AllowUpdateOnBlur = False
        Me.grdPatientNoteComments.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdPatientNoteComments.Images.Add(CType(resources.GetObject("grdPatientNoteComments.Images"), System.Drawing.Image))
        Me.grdPatientNoteComments.Location = New System.Drawing.Point(13, 13)
        Me.grdPatientNoteComments.Name = "grdPatientNoteComments"
        Me.grdPatientNoteComments.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdPatientNoteComments.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdPatientNoteComments.PreviewInfo.ZoomFactor = 75.0R
        Me.grdPatientNoteComments.PrintInfo.PageSettings = CType(resources.GetObject("grdPatientNoteComments.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdPatientNoteComments.Size = New System.Drawing.Size(981, 199)
        Me.grdPatientNoteComments.SortStr = ""
        Me.grdPatientNoteComments.TabIndex = 154
        Me.grdPatientNoteComments.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdPatientNoteComments.PropBag = resources.GetString("grdPatientNoteComments.PropBag")
        '
        'cmdDeletePatientComment
        '
        Me.cmdDeletePatientComment.AllowDrop = True
        Me.cmdDeletePatientComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDeletePatientComment.Image = My.Resources.Resources.TrashCan
        Me.cmdDeletePatientComment.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDeletePatientComment.Location = New System.Drawing.Point(311, 218)
        Me.cmdDeletePatientComment.Name = "cmdDeletePatientComment"
        Me.cmdDeletePatientComment.Size = New System.Drawing.Size(166, 41)
        Me.cmdDeletePatientComment.TabIndex = 155
        Me.cmdDeletePatientComment.Text = "Delete Topic Comment"
        Me.cmdDeletePatientComment.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDeletePatientComment.UseVisualStyleBackColor = True
        Me.cmdDeletePatientComment.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDeletePatientComment.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCommentSize
        '
        Me.cmdCommentSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCommentSize.Location = New System.Drawing.Point(513, 218)
        Me.cmdCommentSize.Name = "cmdCommentSize"
        Me.cmdCommentSize.Size = New System.Drawing.Size(146, 41)
        Me.cmdCommentSize.TabIndex = 156
        Me.cmdCommentSize.Text = "Increase Row Height"
        Me.cmdCommentSize.UseVisualStyleBackColor = True
        Me.cmdCommentSize.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCommentSize.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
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
        Me.grdPossibleComments.Location = New System.Drawing.Point(13, 269)
        Me.grdPossibleComments.Name = "grdPossibleComments"
        Me.grdPossibleComments.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdPossibleComments.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdPossibleComments.PreviewInfo.ZoomFactor = 75.0R
        Me.grdPossibleComments.PrintInfo.PageSettings = CType(resources.GetObject("grdPossibleComments.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdPossibleComments.Size = New System.Drawing.Size(653, 301)
        Me.grdPossibleComments.SortStr = ""
        Me.grdPossibleComments.TabIndex = 157
        Me.grdPossibleComments.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdPossibleComments.PropBag = resources.GetString("grdPossibleComments.PropBag")
        '
        'grdNoteGroups
        '
        Me.grdNoteGroups.AllowColMove = False
        Me.grdNoteGroups.AllowColSelect = False
        Me.grdNoteGroups.AllowFilter = False
        Me.grdNoteGroups.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdNoteGroups.AllowSort = False
        Me.grdNoteGroups.AllowUpdate = False
        Me.grdNoteGroups.AllowUpdateOnBlur = False
        Me.grdNoteGroups.ExtendRightColumn = True
        Me.grdNoteGroups.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdNoteGroups.Images.Add(CType(resources.GetObject("grdNoteGroups.Images"), System.Drawing.Image))
        Me.grdNoteGroups.Location = New System.Drawing.Point(672, 269)
        Me.grdNoteGroups.Name = "grdNoteGroups"
        Me.grdNoteGroups.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdNoteGroups.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdNoteGroups.PreviewInfo.ZoomFactor = 75.0R
        Me.grdNoteGroups.PrintInfo.PageSettings = CType(resources.GetObject("grdNoteGroups.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdNoteGroups.Size = New System.Drawing.Size(322, 125)
        Me.grdNoteGroups.SortStr = ""
        Me.grdNoteGroups.TabIndex = 158
        Me.grdNoteGroups.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdNoteGroups.PropBag = resources.GetString("grdNoteGroups.PropBag")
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
        Me.grdInfantProblems.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdInfantProblems.Images.Add(CType(resources.GetObject("grdInfantProblems.Images"), System.Drawing.Image))
        Me.grdInfantProblems.Location = New System.Drawing.Point(672, 445)
        Me.grdInfantProblems.Name = "grdInfantProblems"
        Me.grdInfantProblems.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdInfantProblems.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdInfantProblems.PreviewInfo.ZoomFactor = 75.0R
        Me.grdInfantProblems.PrintInfo.PageSettings = CType(resources.GetObject("grdInfantProblems.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdInfantProblems.Size = New System.Drawing.Size(322, 125)
        Me.grdInfantProblems.SortStr = ""
        Me.grdInfantProblems.TabIndex = 159
        Me.grdInfantProblems.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdInfantProblems.PropBag = resources.GetString("grdInfantProblems.PropBag")
        '
        'cmdMaintainComment
        '
        Me.cmdMaintainComment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMaintainComment.Location = New System.Drawing.Point(717, 400)
        Me.cmdMaintainComment.Name = "cmdMaintainComment"
        Me.cmdMaintainComment.Size = New System.Drawing.Size(235, 23)
        Me.cmdMaintainComment.TabIndex = 160
        Me.cmdMaintainComment.Text = "Maintain Selectable Comment Groups"
        Me.cmdMaintainComment.UseVisualStyleBackColor = True
        Me.cmdMaintainComment.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdMaintainComment.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDeleteSelComm
        '
        Me.cmdDeleteSelComm.AllowDrop = True
        Me.cmdDeleteSelComm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDeleteSelComm.Image = My.Resources.Resources.TrashCan
        Me.cmdDeleteSelComm.Location = New System.Drawing.Point(29, 576)
        Me.cmdDeleteSelComm.Name = "cmdDeleteSelComm"
        Me.cmdDeleteSelComm.Size = New System.Drawing.Size(182, 43)
        Me.cmdDeleteSelComm.TabIndex = 161
        Me.cmdDeleteSelComm.Text = "Delete Selectable Comment"
        Me.cmdDeleteSelComm.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDeleteSelComm.UseVisualStyleBackColor = True
        Me.cmdDeleteSelComm.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDeleteSelComm.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCopyComments
        '
        Me.cmdCopyComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCopyComments.Location = New System.Drawing.Point(217, 576)
        Me.cmdCopyComments.Name = "cmdCopyComments"
        Me.cmdCopyComments.Size = New System.Drawing.Size(203, 43)
        Me.cmdCopyComments.TabIndex = 162
        Me.cmdCopyComments.Text = "Copy Comments From Another User"
        Me.cmdCopyComments.UseVisualStyleBackColor = True
        Me.cmdCopyComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCopyComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSelectSize
        '
        Me.cmdSelectSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectSize.Location = New System.Drawing.Point(426, 576)
        Me.cmdSelectSize.Name = "cmdSelectSize"
        Me.cmdSelectSize.Size = New System.Drawing.Size(146, 43)
        Me.cmdSelectSize.TabIndex = 163
        Me.cmdSelectSize.Text = "Increase Row Height"
        Me.cmdSelectSize.UseVisualStyleBackColor = True
        Me.cmdSelectSize.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSelectSize.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdInfantProblems
        '
        Me.cmdInfantProblems.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdInfantProblems.Location = New System.Drawing.Point(707, 576)
        Me.cmdInfantProblems.Name = "cmdInfantProblems"
        Me.cmdInfantProblems.Size = New System.Drawing.Size(235, 23)
        Me.cmdInfantProblems.TabIndex = 164
        Me.cmdInfantProblems.Text = "Maintain Infant Problems/Diagnoses"
        Me.cmdInfantProblems.UseVisualStyleBackColor = True
        Me.cmdInfantProblems.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdInfantProblems.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmPatientNoteLineComments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1006, 668)
        Me.Controls.Add(Me.cmdInfantProblems)
        Me.Controls.Add(Me.cmdSelectSize)
        Me.Controls.Add(Me.cmdCopyComments)
        Me.Controls.Add(Me.cmdDeleteSelComm)
        Me.Controls.Add(Me.cmdMaintainComment)
        Me.Controls.Add(Me.grdInfantProblems)
        Me.Controls.Add(Me.grdNoteGroups)
        Me.Controls.Add(Me.grdPossibleComments)
        Me.Controls.Add(Me.cmdCommentSize)
        Me.Controls.Add(Me.cmdDeletePatientComment)
        Me.Controls.Add(Me.grdPatientNoteComments)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Name = "frmPatientNoteLineComments"
        Me.Text = "Patient Note Outline Comments"
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPatientNoteComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDeletePatientComment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCommentSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPossibleComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdNoteGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdInfantProblems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdMaintainComment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDeleteSelComm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCopyComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSelectSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdInfantProblems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents cmdHelp As ISOButton
    Public WithEvents cmdClose As ISOButton
    Friend WithEvents grdPatientNoteComments As ISOGrid
    Public WithEvents cmdDeletePatientComment As ISOButton
    Public WithEvents cmdCommentSize As ISOButton
    Friend WithEvents grdPossibleComments As ISOGrid
    Friend WithEvents grdNoteGroups As ISOGrid
    Friend WithEvents grdInfantProblems As ISOGrid
    Public WithEvents cmdMaintainComment As ISOButton
    Public WithEvents cmdDeleteSelComm As ISOButton
    Public WithEvents cmdCopyComments As ISOButton
    Public WithEvents cmdSelectSize As ISOButton
    Public WithEvents cmdInfantProblems As ISOButton
End Class
End Namespace
