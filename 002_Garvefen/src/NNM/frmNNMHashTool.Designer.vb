Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNNMHashTool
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
		Me.lblTextBox = New Garvefen.ISOLabel()
		Me.lblHeader = New Garvefen.ISOLabel()
		Me.cmdClose = New Garvefen.ISOButton()
		Me.txtHashOut = New Garvefen.ISOTextBox()
		Me.Label1 = New Garvefen.ISOLabel()
		Me.cmdOpen = New Garvefen.ISOButton()
		Me.lblFileName = New Garvefen.ISOLabel()
		Me.btnHelp = New Garvefen.ISOButton()
		CType(Me.lblTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtHashOut, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdOpen, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblFileName, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.btnHelp, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'lblTextBox
		'
		Me.lblTextBox.AutoSize = True
		Me.lblTextBox.BackColor = System.Drawing.Color.Transparent
		Me.lblTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTextBox.ForeColor = System.Drawing.Color.Black
		Me.lblTextBox.Location = New System.Drawing.Point(23, 30)
		Me.lblTextBox.Name = "lblTextBox"
		Me.lblTextBox.Size = New System.Drawing.Size(64, 13)
		Me.lblTextBox.TabIndex = 1
		Me.lblTextBox.Tag = Nothing
		Me.lblTextBox.Value = "Input File:"
		Me.lblTextBox.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		Me.lblTextBox.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		'
		'lblHeader
		'
		Me.lblHeader.AutoSize = True
		Me.lblHeader.BackColor = System.Drawing.Color.Transparent
		Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader.ForeColor = System.Drawing.Color.Black
		Me.lblHeader.Location = New System.Drawing.Point(10, 9)
		Me.lblHeader.Name = "lblHeader"
		Me.lblHeader.Size = New System.Drawing.Size(249, 13)
		Me.lblHeader.TabIndex = 2
		Me.lblHeader.Tag = Nothing
		Me.lblHeader.Value = "Select input file to create a SHA-256 Hash"
		Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		'
		'cmdClose
		'
		Me.cmdClose.Location = New System.Drawing.Point(307, 77)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(75, 23)
		Me.cmdClose.TabIndex = 5
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = True
		Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		'
		'txtHashOut
		'
		Me.txtHashOut.BackColor = System.Drawing.Color.LimeGreen
		Me.txtHashOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.txtHashOut.Location = New System.Drawing.Point(89, 51)
		Me.txtHashOut.Name = "txtHashOut"
		Me.txtHashOut.ReadOnly = True
		Me.txtHashOut.Size = New System.Drawing.Size(525, 18)
		Me.txtHashOut.TabIndex = 8
		Me.txtHashOut.Tag = Nothing
		Me.txtHashOut.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.Black
		Me.Label1.Location = New System.Drawing.Point(7, 54)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(80, 13)
		Me.Label1.TabIndex = 7
		Me.Label1.Tag = Nothing
		Me.Label1.Value = "Hash output:"
		Me.Label1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		Me.Label1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		'
		'cmdOpen
		'
		Me.cmdOpen.Location = New System.Drawing.Point(226, 77)
		Me.cmdOpen.Name = "cmdOpen"
		Me.cmdOpen.Size = New System.Drawing.Size(75, 23)
		Me.cmdOpen.TabIndex = 9
		Me.cmdOpen.Text = "Open File"
		Me.cmdOpen.UseVisualStyleBackColor = True
		Me.cmdOpen.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		Me.cmdOpen.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		'
		'lblFileName
		'
		Me.lblFileName.AutoSize = True
		Me.lblFileName.BackColor = System.Drawing.Color.Transparent
		Me.lblFileName.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblFileName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFileName.ForeColor = System.Drawing.Color.Black
		Me.lblFileName.Location = New System.Drawing.Point(92, 30)
		Me.lblFileName.Name = "lblFileName"
		Me.lblFileName.Size = New System.Drawing.Size(93, 13)
		Me.lblFileName.TabIndex = 10
		Me.lblFileName.Tag = Nothing
		Me.lblFileName.Value = "C:\Filename.txt"
		Me.lblFileName.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		Me.lblFileName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		'
		'btnHelp
		'
		Me.btnHelp.Location = New System.Drawing.Point(587, 77)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(27, 23)
		Me.btnHelp.TabIndex = 12
		Me.btnHelp.Text = "?"
		Me.btnHelp.UseVisualStyleBackColor = True
		Me.btnHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		Me.btnHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
		'
		'frmNNMHashTool
		'
		Me.AcceptButton = Me.cmdOpen
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
		Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.ClientSize = New System.Drawing.Size(621, 107)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.lblFileName)
		Me.Controls.Add(Me.cmdOpen)
		Me.Controls.Add(Me.txtHashOut)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.lblHeader)
		Me.Controls.Add(Me.lblTextBox)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNNMHashTool"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Generate Hash for File"
		CType(Me.lblTextBox, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.txtHashOut, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdOpen, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblFileName, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.btnHelp, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents lblTextBox As ISOLabel
	Friend WithEvents lblHeader As ISOLabel
	Protected WithEvents cmdClose As ISOButton
	Friend WithEvents txtHashOut As ISOTextBox
	Friend WithEvents Label1 As ISOLabel
	Friend WithEvents cmdOpen As ISOButton
	Friend WithEvents lblFileName As ISOLabel
	Friend WithEvents btnHelp As ISOButton
End Class
End Namespace
