Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMonitorInterfaceTranslateItem
    Inherits Garvefen.NNM.frmNNMCfgBase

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
        Me.IsoLabel1 = New ISOLabel
        Me.cmbTab = New Garvefen.NNM.ISOComboBox
        Me.lblField = New ISOLabel
        Me.cmbField = New Garvefen.NNM.ISOComboBox
        Me.lblTable = New ISOLabel
        Me.cmbTable = New Garvefen.NNM.ISOComboBox
        Me.txtHospCode = New ISOTextBox
        Me.lblHospCode = New ISOLabel
        Me.cmdHelp = New ISOButton
        Me.cmdClose = New ISOButton
        Me.cmdSaveAndClose = New ISOButton
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbField, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHospCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHospCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(94, 52)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(33, 13)
        Me.IsoLabel1.TabIndex = 105
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Tab:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbTab
        '
        Me.cmbTab.AllowSpinLoop = False
        Me.cmbTab.BackColor = System.Drawing.Color.White
        Me.cmbTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbTab.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbTab.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTab.GapHeight = 0
        Me.cmbTab.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbTab.ItemsDisplayMember = ""
        Me.cmbTab.ItemsValueMember = ""
        Me.cmbTab.Location = New System.Drawing.Point(130, 50)
        Me.cmbTab.Name = "cmbTab"
        Me.cmbTab.Size = New System.Drawing.Size(275, 18)
        Me.cmbTab.TabIndex = 104
        Me.cmbTab.Tag = Nothing
        Me.cmbTab.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblField
        '
        Me.lblField.AutoSize = True
        Me.lblField.BackColor = System.Drawing.Color.Transparent
        Me.lblField.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblField.ForeColor = System.Drawing.Color.Black
        Me.lblField.Location = New System.Drawing.Point(89, 100)
        Me.lblField.Name = "lblField"
        Me.lblField.Size = New System.Drawing.Size(38, 13)
        Me.lblField.TabIndex = 103
        Me.lblField.Tag = Nothing
        Me.lblField.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblField.Value = "Field:"
        Me.lblField.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblField.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbField
        '
        Me.cmbField.AllowSpinLoop = False
        Me.cmbField.BackColor = System.Drawing.Color.White
        Me.cmbField.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbField.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbField.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbField.Enabled = False
        Me.cmbField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbField.GapHeight = 0
        Me.cmbField.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbField.ItemsDisplayMember = ""
        Me.cmbField.ItemsValueMember = ""
        Me.cmbField.Location = New System.Drawing.Point(130, 98)
        Me.cmbField.Name = "cmbField"
        Me.cmbField.ReadOnly = True
        Me.cmbField.Size = New System.Drawing.Size(275, 18)
        Me.cmbField.TabIndex = 102
        Me.cmbField.Tag = Nothing
        Me.cmbField.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblTable
        '
        Me.lblTable.AutoSize = True
        Me.lblTable.BackColor = System.Drawing.Color.Transparent
        Me.lblTable.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTable.ForeColor = System.Drawing.Color.Black
        Me.lblTable.Location = New System.Drawing.Point(93, 76)
        Me.lblTable.Name = "lblTable"
        Me.lblTable.Size = New System.Drawing.Size(34, 13)
        Me.lblTable.TabIndex = 101
        Me.lblTable.Tag = Nothing
        Me.lblTable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTable.Value = "Grid:"
        Me.lblTable.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblTable.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbTable
        '
        Me.cmbTable.AllowSpinLoop = False
        Me.cmbTable.BackColor = System.Drawing.Color.White
        Me.cmbTable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbTable.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbTable.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbTable.Enabled = False
        Me.cmbTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTable.GapHeight = 0
        Me.cmbTable.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbTable.ItemsDisplayMember = ""
        Me.cmbTable.ItemsValueMember = ""
        Me.cmbTable.Location = New System.Drawing.Point(130, 74)
        Me.cmbTable.Name = "cmbTable"
        Me.cmbTable.ReadOnly = True
        Me.cmbTable.Size = New System.Drawing.Size(275, 18)
        Me.cmbTable.TabIndex = 100
        Me.cmbTable.Tag = Nothing
        Me.cmbTable.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtHospCode
        '
        Me.txtHospCode.BackColor = System.Drawing.Color.Cyan
        Me.txtHospCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHospCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHospCode.Location = New System.Drawing.Point(130, 26)
        Me.txtHospCode.Name = "txtHospCode"
        Me.txtHospCode.Size = New System.Drawing.Size(138, 18)
        Me.txtHospCode.TabIndex = 98
        Me.txtHospCode.Tag = Nothing
        Me.txtHospCode.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblHospCode
        '
        Me.lblHospCode.AutoSize = True
        Me.lblHospCode.BackColor = System.Drawing.Color.Transparent
        Me.lblHospCode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHospCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHospCode.ForeColor = System.Drawing.Color.Black
        Me.lblHospCode.Location = New System.Drawing.Point(37, 28)
        Me.lblHospCode.Name = "lblHospCode"
        Me.lblHospCode.Size = New System.Drawing.Size(90, 13)
        Me.lblHospCode.TabIndex = 99
        Me.lblHospCode.Tag = Nothing
        Me.lblHospCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblHospCode.Value = "Hospital Code:"
        Me.lblHospCode.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHospCode.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(440, 148)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 13
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdClose.Location = New System.Drawing.Point(251, 148)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 12
        Me.cmdClose.Text = "Cancel And Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(130, 148)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 9
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmMonitorInterfaceTranslateItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(495, 183)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.cmbTab)
        Me.Controls.Add(Me.lblField)
        Me.Controls.Add(Me.cmbField)
        Me.Controls.Add(Me.lblTable)
        Me.Controls.Add(Me.cmbTable)
        Me.Controls.Add(Me.txtHospCode)
        Me.Controls.Add(Me.lblHospCode)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Name = "frmMonitorInterfaceTranslateItem"
        Me.Text = "Monitors Interface Translate Item"
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbField, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHospCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHospCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents cmdHelp As ISOButton
    Protected WithEvents cmdClose As ISOButton
    Protected WithEvents cmdSaveAndClose As ISOButton
    Friend WithEvents txtHospCode As ISOTextBox
    Protected WithEvents lblHospCode As ISOLabel
    Friend WithEvents cmbTable As Garvefen.NNM.ISOComboBox
    Protected WithEvents lblTable As ISOLabel
    Friend WithEvents cmbField As Garvefen.NNM.ISOComboBox
    Protected WithEvents lblField As ISOLabel
    Protected WithEvents IsoLabel1 As ISOLabel
    Friend WithEvents cmbTab As Garvefen.NNM.ISOComboBox
End Class
End Namespace
