Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHospital
    Inherits frmNNMCfgBase 'This form is called directly from other screens.  When you call it from another screen, you call it modelly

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
        Me.txtDirectionsTo = New Garvefen.ISOTextBox()
        Me.IsoLabel12 = New Garvefen.ISOLabel()
        Me.txtVermontOxCode = New Garvefen.ISOTextBox()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.txtStateHospitalCode = New Garvefen.ISOTextBox()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.txtName = New Garvefen.ISOTextBox()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.gbContactInfo = New System.Windows.Forms.GroupBox()
        Me.IsoLabel13 = New Garvefen.ISOLabel()
        Me.txtZip4 = New Garvefen.ISOTextBox()
        Me.txtZip5 = New Garvefen.ISOTextBox()
        Me.lblCounty = New Garvefen.ISOLabel()
        Me.cmbState = New Garvefen.NNM.ISOComboBox()
        Me.txtWebSite = New Garvefen.ISOTextBox()
        Me.IsoLabel10 = New Garvefen.ISOLabel()
        Me.txtCity = New Garvefen.ISOTextBox()
        Me.IsoLabel9 = New Garvefen.ISOLabel()
        Me.txtFax = New Garvefen.ISOTextBox()
        Me.IsoLabel8 = New Garvefen.ISOLabel()
        Me.txtAddressLine2 = New Garvefen.ISOTextBox()
        Me.IsoLabel5 = New Garvefen.ISOLabel()
        Me.txtAddressLine1 = New Garvefen.ISOTextBox()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.chkActive = New Garvefen.ISOCheckbox()
        Me.txtRegionServed = New Garvefen.ISOTextBox()
        Me.Label5 = New Garvefen.ISOLabel()
        Me.txtHospitalD = New Garvefen.ISOTextBox()
        Me.Label1 = New Garvefen.ISOLabel()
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
        Me.lblHeader = New Garvefen.ISOLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkInOurGroup = New Garvefen.ISOCheckbox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.IsoLabel20 = New Garvefen.ISOLabel()
        Me.IsoLabel19 = New Garvefen.ISOLabel()
        Me.txtNurseryPhone = New Garvefen.ISOTextBox()
        Me.txtNurseryContact = New Garvefen.ISOTextBox()
        Me.IsoLabel17 = New Garvefen.ISOLabel()
        Me.txtNICUPhone = New Garvefen.ISOTextBox()
        Me.txtNICUContact = New Garvefen.ISOTextBox()
        Me.IsoLabel16 = New Garvefen.ISOLabel()
        Me.txtPostPartumPhone = New Garvefen.ISOTextBox()
        Me.txtPostPartumContact = New Garvefen.ISOTextBox()
        Me.IsoLabel15 = New Garvefen.ISOLabel()
        Me.txtLDPhone = New Garvefen.ISOTextBox()
        Me.txtLDContact = New Garvefen.ISOTextBox()
        Me.IsoLabel14 = New Garvefen.ISOLabel()
        Me.txtPerinatologyPhone = New Garvefen.ISOTextBox()
        Me.txtPerinatologyContact = New Garvefen.ISOTextBox()
        Me.IsoLabel7 = New Garvefen.ISOLabel()
        Me.txtMainPhone = New Garvefen.ISOTextBox()
        Me.txtMainContact = New Garvefen.ISOTextBox()
        Me.IsoLabel6 = New Garvefen.ISOLabel()
        CType(Me.txtDirectionsTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVermontOxCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStateHospitalCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbContactInfo.SuspendLayout()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZip4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZip5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWebSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddressLine2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAddressLine1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRegionServed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHospitalD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.chkInOurGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.IsoLabel20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNurseryPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNurseryContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNICUPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNICUContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPostPartumPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPostPartumContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLDPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLDContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerinatologyPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerinatologyContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMainPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMainContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtDirectionsTo
        '
        Me.txtDirectionsTo.BackColor = System.Drawing.Color.White
        Me.txtDirectionsTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDirectionsTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDirectionsTo.Location = New System.Drawing.Point(121, 468)
        Me.txtDirectionsTo.MaxLength = 5000
        Me.txtDirectionsTo.Multiline = True
        Me.txtDirectionsTo.Name = "txtDirectionsTo"
        Me.txtDirectionsTo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDirectionsTo.Size = New System.Drawing.Size(443, 37)
        Me.txtDirectionsTo.TabIndex = 9
        Me.txtDirectionsTo.Tag = Nothing
        Me.txtDirectionsTo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel12
        '
        Me.IsoLabel12.AutoSize = True
        Me.IsoLabel12.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel12.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel12.Location = New System.Drawing.Point(31, 470)
        Me.IsoLabel12.Name = "IsoLabel12"
        Me.IsoLabel12.Size = New System.Drawing.Size(87, 13)
        Me.IsoLabel12.TabIndex = 212
        Me.IsoLabel12.Tag = Nothing
        Me.IsoLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel12.Value = "Directions To:"
        Me.IsoLabel12.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel12.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtVermontOxCode
        '
        Me.txtVermontOxCode.BackColor = System.Drawing.Color.White
        Me.txtVermontOxCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVermontOxCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVermontOxCode.Location = New System.Drawing.Point(470, 140)
        Me.txtVermontOxCode.MaxLength = 9
        Me.txtVermontOxCode.Name = "txtVermontOxCode"
        Me.txtVermontOxCode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtVermontOxCode.Size = New System.Drawing.Size(85, 18)
        Me.txtVermontOxCode.TabIndex = 6
        Me.txtVermontOxCode.Tag = Nothing
        Me.txtVermontOxCode.Value = ""
        Me.txtVermontOxCode.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(353, 143)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(115, 13)
        Me.IsoLabel3.TabIndex = 210
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.Value = "Vermont Oxford ID:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtStateHospitalCode
        '
        Me.txtStateHospitalCode.BackColor = System.Drawing.Color.Cyan
        Me.txtStateHospitalCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStateHospitalCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStateHospitalCode.Location = New System.Drawing.Point(470, 71)
        Me.txtStateHospitalCode.MaxLength = 30
        Me.txtStateHospitalCode.Name = "txtStateHospitalCode"
        Me.txtStateHospitalCode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStateHospitalCode.Size = New System.Drawing.Size(82, 18)
        Me.txtStateHospitalCode.TabIndex = 1
        Me.txtStateHospitalCode.Tag = Nothing
        Me.txtStateHospitalCode.Value = ""
        Me.txtStateHospitalCode.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.AutoSize = True
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(343, 73)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(124, 13)
        Me.IsoLabel2.TabIndex = 209
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.Value = "State Hospital Code:"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.Cyan
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(117, 103)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtName.Size = New System.Drawing.Size(267, 18)
        Me.txtName.TabIndex = 2
        Me.txtName.Tag = Nothing
        Me.txtName.Value = ""
        Me.txtName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(71, 105)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(43, 13)
        Me.IsoLabel1.TabIndex = 208
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "Name:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'gbContactInfo
        '
        Me.gbContactInfo.BackColor = System.Drawing.Color.Transparent
        Me.gbContactInfo.Controls.Add(Me.IsoLabel13)
        Me.gbContactInfo.Controls.Add(Me.txtZip4)
        Me.gbContactInfo.Controls.Add(Me.txtZip5)
        Me.gbContactInfo.Controls.Add(Me.lblCounty)
        Me.gbContactInfo.Controls.Add(Me.cmbState)
        Me.gbContactInfo.Controls.Add(Me.txtWebSite)
        Me.gbContactInfo.Controls.Add(Me.IsoLabel10)
        Me.gbContactInfo.Controls.Add(Me.txtCity)
        Me.gbContactInfo.Controls.Add(Me.IsoLabel9)
        Me.gbContactInfo.Controls.Add(Me.txtFax)
        Me.gbContactInfo.Controls.Add(Me.IsoLabel8)
        Me.gbContactInfo.Controls.Add(Me.txtAddressLine2)
        Me.gbContactInfo.Controls.Add(Me.IsoLabel5)
        Me.gbContactInfo.Controls.Add(Me.txtAddressLine1)
        Me.gbContactInfo.Controls.Add(Me.IsoLabel4)
        Me.gbContactInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbContactInfo.Location = New System.Drawing.Point(23, 186)
        Me.gbContactInfo.Name = "gbContactInfo"
        Me.gbContactInfo.Size = New System.Drawing.Size(422, 236)
        Me.gbContactInfo.TabIndex = 7
        Me.gbContactInfo.TabStop = False
        Me.gbContactInfo.Text = "Address"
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
        Me.txtZip4.TabIndex = 5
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
        Me.txtZip5.TabIndex = 4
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
        Me.cmbState.TabIndex = 3
        Me.cmbState.Tag = Nothing
        Me.cmbState.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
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
        Me.txtWebSite.TabIndex = 6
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
        Me.txtFax.Location = New System.Drawing.Point(116, 190)
        Me.txtFax.MaxLength = 20
        Me.txtFax.Name = "txtFax"
        Me.txtFax.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFax.Size = New System.Drawing.Size(147, 18)
        Me.txtFax.TabIndex = 7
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
        Me.IsoLabel8.Location = New System.Drawing.Point(80, 192)
        Me.IsoLabel8.Name = "IsoLabel8"
        Me.IsoLabel8.Size = New System.Drawing.Size(37, 13)
        Me.IsoLabel8.TabIndex = 119
        Me.IsoLabel8.Tag = Nothing
        Me.IsoLabel8.Value = "Fax #:"
        Me.IsoLabel8.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel8.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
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
        'chkActive
        '
        Me.chkActive.BackColor = System.Drawing.Color.Transparent
        Me.chkActive.BorderColor = System.Drawing.Color.Transparent
        Me.chkActive.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActive.ForeColor = System.Drawing.Color.Black
        Me.chkActive.Location = New System.Drawing.Point(459, 105)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Padding = New System.Windows.Forms.Padding(1)
        Me.chkActive.ReadOnly = False
        Me.chkActive.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkActive.Size = New System.Drawing.Size(96, 21)
        Me.chkActive.TabIndex = 3
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        Me.chkActive.Value = Nothing
        '
        'txtRegionServed
        '
        Me.txtRegionServed.BackColor = System.Drawing.Color.White
        Me.txtRegionServed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegionServed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegionServed.Location = New System.Drawing.Point(117, 140)
        Me.txtRegionServed.MaxLength = 30
        Me.txtRegionServed.Name = "txtRegionServed"
        Me.txtRegionServed.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRegionServed.Size = New System.Drawing.Size(212, 18)
        Me.txtRegionServed.TabIndex = 5
        Me.txtRegionServed.Tag = Nothing
        Me.txtRegionServed.Value = ""
        Me.txtRegionServed.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(23, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 13)
        Me.Label5.TabIndex = 207
        Me.Label5.Tag = Nothing
        Me.Label5.Value = "Region Served:"
        Me.Label5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtHospitalD
        '
        Me.txtHospitalD.BackColor = System.Drawing.Color.Cyan
        Me.txtHospitalD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHospitalD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHospitalD.Location = New System.Drawing.Point(117, 69)
        Me.txtHospitalD.MaxLength = 9
        Me.txtHospitalD.Name = "txtHospitalD"
        Me.txtHospitalD.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHospitalD.Size = New System.Drawing.Size(82, 18)
        Me.txtHospitalD.TabIndex = 0
        Me.txtHospitalD.Tag = Nothing
        Me.txtHospitalD.Value = ""
        Me.txtHospitalD.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(42, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 206
        Me.Label1.Tag = Nothing
        Me.Label1.Value = "Hospital ID:"
        Me.Label1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(888, 573)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 200
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(337, 573)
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
        Me.cmdDelete.Location = New System.Drawing.Point(423, 573)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(70, 23)
        Me.cmdDelete.TabIndex = 199
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(630, 573)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 198
        Me.cmdClose.Text = "Cancel And Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(509, 573)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 195
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(251, 573)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(70, 23)
        Me.cmdNew.TabIndex = 197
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
        Me.lblUpdatedOn.Location = New System.Drawing.Point(524, 540)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
        Me.lblUpdatedOn.TabIndex = 205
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
        Me.lblUpdatedBy.Location = New System.Drawing.Point(417, 540)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
        Me.lblUpdatedBy.TabIndex = 204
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
        Me.label999.Location = New System.Drawing.Point(501, 540)
        Me.label999.Name = "label999"
        Me.label999.Size = New System.Drawing.Size(25, 13)
        Me.label999.TabIndex = 203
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
        Me.label.Location = New System.Drawing.Point(315, 540)
        Me.label.Name = "label"
        Me.label.Size = New System.Drawing.Size(109, 13)
        Me.label.TabIndex = 202
        Me.label.Tag = Nothing
        Me.label.Value = "Last Updated By: "
        Me.label.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.label.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(182, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(618, 24)
        Me.lblHeader.TabIndex = 201
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Hospital Information"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkInOurGroup)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(592, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(268, 87)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Our Group/Corporation"
        '
        'chkInOurGroup
        '
        Me.chkInOurGroup.BackColor = System.Drawing.Color.Transparent
        Me.chkInOurGroup.BorderColor = System.Drawing.Color.Transparent
        Me.chkInOurGroup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkInOurGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInOurGroup.ForeColor = System.Drawing.Color.Black
        Me.chkInOurGroup.Location = New System.Drawing.Point(34, 28)
        Me.chkInOurGroup.Name = "chkInOurGroup"
        Me.chkInOurGroup.Padding = New System.Windows.Forms.Padding(1)
        Me.chkInOurGroup.ReadOnly = False
        Me.chkInOurGroup.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkInOurGroup.Size = New System.Drawing.Size(126, 21)
        Me.chkInOurGroup.TabIndex = 0
        Me.chkInOurGroup.Text = "In Our Group"
        Me.chkInOurGroup.UseVisualStyleBackColor = True
        Me.chkInOurGroup.Value = Nothing
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.IsoLabel20)
        Me.GroupBox2.Controls.Add(Me.IsoLabel19)
        Me.GroupBox2.Controls.Add(Me.txtNurseryPhone)
        Me.GroupBox2.Controls.Add(Me.txtNurseryContact)
        Me.GroupBox2.Controls.Add(Me.IsoLabel17)
        Me.GroupBox2.Controls.Add(Me.txtNICUPhone)
        Me.GroupBox2.Controls.Add(Me.txtNICUContact)
        Me.GroupBox2.Controls.Add(Me.IsoLabel16)
        Me.GroupBox2.Controls.Add(Me.txtPostPartumPhone)
        Me.GroupBox2.Controls.Add(Me.txtPostPartumContact)
        Me.GroupBox2.Controls.Add(Me.IsoLabel15)
        Me.GroupBox2.Controls.Add(Me.txtLDPhone)
        Me.GroupBox2.Controls.Add(Me.txtLDContact)
        Me.GroupBox2.Controls.Add(Me.IsoLabel14)
        Me.GroupBox2.Controls.Add(Me.txtPerinatologyPhone)
        Me.GroupBox2.Controls.Add(Me.txtPerinatologyContact)
        Me.GroupBox2.Controls.Add(Me.IsoLabel7)
        Me.GroupBox2.Controls.Add(Me.txtMainPhone)
        Me.GroupBox2.Controls.Add(Me.txtMainContact)
        Me.GroupBox2.Controls.Add(Me.IsoLabel6)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(483, 186)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(471, 264)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Department Contacts"
        '
        'IsoLabel20
        '
        Me.IsoLabel20.AutoSize = True
        Me.IsoLabel20.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel20.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel20.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel20.Location = New System.Drawing.Point(314, 16)
        Me.IsoLabel20.Name = "IsoLabel20"
        Me.IsoLabel20.Size = New System.Drawing.Size(38, 13)
        Me.IsoLabel20.TabIndex = 138
        Me.IsoLabel20.Tag = Nothing
        Me.IsoLabel20.Value = "Phone"
        Me.IsoLabel20.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel20.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel19
        '
        Me.IsoLabel19.AutoSize = True
        Me.IsoLabel19.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel19.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel19.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel19.Location = New System.Drawing.Point(139, 16)
        Me.IsoLabel19.Name = "IsoLabel19"
        Me.IsoLabel19.Size = New System.Drawing.Size(35, 13)
        Me.IsoLabel19.TabIndex = 137
        Me.IsoLabel19.Tag = Nothing
        Me.IsoLabel19.Value = "Name"
        Me.IsoLabel19.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel19.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtNurseryPhone
        '
        Me.txtNurseryPhone.BackColor = System.Drawing.Color.White
        Me.txtNurseryPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNurseryPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNurseryPhone.Location = New System.Drawing.Point(299, 220)
        Me.txtNurseryPhone.MaxLength = 20
        Me.txtNurseryPhone.Name = "txtNurseryPhone"
        Me.txtNurseryPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNurseryPhone.Size = New System.Drawing.Size(142, 18)
        Me.txtNurseryPhone.TabIndex = 135
        Me.txtNurseryPhone.Tag = Nothing
        Me.txtNurseryPhone.Value = ""
        Me.txtNurseryPhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtNurseryContact
        '
        Me.txtNurseryContact.BackColor = System.Drawing.Color.White
        Me.txtNurseryContact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNurseryContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNurseryContact.Location = New System.Drawing.Point(106, 220)
        Me.txtNurseryContact.MaxLength = 20
        Me.txtNurseryContact.Name = "txtNurseryContact"
        Me.txtNurseryContact.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNurseryContact.Size = New System.Drawing.Size(182, 18)
        Me.txtNurseryContact.TabIndex = 133
        Me.txtNurseryContact.Tag = Nothing
        Me.txtNurseryContact.Value = ""
        Me.txtNurseryContact.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel17
        '
        Me.IsoLabel17.AutoSize = True
        Me.IsoLabel17.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel17.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel17.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel17.Location = New System.Drawing.Point(61, 223)
        Me.IsoLabel17.Name = "IsoLabel17"
        Me.IsoLabel17.Size = New System.Drawing.Size(46, 13)
        Me.IsoLabel17.TabIndex = 134
        Me.IsoLabel17.Tag = Nothing
        Me.IsoLabel17.Value = "Nursery:"
        Me.IsoLabel17.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel17.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtNICUPhone
        '
        Me.txtNICUPhone.BackColor = System.Drawing.Color.White
        Me.txtNICUPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNICUPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNICUPhone.Location = New System.Drawing.Point(299, 184)
        Me.txtNICUPhone.MaxLength = 20
        Me.txtNICUPhone.Name = "txtNICUPhone"
        Me.txtNICUPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNICUPhone.Size = New System.Drawing.Size(142, 18)
        Me.txtNICUPhone.TabIndex = 132
        Me.txtNICUPhone.Tag = Nothing
        Me.txtNICUPhone.Value = ""
        Me.txtNICUPhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtNICUContact
        '
        Me.txtNICUContact.BackColor = System.Drawing.Color.White
        Me.txtNICUContact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNICUContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNICUContact.Location = New System.Drawing.Point(106, 184)
        Me.txtNICUContact.MaxLength = 20
        Me.txtNICUContact.Name = "txtNICUContact"
        Me.txtNICUContact.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNICUContact.Size = New System.Drawing.Size(182, 18)
        Me.txtNICUContact.TabIndex = 130
        Me.txtNICUContact.Tag = Nothing
        Me.txtNICUContact.Value = ""
        Me.txtNICUContact.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel16
        '
        Me.IsoLabel16.AutoSize = True
        Me.IsoLabel16.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel16.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel16.Location = New System.Drawing.Point(61, 187)
        Me.IsoLabel16.Name = "IsoLabel16"
        Me.IsoLabel16.Size = New System.Drawing.Size(36, 13)
        Me.IsoLabel16.TabIndex = 131
        Me.IsoLabel16.Tag = Nothing
        Me.IsoLabel16.Value = "NICU:"
        Me.IsoLabel16.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel16.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPostPartumPhone
        '
        Me.txtPostPartumPhone.BackColor = System.Drawing.Color.White
        Me.txtPostPartumPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPostPartumPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPostPartumPhone.Location = New System.Drawing.Point(299, 148)
        Me.txtPostPartumPhone.MaxLength = 20
        Me.txtPostPartumPhone.Name = "txtPostPartumPhone"
        Me.txtPostPartumPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPostPartumPhone.Size = New System.Drawing.Size(142, 18)
        Me.txtPostPartumPhone.TabIndex = 129
        Me.txtPostPartumPhone.Tag = Nothing
        Me.txtPostPartumPhone.Value = ""
        Me.txtPostPartumPhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPostPartumContact
        '
        Me.txtPostPartumContact.BackColor = System.Drawing.Color.White
        Me.txtPostPartumContact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPostPartumContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPostPartumContact.Location = New System.Drawing.Point(106, 148)
        Me.txtPostPartumContact.MaxLength = 20
        Me.txtPostPartumContact.Name = "txtPostPartumContact"
        Me.txtPostPartumContact.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPostPartumContact.Size = New System.Drawing.Size(182, 18)
        Me.txtPostPartumContact.TabIndex = 127
        Me.txtPostPartumContact.Tag = Nothing
        Me.txtPostPartumContact.Value = ""
        Me.txtPostPartumContact.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel15
        '
        Me.IsoLabel15.AutoSize = True
        Me.IsoLabel15.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel15.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel15.Location = New System.Drawing.Point(38, 151)
        Me.IsoLabel15.Name = "IsoLabel15"
        Me.IsoLabel15.Size = New System.Drawing.Size(67, 13)
        Me.IsoLabel15.TabIndex = 128
        Me.IsoLabel15.Tag = Nothing
        Me.IsoLabel15.Value = "Post Partum:"
        Me.IsoLabel15.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel15.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtLDPhone
        '
        Me.txtLDPhone.BackColor = System.Drawing.Color.White
        Me.txtLDPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLDPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLDPhone.Location = New System.Drawing.Point(299, 112)
        Me.txtLDPhone.MaxLength = 20
        Me.txtLDPhone.Name = "txtLDPhone"
        Me.txtLDPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLDPhone.Size = New System.Drawing.Size(142, 18)
        Me.txtLDPhone.TabIndex = 126
        Me.txtLDPhone.Tag = Nothing
        Me.txtLDPhone.Value = ""
        Me.txtLDPhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtLDContact
        '
        Me.txtLDContact.BackColor = System.Drawing.Color.White
        Me.txtLDContact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLDContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLDContact.Location = New System.Drawing.Point(106, 112)
        Me.txtLDContact.MaxLength = 20
        Me.txtLDContact.Name = "txtLDContact"
        Me.txtLDContact.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLDContact.Size = New System.Drawing.Size(182, 18)
        Me.txtLDContact.TabIndex = 124
        Me.txtLDContact.Tag = Nothing
        Me.txtLDContact.Value = ""
        Me.txtLDContact.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel14
        '
        Me.IsoLabel14.AutoSize = True
        Me.IsoLabel14.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel14.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel14.Location = New System.Drawing.Point(20, 115)
        Me.IsoLabel14.Name = "IsoLabel14"
        Me.IsoLabel14.Size = New System.Drawing.Size(80, 13)
        Me.IsoLabel14.TabIndex = 125
        Me.IsoLabel14.Tag = Nothing
        Me.IsoLabel14.Value = "Labor/Delivery:"
        Me.IsoLabel14.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel14.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPerinatologyPhone
        '
        Me.txtPerinatologyPhone.BackColor = System.Drawing.Color.White
        Me.txtPerinatologyPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPerinatologyPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerinatologyPhone.Location = New System.Drawing.Point(299, 76)
        Me.txtPerinatologyPhone.MaxLength = 20
        Me.txtPerinatologyPhone.Name = "txtPerinatologyPhone"
        Me.txtPerinatologyPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPerinatologyPhone.Size = New System.Drawing.Size(142, 18)
        Me.txtPerinatologyPhone.TabIndex = 123
        Me.txtPerinatologyPhone.Tag = Nothing
        Me.txtPerinatologyPhone.Value = ""
        Me.txtPerinatologyPhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPerinatologyContact
        '
        Me.txtPerinatologyContact.BackColor = System.Drawing.Color.White
        Me.txtPerinatologyContact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPerinatologyContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerinatologyContact.Location = New System.Drawing.Point(106, 76)
        Me.txtPerinatologyContact.MaxLength = 20
        Me.txtPerinatologyContact.Name = "txtPerinatologyContact"
        Me.txtPerinatologyContact.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPerinatologyContact.Size = New System.Drawing.Size(182, 18)
        Me.txtPerinatologyContact.TabIndex = 121
        Me.txtPerinatologyContact.Tag = Nothing
        Me.txtPerinatologyContact.Value = ""
        Me.txtPerinatologyContact.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel7
        '
        Me.IsoLabel7.AutoSize = True
        Me.IsoLabel7.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel7.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel7.Location = New System.Drawing.Point(32, 79)
        Me.IsoLabel7.Name = "IsoLabel7"
        Me.IsoLabel7.Size = New System.Drawing.Size(68, 13)
        Me.IsoLabel7.TabIndex = 122
        Me.IsoLabel7.Tag = Nothing
        Me.IsoLabel7.Value = "Perinatology:"
        Me.IsoLabel7.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel7.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMainPhone
        '
        Me.txtMainPhone.BackColor = System.Drawing.Color.White
        Me.txtMainPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMainPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMainPhone.Location = New System.Drawing.Point(299, 41)
        Me.txtMainPhone.MaxLength = 20
        Me.txtMainPhone.Name = "txtMainPhone"
        Me.txtMainPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMainPhone.Size = New System.Drawing.Size(142, 18)
        Me.txtMainPhone.TabIndex = 120
        Me.txtMainPhone.Tag = Nothing
        Me.txtMainPhone.Value = ""
        Me.txtMainPhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMainContact
        '
        Me.txtMainContact.BackColor = System.Drawing.Color.White
        Me.txtMainContact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMainContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMainContact.Location = New System.Drawing.Point(106, 40)
        Me.txtMainContact.MaxLength = 20
        Me.txtMainContact.Name = "txtMainContact"
        Me.txtMainContact.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMainContact.Size = New System.Drawing.Size(182, 18)
        Me.txtMainContact.TabIndex = 118
        Me.txtMainContact.Tag = Nothing
        Me.txtMainContact.Value = ""
        Me.txtMainContact.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel6
        '
        Me.IsoLabel6.AutoSize = True
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(70, 44)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(33, 13)
        Me.IsoLabel6.TabIndex = 119
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.Value = "Main:"
        Me.IsoLabel6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmHospital
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(982, 630)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtDirectionsTo)
        Me.Controls.Add(Me.IsoLabel12)
        Me.Controls.Add(Me.txtVermontOxCode)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.txtStateHospitalCode)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.gbContactInfo)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.txtRegionServed)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtHospitalD)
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
        Me.Name = "frmHospital"
        Me.Text = "Hospital Information"
        CType(Me.txtDirectionsTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVermontOxCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStateHospitalCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbContactInfo.ResumeLayout(False)
        Me.gbContactInfo.PerformLayout()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtZip4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtZip5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCounty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWebSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddressLine2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAddressLine1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRegionServed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHospitalD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.chkInOurGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.IsoLabel20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNurseryPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNurseryContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNICUPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNICUContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPostPartumPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPostPartumContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLDPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLDContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerinatologyPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerinatologyContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMainPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMainContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDirectionsTo As Garvefen.ISOTextBox
    Public WithEvents IsoLabel12 As Garvefen.ISOLabel
    Friend WithEvents txtVermontOxCode As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel3 As Garvefen.ISOLabel
    Friend WithEvents txtStateHospitalCode As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel2 As Garvefen.ISOLabel
    Friend WithEvents txtName As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel1 As Garvefen.ISOLabel
    Friend WithEvents gbContactInfo As System.Windows.Forms.GroupBox
    Protected WithEvents IsoLabel13 As Garvefen.ISOLabel
    Friend WithEvents txtZip4 As Garvefen.ISOTextBox
    Friend WithEvents txtZip5 As Garvefen.ISOTextBox
    Protected WithEvents lblCounty As Garvefen.ISOLabel
    Public WithEvents cmbState As Garvefen.NNM.ISOComboBox
    Friend WithEvents txtWebSite As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel10 As Garvefen.ISOLabel
    Friend WithEvents txtCity As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel9 As Garvefen.ISOLabel
    Friend WithEvents txtFax As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel8 As Garvefen.ISOLabel
    Friend WithEvents txtAddressLine2 As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel5 As Garvefen.ISOLabel
    Friend WithEvents txtAddressLine1 As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel4 As Garvefen.ISOLabel
    Friend WithEvents chkActive As Garvefen.ISOCheckbox
    Friend WithEvents txtRegionServed As Garvefen.ISOTextBox
    Protected WithEvents Label5 As Garvefen.ISOLabel
    Friend WithEvents txtHospitalD As Garvefen.ISOTextBox
    Protected WithEvents Label1 As Garvefen.ISOLabel
    Protected WithEvents cmdHelp As Garvefen.ISOButton
    Protected WithEvents cmdSave As Garvefen.ISOButton
    Protected WithEvents cmdDelete As Garvefen.ISOButton
    Protected WithEvents cmdClose As Garvefen.ISOButton
    Protected WithEvents cmdSaveAndClose As Garvefen.ISOButton
    Protected WithEvents cmdNew As Garvefen.ISOButton
    Protected WithEvents lblUpdatedOn As Garvefen.ISOLabel
    Protected WithEvents lblUpdatedBy As Garvefen.ISOLabel
    Protected WithEvents label999 As Garvefen.ISOLabel
    Protected WithEvents label As Garvefen.ISOLabel
    Protected WithEvents lblHeader As Garvefen.ISOLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInOurGroup As Garvefen.ISOCheckbox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Protected WithEvents IsoLabel20 As Garvefen.ISOLabel
    Protected WithEvents IsoLabel19 As Garvefen.ISOLabel
    Friend WithEvents txtNurseryPhone As Garvefen.ISOTextBox
    Friend WithEvents txtNurseryContact As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel17 As Garvefen.ISOLabel
    Friend WithEvents txtNICUPhone As Garvefen.ISOTextBox
    Friend WithEvents txtNICUContact As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel16 As Garvefen.ISOLabel
    Friend WithEvents txtPostPartumPhone As Garvefen.ISOTextBox
    Friend WithEvents txtPostPartumContact As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel15 As Garvefen.ISOLabel
    Friend WithEvents txtLDPhone As Garvefen.ISOTextBox
    Friend WithEvents txtLDContact As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel14 As Garvefen.ISOLabel
    Friend WithEvents txtPerinatologyPhone As Garvefen.ISOTextBox
    Friend WithEvents txtPerinatologyContact As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel7 As Garvefen.ISOLabel
    Friend WithEvents txtMainPhone As Garvefen.ISOTextBox
    Friend WithEvents txtMainContact As Garvefen.ISOTextBox
    Protected WithEvents IsoLabel6 As Garvefen.ISOLabel
End Class
End Namespace
