Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBMBarcode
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
        Me.CmdClose = New ISOButton()
        Me.CmdSaveandClose = New ISOButton()
        Me.txtPatientBarcode = New ISOTextBox()
        Me.LblUnitNum = New ISOLabel()
        Me.txtMilkBarcode = New ISOTextBox()
        Me.IsoLabel1 = New ISOLabel()
        Me.lblBarcodeMatch = New ISOLabel()
        Me.pnlBarcode = New System.Windows.Forms.Panel()
        Me.lblPatientMatch = New ISOLabel()
        Me.CmdHelp = New ISOButton()
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdSaveandClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPatientBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblUnitNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMilkBarcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBarcodeMatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBarcode.SuspendLayout()
        CType(Me.lblPatientMatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdClose
        '
        Me.CmdClose.Location = New System.Drawing.Point(228, 121)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(107, 23)
        Me.CmdClose.TabIndex = 6
        Me.CmdClose.Text = "Cancel and Close"
        Me.CmdClose.UseVisualStyleBackColor = True
        Me.CmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdSaveandClose
        '
        Me.CmdSaveandClose.Location = New System.Drawing.Point(108, 121)
        Me.CmdSaveandClose.Name = "CmdSaveandClose"
        Me.CmdSaveandClose.Size = New System.Drawing.Size(107, 23)
        Me.CmdSaveandClose.TabIndex = 5
        Me.CmdSaveandClose.Text = "Save and Close"
        Me.CmdSaveandClose.UseVisualStyleBackColor = True
        Me.CmdSaveandClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdSaveandClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPatientBarcode
        '
        Me.txtPatientBarcode.BackColor = System.Drawing.Color.White
        Me.txtPatientBarcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPatientBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPatientBarcode.Location = New System.Drawing.Point(162, 8)
        Me.txtPatientBarcode.MaxLength = 200
        Me.txtPatientBarcode.Name = "txtPatientBarcode"
        Me.txtPatientBarcode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPatientBarcode.Size = New System.Drawing.Size(253, 18)
        Me.txtPatientBarcode.TabIndex = 1
        Me.txtPatientBarcode.Tag = Nothing
        Me.txtPatientBarcode.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblUnitNum
        '
        Me.LblUnitNum.BackColor = System.Drawing.Color.Transparent
        Me.LblUnitNum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblUnitNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUnitNum.ForeColor = System.Drawing.Color.Black
        Me.LblUnitNum.Location = New System.Drawing.Point(10, 10)
        Me.LblUnitNum.Name = "LblUnitNum"
        Me.LblUnitNum.Size = New System.Drawing.Size(150, 13)
        Me.LblUnitNum.TabIndex = 19
        Me.LblUnitNum.Tag = Nothing
        Me.LblUnitNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblUnitNum.Value = "Scan Patient Barcode:"
        Me.LblUnitNum.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblUnitNum.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMilkBarcode
        '
        Me.txtMilkBarcode.BackColor = System.Drawing.Color.White
        Me.txtMilkBarcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMilkBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMilkBarcode.Location = New System.Drawing.Point(162, 33)
        Me.txtMilkBarcode.MaxLength = 200
        Me.txtMilkBarcode.Name = "txtMilkBarcode"
        Me.txtMilkBarcode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMilkBarcode.Size = New System.Drawing.Size(253, 18)
        Me.txtMilkBarcode.TabIndex = 2
        Me.txtMilkBarcode.Tag = Nothing
        Me.txtMilkBarcode.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(10, 35)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(150, 13)
        Me.IsoLabel1.TabIndex = 21
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Scan Milk Barcode:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblBarcodeMatch
        '
        Me.lblBarcodeMatch.BackColor = System.Drawing.Color.Transparent
        Me.lblBarcodeMatch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblBarcodeMatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBarcodeMatch.ForeColor = System.Drawing.Color.Red
        Me.lblBarcodeMatch.Location = New System.Drawing.Point(77, 57)
        Me.lblBarcodeMatch.Name = "lblBarcodeMatch"
        Me.lblBarcodeMatch.Size = New System.Drawing.Size(291, 13)
        Me.lblBarcodeMatch.TabIndex = 22
        Me.lblBarcodeMatch.Tag = Nothing
        Me.lblBarcodeMatch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblBarcodeMatch.Value = "NO MATCH"
        Me.lblBarcodeMatch.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'pnlBarcode
        '
        Me.pnlBarcode.Controls.Add(Me.lblPatientMatch)
        Me.pnlBarcode.Controls.Add(Me.lblBarcodeMatch)
        Me.pnlBarcode.Controls.Add(Me.txtMilkBarcode)
        Me.pnlBarcode.Controls.Add(Me.IsoLabel1)
        Me.pnlBarcode.Controls.Add(Me.txtPatientBarcode)
        Me.pnlBarcode.Controls.Add(Me.LblUnitNum)
        Me.pnlBarcode.Location = New System.Drawing.Point(0, 19)
        Me.pnlBarcode.Name = "pnlBarcode"
        Me.pnlBarcode.Size = New System.Drawing.Size(445, 101)
        Me.pnlBarcode.TabIndex = 28
        '
        'lblPatientMatch
        '
        Me.lblPatientMatch.BackColor = System.Drawing.Color.Transparent
        Me.lblPatientMatch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPatientMatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatientMatch.ForeColor = System.Drawing.Color.Red
        Me.lblPatientMatch.Location = New System.Drawing.Point(77, 75)
        Me.lblPatientMatch.Name = "lblPatientMatch"
        Me.lblPatientMatch.Size = New System.Drawing.Size(291, 13)
        Me.lblPatientMatch.TabIndex = 23
        Me.lblPatientMatch.Tag = Nothing
        Me.lblPatientMatch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPatientMatch.Value = "Medical Record Number: NO MATCH"
        Me.lblPatientMatch.Visible = False
        Me.lblPatientMatch.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdHelp
        '
        Me.CmdHelp.Location = New System.Drawing.Point(403, 121)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(27, 23)
        Me.CmdHelp.TabIndex = 29
        Me.CmdHelp.Text = "?"
        Me.CmdHelp.UseVisualStyleBackColor = True
        Me.CmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmBMBarcode
        '
        Me.AllowZooming = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(442, 160)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.pnlBarcode)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdSaveandClose)
        Me.Name = "frmBMBarcode"
        Me.Text = "Barcode"
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdSaveandClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPatientBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblUnitNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMilkBarcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBarcodeMatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBarcode.ResumeLayout(False)
        CType(Me.lblPatientMatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

  End Sub
    Public WithEvents CmdClose As ISOButton
    Public WithEvents CmdSaveandClose As ISOButton
    Friend WithEvents txtPatientBarcode As ISOTextBox
    Public WithEvents LblUnitNum As ISOLabel
    Friend WithEvents txtMilkBarcode As ISOTextBox
    Public WithEvents IsoLabel1 As ISOLabel
    Public WithEvents lblBarcodeMatch As ISOLabel
    Friend WithEvents pnlBarcode As System.Windows.Forms.Panel
    Public WithEvents lblPatientMatch As ISOLabel
    Public WithEvents CmdHelp As ISOButton
End Class
End Namespace
