Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWoundCopy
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
        Me.grpWoundDetails = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlWoundDetails = New ExTableLayoutPanel()
        Me.CmdSkip = New ISOButton()
        Me.CmdSave = New ISOButton()
        Me.lblHeader = New ISOLabel()
        Me.grpWoundDetails.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.CmdSkip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpWoundDetails
        '
        Me.grpWoundDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpWoundDetails.BackColor = System.Drawing.Color.Transparent
        Me.grpWoundDetails.Controls.Add(Me.Panel1)
        Me.grpWoundDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpWoundDetails.Location = New System.Drawing.Point(12, 39)
        Me.grpWoundDetails.Name = "grpWoundDetails"
        Me.grpWoundDetails.Size = New System.Drawing.Size(585, 353)
        Me.grpWoundDetails.TabIndex = 146
        Me.grpWoundDetails.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.pnlWoundDetails)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(579, 334)
        Me.Panel1.TabIndex = 146
        '
        'pnlWoundDetails
        '
        Me.pnlWoundDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlWoundDetails.AutoScroll = True
        Me.pnlWoundDetails.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlWoundDetails.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.pnlWoundDetails.ColumnCount = 2
        Me.pnlWoundDetails.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlWoundDetails.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlWoundDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlWoundDetails.Location = New System.Drawing.Point(3, 3)
        Me.pnlWoundDetails.Name = "pnlWoundDetails"
        Me.pnlWoundDetails.RowCount = 1
        Me.pnlWoundDetails.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlWoundDetails.Size = New System.Drawing.Size(573, 31)
        Me.pnlWoundDetails.TabIndex = 74
        '
        'CmdSkip
        '
        Me.CmdSkip.Location = New System.Drawing.Point(311, 409)
        Me.CmdSkip.Name = "CmdSkip"
        Me.CmdSkip.Size = New System.Drawing.Size(107, 23)
        Me.CmdSkip.TabIndex = 148
        Me.CmdSkip.Text = "Skip"
        Me.CmdSkip.UseVisualStyleBackColor = True
        Me.CmdSkip.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdSkip.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(191, 409)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(107, 23)
        Me.CmdSave.TabIndex = 147
        Me.CmdSave.Text = "Save"
        Me.CmdSave.UseVisualStyleBackColor = True
        Me.CmdSave.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdSave.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(26, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(556, 22)
        Me.lblHeader.TabIndex = 149
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Edit Wound/Line Care for"
        '
        'frmWoundCopy
        '
        Me.AllowZooming = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(609, 444)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.CmdSkip)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.grpWoundDetails)
        Me.Name = "frmWoundCopy"
        Me.Text = "Wound Care"
        Me.grpWoundDetails.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.CmdSkip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents grpWoundDetails As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlWoundDetails As ExTableLayoutPanel
    Public WithEvents CmdSkip As ISOButton
    Public WithEvents CmdSave As ISOButton
    Friend WithEvents lblHeader As ISOLabel
End Class
End Namespace
