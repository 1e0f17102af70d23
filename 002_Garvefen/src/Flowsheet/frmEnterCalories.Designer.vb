Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterCalories
    Inherits NNM.frmNNMPtBase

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
        Me.lblDescription = New Garvefen.ISOLabel()
        Me.txtCaloriesPerOunce = New Garvefen.NNM.ISONumericTextBox()
        Me.Label1 = New Garvefen.ISOLabel()
        Me.cmdSaveAndClose = New Garvefen.ISOButton()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCaloriesPerOunce, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDescription.Location = New System.Drawing.Point(12, 9)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(241, 21)
        Me.lblDescription.TabIndex = 137
        Me.lblDescription.Tag = Nothing
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblDescription.Value = "ENTER CALORIES PER OUNCE"
        Me.lblDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCaloriesPerOunce
        '
        Me.txtCaloriesPerOunce.BackColor = System.Drawing.Color.White
        Me.txtCaloriesPerOunce.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCaloriesPerOunce.Location = New System.Drawing.Point(164, 42)
        Me.txtCaloriesPerOunce.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtCaloriesPerOunce.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCaloriesPerOunce.Name = "txtCaloriesPerOunce"
        Me.txtCaloriesPerOunce.Size = New System.Drawing.Size(46, 18)
        Me.txtCaloriesPerOunce.TabIndex = 138
        Me.txtCaloriesPerOunce.Tag = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(38, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 13)
        Me.Label1.TabIndex = 139
        Me.Label1.Tag = Nothing
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Value = "Calories Per Ounce:"
        Me.Label1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(93, 80)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 140
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmEnterCalories
        '
        Me.AllowZooming = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(281, 134)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.txtCaloriesPerOunce)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDescription)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmEnterCalories"
        Me.Text = "Enter Calories for Hind Milk"
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCaloriesPerOunce, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblDescription As Garvefen.ISOLabel
    Public WithEvents txtCaloriesPerOunce As Garvefen.NNM.ISONumericTextBox
    Public WithEvents Label1 As Garvefen.ISOLabel
    Public WithEvents cmdSaveAndClose As Garvefen.ISOButton
End Class
End Namespace
