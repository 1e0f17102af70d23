Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowPregs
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
        Me.txtComments = New ISOTextBox()
        Me.cmdClose = New ISOButton()
        Me.cmdHelp = New ISOButton()
        Me.frmInfantData = New System.Windows.Forms.GroupBox()
        Me.lblPtData = New ISOLabel()
        Me.lblPatientInfo = New ISOLabel()
        Me.IsoLabel2 = New ISOLabel()
        Me.frmMotherInfo = New System.Windows.Forms.GroupBox()
        Me.lblMtData = New ISOLabel()
        Me.lblMotherInfo = New ISOLabel()
        Me.lblPregInfo = New ISOLabel()
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmInfantData.SuspendLayout()
        CType(Me.lblPtData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatientInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmMotherInfo.SuspendLayout()
        CType(Me.lblMtData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMotherInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPregInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtComments
        '
        Me.txtComments.BackColor = System.Drawing.Color.White
        Me.txtComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComments.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(59, 208)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Size = New System.Drawing.Size(607, 168)
        Me.txtComments.TabIndex = 1
        Me.txtComments.Tag = Nothing
        Me.txtComments.TrimEnd = False
        Me.txtComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(310, 407)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(668, 407)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 10
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmInfantData
        '
        Me.frmInfantData.BackColor = System.Drawing.Color.Transparent
        Me.frmInfantData.Controls.Add(Me.lblPtData)
        Me.frmInfantData.Controls.Add(Me.lblPatientInfo)
        Me.frmInfantData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmInfantData.Location = New System.Drawing.Point(35, 63)
        Me.frmInfantData.Name = "frmInfantData"
        Me.frmInfantData.Size = New System.Drawing.Size(314, 104)
        Me.frmInfantData.TabIndex = 218
        Me.frmInfantData.TabStop = False
        Me.frmInfantData.Text = "Selected Infant"
        '
        'lblPtData
        '
        Me.lblPtData.BackColor = System.Drawing.Color.Transparent
        Me.lblPtData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPtData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPtData.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblPtData.Location = New System.Drawing.Point(67, 24)
        Me.lblPtData.Name = "lblPtData"
        Me.lblPtData.Size = New System.Drawing.Size(241, 54)
        Me.lblPtData.TabIndex = 9001
        Me.lblPtData.Tag = Nothing
        Me.lblPtData.Value = "weeks"
        Me.lblPtData.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblPatientInfo
        '
        Me.lblPatientInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblPatientInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPatientInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatientInfo.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblPatientInfo.Location = New System.Drawing.Point(12, 24)
        Me.lblPatientInfo.Name = "lblPatientInfo"
        Me.lblPatientInfo.Size = New System.Drawing.Size(60, 54)
        Me.lblPatientInfo.TabIndex = 9000
        Me.lblPatientInfo.Tag = Nothing
        Me.lblPatientInfo.Value = "Name: Gender:  DOB:  MRN:"
        Me.lblPatientInfo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(146, 9)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(433, 24)
        Me.IsoLabel2.TabIndex = 9001
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IsoLabel2.Value = "Pregnancy History"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmMotherInfo
        '
        Me.frmMotherInfo.BackColor = System.Drawing.Color.Transparent
        Me.frmMotherInfo.Controls.Add(Me.lblMtData)
        Me.frmMotherInfo.Controls.Add(Me.lblMotherInfo)
        Me.frmMotherInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmMotherInfo.Location = New System.Drawing.Point(370, 63)
        Me.frmMotherInfo.Name = "frmMotherInfo"
        Me.frmMotherInfo.Size = New System.Drawing.Size(316, 104)
        Me.frmMotherInfo.TabIndex = 9002
        Me.frmMotherInfo.TabStop = False
        Me.frmMotherInfo.Text = "Selected Mother"
        '
        'lblMtData
        '
        Me.lblMtData.BackColor = System.Drawing.Color.Transparent
        Me.lblMtData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMtData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMtData.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblMtData.Location = New System.Drawing.Point(67, 24)
        Me.lblMtData.Name = "lblMtData"
        Me.lblMtData.Size = New System.Drawing.Size(243, 51)
        Me.lblMtData.TabIndex = 9001
        Me.lblMtData.Tag = Nothing
        Me.lblMtData.Value = "weeks"
        Me.lblMtData.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblMotherInfo
        '
        Me.lblMotherInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblMotherInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMotherInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotherInfo.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblMotherInfo.Location = New System.Drawing.Point(13, 24)
        Me.lblMotherInfo.Name = "lblMotherInfo"
        Me.lblMotherInfo.Size = New System.Drawing.Size(57, 70)
        Me.lblMotherInfo.TabIndex = 9000
        Me.lblMotherInfo.Tag = Nothing
        Me.lblMotherInfo.Value = "Name: Maiden:  DOB:  MRN:"
        Me.lblMotherInfo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblPregInfo
        '
        Me.lblPregInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblPregInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPregInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPregInfo.ForeColor = System.Drawing.Color.Black
        Me.lblPregInfo.Location = New System.Drawing.Point(61, 181)
        Me.lblPregInfo.Name = "lblPregInfo"
        Me.lblPregInfo.Size = New System.Drawing.Size(433, 24)
        Me.lblPregInfo.TabIndex = 9003
        Me.lblPregInfo.Tag = Nothing
        Me.lblPregInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPregInfo.Value = "Pregnancy History For Selected Mother"
        Me.lblPregInfo.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblPregInfo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmShowPregs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(724, 456)
        Me.Controls.Add(Me.lblPregInfo)
        Me.Controls.Add(Me.frmMotherInfo)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.frmInfantData)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.txtComments)
        Me.Name = "frmShowPregs"
        Me.Text = "Pregnancy History"
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmInfantData.ResumeLayout(False)
        CType(Me.lblPtData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatientInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmMotherInfo.ResumeLayout(False)
        CType(Me.lblMtData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMotherInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPregInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents txtComments As ISOTextBox
    Public WithEvents cmdClose As ISOButton
    Public WithEvents cmdHelp As ISOButton
    Public WithEvents frmInfantData As System.Windows.Forms.GroupBox
    Friend WithEvents lblPatientInfo As ISOLabel
    Public WithEvents IsoLabel2 As ISOLabel
    Friend WithEvents lblPtData As ISOLabel
    Public WithEvents frmMotherInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblMtData As ISOLabel
    Friend WithEvents lblMotherInfo As ISOLabel
    Public WithEvents lblPregInfo As ISOLabel
End Class
End Namespace
