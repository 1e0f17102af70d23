Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPregReport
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
        Me.lblTopMessage = New Garvefen.ISOLabel()
        Me.lblPatientInfo = New Garvefen.ISOLabel()
        Me.lblPtData = New Garvefen.ISOLabel()
        Me.frmOldMother = New System.Windows.Forms.GroupBox()
        Me.txtOldMother = New Garvefen.ISOTextBox()
        Me.lblOldMother = New Garvefen.ISOLabel()
        Me.lblPtLabel = New Garvefen.ISOLabel()
        Me.frmNewMother = New System.Windows.Forms.GroupBox()
        Me.lblAfterLink = New Garvefen.ISOLabel()
        Me.txtNewMother = New Garvefen.ISOTextBox()
        Me.lblNewMother = New Garvefen.ISOLabel()
        Me.lblMtLabel = New Garvefen.ISOLabel()
        Me.lblWarning = New Garvefen.ISOLabel()
        Me.lblMessage = New Garvefen.ISOLabel()
        Me.cmdLink = New Garvefen.ISOButton()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        CType(Me.lblTopMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatientInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPtData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmOldMother.SuspendLayout()
        CType(Me.txtOldMother, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOldMother, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPtLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmNewMother.SuspendLayout()
        CType(Me.lblAfterLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNewMother, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNewMother, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMtLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTopMessage
        '
        Me.lblTopMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblTopMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTopMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTopMessage.ForeColor = System.Drawing.Color.Black
        Me.lblTopMessage.Location = New System.Drawing.Point(21, 9)
        Me.lblTopMessage.Name = "lblTopMessage"
        Me.lblTopMessage.Size = New System.Drawing.Size(767, 24)
        Me.lblTopMessage.TabIndex = 9011
        Me.lblTopMessage.Tag = Nothing
        Me.lblTopMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTopMessage.Value = "message"
        Me.lblTopMessage.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblTopMessage.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblPatientInfo
        '
        Me.lblPatientInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblPatientInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPatientInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatientInfo.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblPatientInfo.Location = New System.Drawing.Point(324, 33)
        Me.lblPatientInfo.Name = "lblPatientInfo"
        Me.lblPatientInfo.Size = New System.Drawing.Size(60, 54)
        Me.lblPatientInfo.TabIndex = 9012
        Me.lblPatientInfo.Tag = Nothing
        Me.lblPatientInfo.Value = "Name: Gender:  DOB:  MRN:"
        Me.lblPatientInfo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblPtData
        '
        Me.lblPtData.BackColor = System.Drawing.Color.Transparent
        Me.lblPtData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPtData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPtData.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblPtData.Location = New System.Drawing.Point(390, 33)
        Me.lblPtData.Name = "lblPtData"
        Me.lblPtData.Size = New System.Drawing.Size(241, 54)
        Me.lblPtData.TabIndex = 9013
        Me.lblPtData.Tag = Nothing
        Me.lblPtData.Value = "weeks"
        Me.lblPtData.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmOldMother
        '
        Me.frmOldMother.BackColor = System.Drawing.Color.Transparent
        Me.frmOldMother.Controls.Add(Me.txtOldMother)
        Me.frmOldMother.Controls.Add(Me.lblOldMother)
        Me.frmOldMother.Controls.Add(Me.lblPtLabel)
        Me.frmOldMother.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmOldMother.Location = New System.Drawing.Point(12, 93)
        Me.frmOldMother.Name = "frmOldMother"
        Me.frmOldMother.Size = New System.Drawing.Size(797, 141)
        Me.frmOldMother.TabIndex = 9014
        Me.frmOldMother.TabStop = False
        Me.frmOldMother.Text = "From Mother"
        '
        'txtOldMother
        '
        Me.txtOldMother.BackColor = System.Drawing.Color.White
        Me.txtOldMother.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOldMother.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldMother.Location = New System.Drawing.Point(324, 20)
        Me.txtOldMother.Multiline = True
        Me.txtOldMother.Name = "txtOldMother"
        Me.txtOldMother.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOldMother.Size = New System.Drawing.Size(467, 99)
        Me.txtOldMother.TabIndex = 9005
        Me.txtOldMother.Tag = Nothing
        Me.txtOldMother.TrimEnd = False
        Me.txtOldMother.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblOldMother
        '
        Me.lblOldMother.BackColor = System.Drawing.Color.Transparent
        Me.lblOldMother.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblOldMother.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldMother.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblOldMother.Location = New System.Drawing.Point(67, 24)
        Me.lblOldMother.Name = "lblOldMother"
        Me.lblOldMother.Size = New System.Drawing.Size(251, 51)
        Me.lblOldMother.TabIndex = 9001
        Me.lblOldMother.Tag = Nothing
        Me.lblOldMother.Value = "weeks"
        Me.lblOldMother.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblPtLabel
        '
        Me.lblPtLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblPtLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPtLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPtLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblPtLabel.Location = New System.Drawing.Point(13, 24)
        Me.lblPtLabel.Name = "lblPtLabel"
        Me.lblPtLabel.Size = New System.Drawing.Size(57, 70)
        Me.lblPtLabel.TabIndex = 9000
        Me.lblPtLabel.Tag = Nothing
        Me.lblPtLabel.Value = "Name: Maiden:  DOB:  MRN:"
        Me.lblPtLabel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmNewMother
        '
        Me.frmNewMother.BackColor = System.Drawing.Color.Transparent
        Me.frmNewMother.Controls.Add(Me.lblAfterLink)
        Me.frmNewMother.Controls.Add(Me.txtNewMother)
        Me.frmNewMother.Controls.Add(Me.lblNewMother)
        Me.frmNewMother.Controls.Add(Me.lblMtLabel)
        Me.frmNewMother.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmNewMother.Location = New System.Drawing.Point(12, 252)
        Me.frmNewMother.Name = "frmNewMother"
        Me.frmNewMother.Size = New System.Drawing.Size(797, 141)
        Me.frmNewMother.TabIndex = 9015
        Me.frmNewMother.TabStop = False
        Me.frmNewMother.Text = "To Mother"
        '
        'lblAfterLink
        '
        Me.lblAfterLink.BackColor = System.Drawing.Color.Transparent
        Me.lblAfterLink.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAfterLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAfterLink.ForeColor = System.Drawing.Color.Black
        Me.lblAfterLink.Location = New System.Drawing.Point(324, 11)
        Me.lblAfterLink.Name = "lblAfterLink"
        Me.lblAfterLink.Size = New System.Drawing.Size(350, 17)
        Me.lblAfterLink.TabIndex = 9012
        Me.lblAfterLink.Tag = Nothing
        Me.lblAfterLink.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAfterLink.Value = "Pregnancy History after the Link in complete"
        Me.lblAfterLink.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblAfterLink.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtNewMother
        '
        Me.txtNewMother.BackColor = System.Drawing.Color.White
        Me.txtNewMother.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNewMother.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNewMother.Location = New System.Drawing.Point(324, 31)
        Me.txtNewMother.Multiline = True
        Me.txtNewMother.Name = "txtNewMother"
        Me.txtNewMother.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNewMother.Size = New System.Drawing.Size(467, 99)
        Me.txtNewMother.TabIndex = 9005
        Me.txtNewMother.Tag = Nothing
        Me.txtNewMother.TrimEnd = False
        Me.txtNewMother.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblNewMother
        '
        Me.lblNewMother.BackColor = System.Drawing.Color.Transparent
        Me.lblNewMother.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNewMother.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewMother.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblNewMother.Location = New System.Drawing.Point(67, 24)
        Me.lblNewMother.Name = "lblNewMother"
        Me.lblNewMother.Size = New System.Drawing.Size(251, 51)
        Me.lblNewMother.TabIndex = 9001
        Me.lblNewMother.Tag = Nothing
        Me.lblNewMother.Value = "weeks"
        Me.lblNewMother.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblMtLabel
        '
        Me.lblMtLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblMtLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMtLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMtLabel.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblMtLabel.Location = New System.Drawing.Point(13, 24)
        Me.lblMtLabel.Name = "lblMtLabel"
        Me.lblMtLabel.Size = New System.Drawing.Size(57, 70)
        Me.lblMtLabel.TabIndex = 9000
        Me.lblMtLabel.Tag = Nothing
        Me.lblMtLabel.Value = "Name: Maiden:  DOB:  MRN:"
        Me.lblMtLabel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.Color.Transparent
        Me.lblWarning.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWarning.Location = New System.Drawing.Point(12, 401)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(776, 15)
        Me.lblWarning.TabIndex = 9013
        Me.lblWarning.Tag = Nothing
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Value = "Header"
        Me.lblWarning.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.Black
        Me.lblMessage.Location = New System.Drawing.Point(12, 431)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(776, 17)
        Me.lblMessage.TabIndex = 9016
        Me.lblMessage.Tag = Nothing
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMessage.Value = "Would you like to Proceed with the Mother/Pregnancy Link?"
        Me.lblMessage.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblMessage.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdLink
        '
        Me.cmdLink.Location = New System.Drawing.Point(268, 470)
        Me.cmdLink.Name = "cmdLink"
        Me.cmdLink.Size = New System.Drawing.Size(128, 23)
        Me.cmdLink.TabIndex = 9022
        Me.cmdLink.Text = "Proceed With Link"
        Me.cmdLink.UseVisualStyleBackColor = True
        Me.cmdLink.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdLink.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(424, 470)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(128, 23)
        Me.cmdCancel.TabIndex = 9020
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(760, 470)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 9021
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmPregReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(821, 517)
        Me.Controls.Add(Me.cmdLink)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.frmNewMother)
        Me.Controls.Add(Me.frmOldMother)
        Me.Controls.Add(Me.lblPtData)
        Me.Controls.Add(Me.lblPatientInfo)
        Me.Controls.Add(Me.lblTopMessage)
        Me.Name = "frmPregReport"
        Me.Text = "Mother/Pregnancy Linking Report"
        CType(Me.lblTopMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatientInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPtData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmOldMother.ResumeLayout(False)
        CType(Me.txtOldMother, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOldMother, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPtLabel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmNewMother.ResumeLayout(False)
        CType(Me.lblAfterLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNewMother, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNewMother, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMtLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lblTopMessage As ISOLabel
    Friend WithEvents lblPatientInfo As ISOLabel
    Friend WithEvents lblPtData As ISOLabel
    Public WithEvents frmOldMother As System.Windows.Forms.GroupBox
    Friend WithEvents lblOldMother As ISOLabel
    Friend WithEvents lblPtLabel As ISOLabel
    Public WithEvents txtOldMother As ISOTextBox
    Public WithEvents frmNewMother As System.Windows.Forms.GroupBox
    Public WithEvents lblAfterLink As ISOLabel
    Public WithEvents txtNewMother As ISOTextBox
    Friend WithEvents lblNewMother As ISOLabel
    Friend WithEvents lblMtLabel As ISOLabel
    Friend WithEvents lblWarning As ISOLabel
    Public WithEvents lblMessage As ISOLabel
    Public WithEvents cmdLink As ISOButton
    Public WithEvents cmdCancel As ISOButton
    Public WithEvents cmdHelp As ISOButton
End Class
End Namespace
