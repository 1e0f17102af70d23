Imports C1.Win.C1Input
Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBMI
	Inherits Garvefen.NNM.frmNNMPtBase

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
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
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBMI))
        Me.lblBMI = New Garvefen.ISOLabel()
        Me.IsoLabel6 = New Garvefen.ISOLabel()
        Me.txtWeight = New Garvefen.NNM.ISONumericTextBox()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.txtLength = New Garvefen.NNM.ISONumericTextBox()
        CType(Me.lblBMI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBMI
        '
        Me.lblBMI.BackColor = System.Drawing.Color.Transparent
        Me.lblBMI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblBMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBMI.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblBMI.Location = New System.Drawing.Point(152, 113)
        Me.lblBMI.Name = "lblBMI"
        Me.lblBMI.Size = New System.Drawing.Size(100, 16)
        Me.lblBMI.TabIndex = 231
        Me.lblBMI.Tag = Nothing
        Me.lblBMI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBMI.Value = "BMI:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblBMI.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel6
        '
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(122, 31)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(55, 16)
        Me.IsoLabel6.TabIndex = 230
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel6.Value = "Weight:"
        Me.IsoLabel6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtWeight
        '
        Me.txtWeight.BackColor = System.Drawing.Color.White
        Me.txtWeight.DecimalPlaces = 1
        Me.txtWeight.FieldBoundTo = Nothing
        Me.txtWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeight.Location = New System.Drawing.Point(177, 30)
        Me.txtWeight.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtWeight.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.ReadOnly = False
        Me.txtWeight.ShowSpinnerButtons = True
        Me.txtWeight.Size = New System.Drawing.Size(75, 18)
        Me.txtWeight.TabIndex = 229
        Me.txtWeight.Value = resources.GetObject("txtWeight.Value")
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(175, 165)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(85, 23)
        Me.cmdClose.TabIndex = 232
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(378, 165)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 233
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
        Me.IsoLabel1.Location = New System.Drawing.Point(258, 30)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(55, 16)
        Me.IsoLabel1.TabIndex = 234
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel1.Value = "grams"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(258, 69)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(55, 16)
        Me.IsoLabel2.TabIndex = 237
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel2.Value = "cm"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(122, 70)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(55, 16)
        Me.IsoLabel3.TabIndex = 236
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Length:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtLength
        '
        Me.txtLength.BackColor = System.Drawing.Color.White
        Me.txtLength.DecimalPlaces = 1
        Me.txtLength.FieldBoundTo = Nothing
        Me.txtLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLength.Location = New System.Drawing.Point(177, 69)
        Me.txtLength.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtLength.MinValue = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.txtLength.Name = "txtLength"
        Me.txtLength.ReadOnly = False
        Me.txtLength.ShowSpinnerButtons = True
        Me.txtLength.Size = New System.Drawing.Size(75, 18)
        Me.txtLength.TabIndex = 235
        Me.txtLength.Value = resources.GetObject("txtLength.Value")
        '
        'frmBMI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 214)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.txtLength)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.lblBMI)
        Me.Controls.Add(Me.IsoLabel6)
        Me.Controls.Add(Me.txtWeight)
        Me.Name = "frmBMI"
        Me.Text = "BMI"
        CType(Me.lblBMI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblBMI As ISOLabel
    Friend WithEvents IsoLabel6 As ISOLabel
    Public WithEvents txtWeight As ISONumericTextBox
    Public WithEvents cmdClose As ISOButton
    Public WithEvents cmdHelp As ISOButton
    Friend WithEvents IsoLabel1 As ISOLabel
    Friend WithEvents IsoLabel2 As ISOLabel
    Friend WithEvents IsoLabel3 As ISOLabel
    Public WithEvents txtLength As ISONumericTextBox
End Class
End Namespace
