Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLotNumber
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

        Me.CmdClose = New ISOButton
        Me.CmdSaveandClose = New ISOButton
        Me.pnlLotNumbers = New System.Windows.Forms.Panel
        Me.txtLotNumber2 = New ISOTextBox
        Me.IsoLabel3 = New ISOLabel
        Me.txtLotNumber = New ISOTextBox
        Me.IsoLabel2 = New ISOLabel
        Me.CmdHelp = New ISOButton
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdSaveandClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLotNumbers.SuspendLayout()
        CType(Me.txtLotNumber2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLotNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdClose
        '
        Me.CmdClose.Location = New System.Drawing.Point(230, 90)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(107, 23)
        Me.CmdClose.TabIndex = 30
        Me.CmdClose.Text = "Cancel and Close"
        Me.CmdClose.UseVisualStyleBackColor = True
        Me.CmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdSaveandClose
        '
        Me.CmdSaveandClose.Location = New System.Drawing.Point(110, 90)
        Me.CmdSaveandClose.Name = "CmdSaveandClose"
        Me.CmdSaveandClose.Size = New System.Drawing.Size(107, 23)
        Me.CmdSaveandClose.TabIndex = 29
        Me.CmdSaveandClose.Text = "Save and Close"
        Me.CmdSaveandClose.UseVisualStyleBackColor = True
        Me.CmdSaveandClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdSaveandClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'pnlLotNumbers
        '
        Me.pnlLotNumbers.Controls.Add(Me.txtLotNumber2)
        Me.pnlLotNumbers.Controls.Add(Me.IsoLabel3)
        Me.pnlLotNumbers.Controls.Add(Me.txtLotNumber)
        Me.pnlLotNumbers.Controls.Add(Me.IsoLabel2)
        Me.pnlLotNumbers.Location = New System.Drawing.Point(23, 8)
        Me.pnlLotNumbers.Name = "pnlLotNumbers"
        Me.pnlLotNumbers.Size = New System.Drawing.Size(401, 76)
        Me.pnlLotNumbers.TabIndex = 31
        '
        'txtLotNumber2
        '
        Me.txtLotNumber2.BackColor = System.Drawing.Color.White
        Me.txtLotNumber2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLotNumber2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLotNumber2.Location = New System.Drawing.Point(105, 40)
        Me.txtLotNumber2.MaxLength = 200
        Me.txtLotNumber2.Name = "txtLotNumber2"
        Me.txtLotNumber2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLotNumber2.Size = New System.Drawing.Size(253, 18)
        Me.txtLotNumber2.TabIndex = 4
        Me.txtLotNumber2.Tag = Nothing
        Me.txtLotNumber2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(29, 42)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(74, 13)
        Me.IsoLabel3.TabIndex = 30
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Lot 2 #"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtLotNumber
        '
        Me.txtLotNumber.BackColor = System.Drawing.Color.White
        Me.txtLotNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLotNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLotNumber.Location = New System.Drawing.Point(105, 16)
        Me.txtLotNumber.MaxLength = 200
        Me.txtLotNumber.Name = "txtLotNumber"
        Me.txtLotNumber.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLotNumber.Size = New System.Drawing.Size(253, 18)
        Me.txtLotNumber.TabIndex = 3
        Me.txtLotNumber.Tag = Nothing
        Me.txtLotNumber.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(29, 18)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(74, 13)
        Me.IsoLabel2.TabIndex = 29
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel2.Value = "Lot 1 #"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdHelp
        '
        Me.CmdHelp.Location = New System.Drawing.Point(397, 90)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(27, 23)
        Me.CmdHelp.TabIndex = 32
        Me.CmdHelp.Text = "?"
        Me.CmdHelp.UseVisualStyleBackColor = True
        Me.CmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmLotNumber
        '
        Me.AllowZooming = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(446, 130)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdSaveandClose)
        Me.Controls.Add(Me.pnlLotNumbers)
        Me.Name = "frmLotNumber"
        Me.Text = "Lot #"
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdSaveandClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLotNumbers.ResumeLayout(False)
        CType(Me.txtLotNumber2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLotNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CmdClose As Garvefen.ISOButton
    Public WithEvents CmdSaveandClose As Garvefen.ISOButton
    Friend WithEvents pnlLotNumbers As System.Windows.Forms.Panel
    Friend WithEvents txtLotNumber2 As Garvefen.ISOTextBox
    Public WithEvents IsoLabel3 As Garvefen.ISOLabel
    Friend WithEvents txtLotNumber As Garvefen.ISOTextBox
    Public WithEvents IsoLabel2 As Garvefen.ISOLabel
    Public WithEvents CmdHelp As Garvefen.ISOButton
End Class
End Namespace
