Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextCommentTemplateMaintain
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
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.txtTemplateName = New Garvefen.ISOTextBox()
        Me.txtTemplateText = New Garvefen.ISOTextBox()
        Me.cmdSave = New Garvefen.ISOButton()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTemplateName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTemplateText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.Location = New System.Drawing.Point(7, 19)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(99, 13)
        Me.IsoLabel1.TabIndex = 0
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "Template Name:"
        '
        'IsoLabel2
        '
        Me.IsoLabel2.AutoSize = True
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.Location = New System.Drawing.Point(70, 62)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(36, 13)
        Me.IsoLabel2.TabIndex = 1
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.Value = "Text:"
        '
        'txtTemplateName
        '
        Me.txtTemplateName.BackColor = System.Drawing.Color.Cyan
        Me.txtTemplateName.Location = New System.Drawing.Point(112, 19)
        Me.txtTemplateName.Name = "txtTemplateName"
        Me.txtTemplateName.Size = New System.Drawing.Size(349, 18)
        Me.txtTemplateName.TabIndex = 2
        Me.txtTemplateName.Tag = Nothing
        '
        'txtTemplateText
        '
        Me.txtTemplateText.BackColor = System.Drawing.Color.Cyan
        Me.txtTemplateText.Location = New System.Drawing.Point(112, 62)
        Me.txtTemplateText.Multiline = True
        Me.txtTemplateText.Name = "txtTemplateText"
        Me.txtTemplateText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTemplateText.Size = New System.Drawing.Size(740, 434)
        Me.txtTemplateText.TabIndex = 3
        Me.txtTemplateText.Tag = Nothing
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(334, 508)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(107, 23)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "Save and Close"
        Me.cmdSave.UseVisualStyleBackColor = True
        Me.cmdSave.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSave.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(465, 508)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(107, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(759, 508)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 6
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmTextCommentTemplateMaintain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(867, 548)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.txtTemplateText)
        Me.Controls.Add(Me.txtTemplateName)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.IsoLabel1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTextCommentTemplateMaintain"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Maintain Text Comment Template"
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTemplateName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTemplateText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IsoLabel1 As Garvefen.ISOLabel
    Friend WithEvents IsoLabel2 As Garvefen.ISOLabel
    Friend WithEvents txtTemplateName As Garvefen.ISOTextBox
    Friend WithEvents txtTemplateText As Garvefen.ISOTextBox
    Friend WithEvents cmdSave As Garvefen.ISOButton
    Friend WithEvents cmdCancel As Garvefen.ISOButton
    Friend WithEvents cmdHelp As Garvefen.ISOButton
End Class
End Namespace
