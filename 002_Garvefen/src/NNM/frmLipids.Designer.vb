Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLipids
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLipids))
    Me.cmdHelp = New Garvefen.ISOButton()
    Me.cmdSave = New Garvefen.ISOButton()
    Me.cmdDelete = New Garvefen.ISOButton()
    Me.cmdClose = New Garvefen.ISOButton()
    Me.cmdSaveAndClose = New Garvefen.ISOButton()
    Me.cmdNew = New Garvefen.ISOButton()
    Me.lblUpdatedOn = New Garvefen.ISOLabel()
    Me.lblUpdatedBy = New Garvefen.ISOLabel()
    Me.label999 = New Garvefen.ISOLabel()
    Me.label = New Garvefen.ISOLabel()
    Me.txtDescription = New Garvefen.ISOTextBox()
    Me.IsoLabel1 = New Garvefen.ISOLabel()
    Me.chkActive = New Garvefen.ISOCheckbox()
    Me.txtLipidsID = New Garvefen.ISOTextBox()
    Me.Label1 = New Garvefen.ISOLabel()
    Me.lblHeader = New Garvefen.ISOLabel()
    Me.txtCaloriesPerMl = New Garvefen.NNM.ISONumericTextBox()
    Me.Label6 = New Garvefen.ISOLabel()
    Me.chkQuickEntry = New Garvefen.ISOCheckbox()
    Me.txtConcentrationPercentage = New Garvefen.NNM.ISONumericTextBox()
    Me.lblConcentration = New Garvefen.ISOLabel()
    Me.IsoLabel2 = New Garvefen.ISOLabel()
    CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.label999, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.label, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtLipidsID, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtCaloriesPerMl, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chkQuickEntry, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtConcentrationPercentage, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.lblConcentration, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmdHelp
    '
    Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdHelp.Location = New System.Drawing.Point(614, 341)
    Me.cmdHelp.Name = "cmdHelp"
    Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
    Me.cmdHelp.TabIndex = 110
    Me.cmdHelp.Text = "?"
    Me.cmdHelp.UseVisualStyleBackColor = True
    Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdSave
    '
    Me.cmdSave.Location = New System.Drawing.Point(178, 341)
    Me.cmdSave.Name = "cmdSave"
    Me.cmdSave.Size = New System.Drawing.Size(70, 23)
    Me.cmdSave.TabIndex = 106
    Me.cmdSave.Text = "Save"
    Me.cmdSave.UseVisualStyleBackColor = True
    Me.cmdSave.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdSave.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdDelete
    '
    Me.cmdDelete.Location = New System.Drawing.Point(264, 341)
    Me.cmdDelete.Name = "cmdDelete"
    Me.cmdDelete.Size = New System.Drawing.Size(70, 23)
    Me.cmdDelete.TabIndex = 109
    Me.cmdDelete.Text = "Delete"
    Me.cmdDelete.UseVisualStyleBackColor = True
    Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdClose
    '
    Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdClose.Location = New System.Drawing.Point(471, 341)
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.Size = New System.Drawing.Size(105, 23)
    Me.cmdClose.TabIndex = 108
    Me.cmdClose.Text = "Cancel And Close"
    Me.cmdClose.UseVisualStyleBackColor = True
    Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdSaveAndClose
    '
    Me.cmdSaveAndClose.Location = New System.Drawing.Point(350, 341)
    Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
    Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
    Me.cmdSaveAndClose.TabIndex = 6
    Me.cmdSaveAndClose.Text = "Save and Close"
    Me.cmdSaveAndClose.UseVisualStyleBackColor = True
    Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'cmdNew
    '
    Me.cmdNew.Location = New System.Drawing.Point(92, 341)
    Me.cmdNew.Name = "cmdNew"
    Me.cmdNew.Size = New System.Drawing.Size(70, 23)
    Me.cmdNew.TabIndex = 107
    Me.cmdNew.Text = "New"
    Me.cmdNew.UseVisualStyleBackColor = True
    Me.cmdNew.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.cmdNew.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'lblUpdatedOn
    '
    Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
    Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
    Me.lblUpdatedOn.Location = New System.Drawing.Point(306, 299)
    Me.lblUpdatedOn.Name = "lblUpdatedOn"
    Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
    Me.lblUpdatedOn.TabIndex = 114
    Me.lblUpdatedOn.Tag = Nothing
    Me.lblUpdatedOn.Value = "date"
    Me.lblUpdatedOn.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'lblUpdatedBy
    '
    Me.lblUpdatedBy.AutoSize = True
    Me.lblUpdatedBy.BackColor = System.Drawing.Color.Transparent
    Me.lblUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.lblUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblUpdatedBy.ForeColor = System.Drawing.Color.Blue
    Me.lblUpdatedBy.Location = New System.Drawing.Point(199, 299)
    Me.lblUpdatedBy.Name = "lblUpdatedBy"
    Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
    Me.lblUpdatedBy.TabIndex = 113
    Me.lblUpdatedBy.Tag = Nothing
    Me.lblUpdatedBy.Value = "userid"
    Me.lblUpdatedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'label999
    '
    Me.label999.AutoSize = True
    Me.label999.BackColor = System.Drawing.Color.Transparent
    Me.label999.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.label999.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.label999.ForeColor = System.Drawing.Color.Black
    Me.label999.Location = New System.Drawing.Point(283, 299)
    Me.label999.Name = "label999"
    Me.label999.Size = New System.Drawing.Size(25, 13)
    Me.label999.TabIndex = 112
    Me.label999.Tag = Nothing
    Me.label999.Value = "on:"
    Me.label999.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.label999.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'label
    '
    Me.label.AutoSize = True
    Me.label.BackColor = System.Drawing.Color.Transparent
    Me.label.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.label.ForeColor = System.Drawing.Color.Black
    Me.label.Location = New System.Drawing.Point(97, 299)
    Me.label.Name = "label"
    Me.label.Size = New System.Drawing.Size(109, 13)
    Me.label.TabIndex = 111
    Me.label.Tag = Nothing
    Me.label.Value = "Last Updated By: "
    Me.label.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.label.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'txtDescription
    '
    Me.txtDescription.BackColor = System.Drawing.Color.Cyan
    Me.txtDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtDescription.Location = New System.Drawing.Point(242, 98)
    Me.txtDescription.MaxLength = 50
    Me.txtDescription.Name = "txtDescription"
    Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtDescription.Size = New System.Drawing.Size(267, 18)
    Me.txtDescription.TabIndex = 1
    Me.txtDescription.Tag = Nothing
    Me.txtDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'IsoLabel1
    '
    Me.IsoLabel1.AutoSize = True
    Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
    Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
    Me.IsoLabel1.Location = New System.Drawing.Point(167, 100)
    Me.IsoLabel1.Name = "IsoLabel1"
    Me.IsoLabel1.Size = New System.Drawing.Size(75, 13)
    Me.IsoLabel1.TabIndex = 120
    Me.IsoLabel1.Tag = Nothing
    Me.IsoLabel1.Value = "Description:"
    Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'chkActive
    '
    Me.chkActive.BackColor = System.Drawing.Color.Transparent
    Me.chkActive.BorderColor = System.Drawing.Color.Transparent
    Me.chkActive.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.chkActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkActive.ForeColor = System.Drawing.Color.Black
    Me.chkActive.Location = New System.Drawing.Point(163, 248)
    Me.chkActive.Name = "chkActive"
    Me.chkActive.Padding = New System.Windows.Forms.Padding(1)
    Me.chkActive.ReadOnly = False
    Me.chkActive.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.chkActive.Size = New System.Drawing.Size(96, 21)
    Me.chkActive.TabIndex = 5
    Me.chkActive.Text = "Active"
    Me.chkActive.UseVisualStyleBackColor = True
    Me.chkActive.Value = Nothing
    '
    'txtLipidsID
    '
    Me.txtLipidsID.BackColor = System.Drawing.Color.Cyan
    Me.txtLipidsID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtLipidsID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtLipidsID.Location = New System.Drawing.Point(242, 63)
    Me.txtLipidsID.MaxLength = 9
    Me.txtLipidsID.Name = "txtLipidsID"
    Me.txtLipidsID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtLipidsID.Size = New System.Drawing.Size(82, 18)
    Me.txtLipidsID.TabIndex = 0
    Me.txtLipidsID.Tag = Nothing
    Me.txtLipidsID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.BackColor = System.Drawing.Color.Transparent
    Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.Black
    Me.Label1.Location = New System.Drawing.Point(181, 66)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(61, 13)
    Me.Label1.TabIndex = 119
    Me.Label1.Tag = Nothing
    Me.Label1.Value = "Lipids ID:"
    Me.Label1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.Label1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'lblHeader
    '
    Me.lblHeader.BackColor = System.Drawing.Color.Transparent
    Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblHeader.ForeColor = System.Drawing.Color.Black
    Me.lblHeader.Location = New System.Drawing.Point(124, 9)
    Me.lblHeader.Name = "lblHeader"
    Me.lblHeader.Size = New System.Drawing.Size(425, 24)
    Me.lblHeader.TabIndex = 118
    Me.lblHeader.Tag = Nothing
    Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.lblHeader.UserCultureOverride = False
    Me.lblHeader.Value = "IV Lipid"
    Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'txtCaloriesPerMl
    '
    Me.txtCaloriesPerMl.BackColor = System.Drawing.Color.Cyan
    Me.txtCaloriesPerMl.DecimalPlaces = 2
    Me.txtCaloriesPerMl.FieldBoundTo = Nothing
    Me.txtCaloriesPerMl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtCaloriesPerMl.Location = New System.Drawing.Point(243, 133)
    Me.txtCaloriesPerMl.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
    Me.txtCaloriesPerMl.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtCaloriesPerMl.Name = "txtCaloriesPerMl"
    Me.txtCaloriesPerMl.ReadOnly = False
    Me.txtCaloriesPerMl.ShowSpinnerButtons = True
    Me.txtCaloriesPerMl.Size = New System.Drawing.Size(58, 18)
    Me.txtCaloriesPerMl.TabIndex = 2
    Me.txtCaloriesPerMl.Value = CType(resources.GetObject("txtCaloriesPerMl.Value"), Object)
    '
    'Label6
    '
    Me.Label6.BackColor = System.Drawing.Color.Transparent
    Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label6.ForeColor = System.Drawing.Color.Black
    Me.Label6.Location = New System.Drawing.Point(118, 133)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(124, 18)
    Me.Label6.TabIndex = 188
    Me.Label6.Tag = Nothing
    Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.Label6.Value = "Calories Per ml"
    Me.Label6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.Label6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'chkQuickEntry
    '
    Me.chkQuickEntry.BackColor = System.Drawing.Color.Transparent
    Me.chkQuickEntry.BorderColor = System.Drawing.Color.Transparent
    Me.chkQuickEntry.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.chkQuickEntry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkQuickEntry.ForeColor = System.Drawing.Color.Black
    Me.chkQuickEntry.Location = New System.Drawing.Point(93, 218)
    Me.chkQuickEntry.Name = "chkQuickEntry"
    Me.chkQuickEntry.Padding = New System.Windows.Forms.Padding(1)
    Me.chkQuickEntry.ReadOnly = False
    Me.chkQuickEntry.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.chkQuickEntry.Size = New System.Drawing.Size(166, 21)
    Me.chkQuickEntry.TabIndex = 4
    Me.chkQuickEntry.Text = "Quick Entry Selection"
    Me.chkQuickEntry.UseVisualStyleBackColor = True
    Me.chkQuickEntry.Value = Nothing
    '
    'txtConcentrationPercentage
    '
    Me.txtConcentrationPercentage.BackColor = System.Drawing.Color.Cyan
    Me.txtConcentrationPercentage.DecimalPlaces = 2
    Me.txtConcentrationPercentage.FieldBoundTo = Nothing
    Me.txtConcentrationPercentage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtConcentrationPercentage.Location = New System.Drawing.Point(243, 171)
    Me.txtConcentrationPercentage.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
    Me.txtConcentrationPercentage.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtConcentrationPercentage.Name = "txtConcentrationPercentage"
    Me.txtConcentrationPercentage.ReadOnly = False
    Me.txtConcentrationPercentage.ShowSpinnerButtons = True
    Me.txtConcentrationPercentage.Size = New System.Drawing.Size(58, 18)
    Me.txtConcentrationPercentage.TabIndex = 3
    Me.txtConcentrationPercentage.Value = CType(resources.GetObject("txtConcentrationPercentage.Value"), Object)
    '
    'lblConcentration
    '
    Me.lblConcentration.BackColor = System.Drawing.Color.Transparent
    Me.lblConcentration.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.lblConcentration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblConcentration.ForeColor = System.Drawing.Color.Black
    Me.lblConcentration.Location = New System.Drawing.Point(124, 171)
    Me.lblConcentration.Name = "lblConcentration"
    Me.lblConcentration.Size = New System.Drawing.Size(118, 18)
    Me.lblConcentration.TabIndex = 190
    Me.lblConcentration.Tag = Nothing
    Me.lblConcentration.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.lblConcentration.Value = "Concentration"
    Me.lblConcentration.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.lblConcentration.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'IsoLabel2
    '
    Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
    Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
    Me.IsoLabel2.Location = New System.Drawing.Point(304, 171)
    Me.IsoLabel2.Name = "IsoLabel2"
    Me.IsoLabel2.Size = New System.Drawing.Size(118, 18)
    Me.IsoLabel2.TabIndex = 191
    Me.IsoLabel2.Tag = Nothing
    Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.IsoLabel2.Value = "%"
    Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
    '
    'frmLipids
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(673, 409)
    Me.Controls.Add(Me.IsoLabel2)
    Me.Controls.Add(Me.txtConcentrationPercentage)
    Me.Controls.Add(Me.lblConcentration)
    Me.Controls.Add(Me.chkQuickEntry)
    Me.Controls.Add(Me.txtCaloriesPerMl)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.txtDescription)
    Me.Controls.Add(Me.IsoLabel1)
    Me.Controls.Add(Me.chkActive)
    Me.Controls.Add(Me.txtLipidsID)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.lblHeader)
    Me.Controls.Add(Me.cmdHelp)
    Me.Controls.Add(Me.cmdSave)
    Me.Controls.Add(Me.cmdDelete)
    Me.Controls.Add(Me.cmdClose)
    Me.Controls.Add(Me.cmdSaveAndClose)
    Me.Controls.Add(Me.cmdNew)
    Me.Controls.Add(Me.lblUpdatedOn)
    Me.Controls.Add(Me.lblUpdatedBy)
    Me.Controls.Add(Me.label999)
    Me.Controls.Add(Me.label)
    Me.Name = "frmLipids"
    Me.Text = "IV Lipid"
    CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.label999, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.label, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtLipidsID, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtCaloriesPerMl, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chkQuickEntry, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtConcentrationPercentage, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.lblConcentration, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Protected WithEvents cmdHelp As ISOButton
  Protected WithEvents cmdSave As ISOButton
  Protected WithEvents cmdDelete As ISOButton
  Protected WithEvents cmdClose As ISOButton
  Protected WithEvents cmdSaveAndClose As ISOButton
  Protected WithEvents cmdNew As ISOButton
  Protected WithEvents lblUpdatedOn As ISOLabel
  Protected WithEvents lblUpdatedBy As ISOLabel
  Protected WithEvents label999 As ISOLabel
  Protected WithEvents label As ISOLabel
  Friend WithEvents txtDescription As ISOTextBox
  Protected WithEvents IsoLabel1 As ISOLabel
  Friend WithEvents chkActive As ISOCheckbox
  Friend WithEvents txtLipidsID As ISOTextBox
  Protected WithEvents Label1 As ISOLabel
  Protected WithEvents lblHeader As ISOLabel
  Friend WithEvents txtCaloriesPerMl As ISONumericTextBox
  Friend WithEvents Label6 As ISOLabel
  Friend WithEvents chkQuickEntry As ISOCheckbox
  Friend WithEvents txtConcentrationPercentage As ISONumericTextBox
  Friend WithEvents lblConcentration As ISOLabel
  Friend WithEvents IsoLabel2 As ISOLabel

End Class
End Namespace
