Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfantReassign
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
        Me.IsoLabel8 = New Garvefen.ISOLabel()
        Me.cmbResident = New Garvefen.NNM.ISOComboBox()
        Me.IsoLabel6 = New Garvefen.ISOLabel()
        Me.cmbAttending = New Garvefen.NNM.ISOComboBox()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdSaveAndClose = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.cmdMaintainAssignments = New Garvefen.ISOButton()
        Me.lblWorkingDate = New Garvefen.ISOLabel()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbResident, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAttending, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdMaintainAssignments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWorkingDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IsoLabel8
        '
        Me.IsoLabel8.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel8.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel8.Location = New System.Drawing.Point(12, 82)
        Me.IsoLabel8.Name = "IsoLabel8"
        Me.IsoLabel8.Size = New System.Drawing.Size(186, 17)
        Me.IsoLabel8.TabIndex = 207
        Me.IsoLabel8.Tag = Nothing
        Me.IsoLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel8.Value = "Resident/Nurse Practitioner:"
        Me.IsoLabel8.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel8.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbResident
        '
        Me.cmbResident.AllowSpinLoop = False
        Me.cmbResident.BackColor = System.Drawing.Color.White
        Me.cmbResident.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbResident.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbResident.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbResident.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbResident.GapHeight = 0
        Me.cmbResident.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbResident.ItemsDisplayMember = ""
        Me.cmbResident.ItemsValueMember = ""
        Me.cmbResident.Location = New System.Drawing.Point(199, 81)
        Me.cmbResident.Name = "cmbResident"
        Me.cmbResident.Size = New System.Drawing.Size(224, 18)
        Me.cmbResident.TabIndex = 1
        Me.cmbResident.Tag = Nothing
        Me.cmbResident.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel6
        '
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(89, 48)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(109, 15)
        Me.IsoLabel6.TabIndex = 206
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel6.Value = "Daily Attending:"
        Me.IsoLabel6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbAttending
        '
        Me.cmbAttending.AllowSpinLoop = False
        Me.cmbAttending.BackColor = System.Drawing.Color.Cyan
        Me.cmbAttending.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbAttending.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbAttending.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbAttending.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAttending.GapHeight = 0
        Me.cmbAttending.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbAttending.ItemsDisplayMember = ""
        Me.cmbAttending.ItemsValueMember = ""
        Me.cmbAttending.Location = New System.Drawing.Point(199, 48)
        Me.cmbAttending.Name = "cmbAttending"
        Me.cmbAttending.Size = New System.Drawing.Size(224, 18)
        Me.cmbAttending.TabIndex = 0
        Me.cmbAttending.Tag = Nothing
        Me.cmbAttending.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(238, 151)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Cancel and Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(127, 151)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 2
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(405, 153)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 4
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(89, 18)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(109, 15)
        Me.IsoLabel1.TabIndex = 211
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Date: "
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdMaintainAssignments
        '
        Me.cmdMaintainAssignments.Location = New System.Drawing.Point(150, 117)
        Me.cmdMaintainAssignments.Name = "cmdMaintainAssignments"
        Me.cmdMaintainAssignments.Size = New System.Drawing.Size(170, 25)
        Me.cmdMaintainAssignments.TabIndex = 212
        Me.cmdMaintainAssignments.Text = "Maintain Assignment History"
        Me.cmdMaintainAssignments.UseVisualStyleBackColor = True
        Me.cmdMaintainAssignments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdMaintainAssignments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblWorkingDate
        '
        Me.lblWorkingDate.BackColor = System.Drawing.Color.Transparent
        Me.lblWorkingDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblWorkingDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorkingDate.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblWorkingDate.Location = New System.Drawing.Point(199, 18)
        Me.lblWorkingDate.Name = "lblWorkingDate"
        Me.lblWorkingDate.Size = New System.Drawing.Size(109, 15)
        Me.lblWorkingDate.TabIndex = 213
        Me.lblWorkingDate.Tag = Nothing
        Me.lblWorkingDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWorkingDate.Value = "xx/xx/xx"
        Me.lblWorkingDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmInfantReassign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(478, 194)
        Me.Controls.Add(Me.lblWorkingDate)
        Me.Controls.Add(Me.cmdMaintainAssignments)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.IsoLabel8)
        Me.Controls.Add(Me.cmbResident)
        Me.Controls.Add(Me.IsoLabel6)
        Me.Controls.Add(Me.cmbAttending)
        Me.Name = "frmInfantReassign"
        Me.Text = "Reassign Patient"
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbResident, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAttending, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdMaintainAssignments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWorkingDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents IsoLabel8 As ISOLabel
    Public WithEvents cmbResident As ISOComboBox
    Public WithEvents IsoLabel6 As ISOLabel
    Public WithEvents cmbAttending As ISOComboBox
    Public WithEvents cmdClose As ISOButton
    Public WithEvents cmdSaveAndClose As ISOButton
    Public WithEvents cmdHelp As ISOButton
    Public WithEvents IsoLabel1 As ISOLabel
    Public WithEvents cmdMaintainAssignments As ISOButton
    Public WithEvents lblWorkingDate As ISOLabel
End Class
End Namespace
