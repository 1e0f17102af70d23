Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLongTermProviders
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
        Me.lblHeader = New ISOLabel()
        Me.cmdHelp = New ISOButton()
        Me.cmdSave = New ISOButton()
        Me.cmdDelete = New ISOButton()
        Me.cmdClose = New ISOButton()
        Me.cmdSaveAndClose = New ISOButton()
        Me.cmdNew = New ISOButton()
        Me.lblUpdatedOn = New ISOLabel()
        Me.lblUpdatedBy = New ISOLabel()
        Me.label999 = New ISOLabel()
        Me.label = New ISOLabel()
        Me.chkActive = New ISOCheckbox()
        Me.txtRegionServed = New ISOTextBox()
        Me.Label5 = New ISOLabel()
        Me.txtLongTermProviderID = New ISOTextBox()
        Me.Label1 = New ISOLabel()
        Me.gbContactInfo = New System.Windows.Forms.GroupBox()
        Me.IsoLabel13 = New ISOLabel()
        Me.txtZip4 = New ISOTextBox()
        Me.txtZip5 = New ISOTextBox()
        Me.lblCounty = New ISOLabel()
        Me.cmbState = New ISOComboBox()
        Me.IsoLabel11 = New ISOLabel()
        Me.cmbCounty = New ISOComboBox()
        Me.txtWebSite = New ISOTextBox()
        Me.IsoLabel10 = New ISOLabel()
        Me.txtCity = New ISOTextBox()
        Me.IsoLabel9 = New ISOLabel()
        Me.txtFax = New ISOTextBox()
        Me.IsoLabel8 = New ISOLabel()
        Me.txtEmail = New ISOTextBox()
        Me.IsoLabel7 = New ISOLabel()
        Me.txtPhone = New ISOTextBox()
        Me.IsoLabel6 = New ISOLabel()
        Me.txtAddressLine2 = New ISOTextBox()
        Me.IsoLabel5 = New ISOLabel()
        Me.txtAddressLine1 = New ISOTextBox()
        Me.IsoLabel4 = New ISOLabel()
        Me.txtName = New ISOTextBox()
        Me.IsoLabel1 = New ISOLabel()
        Me.txtContactName = New ISOTextBox()
        Me.IsoLabel2 = New ISOLabel()
        Me.txtVermontOxCode = New ISOTextBox()
        Me.IsoLabel3 = New ISOLabel()
        Me.cmbReferredFor = New ISOComboBox()
        Me.lblReason = New ISOLabel()
        Me.IsoLabel12 = New ISOLabel()
        Me.txtDirectionsTo = New ISOTextBox()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRegionServed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLongTermProviderID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbContactInfo.SuspendLayout()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZip4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZip5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCounty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWebSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddressLine2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddressLine1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContactName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVermontOxCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbReferredFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDirectionsTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(97, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(618, 24)
        Me.lblHeader.TabIndex = 91
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Referral Organization"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(741, 503)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 14
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(244, 513)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(70, 23)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        Me.cmdSave.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSave.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(330, 513)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(70, 23)
        Me.cmdDelete.TabIndex = 13
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(537, 513)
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
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(416, 513)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 9
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(158, 513)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(70, 23)
        Me.cmdNew.TabIndex = 11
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
        Me.lblUpdatedOn.Location = New System.Drawing.Point(431, 480)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
        Me.lblUpdatedOn.TabIndex = 104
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
        Me.lblUpdatedBy.Location = New System.Drawing.Point(324, 480)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
        Me.lblUpdatedBy.TabIndex = 103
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
        Me.label999.Location = New System.Drawing.Point(408, 480)
        Me.label999.Name = "label999"
        Me.label999.Size = New System.Drawing.Size(25, 13)
        Me.label999.TabIndex = 102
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
        Me.label.Location = New System.Drawing.Point(222, 480)
        Me.label.Name = "label"
        Me.label.Size = New System.Drawing.Size(109, 13)
        Me.label.TabIndex = 101
        Me.label.Tag = Nothing
        Me.label.Value = "Last Updated By: "
        Me.label.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.label.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkActive
        '
        Me.chkActive.BackColor = System.Drawing.Color.Transparent
        Me.chkActive.BorderColor = System.Drawing.Color.Transparent
        Me.chkActive.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActive.ForeColor = System.Drawing.Color.Black
        Me.chkActive.Location = New System.Drawing.Point(649, 94)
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
        'txtRegionServed
        '
        Me.txtRegionServed.BackColor = System.Drawing.Color.White
        Me.txtRegionServed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegionServed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegionServed.Location = New System.Drawing.Point(180, 94)
        Me.txtRegionServed.MaxLength = 30
        Me.txtRegionServed.Name = "txtRegionServed"
        Me.txtRegionServed.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRegionServed.Size = New System.Drawing.Size(220, 18)
        Me.txtRegionServed.TabIndex = 2
        Me.txtRegionServed.Tag = Nothing
        Me.txtRegionServed.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(86, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 13)
        Me.Label5.TabIndex = 109
        Me.Label5.Tag = Nothing
        Me.Label5.Value = "Region Served:"
        Me.Label5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtLongTermProviderID
        '
        Me.txtLongTermProviderID.BackColor = System.Drawing.Color.Cyan
        Me.txtLongTermProviderID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLongTermProviderID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLongTermProviderID.Location = New System.Drawing.Point(180, 58)
        Me.txtLongTermProviderID.MaxLength = 9
        Me.txtLongTermProviderID.Name = "txtLongTermProviderID"
        Me.txtLongTermProviderID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLongTermProviderID.Size = New System.Drawing.Size(82, 18)
        Me.txtLongTermProviderID.TabIndex = 0
        Me.txtLongTermProviderID.Tag = Nothing
        Me.txtLongTermProviderID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(33, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(148, 13)
        Me.Label1.TabIndex = 108
        Me.Label1.Tag = Nothing
        Me.Label1.Value = "Referral Organization ID:"
        Me.Label1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'gbContactInfo
        '
        Me.gbContactInfo.BackColor = System.Drawing.Color.Transparent
        Me.gbContactInfo.Controls.Add(Me.IsoLabel13)
        Me.gbContactInfo.Controls.Add(Me.txtZip4)
        Me.gbContactInfo.Controls.Add(Me.txtZip5)
        Me.gbContactInfo.Controls.Add(Me.lblCounty)
        Me.gbContactInfo.Controls.Add(Me.cmbState)
        Me.gbContactInfo.Controls.Add(Me.IsoLabel11)
        Me.gbContactInfo.Controls.Add(Me.cmbCounty)
        Me.gbContactInfo.Controls.Add(Me.txtWebSite)
        Me.gbContactInfo.Controls.Add(Me.IsoLabel10)
        Me.gbContactInfo.Controls.Add(Me.txtCity)
        Me.gbContactInfo.Controls.Add(Me.IsoLabel9)
        Me.gbContactInfo.Controls.Add(Me.txtFax)
        Me.gbContactInfo.Controls.Add(Me.IsoLabel8)
        Me.gbContactInfo.Controls.Add(Me.txtEmail)
        Me.gbContactInfo.Controls.Add(Me.IsoLabel7)
        Me.gbContactInfo.Controls.Add(Me.txtPhone)
        Me.gbContactInfo.Controls.Add(Me.IsoLabel6)
        Me.gbContactInfo.Controls.Add(Me.txtAddressLine2)
        Me.gbContactInfo.Controls.Add(Me.IsoLabel5)
        Me.gbContactInfo.Controls.Add(Me.txtAddressLine1)
        Me.gbContactInfo.Controls.Add(Me.IsoLabel4)
        Me.gbContactInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbContactInfo.Location = New System.Drawing.Point(24, 208)
        Me.gbContactInfo.Name = "gbContactInfo"
        Me.gbContactInfo.Size = New System.Drawing.Size(745, 195)
        Me.gbContactInfo.TabIndex = 7
        Me.gbContactInfo.TabStop = False
        Me.gbContactInfo.Text = "Contact Information"
        '
        'IsoLabel13
        '
        Me.IsoLabel13.AutoSize = True
        Me.IsoLabel13.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel13.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel13.Location = New System.Drawing.Point(252, 120)
        Me.IsoLabel13.Name = "IsoLabel13"
        Me.IsoLabel13.Size = New System.Drawing.Size(25, 13)
        Me.IsoLabel13.TabIndex = 190
        Me.IsoLabel13.Tag = Nothing
        Me.IsoLabel13.Value = "Zip:"
        Me.IsoLabel13.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel13.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtZip4
        '
        Me.txtZip4.BackColor = System.Drawing.Color.White
        Me.txtZip4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZip4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip4.Location = New System.Drawing.Point(324, 117)
        Me.txtZip4.MaxLength = 4
        Me.txtZip4.Name = "txtZip4"
        Me.txtZip4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtZip4.Size = New System.Drawing.Size(37, 18)
        Me.txtZip4.TabIndex = 6
        Me.txtZip4.Tag = Nothing
        Me.txtZip4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtZip5
        '
        Me.txtZip5.BackColor = System.Drawing.Color.White
        Me.txtZip5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZip5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip5.Location = New System.Drawing.Point(277, 117)
        Me.txtZip5.MaxLength = 5
        Me.txtZip5.Name = "txtZip5"
        Me.txtZip5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtZip5.Size = New System.Drawing.Size(41, 18)
        Me.txtZip5.TabIndex = 5
        Me.txtZip5.Tag = Nothing
        Me.txtZip5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblCounty
        '
        Me.lblCounty.AutoSize = True
        Me.lblCounty.BackColor = System.Drawing.Color.Transparent
        Me.lblCounty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCounty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCounty.ForeColor = System.Drawing.Color.Black
        Me.lblCounty.Location = New System.Drawing.Point(80, 119)
        Me.lblCounty.Name = "lblCounty"
        Me.lblCounty.Size = New System.Drawing.Size(35, 13)
        Me.lblCounty.TabIndex = 187
        Me.lblCounty.Tag = Nothing
        Me.lblCounty.Value = "State:"
        Me.lblCounty.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblCounty.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbState
        '
        Me.cmbState.AllowSpinLoop = False
        Me.cmbState.BackColor = System.Drawing.Color.White
        Me.cmbState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbState.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbState.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbState.GapHeight = 0
        Me.cmbState.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbState.ItemsDisplayMember = ""
        Me.cmbState.ItemsValueMember = ""
        Me.cmbState.Location = New System.Drawing.Point(115, 118)
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(114, 18)
        Me.cmbState.TabIndex = 4
        Me.cmbState.Tag = Nothing
        Me.cmbState.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel11
        '
        Me.IsoLabel11.AutoSize = True
        Me.IsoLabel11.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel11.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel11.Location = New System.Drawing.Point(220, 93)
        Me.IsoLabel11.Name = "IsoLabel11"
        Me.IsoLabel11.Size = New System.Drawing.Size(43, 13)
        Me.IsoLabel11.TabIndex = 185
        Me.IsoLabel11.Tag = Nothing
        Me.IsoLabel11.Value = "County:"
        Me.IsoLabel11.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel11.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbCounty
        '
        Me.cmbCounty.AllowSpinLoop = False
        Me.cmbCounty.BackColor = System.Drawing.Color.White
        Me.cmbCounty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbCounty.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbCounty.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbCounty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCounty.GapHeight = 0
        Me.cmbCounty.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbCounty.ItemsDisplayMember = ""
        Me.cmbCounty.ItemsValueMember = ""
        Me.cmbCounty.Location = New System.Drawing.Point(262, 92)
        Me.cmbCounty.Name = "cmbCounty"
        Me.cmbCounty.Size = New System.Drawing.Size(129, 18)
        Me.cmbCounty.TabIndex = 3
        Me.cmbCounty.Tag = Nothing
        Me.cmbCounty.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtWebSite
        '
        Me.txtWebSite.BackColor = System.Drawing.Color.White
        Me.txtWebSite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWebSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWebSite.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtWebSite.Location = New System.Drawing.Point(115, 155)
        Me.txtWebSite.MaxLength = 40
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWebSite.Size = New System.Drawing.Size(276, 18)
        Me.txtWebSite.TabIndex = 7
        Me.txtWebSite.Tag = Nothing
        Me.txtWebSite.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel10
        '
        Me.IsoLabel10.AutoSize = True
        Me.IsoLabel10.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel10.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel10.Location = New System.Drawing.Point(62, 157)
        Me.IsoLabel10.Name = "IsoLabel10"
        Me.IsoLabel10.Size = New System.Drawing.Size(54, 13)
        Me.IsoLabel10.TabIndex = 123
        Me.IsoLabel10.Tag = Nothing
        Me.IsoLabel10.Value = "Web Site:"
        Me.IsoLabel10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCity
        '
        Me.txtCity.BackColor = System.Drawing.Color.Cyan
        Me.txtCity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(115, 91)
        Me.txtCity.MaxLength = 20
        Me.txtCity.Name = "txtCity"
        Me.txtCity.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCity.Size = New System.Drawing.Size(98, 18)
        Me.txtCity.TabIndex = 2
        Me.txtCity.Tag = Nothing
        Me.txtCity.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel9
        '
        Me.IsoLabel9.AutoSize = True
        Me.IsoLabel9.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel9.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel9.Location = New System.Drawing.Point(89, 92)
        Me.IsoLabel9.Name = "IsoLabel9"
        Me.IsoLabel9.Size = New System.Drawing.Size(27, 13)
        Me.IsoLabel9.TabIndex = 121
        Me.IsoLabel9.Tag = Nothing
        Me.IsoLabel9.Value = "City:"
        Me.IsoLabel9.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel9.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFax
        '
        Me.txtFax.BackColor = System.Drawing.Color.White
        Me.txtFax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFax.Location = New System.Drawing.Point(487, 92)
        Me.txtFax.MaxLength = 20
        Me.txtFax.Name = "txtFax"
        Me.txtFax.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFax.Size = New System.Drawing.Size(147, 18)
        Me.txtFax.TabIndex = 10
        Me.txtFax.Tag = Nothing
        Me.txtFax.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel8
        '
        Me.IsoLabel8.AutoSize = True
        Me.IsoLabel8.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel8.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel8.Location = New System.Drawing.Point(451, 94)
        Me.IsoLabel8.Name = "IsoLabel8"
        Me.IsoLabel8.Size = New System.Drawing.Size(37, 13)
        Me.IsoLabel8.TabIndex = 119
        Me.IsoLabel8.Tag = Nothing
        Me.IsoLabel8.Value = "Fax #:"
        Me.IsoLabel8.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel8.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(485, 64)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEmail.Size = New System.Drawing.Size(220, 18)
        Me.txtEmail.TabIndex = 9
        Me.txtEmail.Tag = Nothing
        Me.txtEmail.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel7
        '
        Me.IsoLabel7.AutoSize = True
        Me.IsoLabel7.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel7.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel7.Location = New System.Drawing.Point(451, 67)
        Me.IsoLabel7.Name = "IsoLabel7"
        Me.IsoLabel7.Size = New System.Drawing.Size(35, 13)
        Me.IsoLabel7.TabIndex = 117
        Me.IsoLabel7.Tag = Nothing
        Me.IsoLabel7.Value = "Email:"
        Me.IsoLabel7.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel7.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPhone
        '
        Me.txtPhone.BackColor = System.Drawing.Color.White
        Me.txtPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhone.Location = New System.Drawing.Point(485, 37)
        Me.txtPhone.MaxLength = 20
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPhone.Size = New System.Drawing.Size(220, 18)
        Me.txtPhone.TabIndex = 8
        Me.txtPhone.Tag = Nothing
        Me.txtPhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel6
        '
        Me.IsoLabel6.AutoSize = True
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(435, 40)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(51, 13)
        Me.IsoLabel6.TabIndex = 115
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.Value = "Phone #:"
        Me.IsoLabel6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAddressLine2
        '
        Me.txtAddressLine2.BackColor = System.Drawing.Color.White
        Me.txtAddressLine2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAddressLine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddressLine2.Location = New System.Drawing.Point(115, 64)
        Me.txtAddressLine2.MaxLength = 30
        Me.txtAddressLine2.Name = "txtAddressLine2"
        Me.txtAddressLine2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddressLine2.Size = New System.Drawing.Size(246, 18)
        Me.txtAddressLine2.TabIndex = 1
        Me.txtAddressLine2.Tag = Nothing
        Me.txtAddressLine2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel5
        '
        Me.IsoLabel5.AutoSize = True
        Me.IsoLabel5.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel5.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel5.Location = New System.Drawing.Point(36, 67)
        Me.IsoLabel5.Name = "IsoLabel5"
        Me.IsoLabel5.Size = New System.Drawing.Size(80, 13)
        Me.IsoLabel5.TabIndex = 113
        Me.IsoLabel5.Tag = Nothing
        Me.IsoLabel5.Value = "Address Line 2:"
        Me.IsoLabel5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAddressLine1
        '
        Me.txtAddressLine1.BackColor = System.Drawing.Color.White
        Me.txtAddressLine1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAddressLine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddressLine1.Location = New System.Drawing.Point(115, 37)
        Me.txtAddressLine1.MaxLength = 30
        Me.txtAddressLine1.Name = "txtAddressLine1"
        Me.txtAddressLine1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddressLine1.Size = New System.Drawing.Size(246, 18)
        Me.txtAddressLine1.TabIndex = 0
        Me.txtAddressLine1.Tag = Nothing
        Me.txtAddressLine1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.AutoSize = True
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(35, 39)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(80, 13)
        Me.IsoLabel4.TabIndex = 111
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.Value = "Address Line 1:"
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.Cyan
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(478, 60)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtName.Size = New System.Drawing.Size(267, 18)
        Me.txtName.TabIndex = 1
        Me.txtName.Tag = Nothing
        Me.txtName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(432, 62)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(43, 13)
        Me.IsoLabel1.TabIndex = 112
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "Name:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtContactName
        '
        Me.txtContactName.BackColor = System.Drawing.Color.White
        Me.txtContactName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContactName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContactName.Location = New System.Drawing.Point(180, 127)
        Me.txtContactName.MaxLength = 30
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtContactName.Size = New System.Drawing.Size(220, 18)
        Me.txtContactName.TabIndex = 3
        Me.txtContactName.Tag = Nothing
        Me.txtContactName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.AutoSize = True
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(89, 129)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(91, 13)
        Me.IsoLabel2.TabIndex = 114
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.Value = "Contact Name:"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtVermontOxCode
        '
        Me.txtVermontOxCode.BackColor = System.Drawing.Color.White
        Me.txtVermontOxCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVermontOxCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVermontOxCode.Location = New System.Drawing.Point(660, 124)
        Me.txtVermontOxCode.MaxLength = 9
        Me.txtVermontOxCode.Name = "txtVermontOxCode"
        Me.txtVermontOxCode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtVermontOxCode.Size = New System.Drawing.Size(85, 18)
        Me.txtVermontOxCode.TabIndex = 6
        Me.txtVermontOxCode.Tag = Nothing
        Me.txtVermontOxCode.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(543, 127)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(115, 13)
        Me.IsoLabel3.TabIndex = 116
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.Value = "Vermont Oxford ID:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbReferredFor
        '
        Me.cmbReferredFor.AllowSpinLoop = False
        Me.cmbReferredFor.BackColor = System.Drawing.Color.Cyan
        Me.cmbReferredFor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbReferredFor.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbReferredFor.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbReferredFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReferredFor.GapHeight = 0
        Me.cmbReferredFor.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbReferredFor.ItemsDisplayMember = ""
        Me.cmbReferredFor.ItemsValueMember = ""
        Me.cmbReferredFor.Location = New System.Drawing.Point(181, 161)
        Me.cmbReferredFor.Name = "cmbReferredFor"
        Me.cmbReferredFor.Size = New System.Drawing.Size(252, 18)
        Me.cmbReferredFor.TabIndex = 4
        Me.cmbReferredFor.Tag = Nothing
        Me.cmbReferredFor.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblReason
        '
        Me.lblReason.AutoSize = True
        Me.lblReason.BackColor = System.Drawing.Color.Transparent
        Me.lblReason.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReason.ForeColor = System.Drawing.Color.Black
        Me.lblReason.Location = New System.Drawing.Point(47, 163)
        Me.lblReason.Name = "lblReason"
        Me.lblReason.Size = New System.Drawing.Size(136, 13)
        Me.lblReason.TabIndex = 184
        Me.lblReason.Tag = Nothing
        Me.lblReason.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblReason.Value = "Typically Referred For:"
        Me.lblReason.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblReason.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel12
        '
        Me.IsoLabel12.AutoSize = True
        Me.IsoLabel12.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel12.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel12.Location = New System.Drawing.Point(24, 437)
        Me.IsoLabel12.Name = "IsoLabel12"
        Me.IsoLabel12.Size = New System.Drawing.Size(87, 13)
        Me.IsoLabel12.TabIndex = 185
        Me.IsoLabel12.Tag = Nothing
        Me.IsoLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel12.Value = "Directions To:"
        Me.IsoLabel12.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel12.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtDirectionsTo
        '
        Me.txtDirectionsTo.BackColor = System.Drawing.Color.White
        Me.txtDirectionsTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDirectionsTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirectionsTo.Location = New System.Drawing.Point(113, 424)
        Me.txtDirectionsTo.MaxLength = 5000
        Me.txtDirectionsTo.Multiline = True
        Me.txtDirectionsTo.Name = "txtDirectionsTo"
        Me.txtDirectionsTo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDirectionsTo.Size = New System.Drawing.Size(656, 37)
        Me.txtDirectionsTo.TabIndex = 8
        Me.txtDirectionsTo.Tag = Nothing
        Me.txtDirectionsTo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmLongTermProviders
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(812, 555)
        Me.Controls.Add(Me.txtDirectionsTo)
        Me.Controls.Add(Me.IsoLabel12)
        Me.Controls.Add(Me.cmbReferredFor)
        Me.Controls.Add(Me.lblReason)
        Me.Controls.Add(Me.txtVermontOxCode)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.txtContactName)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.gbContactInfo)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.txtRegionServed)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtLongTermProviderID)
        Me.Controls.Add(Me.Label1)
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
        Me.Controls.Add(Me.lblHeader)
        Me.Name = "frmLongTermProviders"
        Me.Text = "Referral Organization"
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRegionServed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLongTermProviderID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbContactInfo.ResumeLayout(False)
        Me.gbContactInfo.PerformLayout()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtZip4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtZip5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCounty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWebSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddressLine2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddressLine1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContactName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVermontOxCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbReferredFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDirectionsTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Protected WithEvents lblHeader As ISOLabel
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
    Friend WithEvents chkActive As ISOCheckbox
    Friend WithEvents txtRegionServed As ISOTextBox
    Protected WithEvents Label5 As ISOLabel
    Friend WithEvents txtLongTermProviderID As ISOTextBox
    Protected WithEvents Label1 As ISOLabel
    Friend WithEvents gbContactInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtName As ISOTextBox
    Protected WithEvents IsoLabel1 As ISOLabel
    Friend WithEvents txtContactName As ISOTextBox
    Protected WithEvents IsoLabel2 As ISOLabel
    Friend WithEvents txtVermontOxCode As ISOTextBox
    Protected WithEvents IsoLabel3 As ISOLabel
    Protected WithEvents lblCounty As ISOLabel
    Public WithEvents cmbState As ISOComboBox
    Protected WithEvents IsoLabel11 As ISOLabel
    Public WithEvents cmbCounty As ISOComboBox
    Friend WithEvents txtWebSite As ISOTextBox
    Protected WithEvents IsoLabel10 As ISOLabel
    Friend WithEvents txtCity As ISOTextBox
    Protected WithEvents IsoLabel9 As ISOLabel
    Friend WithEvents txtFax As ISOTextBox
    Protected WithEvents IsoLabel8 As ISOLabel
    Friend WithEvents txtEmail As ISOTextBox
    Protected WithEvents IsoLabel7 As ISOLabel
    Friend WithEvents txtPhone As ISOTextBox
    Protected WithEvents IsoLabel6 As ISOLabel
    Friend WithEvents txtAddressLine2 As ISOTextBox
    Protected WithEvents IsoLabel5 As ISOLabel
    Friend WithEvents txtAddressLine1 As ISOTextBox
    Protected WithEvents IsoLabel4 As ISOLabel
    Public WithEvents cmbReferredFor As ISOComboBox
    Public WithEvents lblReason As ISOLabel
    Public WithEvents IsoLabel12 As ISOLabel
    Friend WithEvents txtDirectionsTo As ISOTextBox
    Friend WithEvents txtZip5 As ISOTextBox
    Protected WithEvents IsoLabel13 As ISOLabel
    Friend WithEvents txtZip4 As ISOTextBox
End Class
End Namespace
