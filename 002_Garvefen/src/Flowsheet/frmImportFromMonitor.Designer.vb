Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportFromMonitor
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
        Me.CmdClose = New Garvefen.ISOButton()
        Me.CmdSaveandClose = New Garvefen.ISOButton()
        Me.grpImport = New System.Windows.Forms.Panel()
        Me.lblHeader = New Garvefen.ISOLabel()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.lblDataPointInfo = New Garvefen.ISOLabel()
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdSaveandClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDataPointInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdClose
        '
        Me.CmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CmdClose.Location = New System.Drawing.Point(429, 527)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(119, 23)
        Me.CmdClose.TabIndex = 17
        Me.CmdClose.Text = "Cancel and Close"
        Me.CmdClose.UseVisualStyleBackColor = True
        Me.CmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdSaveandClose
        '
        Me.CmdSaveandClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CmdSaveandClose.Location = New System.Drawing.Point(291, 527)
        Me.CmdSaveandClose.Name = "CmdSaveandClose"
        Me.CmdSaveandClose.Size = New System.Drawing.Size(125, 23)
        Me.CmdSaveandClose.TabIndex = 16
        Me.CmdSaveandClose.Text = "Transfer to Flowsheet"
        Me.CmdSaveandClose.UseVisualStyleBackColor = True
        Me.CmdSaveandClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdSaveandClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpImport
        '
        Me.grpImport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpImport.BackColor = System.Drawing.SystemColors.Control
        Me.grpImport.Location = New System.Drawing.Point(3, 62)
        Me.grpImport.Name = "grpImport"
        Me.grpImport.Size = New System.Drawing.Size(881, 438)
        Me.grpImport.TabIndex = 18
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(164, 11)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(556, 22)
        Me.lblHeader.TabIndex = 150
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Transfer Data From Monitor"
        '
        'IsoLabel1
        '
        Me.IsoLabel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(235, 41)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(414, 13)
        Me.IsoLabel1.TabIndex = 151
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Double-click data points to select or unselect.  Double click a row to select all" & _
            " points"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblDataPointInfo
        '
        Me.lblDataPointInfo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblDataPointInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblDataPointInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDataPointInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataPointInfo.ForeColor = System.Drawing.Color.Black
        Me.lblDataPointInfo.Location = New System.Drawing.Point(235, 504)
        Me.lblDataPointInfo.Name = "lblDataPointInfo"
        Me.lblDataPointInfo.Size = New System.Drawing.Size(414, 13)
        Me.lblDataPointInfo.TabIndex = 152
        Me.lblDataPointInfo.Tag = Nothing
        Me.lblDataPointInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDataPointInfo.Value = ""
        Me.lblDataPointInfo.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblDataPointInfo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmImportFromMonitor
        '
        Me.AllowZooming = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 562)
        Me.Controls.Add(Me.lblDataPointInfo)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.grpImport)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdSaveandClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmImportFromMonitor"
        Me.Text = "Transfer Data From Monitor"
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdSaveandClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDataPointInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CmdClose As Garvefen.ISOButton
    Public WithEvents CmdSaveandClose As Garvefen.ISOButton
    Friend WithEvents grpImport As System.Windows.Forms.Panel
    Friend WithEvents lblHeader As Garvefen.ISOLabel
    Public WithEvents IsoLabel1 As Garvefen.ISOLabel
    Public WithEvents lblDataPointInfo As Garvefen.ISOLabel
End Class
End Namespace
