Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintainStaffCategory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaintainStaffCategory))
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.cmbStaffCategory = New Garvefen.NNM.ISOComboBox()
        Me.cmdFindStaff = New Garvefen.ISOButton()
        Me.lblStaff = New Garvefen.ISOLabel()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.txtStaffID = New Garvefen.ISOTextBox()
        Me.CmdHelp = New Garvefen.ISOButton()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdOK = New Garvefen.ISOButton()
        Me.cmdPrintPreview = New Garvefen.ISOButton()
        CType(Me.IsoLabel2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmbStaffCategory,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmdFindStaff,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblStaff,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.IsoLabel4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.txtStaffID,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.CmdHelp,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmdCancel,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmdClose,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmdOK,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmdPrintPreview,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(33, 80)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(117, 18)
        Me.IsoLabel2.TabIndex = 144
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel2.Value = "Staff Category:"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbStaffCategory
        '
        Me.cmbStaffCategory.AllowSpinLoop = false
        Me.cmbStaffCategory.BackColor = System.Drawing.Color.Cyan
        Me.cmbStaffCategory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbStaffCategory.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbStaffCategory.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbStaffCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmbStaffCategory.GapHeight = 0
        Me.cmbStaffCategory.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbStaffCategory.ItemsDisplayMember = ""
        Me.cmbStaffCategory.ItemsValueMember = ""
        Me.cmbStaffCategory.Location = New System.Drawing.Point(151, 80)
        Me.cmbStaffCategory.Name = "cmbStaffCategory"
        Me.cmbStaffCategory.Size = New System.Drawing.Size(176, 18)
        Me.cmbStaffCategory.TabIndex = 1
        Me.cmbStaffCategory.Tag = Nothing
        Me.cmbStaffCategory.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdFindStaff
        '
        Me.cmdFindStaff.Image = CType(resources.GetObject("cmdFindStaff.Image"),System.Drawing.Image)
        Me.cmdFindStaff.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFindStaff.Location = New System.Drawing.Point(263, 22)
        Me.cmdFindStaff.Name = "cmdFindStaff"
        Me.cmdFindStaff.Size = New System.Drawing.Size(24, 23)
        Me.cmdFindStaff.TabIndex = 217
        Me.cmdFindStaff.UseVisualStyleBackColor = true
        Me.cmdFindStaff.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStaff
        '
        Me.lblStaff.BackColor = System.Drawing.Color.Transparent
        Me.lblStaff.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStaff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblStaff.ForeColor = System.Drawing.Color.Navy
        Me.lblStaff.Location = New System.Drawing.Point(83, 48)
        Me.lblStaff.Name = "lblStaff"
        Me.lblStaff.Size = New System.Drawing.Size(245, 21)
        Me.lblStaff.TabIndex = 215
        Me.lblStaff.Tag = Nothing
        Me.lblStaff.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblStaff.Value = "Staff Name"
        Me.lblStaff.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.AutoSize = true
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(91, 27)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(55, 13)
        Me.IsoLabel4.TabIndex = 214
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Staff ID:"
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtStaffID
        '
        Me.txtStaffID.BackColor = System.Drawing.Color.Cyan
        Me.txtStaffID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStaffID.EmptyAsNull = true
        Me.txtStaffID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtStaffID.Location = New System.Drawing.Point(152, 25)
        Me.txtStaffID.Name = "txtStaffID"
        Me.txtStaffID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStaffID.Size = New System.Drawing.Size(99, 18)
        Me.txtStaffID.TabIndex = 0
        Me.txtStaffID.Tag = Nothing
        Me.txtStaffID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdHelp
        '
        Me.CmdHelp.Location = New System.Drawing.Point(413, 135)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.CmdHelp.TabIndex = 4
        Me.CmdHelp.Text = "?"
        Me.CmdHelp.UseVisualStyleBackColor = true
        Me.CmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(241, 135)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(105, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = true
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(241, 135)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 210
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = true
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(122, 135)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(105, 23)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "Save and Close"
        Me.cmdOK.UseVisualStyleBackColor = true
        Me.cmdOK.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdOK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrintPreview
        '
        Me.cmdPrintPreview.Location = New System.Drawing.Point(122, 135)
        Me.cmdPrintPreview.Name = "cmdPrintPreview"
        Me.cmdPrintPreview.Size = New System.Drawing.Size(105, 23)
        Me.cmdPrintPreview.TabIndex = 208
        Me.cmdPrintPreview.Text = "Print Preview"
        Me.cmdPrintPreview.UseVisualStyleBackColor = true
        Me.cmdPrintPreview.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrintPreview.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmMaintainStaffCategory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 182)
        Me.Controls.Add(Me.cmdFindStaff)
        Me.Controls.Add(Me.lblStaff)
        Me.Controls.Add(Me.IsoLabel4)
        Me.Controls.Add(Me.txtStaffID)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdPrintPreview)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.cmbStaffCategory)
        Me.Name = "frmMaintainStaffCategory"
        Me.Text = "Maintain Staff Category"
        CType(Me.IsoLabel2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbStaffCategory,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmdFindStaff,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblStaff,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.IsoLabel4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.txtStaffID,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CmdHelp,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmdCancel,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmdClose,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmdOK,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmdPrintPreview,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Public WithEvents IsoLabel2 As Garvefen.ISOLabel
    Public WithEvents cmbStaffCategory As Garvefen.NNM.ISOComboBox
    Public WithEvents cmdFindStaff As Garvefen.ISOButton
    Public WithEvents lblStaff As Garvefen.ISOLabel
    Public WithEvents IsoLabel4 As Garvefen.ISOLabel
    Public WithEvents txtStaffID As Garvefen.ISOTextBox
    Public WithEvents CmdHelp As Garvefen.ISOButton
    Public WithEvents cmdCancel As Garvefen.ISOButton
    Public WithEvents cmdClose As Garvefen.ISOButton
    Public WithEvents cmdOK As Garvefen.ISOButton
    Public WithEvents cmdPrintPreview As Garvefen.ISOButton
End Class
End Namespace
