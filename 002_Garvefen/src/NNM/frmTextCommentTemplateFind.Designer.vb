Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextCommentTemplateFind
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
        Me.cmdCancelClose = New Garvefen.ISOButton
        Me.cmdDelete = New Garvefen.ISOButton
        Me.cmdEdit = New Garvefen.ISOButton
        Me.cmdNew = New Garvefen.ISOButton
        Me.cmdInsert = New Garvefen.ISOButton
        Me.cmbTemplateName = New Garvefen.NNM.ISOComboBox
        Me.lblTemplateName = New Garvefen.ISOLabel
        CType(Me.cmdCancelClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdInsert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTemplateName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTemplateName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancelClose
        '
        Me.cmdCancelClose.Location = New System.Drawing.Point(320, 98)
        Me.cmdCancelClose.Name = "cmdCancelClose"
        Me.cmdCancelClose.Size = New System.Drawing.Size(107, 23)
        Me.cmdCancelClose.TabIndex = 6
        Me.cmdCancelClose.Text = "Cancel and Close"
        Me.cmdCancelClose.UseVisualStyleBackColor = True
        Me.cmdCancelClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(228, 98)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelete.TabIndex = 5
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(133, 98)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(75, 23)
        Me.cmdEdit.TabIndex = 4
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = True
        Me.cmdEdit.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEdit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(41, 98)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(75, 23)
        Me.cmdNew.TabIndex = 3
        Me.cmdNew.Text = "New"
        Me.cmdNew.UseVisualStyleBackColor = True
        Me.cmdNew.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNew.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdInsert
        '
        Me.cmdInsert.Location = New System.Drawing.Point(115, 59)
        Me.cmdInsert.Name = "cmdInsert"
        Me.cmdInsert.Size = New System.Drawing.Size(209, 23)
        Me.cmdInsert.TabIndex = 2
        Me.cmdInsert.Text = "Insert into Comment"
        Me.cmdInsert.UseVisualStyleBackColor = True
        Me.cmdInsert.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdInsert.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbTemplateName
        '
        Me.cmbTemplateName.AllowSpinLoop = False
        Me.cmbTemplateName.BackColor = System.Drawing.Color.White
        Me.cmbTemplateName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbTemplateName.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbTemplateName.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropdownList
        Me.cmbTemplateName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTemplateName.GapHeight = 0
        Me.cmbTemplateName.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbTemplateName.ItemsDisplayMember = ""
        Me.cmbTemplateName.ItemsValueMember = ""
        Me.cmbTemplateName.Location = New System.Drawing.Point(192, 25)
        Me.cmbTemplateName.Name = "cmbTemplateName"
        Me.cmbTemplateName.Size = New System.Drawing.Size(226, 18)
        Me.cmbTemplateName.TabIndex = 7
        Me.cmbTemplateName.Tag = Nothing
        Me.cmbTemplateName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblTemplateName
        '
        Me.lblTemplateName.AutoSize = True
        Me.lblTemplateName.BackColor = System.Drawing.Color.Transparent
        Me.lblTemplateName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTemplateName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTemplateName.ForeColor = System.Drawing.Color.Black
        Me.lblTemplateName.Location = New System.Drawing.Point(5, 27)
        Me.lblTemplateName.Name = "lblTemplateName"
        Me.lblTemplateName.Size = New System.Drawing.Size(187, 13)
        Me.lblTemplateName.TabIndex = 138
        Me.lblTemplateName.Tag = Nothing
        Me.lblTemplateName.Value = "Text Comment Template Name: "
        Me.lblTemplateName.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblTemplateName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmTextCommentTemplateFind
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 136)
        Me.Controls.Add(Me.lblTemplateName)
        Me.Controls.Add(Me.cmbTemplateName)
        Me.Controls.Add(Me.cmdCancelClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdInsert)
        Me.Name = "frmTextCommentTemplateFind"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Text Comment Templates"
        CType(Me.cmdCancelClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdInsert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTemplateName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTemplateName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IsoLabel1 As ISOLabel
    Friend WithEvents cmdInsert As ISOButton
    Friend WithEvents cmdNew As ISOButton
    Friend WithEvents cmdEdit As ISOButton
    Friend WithEvents cmdDelete As ISOButton
    Friend WithEvents cmdCancelClose As ISOButton
    Friend WithEvents cmbTemplateName As ISOComboBox
    Public WithEvents lblTemplateName As ISOLabel
End Class
End Namespace
