Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoteLineComments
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNoteLineComments))
        Me.cmbNoteLineCodes = New ISOComboBox()
        Me.IsoLabel1 = New ISOLabel()
        Me.grdNoteComments = New ISOGrid()
        Me.cmdHelp = New ISOButton()
        Me.cmdClose = New ISOButton()
        Me.gbNewComment = New System.Windows.Forms.GroupBox()
        Me.chkDischarge = New ISOCheckbox()
        Me.chkPlan = New ISOCheckbox()
        Me.txtComment = New ISOTextBox()
        Me.IsoLabel2 = New ISOLabel()
        Me.cmdAdd = New ISOButton()
        Me.cmdDelete = New ISOButton()
        Me.cmdCopyComments = New ISOButton()
        Me.cmdCommentSize = New ISOButton()
        CType(Me.cmbNoteLineCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdNoteComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbNewComment.SuspendLayout()
        CType(Me.chkDischarge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtComment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCopyComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCommentSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbNoteLineCodes
        '
        Me.cmbNoteLineCodes.AllowSpinLoop = False
        Me.cmbNoteLineCodes.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbNoteLineCodes.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbNoteLineCodes.GapHeight = 0
        Me.cmbNoteLineCodes.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbNoteLineCodes.ItemsDisplayMember = "NoteLineDescription"
        Me.cmbNoteLineCodes.ItemsValueMember = "NoteLineCodeID"
        Me.cmbNoteLineCodes.Location = New System.Drawing.Point(403, 20)
        Me.cmbNoteLineCodes.Name = "cmbNoteLineCodes"
        Me.cmbNoteLineCodes.Size = New System.Drawing.Size(200, 18)
        Me.cmbNoteLineCodes.TabIndex = 163
        Me.cmbNoteLineCodes.Tag = Nothing
        Me.cmbNoteLineCodes.TextDetached = True
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.Location = New System.Drawing.Point(310, 20)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(87, 13)
        Me.IsoLabel1.TabIndex = 162
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "Outline Topic:"
        '
        'grdNoteComments
        '
        Me.grdNoteComments.AllowColMove = False
        Me.grdNoteComments.AllowColSelect = False
        Me.grdNoteComments.AllowDrop = True
        Me.grdNoteComments.AllowFilter = False
        Me.grdNoteComments.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdNoteComments.AllowSort = False
        Me.grdNoteComments.AllowUpdateOnBlur = False
        Me.grdNoteComments.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdNoteComments.Images.Add(CType(resources.GetObject("grdNoteComments.Images"), System.Drawing.Image))
        Me.grdNoteComments.Location = New System.Drawing.Point(12, 44)
        Me.grdNoteComments.Name = "grdNoteComments"
        Me.grdNoteComments.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdNoteComments.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdNoteComments.PreviewInfo.ZoomFactor = 75.0R
        Me.grdNoteComments.PrintInfo.PageSettings = CType(resources.GetObject("grdNoteComments.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdNoteComments.Size = New System.Drawing.Size(981, 389)
        Me.grdNoteComments.SortStr = ""
        Me.grdNoteComments.TabIndex = 164
        Me.grdNoteComments.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdNoteComments.PropBag = resources.GetString("grdNoteComments.PropBag")
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(933, 663)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 166
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(470, 663)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(72, 23)
        Me.cmdClose.TabIndex = 165
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'gbNewComment
        '
        Me.gbNewComment.BackColor = System.Drawing.Color.Transparent
        Me.gbNewComment.Controls.Add(Me.chkDischarge)
        Me.gbNewComment.Controls.Add(Me.chkPlan)
        Me.gbNewComment.Controls.Add(Me.txtComment)
        Me.gbNewComment.Controls.Add(Me.IsoLabel2)
        Me.gbNewComment.Controls.Add(Me.cmdAdd)
        Me.gbNewComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbNewComment.Location = New System.Drawing.Point(12, 510)
        Me.gbNewComment.Name = "gbNewComment"
        Me.gbNewComment.Size = New System.Drawing.Size(981, 133)
        Me.gbNewComment.TabIndex = 167
        Me.gbNewComment.TabStop = False
        Me.gbNewComment.Text = "New Comment"
        '
        'chkDischarge
        '
        Me.chkDischarge.AutoSize = True
        Me.chkDischarge.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkDischarge.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDischarge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDischarge.Location = New System.Drawing.Point(172, 100)
        Me.chkDischarge.Name = "chkDischarge"
        Me.chkDischarge.ReadOnly = False
        Me.chkDischarge.Size = New System.Drawing.Size(74, 17)
        Me.chkDischarge.TabIndex = 175
        Me.chkDischarge.Text = "Discharge"
        Me.chkDischarge.UseVisualStyleBackColor = False
        Me.chkDischarge.Value = Nothing
        '
        'chkPlan
        '
        Me.chkPlan.AutoSize = True
        Me.chkPlan.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkPlan.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlan.Location = New System.Drawing.Point(93, 100)
        Me.chkPlan.Name = "chkPlan"
        Me.chkPlan.ReadOnly = False
        Me.chkPlan.Size = New System.Drawing.Size(47, 17)
        Me.chkPlan.TabIndex = 174
        Me.chkPlan.Text = "Plan"
        Me.chkPlan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPlan.UseVisualStyleBackColor = False
        Me.chkPlan.Value = Nothing
        '
        'txtComment
        '
        Me.txtComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComment.Location = New System.Drawing.Point(71, 25)
        Me.txtComment.Multiline = True
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(904, 58)
        Me.txtComment.TabIndex = 173
        Me.txtComment.Tag = Nothing
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.Location = New System.Drawing.Point(20, 28)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(56, 39)
        Me.IsoLabel2.TabIndex = 172
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.Value = "Comment Text"
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Location = New System.Drawing.Point(891, 100)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(72, 23)
        Me.cmdAdd.TabIndex = 171
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        Me.cmdAdd.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdAdd.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.Location = New System.Drawing.Point(246, 454)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(106, 23)
        Me.cmdDelete.TabIndex = 168
        Me.cmdDelete.Text = "Delete Comment"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCopyComments
        '
        Me.cmdCopyComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCopyComments.Location = New System.Drawing.Point(389, 454)
        Me.cmdCopyComments.Name = "cmdCopyComments"
        Me.cmdCopyComments.Size = New System.Drawing.Size(200, 23)
        Me.cmdCopyComments.TabIndex = 169
        Me.cmdCopyComments.Text = "Copy Comments From Another User"
        Me.cmdCopyComments.UseVisualStyleBackColor = True
        Me.cmdCopyComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCopyComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCommentSize
        '
        Me.cmdCommentSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCommentSize.Location = New System.Drawing.Point(636, 454)
        Me.cmdCommentSize.Name = "cmdCommentSize"
        Me.cmdCommentSize.Size = New System.Drawing.Size(138, 23)
        Me.cmdCommentSize.TabIndex = 170
        Me.cmdCommentSize.Text = "Increase Row Height"
        Me.cmdCommentSize.UseVisualStyleBackColor = True
        Me.cmdCommentSize.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCommentSize.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmNoteLineComments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 698)
        Me.Controls.Add(Me.cmdCommentSize)
        Me.Controls.Add(Me.cmdCopyComments)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.gbNewComment)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.grdNoteComments)
        Me.Controls.Add(Me.cmbNoteLineCodes)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Name = "frmNoteLineComments"
        Me.Text = "Maintain Note Outline Topic Comments for "
        CType(Me.cmbNoteLineCodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdNoteComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbNewComment.ResumeLayout(False)
        Me.gbNewComment.PerformLayout()
        CType(Me.chkDischarge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPlan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtComment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCopyComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCommentSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbNoteLineCodes As ISOComboBox
    Friend WithEvents IsoLabel1 As ISOLabel
    Friend WithEvents grdNoteComments As ISOGrid
    Protected WithEvents cmdHelp As ISOButton
    Public WithEvents cmdClose As ISOButton
    Public WithEvents gbNewComment As System.Windows.Forms.GroupBox
    Public WithEvents cmdAdd As ISOButton
    Public WithEvents cmdDelete As ISOButton
    Public WithEvents cmdCopyComments As ISOButton
    Public WithEvents cmdCommentSize As ISOButton
    Friend WithEvents IsoLabel2 As ISOLabel
    Friend WithEvents txtComment As ISOTextBox
    Friend WithEvents chkPlan As ISOCheckbox
    Friend WithEvents chkDischarge As ISOCheckbox
End Class
End Namespace
