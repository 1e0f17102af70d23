Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoteApplyTemplate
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
        Me.lblNotice = New Garvefen.ISOLabel()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.cmbTemplateName = New Garvefen.NNM.ISOComboBox()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdOK = New Garvefen.ISOButton()
        Me.cmdCancel = New Garvefen.ISOButton()
        CType(Me.lblNotice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTemplateName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNotice
        '
        Me.lblNotice.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNotice.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNotice.Location = New System.Drawing.Point(5, 23)
        Me.lblNotice.Name = "lblNotice"
        Me.lblNotice.Size = New System.Drawing.Size(471, 65)
        Me.lblNotice.TabIndex = 163
        Me.lblNotice.Tag = Nothing
        Me.lblNotice.Value = "If you want to create a note using a template, select the template and press Appl" & _
            "y Template.   If you do not want to use a template, press Do Not Apply Template"
        '
        'IsoLabel4
        '
        Me.IsoLabel4.AutoSize = True
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.Location = New System.Drawing.Point(5, 113)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(99, 13)
        Me.IsoLabel4.TabIndex = 164
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.IsoLabel4.Value = "Template Name:"
        '
        'cmbTemplateName
        '
        Me.cmbTemplateName.AllowSpinLoop = False
        Me.cmbTemplateName.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbTemplateName.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbTemplateName.GapHeight = 0
        Me.cmbTemplateName.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbTemplateName.ItemsDisplayMember = "TemplateDescription"
        Me.cmbTemplateName.ItemsValueMember = "TemplateID"
        Me.cmbTemplateName.Location = New System.Drawing.Point(105, 110)
        Me.cmbTemplateName.Name = "cmbTemplateName"
        Me.cmbTemplateName.Size = New System.Drawing.Size(366, 18)
        Me.cmbTemplateName.TabIndex = 165
        Me.cmbTemplateName.Tag = Nothing
        Me.cmbTemplateName.TextDetached = True
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(443, 177)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 168
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(83, 177)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(131, 23)
        Me.cmdOK.TabIndex = 166
        Me.cmdOK.Text = "Apply Template"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdOK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(232, 177)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(131, 23)
        Me.cmdCancel.TabIndex = 167
        Me.cmdCancel.Text = "Do Not Apply Template"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmNoteApplyTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(488, 212)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmbTemplateName)
        Me.Controls.Add(Me.IsoLabel4)
        Me.Controls.Add(Me.lblNotice)
        Me.Name = "frmNoteApplyTemplate"
        Me.Text = "Apply Template"
        CType(Me.lblNotice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTemplateName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNotice As Garvefen.ISOLabel
    Friend WithEvents IsoLabel4 As Garvefen.ISOLabel
    Friend WithEvents cmbTemplateName As Garvefen.NNM.ISOComboBox
    Protected WithEvents cmdHelp As Garvefen.ISOButton
    Public WithEvents cmdOK As Garvefen.ISOButton
    Public WithEvents cmdCancel As Garvefen.ISOButton
End Class
End Namespace
