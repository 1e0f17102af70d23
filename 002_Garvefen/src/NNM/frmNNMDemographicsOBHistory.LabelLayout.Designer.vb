Namespace NNM
Partial Class frmNNMDemographicsOBHistory
    Inherits frmNNMPtBase

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNNMDemographicsOBHistory))
        CType(Me.IsoLabel67, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.IsoLabel79, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel77, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel76, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel75, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel74, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel73, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInsideCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBcounty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBcountry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZip4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtApmtNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDBstate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZip5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStreetAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel65, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtFatherEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel95, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFatherPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel94, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFatherFirstName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFatherLastName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNext5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpVerify.SuspendLayout()
        CType(Me.grdDataVerifications, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoButton5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSettings.SuspendLayout()
        CType(Me.chkShowMonitorsInterface, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcMain
        '
        '
        'Label1
        '
        'tpKey
        '
        Me.tpKey.Size = New System.Drawing.Size(966, 483)
        '
        'cmdGrowthChart
        '
        'IsoLabel25
        '
        Me.IsoLabel25.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel25.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel25.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel25.Location = New System.Drawing.Point(98, 206)
        Me.IsoLabel25.Name = "IsoLabel25"
        Me.IsoLabel25.Size = New System.Drawing.Size(56, 16)
        '
        'cmbSizeVsGA
        '
        '
        'IsoLabel24
        '
        Me.IsoLabel24.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel24.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel24.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel24.Location = New System.Drawing.Point(832, 22)
        Me.IsoLabel24.Name = "IsoLabel24"
        Me.IsoLabel24.Size = New System.Drawing.Size(107, 16)
        '
        'cmbDBBirthHospital
        '
        '
        'GroupBox3
        '
        '
        'IsoLabel23
        '
        Me.IsoLabel23.AutoSize = True
        Me.IsoLabel23.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel23.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel23.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel23.Location = New System.Drawing.Point(458, 264)
        Me.IsoLabel23.Name = "IsoLabel23"
        Me.IsoLabel23.Size = New System.Drawing.Size(68, 14)
        '
        'cmbBasisOfGestationalAge
        '
        '
        'IsoLabel22
        '
        Me.IsoLabel22.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel22.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel22.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel22.Location = New System.Drawing.Point(19, 263)
        Me.IsoLabel22.Name = "IsoLabel22"
        Me.IsoLabel22.Size = New System.Drawing.Size(78, 14)
        '
        'txtGA
        '
        '
        'cmdBallard
        '
        '
        'gbString
        '
        '
        'IsoLabel21
        '
        Me.IsoLabel21.AutoSize = True
        Me.IsoLabel21.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel21.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel21.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel21.Location = New System.Drawing.Point(457, 59)
        Me.IsoLabel21.Name = "IsoLabel21"
        Me.IsoLabel21.Size = New System.Drawing.Size(23, 14)
        '
        'txtBirthWeightOz
        '
        '
        'IsoLabel20
        '
        Me.IsoLabel20.AutoSize = True
        Me.IsoLabel20.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel20.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel20.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel20.Location = New System.Drawing.Point(332, 59)
        Me.IsoLabel20.Name = "IsoLabel20"
        Me.IsoLabel20.Size = New System.Drawing.Size(45, 14)
        '
        'txtBirthWeightLbs
        '
        '
        'txtBirthWeight
        '
        '
        'IsoLabel19
        '
        Me.IsoLabel19.AutoSize = True
        Me.IsoLabel19.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel19.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel19.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel19.Location = New System.Drawing.Point(11, 59)
        Me.IsoLabel19.Name = "IsoLabel19"
        Me.IsoLabel19.Size = New System.Drawing.Size(87, 14)
        '
        'txtOutOfTotalBirths
        '
        '
        'IsoLabel17
        '
        Me.IsoLabel17.AutoSize = True
        Me.IsoLabel17.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel17.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel17.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel17.Location = New System.Drawing.Point(20, 17)
        Me.IsoLabel17.Name = "IsoLabel17"
        Me.IsoLabel17.Size = New System.Drawing.Size(78, 14)
        '
        'IsoLabel15
        '
        Me.IsoLabel15.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel15.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel15.Location = New System.Drawing.Point(505, 17)
        Me.IsoLabel15.Name = "IsoLabel15"
        Me.IsoLabel15.Size = New System.Drawing.Size(108, 14)
        '
        'txtBirthOrder
        '
        '
        'GroupBox1
        '
        '
        'txtSSN
        '
        '
        'IsoLabel6
        '
        Me.IsoLabel6.AutoSize = True
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(583, 52)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(30, 14)
        '
        'lblAlternateID
        '
        '
        'txtAlternateID
        '
        '
        'txtBandNumber
        '
        '
        'lblBandNumber
        '
        '
        'txtMedicalRecordNumber
        '
        '
        'IsoLabel8
        '
        Me.IsoLabel8.AutoSize = True
        Me.IsoLabel8.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel8.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel8.Location = New System.Drawing.Point(192, 52)
        Me.IsoLabel8.Name = "IsoLabel8"
        Me.IsoLabel8.Size = New System.Drawing.Size(48, 14)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(30, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 14)
        '
        'cmbDBGender
        '
        '
        'cmdNext
        '
        '
        'tmBirthTime
        '
        '
        'dtBirthDate
        '
        Me.dtBirthDate.ImagePadding = New System.Windows.Forms.Padding(0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(586, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 14)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(36, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 14)
        '
        'gbName
        '
        '
        'txtAlsKnownAs
        '
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(402, 56)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(73, 14)
        '
        'txtFirstName
        '
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(410, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 14)
        '
        'txtMiddleName
        '
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(84, 56)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(14, 14)
        '
        'txtLastName
        '
        '
        'IsoLabel10
        '
        Me.IsoLabel10.AutoSize = True
        Me.IsoLabel10.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel10.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel10.Location = New System.Drawing.Point(380, 264)
        Me.IsoLabel10.Name = "IsoLabel10"
        Me.IsoLabel10.Size = New System.Drawing.Size(54, 14)
        '
        'tpInfant
        '
        Me.tpInfant.Size = New System.Drawing.Size(966, 483)
        '
        'GroupBox15
        '
        '
        'IsoLabel91
        '
        Me.IsoLabel91.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel91.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel91.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel91.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel91.Location = New System.Drawing.Point(830, 468)
        Me.IsoLabel91.Name = "IsoLabel91"
        Me.IsoLabel91.Size = New System.Drawing.Size(48, 14)
        '
        'IsoLabel92
        '
        Me.IsoLabel92.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel92.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel92.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel92.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel92.Location = New System.Drawing.Point(731, 468)
        Me.IsoLabel92.Name = "IsoLabel92"
        Me.IsoLabel92.Size = New System.Drawing.Size(42, 14)
        '
        'IsoLabel93
        '
        Me.IsoLabel93.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel93.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel93.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel93.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel93.Location = New System.Drawing.Point(11, 468)
        Me.IsoLabel93.Name = "IsoLabel93"
        Me.IsoLabel93.Size = New System.Drawing.Size(138, 14)
        '
        'IsoLabel90
        '
        Me.IsoLabel90.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel90.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel90.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel90.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel90.Location = New System.Drawing.Point(17, 411)
        Me.IsoLabel90.Name = "IsoLabel90"
        Me.IsoLabel90.Size = New System.Drawing.Size(149, 14)
        '
        'GroupBox14
        '
        '
        'IsoLabel78
        '
        Me.IsoLabel78.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel78.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel78.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel78.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel78.Location = New System.Drawing.Point(12, 369)
        Me.IsoLabel78.Name = "IsoLabel78"
        Me.IsoLabel78.Size = New System.Drawing.Size(83, 14)
        '
        'IsoLabel88
        '
        Me.IsoLabel88.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel88.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel88.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel88.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel88.Location = New System.Drawing.Point(726, 369)
        Me.IsoLabel88.Name = "IsoLabel88"
        Me.IsoLabel88.Size = New System.Drawing.Size(43, 14)
        '
        'IsoLabel89
        '
        Me.IsoLabel89.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel89.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel89.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel89.Location = New System.Drawing.Point(826, 369)
        Me.IsoLabel89.Name = "IsoLabel89"
        Me.IsoLabel89.Size = New System.Drawing.Size(45, 14)
        '
        'grdResuscitations
        '
        '
        'grdRaces
        '
        '
        'tmMembraneRuptureTime
        '
        '
        'dtMembraneRuptureDate
        '
        '
        'IsoLabel35
        '
        Me.IsoLabel35.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel35.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel35.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel35.Location = New System.Drawing.Point(441, 23)
        Me.IsoLabel35.Name = "IsoLabel35"
        Me.IsoLabel35.Size = New System.Drawing.Size(172, 24)
        '
        'IsoLabel36
        '
        Me.IsoLabel36.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel36.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel36.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel36.Location = New System.Drawing.Point(828, 16)
        Me.IsoLabel36.Name = "IsoLabel36"
        Me.IsoLabel36.Size = New System.Drawing.Size(88, 32)
        '
        'GroupBox8
        '
        '
        'chkFluidMeconium
        '
        '
        'chkFluidBlood
        '
        '
        'chkFluidClear
        '
        '
        'GroupBox7
        '
        '
        'IsoLabel34
        '
        Me.IsoLabel34.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel34.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel34.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel34.Location = New System.Drawing.Point(411, 17)
        Me.IsoLabel34.Name = "IsoLabel34"
        Me.IsoLabel34.Size = New System.Drawing.Size(217, 24)
        '
        'IsoLabel67
        '
        Me.IsoLabel67.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel67.Value = "Alt Phone:"
        Me.IsoLabel67.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel67.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox11.Controls.Add(Me.IsoLabel79)
        Me.GroupBox11.Controls.Add(Me.IsoLabel77)
        Me.GroupBox11.Controls.Add(Me.IsoLabel76)
        Me.GroupBox11.Controls.Add(Me.IsoLabel75)
        Me.GroupBox11.Controls.Add(Me.IsoLabel74)
        Me.GroupBox11.Controls.Add(Me.IsoLabel73)
        Me.GroupBox11.Controls.Add(Me.chkInsideCity)
        Me.GroupBox11.Controls.Add(Me.cmbDBcounty)
        Me.GroupBox11.Controls.Add(Me.cmbDBcountry)
        Me.GroupBox11.Controls.Add(Me.txtZip4)
        Me.GroupBox11.Controls.Add(Me.txtApmtNumber)
        Me.GroupBox11.Controls.Add(Me.cmbDBstate)
        Me.GroupBox11.Controls.Add(Me.txtZip5)
        Me.GroupBox11.Controls.Add(Me.txtCity)
        Me.GroupBox11.Controls.Add(Me.txtStreetAddress)
        Me.GroupBox11.Controls.Add(Me.IsoLabel65)
        Me.GroupBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(14, 22)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(574, 209)
        Me.GroupBox11.TabIndex = 0
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Address"
        '
        'IsoLabel79
        '
        Me.IsoLabel79.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel79.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel79.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel79.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel79.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel79.Location = New System.Drawing.Point(207, 142)
        Me.IsoLabel79.Name = "IsoLabel79"
        Me.IsoLabel79.Size = New System.Drawing.Size(94, 14)
        Me.IsoLabel79.TabIndex = 142
        Me.IsoLabel79.Tag = Nothing
        Me.IsoLabel79.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel79.Value = "Country"
        Me.IsoLabel79.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel79.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel77
        '
        Me.IsoLabel77.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel77.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel77.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel77.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel77.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel77.Location = New System.Drawing.Point(442, 101)
        Me.IsoLabel77.Name = "IsoLabel77"
        Me.IsoLabel77.Size = New System.Drawing.Size(43, 14)
        Me.IsoLabel77.TabIndex = 140
        Me.IsoLabel77.Tag = Nothing
        Me.IsoLabel77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel77.Value = "Zip"
        Me.IsoLabel77.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel77.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel76
        '
        Me.IsoLabel76.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel76.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel76.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel76.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel76.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel76.Location = New System.Drawing.Point(292, 101)
        Me.IsoLabel76.Name = "IsoLabel76"
        Me.IsoLabel76.Size = New System.Drawing.Size(94, 14)
        Me.IsoLabel76.TabIndex = 139
        Me.IsoLabel76.Tag = Nothing
        Me.IsoLabel76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel76.Value = "State"
        Me.IsoLabel76.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel76.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel75
        '
        Me.IsoLabel75.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel75.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel75.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel75.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel75.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel75.Location = New System.Drawing.Point(38, 142)
        Me.IsoLabel75.Name = "IsoLabel75"
        Me.IsoLabel75.Size = New System.Drawing.Size(94, 14)
        Me.IsoLabel75.TabIndex = 138
        Me.IsoLabel75.Tag = Nothing
        Me.IsoLabel75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel75.Value = "County"
        Me.IsoLabel75.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel75.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel74
        '
        Me.IsoLabel74.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel74.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel74.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel74.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel74.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel74.Location = New System.Drawing.Point(40, 101)
        Me.IsoLabel74.Name = "IsoLabel74"
        Me.IsoLabel74.Size = New System.Drawing.Size(94, 14)
        Me.IsoLabel74.TabIndex = 137
        Me.IsoLabel74.Tag = Nothing
        Me.IsoLabel74.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel74.Value = "City"
        Me.IsoLabel74.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel74.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel73
        '
        Me.IsoLabel73.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel73.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel73.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel73.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel73.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel73.Location = New System.Drawing.Point(40, 60)
        Me.IsoLabel73.Name = "IsoLabel73"
        Me.IsoLabel73.Size = New System.Drawing.Size(94, 14)
        Me.IsoLabel73.TabIndex = 136
        Me.IsoLabel73.Tag = Nothing
        Me.IsoLabel73.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel73.Value = "Apmt Number"
        Me.IsoLabel73.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel73.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkInsideCity
        '
        Me.chkInsideCity.AutoSize = True
        Me.chkInsideCity.BackColor = System.Drawing.Color.Transparent
        Me.chkInsideCity.BorderColor = System.Drawing.Color.Transparent
        Me.chkInsideCity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkInsideCity.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInsideCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInsideCity.ForeColor = System.Drawing.Color.Black
        Me.chkInsideCity.Location = New System.Drawing.Point(478, 158)
        Me.chkInsideCity.Name = "chkInsideCity"
        Me.chkInsideCity.Padding = New System.Windows.Forms.Padding(1)
        Me.chkInsideCity.ReadOnly = False
        Me.chkInsideCity.Size = New System.Drawing.Size(76, 19)
        Me.chkInsideCity.TabIndex = 8
        Me.chkInsideCity.Text = "Inside City"
        Me.chkInsideCity.UseVisualStyleBackColor = True
        Me.chkInsideCity.Value = Nothing
        Me.chkInsideCity.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkInsideCity.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDBcounty
        '
        Me.cmbDBcounty.AllowSpinLoop = False
        Me.cmbDBcounty.BackColor = System.Drawing.Color.White
        Me.cmbDBcounty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBcounty.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbDBcounty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBcounty.GapHeight = 0
        Me.cmbDBcounty.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBcounty.ItemsDisplayMember = ""
        Me.cmbDBcounty.ItemsValueMember = ""
        Me.cmbDBcounty.Location = New System.Drawing.Point(40, 158)
        Me.cmbDBcounty.MaxLength = 20
        Me.cmbDBcounty.Name = "cmbDBcounty"
        Me.cmbDBcounty.Size = New System.Drawing.Size(155, 18)
        Me.cmbDBcounty.TabIndex = 6
        Me.cmbDBcounty.Tag = Nothing
        Me.cmbDBcounty.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDBcountry
        '
        Me.cmbDBcountry.AllowSpinLoop = False
        Me.cmbDBcountry.BackColor = System.Drawing.Color.White
        Me.cmbDBcountry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBcountry.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDBcountry.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBcountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBcountry.GapHeight = 0
        Me.cmbDBcountry.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBcountry.ItemsDisplayMember = ""
        Me.cmbDBcountry.ItemsValueMember = ""
        Me.cmbDBcountry.Location = New System.Drawing.Point(209, 158)
        Me.cmbDBcountry.Name = "cmbDBcountry"
        Me.cmbDBcountry.Size = New System.Drawing.Size(227, 18)
        Me.cmbDBcountry.TabIndex = 7
        Me.cmbDBcountry.Tag = Nothing
        Me.cmbDBcountry.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtZip4
        '
        Me.txtZip4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtZip4.BackColor = System.Drawing.Color.White
        Me.txtZip4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZip4.EmptyAsNull = True
        Me.txtZip4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip4.Location = New System.Drawing.Point(496, 118)
        Me.txtZip4.Name = "txtZip4"
        Me.txtZip4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtZip4.Size = New System.Drawing.Size(51, 18)
        Me.txtZip4.TabIndex = 5
        Me.txtZip4.Tag = Nothing
        Me.txtZip4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtApmtNumber
        '
        Me.txtApmtNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtApmtNumber.BackColor = System.Drawing.Color.White
        Me.txtApmtNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtApmtNumber.EmptyAsNull = True
        Me.txtApmtNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApmtNumber.Location = New System.Drawing.Point(38, 76)
        Me.txtApmtNumber.Name = "txtApmtNumber"
        Me.txtApmtNumber.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtApmtNumber.Size = New System.Drawing.Size(77, 18)
        Me.txtApmtNumber.TabIndex = 1
        Me.txtApmtNumber.Tag = Nothing
        Me.txtApmtNumber.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDBstate
        '
        Me.cmbDBstate.AllowSpinLoop = False
        Me.cmbDBstate.BackColor = System.Drawing.Color.White
        Me.cmbDBstate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBstate.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDBstate.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBstate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBstate.GapHeight = 0
        Me.cmbDBstate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBstate.ItemsDisplayMember = ""
        Me.cmbDBstate.ItemsValueMember = ""
        Me.cmbDBstate.Location = New System.Drawing.Point(289, 117)
        Me.cmbDBstate.Name = "cmbDBstate"
        Me.cmbDBstate.Size = New System.Drawing.Size(123, 18)
        Me.cmbDBstate.TabIndex = 3
        Me.cmbDBstate.Tag = Nothing
        Me.cmbDBstate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtZip5
        '
        Me.txtZip5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtZip5.BackColor = System.Drawing.Color.White
        Me.txtZip5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZip5.EmptyAsNull = True
        Me.txtZip5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtZip5.Location = New System.Drawing.Point(436, 117)
        Me.txtZip5.Name = "txtZip5"
        Me.txtZip5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtZip5.Size = New System.Drawing.Size(54, 18)
        Me.txtZip5.TabIndex = 4
        Me.txtZip5.Tag = Nothing
        Me.txtZip5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCity
        '
        Me.txtCity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCity.BackColor = System.Drawing.Color.White
        Me.txtCity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCity.EmptyAsNull = True
        Me.txtCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(38, 117)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCity.Size = New System.Drawing.Size(228, 18)
        Me.txtCity.TabIndex = 2
        Me.txtCity.Tag = Nothing
        Me.txtCity.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtStreetAddress
        '
        Me.txtStreetAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStreetAddress.BackColor = System.Drawing.Color.White
        Me.txtStreetAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStreetAddress.EmptyAsNull = True
        Me.txtStreetAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStreetAddress.Location = New System.Drawing.Point(38, 35)
        Me.txtStreetAddress.Name = "txtStreetAddress"
        Me.txtStreetAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStreetAddress.Size = New System.Drawing.Size(509, 18)
        Me.txtStreetAddress.TabIndex = 0
        Me.txtStreetAddress.Tag = Nothing
        Me.txtStreetAddress.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel65
        '
        Me.IsoLabel65.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel65.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel65.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel65.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel65.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel65.Location = New System.Drawing.Point(40, 19)
        Me.IsoLabel65.Name = "IsoLabel65"
        Me.IsoLabel65.Size = New System.Drawing.Size(94, 14)
        Me.IsoLabel65.TabIndex = 118
        Me.IsoLabel65.Tag = Nothing
        Me.IsoLabel65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel65.Value = "Street Address"
        Me.IsoLabel65.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel65.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.txtFatherEmail)
        Me.GroupBox2.Controls.Add(Me.IsoLabel95)
        Me.GroupBox2.Controls.Add(Me.txtFatherPhone)
        Me.GroupBox2.Controls.Add(Me.IsoLabel94)
        Me.GroupBox2.Controls.Add(Me.txtFatherFirstName)
        Me.GroupBox2.Controls.Add(Me.IsoLabel16)
        Me.GroupBox2.Controls.Add(Me.txtFatherLastName)
        Me.GroupBox2.Controls.Add(Me.IsoLabel18)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(14, 388)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(655, 95)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Father"
        '
        'txtFatherEmail
        '
        Me.txtFatherEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFatherEmail.BackColor = System.Drawing.Color.White
        Me.txtFatherEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFatherEmail.EmptyAsNull = True
        Me.txtFatherEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFatherEmail.Location = New System.Drawing.Point(325, 54)
        Me.txtFatherEmail.Name = "txtFatherEmail"
        Me.txtFatherEmail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFatherEmail.Size = New System.Drawing.Size(312, 18)
        Me.txtFatherEmail.TabIndex = 3
        Me.txtFatherEmail.Tag = Nothing
        Me.txtFatherEmail.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel95
        '
        Me.IsoLabel95.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel95.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel95.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel95.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel95.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel95.Location = New System.Drawing.Point(259, 56)
        Me.IsoLabel95.Name = "IsoLabel95"
        Me.IsoLabel95.Size = New System.Drawing.Size(67, 14)
        Me.IsoLabel95.TabIndex = 121
        Me.IsoLabel95.Tag = Nothing
        Me.IsoLabel95.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel95.Value = "Email:"
        Me.IsoLabel95.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel95.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFatherPhone
        '
        Me.txtFatherPhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFatherPhone.BackColor = System.Drawing.Color.White
        Me.txtFatherPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFatherPhone.EmptyAsNull = True
        Me.txtFatherPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFatherPhone.Location = New System.Drawing.Point(96, 58)
        Me.txtFatherPhone.Name = "txtFatherPhone"
        Me.txtFatherPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFatherPhone.Size = New System.Drawing.Size(141, 18)
        Me.txtFatherPhone.TabIndex = 2
        Me.txtFatherPhone.Tag = Nothing
        Me.txtFatherPhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel94
        '
        Me.IsoLabel94.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel94.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel94.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel94.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel94.Location = New System.Drawing.Point(21, 59)
        Me.IsoLabel94.Name = "IsoLabel94"
        Me.IsoLabel94.Size = New System.Drawing.Size(72, 13)
        Me.IsoLabel94.TabIndex = 118
        Me.IsoLabel94.Tag = Nothing
        Me.IsoLabel94.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel94.Value = "Phone:"
        Me.IsoLabel94.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel94.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFatherFirstName
        '
        Me.txtFatherFirstName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFatherFirstName.BackColor = System.Drawing.Color.White
        Me.txtFatherFirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFatherFirstName.EmptyAsNull = True
        Me.txtFatherFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFatherFirstName.Location = New System.Drawing.Point(96, 26)
        Me.txtFatherFirstName.Name = "txtFatherFirstName"
        Me.txtFatherFirstName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFatherFirstName.Size = New System.Drawing.Size(141, 18)
        Me.txtFatherFirstName.TabIndex = 0
        Me.txtFatherFirstName.Tag = Nothing
        Me.txtFatherFirstName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel16
        '
        Me.IsoLabel16.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel16.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel16.Location = New System.Drawing.Point(21, 27)
        Me.IsoLabel16.Name = "IsoLabel16"
        Me.IsoLabel16.Size = New System.Drawing.Size(72, 13)
        Me.IsoLabel16.TabIndex = 116
        Me.IsoLabel16.Tag = Nothing
        Me.IsoLabel16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel16.Value = "First Name:"
        Me.IsoLabel16.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel16.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFatherLastName
        '
        Me.txtFatherLastName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFatherLastName.BackColor = System.Drawing.Color.White
        Me.txtFatherLastName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFatherLastName.EmptyAsNull = True
        Me.txtFatherLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFatherLastName.Location = New System.Drawing.Point(325, 27)
        Me.txtFatherLastName.Name = "txtFatherLastName"
        Me.txtFatherLastName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFatherLastName.Size = New System.Drawing.Size(220, 18)
        Me.txtFatherLastName.TabIndex = 1
        Me.txtFatherLastName.Tag = Nothing
        Me.txtFatherLastName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel18
        '
        Me.IsoLabel18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel18.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel18.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel18.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel18.Location = New System.Drawing.Point(259, 29)
        Me.IsoLabel18.Name = "IsoLabel18"
        Me.IsoLabel18.Size = New System.Drawing.Size(67, 14)
        Me.IsoLabel18.TabIndex = 111
        Me.IsoLabel18.Tag = Nothing
        Me.IsoLabel18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel18.Value = "Last Name:"
        Me.IsoLabel18.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel18.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNext5
        '
        Me.cmdNext5.Enabled = False
        Me.cmdNext5.Location = New System.Drawing.Point(826, 450)
        Me.cmdNext5.Name = "cmdNext5"
        Me.cmdNext5.Size = New System.Drawing.Size(128, 21)
        Me.cmdNext5.TabIndex = 86
        Me.cmdNext5.Text = "Next >> for future"
        Me.cmdNext5.UseVisualStyleBackColor = True
        Me.cmdNext5.Visible = False
        Me.cmdNext5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNext5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tpVerify
        '
        Me.tpVerify.Controls.Add(Me.cmdDataVerifications)
        Me.tpVerify.Controls.Add(Me.grdDataVerifications)
        Me.tpVerify.Controls.Add(Me.IsoButton5)
        Me.tpVerify.Location = New System.Drawing.Point(2, 23)
        Me.tpVerify.Name = "tpVerify"
        Me.tpVerify.Size = New System.Drawing.Size(970, 486)
        Me.tpVerify.TabIndex = 5
        Me.tpVerify.Text = "Data Verifications"
        '
        'cmdDataVerifications
        '
        Me.cmdDataVerifications.Enabled = False
        Me.cmdDataVerifications.Location = New System.Drawing.Point(613, 84)
        Me.cmdDataVerifications.Name = "cmdDataVerifications"
        Me.cmdDataVerifications.Size = New System.Drawing.Size(156, 63)
        Me.cmdDataVerifications.TabIndex = 145
        Me.cmdDataVerifications.Text = "Note That You Verified This Demographic Data"
        Me.cmdDataVerifications.UseVisualStyleBackColor = True
        Me.cmdDataVerifications.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDataVerifications.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdDataVerifications
        '
        Me.grdDataVerifications.AllowColMove = False
        Me.grdDataVerifications.AllowColSelect = False
        Me.grdDataVerifications.AllowFilter = False
        Me.grdDataVerifications.AllowRowSelect = False
        Me.grdDataVerifications.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdDataVerifications.AllowSort = False
        Me.grdDataVerifications.AllowUpdate = False
        Me.grdDataVerifications.AllowUpdateOnBlur = False
        Me.grdDataVerifications.Caption = "Demographic Data Verifications"
        Me.grdDataVerifications.CaptionHeight = 17
        Me.grdDataVerifications.EmptyRows = True
        Me.grdDataVerifications.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDataVerifications.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdDataVerifications.Images.Add(CType(resources.GetObject("grdDataVerifications.Images"), System.Drawing.Image))
        Me.grdDataVerifications.Location = New System.Drawing.Point(322, 42)
        Me.grdDataVerifications.Name = "grdDataVerifications"
        Me.grdDataVerifications.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdDataVerifications.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdDataVerifications.PreviewInfo.ZoomFactor = 75.0R
        Me.grdDataVerifications.PrintInfo.PageSettings = CType(resources.GetObject("grdDataVerifications.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdDataVerifications.RecordSelectors = False
        Me.grdDataVerifications.Size = New System.Drawing.Size(266, 340)
        Me.grdDataVerifications.SortStr = ""
        Me.grdDataVerifications.TabIndex = 144
        Me.grdDataVerifications.Text = "C1TrueDBGrid1"
        Me.grdDataVerifications.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdDataVerifications.PropBag = resources.GetString("grdDataVerifications.PropBag")
        '
        'IsoButton5
        '
        Me.IsoButton5.Location = New System.Drawing.Point(786, 448)
        Me.IsoButton5.Name = "IsoButton5"
        Me.IsoButton5.Size = New System.Drawing.Size(163, 21)
        Me.IsoButton5.TabIndex = 86
        Me.IsoButton5.Text = "Next >>  for Future"
        Me.IsoButton5.UseVisualStyleBackColor = True
        Me.IsoButton5.Visible = False
        Me.IsoButton5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoButton5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tpSettings
        '
        Me.tpSettings.Controls.Add(Me.chkShowMonitorsInterface)
        Me.tpSettings.Location = New System.Drawing.Point(2, 23)
        Me.tpSettings.Name = "tpSettings"
        Me.tpSettings.Size = New System.Drawing.Size(970, 486)
        Me.tpSettings.TabIndex = 6
        Me.tpSettings.Text = "Settings"
        '
        'chkShowMonitorsInterface
        '
        Me.chkShowMonitorsInterface.AutoSize = True
        Me.chkShowMonitorsInterface.BackColor = System.Drawing.Color.Transparent
        Me.chkShowMonitorsInterface.BorderColor = System.Drawing.Color.Transparent
        Me.chkShowMonitorsInterface.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkShowMonitorsInterface.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowMonitorsInterface.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowMonitorsInterface.ForeColor = System.Drawing.Color.Black
        Me.chkShowMonitorsInterface.Location = New System.Drawing.Point(92, 64)
        Me.chkShowMonitorsInterface.Name = "chkShowMonitorsInterface"
        Me.chkShowMonitorsInterface.Padding = New System.Windows.Forms.Padding(1)
        Me.chkShowMonitorsInterface.ReadOnly = False
        Me.chkShowMonitorsInterface.Size = New System.Drawing.Size(387, 19)
        Me.chkShowMonitorsInterface.TabIndex = 3
        Me.chkShowMonitorsInterface.Text = "Automatically Open Monitors Interface Transfer Screen for Flowsheet Entries"
        Me.chkShowMonitorsInterface.UseVisualStyleBackColor = True
        Me.chkShowMonitorsInterface.Value = Nothing
        Me.chkShowMonitorsInterface.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkShowMonitorsInterface.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(536, 590)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
        Me.lblUpdatedOn.TabIndex = 74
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
        Me.lblUpdatedBy.Location = New System.Drawing.Point(429, 590)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
        Me.lblUpdatedBy.TabIndex = 73
        Me.lblUpdatedBy.Tag = Nothing
        Me.lblUpdatedBy.Value = "userid"
        Me.lblUpdatedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOnLbl
        '
        Me.lblUpdatedOnLbl.AutoSize = True
        Me.lblUpdatedOnLbl.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOnLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOnLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOnLbl.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(513, 590)
        Me.lblUpdatedOnLbl.Name = "lblUpdatedOnLbl"
        Me.lblUpdatedOnLbl.Size = New System.Drawing.Size(27, 13)
        Me.lblUpdatedOnLbl.TabIndex = 72
        Me.lblUpdatedOnLbl.Tag = Nothing
        Me.lblUpdatedOnLbl.Value = "On:"
        Me.lblUpdatedOnLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedOnLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedByLbl
        '
        Me.lblUpdatedByLbl.AutoSize = True
        Me.lblUpdatedByLbl.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedByLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedByLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedByLbl.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedByLbl.Location = New System.Drawing.Point(327, 590)
        Me.lblUpdatedByLbl.Name = "lblUpdatedByLbl"
        Me.lblUpdatedByLbl.Size = New System.Drawing.Size(109, 13)
        Me.lblUpdatedByLbl.TabIndex = 71
        Me.lblUpdatedByLbl.Tag = Nothing
        Me.lblUpdatedByLbl.Value = "Last Updated By: "
        Me.lblUpdatedByLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedByLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(345, 626)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(70, 23)
        Me.cmdSave.TabIndex = 78
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        Me.cmdSave.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSave.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(532, 626)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 81
        Me.cmdClose.Text = "Cancel And Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(421, 626)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 79
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(788, 626)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 82
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(284, 9)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(433, 24)
        Me.IsoLabel2.TabIndex = 109
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IsoLabel2.Value = "Demographics/OBhx"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmNNMDemographicsOBHistory
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1000, 674)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.lblUpdatedOnLbl)
        Me.Controls.Add(Me.lblUpdatedByLbl)
        Me.Controls.Add(Me.tcMain)
        Me.Name = "frmNNMDemographicsOBHistory"
        Me.Text = "Demographics/OBhx"
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.tpKey.ResumeLayout(False)
        Me.tpKey.PerformLayout()
        CType(Me.cmdGrowthChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSizeVsGA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDBBirthHospital, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.IsoLabel23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBasisOfGestationalAge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdBallard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbString.ResumeLayout(False)
        Me.gbString.PerformLayout()
        CType(Me.IsoLabel21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthWeightOz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthWeightLbs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOutOfTotalBirths, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.txtSSN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAlternateID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAlternateID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBandNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBandNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMedicalRecordNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDBGender, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmBirthTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbName.ResumeLayout(False)
        CType(Me.txtAlsKnownAs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFirstName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMiddleName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLastName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpInfant.ResumeLayout(False)
        Me.tpInfant.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.IsoLabel91, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel92, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthChestCircIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthChestCircCM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel93, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNumCordVessels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.IsoLabel78, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel88, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthAbGirthIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtBirthAbGirthCM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdResuscitations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRaces, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmMembraneRuptureTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtMembraneRuptureDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel36, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.chkFluidMeconium, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFluidBlood, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFluidClear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.IsoLabel34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel67, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.IsoLabel79, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel77, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel76, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel75, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel74, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel73, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInsideCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDBcounty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDBcountry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtZip4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtApmtNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDBstate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtZip5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStreetAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel65, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.txtFatherEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel95, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFatherPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel94, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFatherFirstName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFatherLastName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNext5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpVerify.ResumeLayout(False)
        CType(Me.grdDataVerifications, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoButton5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSettings.ResumeLayout(False)
        CType(Me.chkShowMonitorsInterface, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
