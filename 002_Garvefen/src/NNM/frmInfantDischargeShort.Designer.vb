Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfantDischargeShort
    Inherits frmNNMPtBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfantDischargeShort))
        Me.tmDischargeTime = New Garvefen.NNM.ISOTimeEdit()
        Me.Label2 = New Garvefen.ISOLabel()
        Me.txtDischargeDate = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.cmdFindPediatrician = New Garvefen.ISOButton()
        Me.lblDischargeDoctor = New Garvefen.ISOLabel()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.txtDischargeDoctorID = New Garvefen.ISOTextBox()
        Me.grpReferredBy = New System.Windows.Forms.GroupBox()
        Me.rbDied = New Garvefen.ISORadioButton()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.txtAgencyContactPhone = New Garvefen.ISOTextBox()
        Me.txtAgencyContactName = New Garvefen.ISOTextBox()
        Me.IsoLabel9 = New Garvefen.ISOLabel()
        Me.txtCauseOfDeath = New Garvefen.ISOTextBox()
        Me.cmbOtherDepartment = New Garvefen.NNM.ISOComboBox()
        Me.cmbOtherAgency = New Garvefen.NNM.ISOComboBox()
        Me.cmbLTCProvider = New Garvefen.NNM.ISOComboBox()
        Me.cmbOtherHospital = New Garvefen.NNM.ISOComboBox()
        Me.rbOtherDepartment = New Garvefen.ISORadioButton()
        Me.rbOtherAgency = New Garvefen.ISORadioButton()
        Me.rbLTCProvider = New Garvefen.ISORadioButton()
        Me.rbOtherHospital = New Garvefen.ISORadioButton()
        Me.rbHome = New Garvefen.ISORadioButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdSaveAndClose = New Garvefen.ISOButton()
        Me.cmdOtherDischargeInfo = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        CType(Me.tmDischargeTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDischargeDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFindPediatrician, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDischargeDoctor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDischargeDoctorID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpReferredBy.SuspendLayout()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAgencyContactPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAgencyContactName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCauseOfDeath, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOtherDepartment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOtherAgency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLTCProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOtherHospital, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOtherDischargeInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmDischargeTime
        '
        Me.tmDischargeTime.AllowSpinLoop = False
        Me.tmDischargeTime.BackColor = System.Drawing.Color.Cyan
        Me.tmDischargeTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.tmDischargeTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmDischargeTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmDischargeTime.Calendar.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.tmDischargeTime.Calendar.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.tmDischargeTime.CustomFormat = "HH:mm"
        Me.tmDischargeTime.DateTimeInput = False
        Me.tmDischargeTime.DisplayFormat.EmptyAsNull = False
        Me.tmDischargeTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmDischargeTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmDischargeTime.DisplayFormat.NullText = "__:__"
        Me.tmDischargeTime.EditFormat.EmptyAsNull = False
        Me.tmDischargeTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmDischargeTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmDischargeTime.EditFormat.NullText = "__:__"
        Me.tmDischargeTime.EditMask = "Z0:M0"
        Me.tmDischargeTime.EmptyAsNull = True
        Me.tmDischargeTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmDischargeTime.ErrorInfo.ShowErrorMessage = False
        Me.tmDischargeTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmDischargeTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmDischargeTime.Location = New System.Drawing.Point(264, 51)
        Me.tmDischargeTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmDischargeTime.Name = "tmDischargeTime"
        Me.tmDischargeTime.NullText = "__:__"
        Me.tmDischargeTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmDischargeTime.Size = New System.Drawing.Size(56, 18)
        Me.tmDischargeTime.TabIndex = 1
        Me.tmDischargeTime.Tag = Nothing
        Me.tmDischargeTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        Me.tmDischargeTime.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(116, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(146, 13)
        Me.Label2.TabIndex = 126
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Service Discharge Time:"
        Me.Label2.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.Label2.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'txtDischargeDate
        '
        Me.txtDischargeDate.AllowSpinLoop = False
        Me.txtDischargeDate.BackColor = System.Drawing.Color.Cyan
        Me.txtDischargeDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.txtDischargeDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.txtDischargeDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.txtDischargeDate.Calendar.ShowClearButton = False
        Me.txtDischargeDate.Calendar.ShowTodayButton = False
        Me.txtDischargeDate.Calendar.ShowTodayCircle = False
        Me.txtDischargeDate.Calendar.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.txtDischargeDate.Calendar.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.txtDischargeDate.CustomFormat = "MM/dd/yy"
        Me.txtDischargeDate.DateTimeInput = False
        Me.txtDischargeDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.txtDischargeDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtDischargeDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtDischargeDate.DisplayFormat.NullText = "__/__/__"
        Me.txtDischargeDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.txtDischargeDate.EditFormat.EmptyAsNull = False
        Me.txtDischargeDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtDischargeDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtDischargeDate.EditFormat.NullText = "__/__/__"
        Me.txtDischargeDate.EditMask = "m#/d#/##"
        Me.txtDischargeDate.EmptyAsNull = True
        Me.txtDischargeDate.ErrorInfo.CanLoseFocus = True
        Me.txtDischargeDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.txtDischargeDate.ErrorInfo.ShowErrorMessage = False
        Me.txtDischargeDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtDischargeDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtDischargeDate.Location = New System.Drawing.Point(264, 16)
        Me.txtDischargeDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.txtDischargeDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.txtDischargeDate.Name = "txtDischargeDate"
        Me.txtDischargeDate.NullText = "__/__/__"
        Me.txtDischargeDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtDischargeDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.txtDischargeDate.Size = New System.Drawing.Size(92, 18)
        Me.txtDischargeDate.TabIndex = 0
        Me.txtDischargeDate.Tag = Nothing
        Me.txtDischargeDate.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(115, 18)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(146, 13)
        Me.IsoLabel3.TabIndex = 125
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Service Discharge Date:"
        Me.IsoLabel3.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel3.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdFindPediatrician
        '
        Me.cmdFindPediatrician.Image = CType(resources.GetObject("cmdFindPediatrician.Image"), System.Drawing.Image)
        Me.cmdFindPediatrician.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFindPediatrician.Location = New System.Drawing.Point(368, 84)
        Me.cmdFindPediatrician.Name = "cmdFindPediatrician"
        Me.cmdFindPediatrician.Size = New System.Drawing.Size(24, 23)
        Me.cmdFindPediatrician.TabIndex = 201
        Me.cmdFindPediatrician.UseVisualStyleBackColor = True
        Me.cmdFindPediatrician.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblDischargeDoctor
        '
        Me.lblDischargeDoctor.BackColor = System.Drawing.Color.Transparent
        Me.lblDischargeDoctor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDischargeDoctor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDischargeDoctor.ForeColor = System.Drawing.Color.Navy
        Me.lblDischargeDoctor.Location = New System.Drawing.Point(156, 112)
        Me.lblDischargeDoctor.Name = "lblDischargeDoctor"
        Me.lblDischargeDoctor.Size = New System.Drawing.Size(245, 21)
        Me.lblDischargeDoctor.TabIndex = 203
        Me.lblDischargeDoctor.Tag = Nothing
        Me.lblDischargeDoctor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblDischargeDoctor.Value = "Physician"
        Me.lblDischargeDoctor.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'IsoLabel4
        '
        Me.IsoLabel4.AutoSize = True
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(111, 89)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(153, 13)
        Me.IsoLabel4.TabIndex = 202
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Discharging Physician ID:"
        Me.IsoLabel4.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel4.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'txtDischargeDoctorID
        '
        Me.txtDischargeDoctorID.BackColor = System.Drawing.Color.Cyan
        Me.txtDischargeDoctorID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDischargeDoctorID.EmptyAsNull = True
        Me.txtDischargeDoctorID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDischargeDoctorID.Location = New System.Drawing.Point(264, 86)
        Me.txtDischargeDoctorID.Name = "txtDischargeDoctorID"
        Me.txtDischargeDoctorID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDischargeDoctorID.Size = New System.Drawing.Size(99, 18)
        Me.txtDischargeDoctorID.TabIndex = 2
        Me.txtDischargeDoctorID.Tag = Nothing
        Me.txtDischargeDoctorID.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'grpReferredBy
        '
        Me.grpReferredBy.BackColor = System.Drawing.Color.Transparent
        Me.grpReferredBy.Controls.Add(Me.rbDied)
        Me.grpReferredBy.Controls.Add(Me.IsoLabel2)
        Me.grpReferredBy.Controls.Add(Me.IsoLabel1)
        Me.grpReferredBy.Controls.Add(Me.txtAgencyContactPhone)
        Me.grpReferredBy.Controls.Add(Me.txtAgencyContactName)
        Me.grpReferredBy.Controls.Add(Me.IsoLabel9)
        Me.grpReferredBy.Controls.Add(Me.txtCauseOfDeath)
        Me.grpReferredBy.Controls.Add(Me.cmbOtherDepartment)
        Me.grpReferredBy.Controls.Add(Me.cmbOtherAgency)
        Me.grpReferredBy.Controls.Add(Me.cmbLTCProvider)
        Me.grpReferredBy.Controls.Add(Me.cmbOtherHospital)
        Me.grpReferredBy.Controls.Add(Me.rbOtherDepartment)
        Me.grpReferredBy.Controls.Add(Me.rbOtherAgency)
        Me.grpReferredBy.Controls.Add(Me.rbLTCProvider)
        Me.grpReferredBy.Controls.Add(Me.rbOtherHospital)
        Me.grpReferredBy.Controls.Add(Me.rbHome)
        Me.grpReferredBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpReferredBy.Location = New System.Drawing.Point(35, 146)
        Me.grpReferredBy.Name = "grpReferredBy"
        Me.grpReferredBy.Size = New System.Drawing.Size(474, 309)
        Me.grpReferredBy.TabIndex = 3
        Me.grpReferredBy.TabStop = False
        Me.grpReferredBy.Text = "Disposition"
        '
        'rbDied
        '
        Me.rbDied.AutoSize = True
        Me.rbDied.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbDied.ForeColor = System.Drawing.Color.Black
        Me.rbDied.Location = New System.Drawing.Point(25, 229)
        Me.rbDied.Name = "rbDied"
        Me.rbDied.Size = New System.Drawing.Size(47, 17)
        Me.rbDied.TabIndex = 12
        Me.rbDied.TabStop = True
        Me.rbDied.Text = "Died"
        '
        'IsoLabel2
        '
        Me.IsoLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(267, 144)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(142, 14)
        Me.IsoLabel2.TabIndex = 210
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel2.Value = "Agency contact phone"
        Me.IsoLabel2.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel2.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'IsoLabel1
        '
        Me.IsoLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(32, 146)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(141, 14)
        Me.IsoLabel1.TabIndex = 209
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Agency contact name"
        Me.IsoLabel1.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel1.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'txtAgencyContactPhone
        '
        Me.txtAgencyContactPhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAgencyContactPhone.BackColor = System.Drawing.Color.White
        Me.txtAgencyContactPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAgencyContactPhone.EmptyAsNull = True
        Me.txtAgencyContactPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgencyContactPhone.Location = New System.Drawing.Point(308, 161)
        Me.txtAgencyContactPhone.MaxLength = 20
        Me.txtAgencyContactPhone.Name = "txtAgencyContactPhone"
        Me.txtAgencyContactPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAgencyContactPhone.Size = New System.Drawing.Size(121, 18)
        Me.txtAgencyContactPhone.TabIndex = 9
        Me.txtAgencyContactPhone.TabStop = False
        Me.txtAgencyContactPhone.Tag = Nothing
        Me.txtAgencyContactPhone.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'txtAgencyContactName
        '
        Me.txtAgencyContactName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAgencyContactName.BackColor = System.Drawing.Color.White
        Me.txtAgencyContactName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAgencyContactName.EmptyAsNull = True
        Me.txtAgencyContactName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgencyContactName.Location = New System.Drawing.Point(78, 161)
        Me.txtAgencyContactName.MaxLength = 50
        Me.txtAgencyContactName.Name = "txtAgencyContactName"
        Me.txtAgencyContactName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAgencyContactName.Size = New System.Drawing.Size(194, 18)
        Me.txtAgencyContactName.TabIndex = 8
        Me.txtAgencyContactName.TabStop = False
        Me.txtAgencyContactName.Tag = Nothing
        Me.txtAgencyContactName.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'IsoLabel9
        '
        Me.IsoLabel9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel9.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel9.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel9.Location = New System.Drawing.Point(46, 246)
        Me.IsoLabel9.Name = "IsoLabel9"
        Me.IsoLabel9.Size = New System.Drawing.Size(150, 21)
        Me.IsoLabel9.TabIndex = 206
        Me.IsoLabel9.Tag = Nothing
        Me.IsoLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel9.Value = "Preliminary Cause of Death"
        Me.IsoLabel9.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel9.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'txtCauseOfDeath
        '
        Me.txtCauseOfDeath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCauseOfDeath.BackColor = System.Drawing.Color.White
        Me.txtCauseOfDeath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCauseOfDeath.EmptyAsNull = True
        Me.txtCauseOfDeath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCauseOfDeath.Location = New System.Drawing.Point(78, 267)
        Me.txtCauseOfDeath.MaxLength = 255
        Me.txtCauseOfDeath.Name = "txtCauseOfDeath"
        Me.txtCauseOfDeath.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCauseOfDeath.Size = New System.Drawing.Size(359, 18)
        Me.txtCauseOfDeath.TabIndex = 13
        Me.txtCauseOfDeath.TabStop = False
        Me.txtCauseOfDeath.Tag = Nothing
        Me.txtCauseOfDeath.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmbOtherDepartment
        '
        Me.cmbOtherDepartment.AllowSpinLoop = False
        Me.cmbOtherDepartment.BackColor = System.Drawing.Color.White
        Me.cmbOtherDepartment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbOtherDepartment.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbOtherDepartment.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbOtherDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOtherDepartment.GapHeight = 0
        Me.cmbOtherDepartment.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbOtherDepartment.ItemsDisplayMember = ""
        Me.cmbOtherDepartment.ItemsValueMember = ""
        Me.cmbOtherDepartment.Location = New System.Drawing.Point(139, 195)
        Me.cmbOtherDepartment.Name = "cmbOtherDepartment"
        Me.cmbOtherDepartment.Size = New System.Drawing.Size(224, 18)
        Me.cmbOtherDepartment.TabIndex = 11
        Me.cmbOtherDepartment.TabStop = False
        Me.cmbOtherDepartment.Tag = Nothing
        Me.cmbOtherDepartment.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmbOtherAgency
        '
        Me.cmbOtherAgency.AllowSpinLoop = False
        Me.cmbOtherAgency.BackColor = System.Drawing.Color.White
        Me.cmbOtherAgency.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbOtherAgency.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbOtherAgency.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbOtherAgency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOtherAgency.GapHeight = 0
        Me.cmbOtherAgency.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbOtherAgency.ItemsDisplayMember = ""
        Me.cmbOtherAgency.ItemsValueMember = ""
        Me.cmbOtherAgency.Location = New System.Drawing.Point(116, 123)
        Me.cmbOtherAgency.Name = "cmbOtherAgency"
        Me.cmbOtherAgency.Size = New System.Drawing.Size(310, 18)
        Me.cmbOtherAgency.TabIndex = 7
        Me.cmbOtherAgency.TabStop = False
        Me.cmbOtherAgency.Tag = Nothing
        Me.cmbOtherAgency.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmbLTCProvider
        '
        Me.cmbLTCProvider.AllowSpinLoop = False
        Me.cmbLTCProvider.BackColor = System.Drawing.Color.White
        Me.cmbLTCProvider.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbLTCProvider.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbLTCProvider.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbLTCProvider.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLTCProvider.GapHeight = 0
        Me.cmbLTCProvider.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbLTCProvider.ItemsDisplayMember = ""
        Me.cmbLTCProvider.ItemsValueMember = ""
        Me.cmbLTCProvider.Location = New System.Drawing.Point(170, 90)
        Me.cmbLTCProvider.Name = "cmbLTCProvider"
        Me.cmbLTCProvider.Size = New System.Drawing.Size(256, 18)
        Me.cmbLTCProvider.TabIndex = 5
        Me.cmbLTCProvider.TabStop = False
        Me.cmbLTCProvider.Tag = Nothing
        Me.cmbLTCProvider.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmbOtherHospital
        '
        Me.cmbOtherHospital.AllowSpinLoop = False
        Me.cmbOtherHospital.BackColor = System.Drawing.Color.White
        Me.cmbOtherHospital.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbOtherHospital.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbOtherHospital.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbOtherHospital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOtherHospital.GapHeight = 0
        Me.cmbOtherHospital.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbOtherHospital.ItemsDisplayMember = ""
        Me.cmbOtherHospital.ItemsValueMember = ""
        Me.cmbOtherHospital.Location = New System.Drawing.Point(116, 57)
        Me.cmbOtherHospital.Name = "cmbOtherHospital"
        Me.cmbOtherHospital.Size = New System.Drawing.Size(310, 18)
        Me.cmbOtherHospital.TabIndex = 3
        Me.cmbOtherHospital.TabStop = False
        Me.cmbOtherHospital.Tag = Nothing
        Me.cmbOtherHospital.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'rbOtherDepartment
        '
        Me.rbOtherDepartment.AutoSize = True
        Me.rbOtherDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbOtherDepartment.ForeColor = System.Drawing.Color.Black
        Me.rbOtherDepartment.Location = New System.Drawing.Point(25, 196)
        Me.rbOtherDepartment.Name = "rbOtherDepartment"
        Me.rbOtherDepartment.Size = New System.Drawing.Size(109, 17)
        Me.rbOtherDepartment.TabIndex = 10
        Me.rbOtherDepartment.TabStop = True
        Me.rbOtherDepartment.Text = "Other Department"
        '
        'rbOtherAgency
        '
        Me.rbOtherAgency.AutoSize = True
        Me.rbOtherAgency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbOtherAgency.ForeColor = System.Drawing.Color.Black
        Me.rbOtherAgency.Location = New System.Drawing.Point(24, 122)
        Me.rbOtherAgency.Name = "rbOtherAgency"
        Me.rbOtherAgency.Size = New System.Drawing.Size(90, 17)
        Me.rbOtherAgency.TabIndex = 6
        Me.rbOtherAgency.TabStop = True
        Me.rbOtherAgency.Text = "Other Agency"
        '
        'rbLTCProvider
        '
        Me.rbLTCProvider.AutoSize = True
        Me.rbLTCProvider.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbLTCProvider.ForeColor = System.Drawing.Color.Black
        Me.rbLTCProvider.Location = New System.Drawing.Point(24, 90)
        Me.rbLTCProvider.Name = "rbLTCProvider"
        Me.rbLTCProvider.Size = New System.Drawing.Size(143, 17)
        Me.rbLTCProvider.TabIndex = 4
        Me.rbLTCProvider.TabStop = True
        Me.rbLTCProvider.Text = "Long Term Care Provider"
        '
        'rbOtherHospital
        '
        Me.rbOtherHospital.AutoSize = True
        Me.rbOtherHospital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbOtherHospital.ForeColor = System.Drawing.Color.Black
        Me.rbOtherHospital.Location = New System.Drawing.Point(24, 58)
        Me.rbOtherHospital.Name = "rbOtherHospital"
        Me.rbOtherHospital.Size = New System.Drawing.Size(92, 17)
        Me.rbOtherHospital.TabIndex = 2
        Me.rbOtherHospital.TabStop = True
        Me.rbOtherHospital.Text = "Other Hospital"
        '
        'rbHome
        '
        Me.rbHome.AutoSize = True
        Me.rbHome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbHome.ForeColor = System.Drawing.Color.Black
        Me.rbHome.Location = New System.Drawing.Point(25, 27)
        Me.rbHome.Name = "rbHome"
        Me.rbHome.Size = New System.Drawing.Size(53, 17)
        Me.rbHome.TabIndex = 1
        Me.rbHome.TabStop = True
        Me.rbHome.Text = "Home"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(275, 511)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "Cancel and Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdClose.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(144, 511)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 4
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdSaveAndClose.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdOtherDischargeInfo
        '
        Me.cmdOtherDischargeInfo.Location = New System.Drawing.Point(186, 470)
        Me.cmdOtherDischargeInfo.Name = "cmdOtherDischargeInfo"
        Me.cmdOtherDischargeInfo.Size = New System.Drawing.Size(155, 23)
        Me.cmdOtherDischargeInfo.TabIndex = 213
        Me.cmdOtherDischargeInfo.Text = "Other Discharge Information"
        Me.cmdOtherDischargeInfo.UseVisualStyleBackColor = True
        Me.cmdOtherDischargeInfo.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdOtherDischargeInfo.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(481, 511)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 214
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdHelp.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'frmInfantDischargeShort
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 546)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdOtherDischargeInfo)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.grpReferredBy)
        Me.Controls.Add(Me.cmdFindPediatrician)
        Me.Controls.Add(Me.lblDischargeDoctor)
        Me.Controls.Add(Me.IsoLabel4)
        Me.Controls.Add(Me.txtDischargeDoctorID)
        Me.Controls.Add(Me.tmDischargeTime)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDischargeDate)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Name = "frmInfantDischargeShort"
        Me.Text = "Infant Service Discharge"
        CType(Me.tmDischargeTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDischargeDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdFindPediatrician, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDischargeDoctor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDischargeDoctorID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpReferredBy.ResumeLayout(False)
        Me.grpReferredBy.PerformLayout()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAgencyContactPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAgencyContactName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCauseOfDeath, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOtherDepartment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOtherAgency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLTCProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOtherHospital, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOtherDischargeInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents tmDischargeTime As ISOTimeEdit
    Public WithEvents Label2 As ISOLabel
    Public WithEvents txtDischargeDate As ISODateEdit
    Public WithEvents IsoLabel3 As ISOLabel
    Public WithEvents cmdFindPediatrician As ISOButton
    Public WithEvents lblDischargeDoctor As ISOLabel
    Public WithEvents IsoLabel4 As ISOLabel
    Public WithEvents txtDischargeDoctorID As ISOTextBox
    Public WithEvents grpReferredBy As System.Windows.Forms.GroupBox
    Public WithEvents rbOtherDepartment As ISORadioButton
    Public WithEvents rbOtherAgency As ISORadioButton
    Public WithEvents rbLTCProvider As ISORadioButton
    Public WithEvents rbOtherHospital As ISORadioButton
    Public WithEvents rbHome As ISORadioButton
    Public WithEvents cmbOtherDepartment As ISOComboBox
    Public WithEvents cmbOtherAgency As ISOComboBox
    Public WithEvents cmbLTCProvider As ISOComboBox
    Public WithEvents cmbOtherHospital As ISOComboBox
    Friend WithEvents txtAgencyContactPhone As ISOTextBox
    Friend WithEvents txtAgencyContactName As ISOTextBox
    Friend WithEvents IsoLabel9 As ISOLabel
    Friend WithEvents txtCauseOfDeath As ISOTextBox
    Public WithEvents cmdClose As ISOButton
    Public WithEvents cmdSaveAndClose As ISOButton
    Public WithEvents cmdOtherDischargeInfo As ISOButton
    Public WithEvents cmdHelp As ISOButton
    Friend WithEvents IsoLabel2 As ISOLabel
    Friend WithEvents IsoLabel1 As ISOLabel
    Public WithEvents rbDied As ISORadioButton
End Class
End Namespace
