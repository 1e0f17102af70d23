Imports Garvefen.NNM

Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfantAdmitShort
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfantAdmitShort))
        Me.txtAdmitDate = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.tmAdmitTime = New Garvefen.NNM.ISOTimeEdit()
        Me.Label2 = New Garvefen.ISOLabel()
        Me.txtWeight = New Garvefen.NNM.ISONumericTextBox()
        Me.lblDepartment = New Garvefen.ISOLabel()
        Me.cmbDepartment = New Garvefen.NNM.ISOComboBox()
        Me.IsoLabel10 = New Garvefen.ISOLabel()
        Me.IsoLabel11 = New Garvefen.ISOLabel()
        Me.txtWorkingWeight = New Garvefen.NNM.ISONumericTextBox()
        Me.lblBirthWeight = New Garvefen.ISOLabel()
        Me.IsoLabel12 = New Garvefen.ISOLabel()
        Me.pnlBelowLocations = New System.Windows.Forms.Panel()
        Me.lblUpdatedOn = New Garvefen.ISOLabel()
        Me.lblUpdatedBy = New Garvefen.ISOLabel()
        Me.lblUpdatedOnLbl = New Garvefen.ISOLabel()
        Me.lblUpdatedByLbl = New Garvefen.ISOLabel()
        Me.IsoLabel9 = New Garvefen.ISOLabel()
        Me.txtAccountNumber = New Garvefen.ISOTextBox()
        Me.IsoLabel8 = New Garvefen.ISOLabel()
        Me.cmbResident = New Garvefen.NNM.ISOComboBox()
        Me.IsoLabel7 = New Garvefen.ISOLabel()
        Me.cmbPrimaryAttending = New Garvefen.NNM.ISOComboBox()
        Me.IsoLabel6 = New Garvefen.ISOLabel()
        Me.cmbAttending = New Garvefen.NNM.ISOComboBox()
        Me.IsoLabel23 = New Garvefen.ISOLabel()
        Me.cmbAdmitType = New Garvefen.NNM.ISOComboBox()
        Me.grpReferredBy = New System.Windows.Forms.GroupBox()
        Me.rbNotYetSpecified = New Garvefen.ISORadioButton()
        Me.rbPediatrician = New Garvefen.ISORadioButton()
        Me.rbObstetrician = New Garvefen.ISORadioButton()
        Me.cmdFindPediatrician = New Garvefen.ISOButton()
        Me.lblPediatrician = New Garvefen.ISOLabel()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.txtPediatricianID = New Garvefen.ISOTextBox()
        Me.IsoLabel24 = New Garvefen.ISOLabel()
        Me.cmbTransHospital = New Garvefen.NNM.ISOComboBox()
        Me.cmdDelete = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdSaveAndClose = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.pnlLoc1 = New System.Windows.Forms.Panel()
        Me.lblLoc1 = New Garvefen.ISOLabel()
        Me.cmbLoc1 = New Garvefen.NNM.ISOComboBox()
        Me.pnlLoc2 = New System.Windows.Forms.Panel()
        Me.lblLoc2 = New Garvefen.ISOLabel()
        Me.cmbLoc2 = New Garvefen.NNM.ISOComboBox()
        CType(Me.txtAdmitDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmAdmitTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDepartment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDepartment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWorkingWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBirthWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBelowLocations.SuspendLayout()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccountNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbResident, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPrimaryAttending, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAttending, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAdmitType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpReferredBy.SuspendLayout()
        CType(Me.cmdFindPediatrician, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPediatrician, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPediatricianID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTransHospital, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLoc1.SuspendLayout()
        CType(Me.lblLoc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLoc1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLoc2.SuspendLayout()
        CType(Me.lblLoc2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLoc2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtAdmitDate
        '
        Me.txtAdmitDate.AllowSpinLoop = False
        Me.txtAdmitDate.BackColor = System.Drawing.Color.Cyan
        Me.txtAdmitDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAdmitDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.txtAdmitDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.txtAdmitDate.Calendar.ShowClearButton = False
        Me.txtAdmitDate.Calendar.ShowTodayButton = False
        Me.txtAdmitDate.Calendar.ShowTodayCircle = False
        Me.txtAdmitDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtAdmitDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtAdmitDate.CustomFormat = "MM/dd/yy"
        Me.txtAdmitDate.DateTimeInput = False
        Me.txtAdmitDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.txtAdmitDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtAdmitDate.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtAdmitDate.DisplayFormat.NullText = "__/__/__"
        Me.txtAdmitDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.txtAdmitDate.EditFormat.EmptyAsNull = False
        Me.txtAdmitDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtAdmitDate.EditFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.TrimStart Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtAdmitDate.EditFormat.NullText = "__/__/__"
        Me.txtAdmitDate.EditMask = "m#/d#/##"
        Me.txtAdmitDate.EmptyAsNull = True
        Me.txtAdmitDate.ErrorInfo.CanLoseFocus = True
        Me.txtAdmitDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.None
        Me.txtAdmitDate.ErrorInfo.ShowErrorMessage = False
        Me.txtAdmitDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtAdmitDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtAdmitDate.Location = New System.Drawing.Point(193, 31)
        Me.txtAdmitDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.txtAdmitDate.MaskInfo.Inherit = C1.Win.C1Input.MaskInfoInheritFlags.EmptyAsNull
        Me.txtAdmitDate.Name = "txtAdmitDate"
        Me.txtAdmitDate.NullText = "__/__/__"
        Me.txtAdmitDate.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtAdmitDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.txtAdmitDate.Size = New System.Drawing.Size(92, 18)
        Me.txtAdmitDate.TabIndex = 0
        Me.txtAdmitDate.Tag = Nothing
        Me.txtAdmitDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(72, 36)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(120, 13)
        Me.IsoLabel3.TabIndex = 108
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Service Admit Date:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tmAdmitTime
        '
        Me.tmAdmitTime.AllowSpinLoop = False
        Me.tmAdmitTime.BackColor = System.Drawing.Color.Cyan
        Me.tmAdmitTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmAdmitTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmAdmitTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmAdmitTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmAdmitTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmAdmitTime.CustomFormat = "HH:mm"
        Me.tmAdmitTime.DateTimeInput = False
        Me.tmAdmitTime.DisplayFormat.EmptyAsNull = False
        Me.tmAdmitTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmAdmitTime.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmAdmitTime.DisplayFormat.NullText = "__:__"
        Me.tmAdmitTime.EditFormat.EmptyAsNull = False
        Me.tmAdmitTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmAdmitTime.EditFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmAdmitTime.EditFormat.NullText = "__:__"
        Me.tmAdmitTime.EditMask = "Z0:M0"
        Me.tmAdmitTime.EmptyAsNull = True
        Me.tmAdmitTime.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.None
        Me.tmAdmitTime.ErrorInfo.ShowErrorMessage = False
        Me.tmAdmitTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmAdmitTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmAdmitTime.Location = New System.Drawing.Point(193, 69)
        Me.tmAdmitTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmAdmitTime.Name = "tmAdmitTime"
        Me.tmAdmitTime.NullText = "__:__"
        Me.tmAdmitTime.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmAdmitTime.Size = New System.Drawing.Size(56, 18)
        Me.tmAdmitTime.TabIndex = 1
        Me.tmAdmitTime.Tag = Nothing
        Me.tmAdmitTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.tmAdmitTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(72, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 13)
        Me.Label2.TabIndex = 122
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Service Admit Time:"
        Me.Label2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtWeight
        '
        Me.txtWeight.BackColor = System.Drawing.Color.Cyan
        Me.txtWeight.DecimalPlaces = 0
        Me.txtWeight.FieldBoundTo = Nothing
        Me.txtWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeight.Location = New System.Drawing.Point(652, 36)
        Me.txtWeight.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtWeight.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.ReadOnly = False
        Me.txtWeight.ShowSpinnerButtons = True
        Me.txtWeight.Size = New System.Drawing.Size(63, 18)
        Me.txtWeight.TabIndex = 3
        Me.txtWeight.Value = resources.GetObject("txtWeight.Value")
        '
        'lblDepartment
        '
        Me.lblDepartment.BackColor = System.Drawing.Color.Transparent
        Me.lblDepartment.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartment.ForeColor = System.Drawing.Color.Black
        Me.lblDepartment.Location = New System.Drawing.Point(6, 110)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(195, 15)
        Me.lblDepartment.TabIndex = 150
        Me.lblDepartment.Tag = Nothing
        Me.lblDepartment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDepartment.Value = "Room:"
        Me.lblDepartment.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblDepartment.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDepartment
        '
        Me.cmbDepartment.AllowSpinLoop = False
        Me.cmbDepartment.BackColor = System.Drawing.Color.Cyan
        Me.cmbDepartment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDepartment.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDepartment.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDepartment.GapHeight = 0
        Me.cmbDepartment.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDepartment.ItemsDisplayMember = ""
        Me.cmbDepartment.ItemsValueMember = ""
        Me.cmbDepartment.Location = New System.Drawing.Point(204, 107)
        Me.cmbDepartment.Name = "cmbDepartment"
        Me.cmbDepartment.Size = New System.Drawing.Size(224, 18)
        Me.cmbDepartment.TabIndex = 2
        Me.cmbDepartment.Tag = Nothing
        Me.cmbDepartment.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel10
        '
        Me.IsoLabel10.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel10.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel10.Location = New System.Drawing.Point(487, 36)
        Me.IsoLabel10.Name = "IsoLabel10"
        Me.IsoLabel10.Size = New System.Drawing.Size(162, 19)
        Me.IsoLabel10.TabIndex = 163
        Me.IsoLabel10.Tag = Nothing
        Me.IsoLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel10.Value = "Admission Actual Weight:"
        Me.IsoLabel10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel11
        '
        Me.IsoLabel11.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel11.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel11.Location = New System.Drawing.Point(487, 109)
        Me.IsoLabel11.Name = "IsoLabel11"
        Me.IsoLabel11.Size = New System.Drawing.Size(162, 19)
        Me.IsoLabel11.TabIndex = 165
        Me.IsoLabel11.Tag = Nothing
        Me.IsoLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel11.Value = "Admission Working Weight:"
        Me.IsoLabel11.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel11.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtWorkingWeight
        '
        Me.txtWorkingWeight.BackColor = System.Drawing.Color.Cyan
        Me.txtWorkingWeight.DecimalPlaces = 0
        Me.txtWorkingWeight.FieldBoundTo = Nothing
        Me.txtWorkingWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWorkingWeight.Location = New System.Drawing.Point(652, 109)
        Me.txtWorkingWeight.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtWorkingWeight.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtWorkingWeight.Name = "txtWorkingWeight"
        Me.txtWorkingWeight.ReadOnly = False
        Me.txtWorkingWeight.ShowSpinnerButtons = True
        Me.txtWorkingWeight.Size = New System.Drawing.Size(63, 18)
        Me.txtWorkingWeight.TabIndex = 4
        Me.txtWorkingWeight.Value = resources.GetObject("txtWorkingWeight.Value")
        '
        'lblBirthWeight
        '
        Me.lblBirthWeight.BackColor = System.Drawing.Color.Transparent
        Me.lblBirthWeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblBirthWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBirthWeight.ForeColor = System.Drawing.Color.Navy
        Me.lblBirthWeight.Location = New System.Drawing.Point(648, 63)
        Me.lblBirthWeight.Name = "lblBirthWeight"
        Me.lblBirthWeight.Size = New System.Drawing.Size(162, 37)
        Me.lblBirthWeight.TabIndex = 166
        Me.lblBirthWeight.Tag = Nothing
        Me.lblBirthWeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBirthWeight.Value = "Birth Weight: xxxxx grams"
        Me.lblBirthWeight.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel12
        '
        Me.IsoLabel12.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel12.ForeColor = System.Drawing.Color.Navy
        Me.IsoLabel12.Location = New System.Drawing.Point(484, 72)
        Me.IsoLabel12.Name = "IsoLabel12"
        Me.IsoLabel12.Size = New System.Drawing.Size(162, 19)
        Me.IsoLabel12.TabIndex = 167
        Me.IsoLabel12.Tag = Nothing
        Me.IsoLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel12.Value = "Birth Weight:"
        Me.IsoLabel12.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'pnlBelowLocations
        '
        Me.pnlBelowLocations.Controls.Add(Me.lblUpdatedOn)
        Me.pnlBelowLocations.Controls.Add(Me.lblUpdatedBy)
        Me.pnlBelowLocations.Controls.Add(Me.lblUpdatedOnLbl)
        Me.pnlBelowLocations.Controls.Add(Me.lblUpdatedByLbl)
        Me.pnlBelowLocations.Controls.Add(Me.IsoLabel9)
        Me.pnlBelowLocations.Controls.Add(Me.txtAccountNumber)
        Me.pnlBelowLocations.Controls.Add(Me.IsoLabel8)
        Me.pnlBelowLocations.Controls.Add(Me.cmbResident)
        Me.pnlBelowLocations.Controls.Add(Me.IsoLabel7)
        Me.pnlBelowLocations.Controls.Add(Me.cmbPrimaryAttending)
        Me.pnlBelowLocations.Controls.Add(Me.IsoLabel6)
        Me.pnlBelowLocations.Controls.Add(Me.cmbAttending)
        Me.pnlBelowLocations.Controls.Add(Me.IsoLabel23)
        Me.pnlBelowLocations.Controls.Add(Me.cmbAdmitType)
        Me.pnlBelowLocations.Controls.Add(Me.grpReferredBy)
        Me.pnlBelowLocations.Controls.Add(Me.cmdFindPediatrician)
        Me.pnlBelowLocations.Controls.Add(Me.lblPediatrician)
        Me.pnlBelowLocations.Controls.Add(Me.IsoLabel4)
        Me.pnlBelowLocations.Controls.Add(Me.txtPediatricianID)
        Me.pnlBelowLocations.Controls.Add(Me.IsoLabel24)
        Me.pnlBelowLocations.Controls.Add(Me.cmbTransHospital)
        Me.pnlBelowLocations.Controls.Add(Me.cmdDelete)
        Me.pnlBelowLocations.Controls.Add(Me.cmdClose)
        Me.pnlBelowLocations.Controls.Add(Me.cmdSaveAndClose)
        Me.pnlBelowLocations.Controls.Add(Me.cmdHelp)
        Me.pnlBelowLocations.Location = New System.Drawing.Point(20, 209)
        Me.pnlBelowLocations.Name = "pnlBelowLocations"
        Me.pnlBelowLocations.Size = New System.Drawing.Size(857, 243)
        Me.pnlBelowLocations.TabIndex = 6
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(459, 185)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
        Me.lblUpdatedOn.TabIndex = 211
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
        Me.lblUpdatedBy.Location = New System.Drawing.Point(352, 185)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
        Me.lblUpdatedBy.TabIndex = 210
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
        Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(436, 185)
        Me.lblUpdatedOnLbl.Name = "lblUpdatedOnLbl"
        Me.lblUpdatedOnLbl.Size = New System.Drawing.Size(27, 13)
        Me.lblUpdatedOnLbl.TabIndex = 209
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
        Me.lblUpdatedByLbl.Location = New System.Drawing.Point(250, 185)
        Me.lblUpdatedByLbl.Name = "lblUpdatedByLbl"
        Me.lblUpdatedByLbl.Size = New System.Drawing.Size(109, 13)
        Me.lblUpdatedByLbl.TabIndex = 208
        Me.lblUpdatedByLbl.Tag = Nothing
        Me.lblUpdatedByLbl.Value = "Last Updated By: "
        Me.lblUpdatedByLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedByLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel9
        '
        Me.IsoLabel9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel9.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel9.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel9.Location = New System.Drawing.Point(74, 150)
        Me.IsoLabel9.Name = "IsoLabel9"
        Me.IsoLabel9.Size = New System.Drawing.Size(112, 14)
        Me.IsoLabel9.TabIndex = 204
        Me.IsoLabel9.Tag = Nothing
        Me.IsoLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel9.Value = "Account Number:"
        Me.IsoLabel9.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel9.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAccountNumber
        '
        Me.txtAccountNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAccountNumber.BackColor = System.Drawing.Color.White
        Me.txtAccountNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccountNumber.EmptyAsNull = True
        Me.txtAccountNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountNumber.Location = New System.Drawing.Point(187, 148)
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAccountNumber.Size = New System.Drawing.Size(194, 18)
        Me.txtAccountNumber.TabIndex = 4
        Me.txtAccountNumber.Tag = Nothing
        Me.txtAccountNumber.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel8
        '
        Me.IsoLabel8.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel8.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel8.Location = New System.Drawing.Point(40, 79)
        Me.IsoLabel8.Name = "IsoLabel8"
        Me.IsoLabel8.Size = New System.Drawing.Size(146, 16)
        Me.IsoLabel8.TabIndex = 203
        Me.IsoLabel8.Tag = Nothing
        Me.IsoLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel8.Value = "Primary Resident/NNP:"
        Me.IsoLabel8.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel8.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbResident
        '
        Me.cmbResident.AllowSpinLoop = False
        Me.cmbResident.BackColor = System.Drawing.Color.White
        Me.cmbResident.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbResident.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbResident.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbResident.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbResident.GapHeight = 0
        Me.cmbResident.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbResident.ItemsDisplayMember = ""
        Me.cmbResident.ItemsValueMember = ""
        Me.cmbResident.Location = New System.Drawing.Point(187, 78)
        Me.cmbResident.Name = "cmbResident"
        Me.cmbResident.Size = New System.Drawing.Size(224, 18)
        Me.cmbResident.TabIndex = 2
        Me.cmbResident.Tag = Nothing
        Me.cmbResident.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel7
        '
        Me.IsoLabel7.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel7.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel7.Location = New System.Drawing.Point(40, 44)
        Me.IsoLabel7.Name = "IsoLabel7"
        Me.IsoLabel7.Size = New System.Drawing.Size(146, 16)
        Me.IsoLabel7.TabIndex = 202
        Me.IsoLabel7.Tag = Nothing
        Me.IsoLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel7.Value = "Primary Attending:"
        Me.IsoLabel7.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel7.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbPrimaryAttending
        '
        Me.cmbPrimaryAttending.AllowSpinLoop = False
        Me.cmbPrimaryAttending.BackColor = System.Drawing.Color.White
        Me.cmbPrimaryAttending.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbPrimaryAttending.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbPrimaryAttending.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbPrimaryAttending.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPrimaryAttending.GapHeight = 0
        Me.cmbPrimaryAttending.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbPrimaryAttending.ItemsDisplayMember = ""
        Me.cmbPrimaryAttending.ItemsValueMember = ""
        Me.cmbPrimaryAttending.Location = New System.Drawing.Point(187, 43)
        Me.cmbPrimaryAttending.Name = "cmbPrimaryAttending"
        Me.cmbPrimaryAttending.Size = New System.Drawing.Size(224, 18)
        Me.cmbPrimaryAttending.TabIndex = 1
        Me.cmbPrimaryAttending.Tag = Nothing
        Me.cmbPrimaryAttending.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel6
        '
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(77, 9)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(109, 15)
        Me.IsoLabel6.TabIndex = 201
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel6.Value = "Admit Attending:"
        Me.IsoLabel6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbAttending
        '
        Me.cmbAttending.AllowSpinLoop = False
        Me.cmbAttending.BackColor = System.Drawing.Color.Cyan
        Me.cmbAttending.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbAttending.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbAttending.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbAttending.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAttending.GapHeight = 0
        Me.cmbAttending.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbAttending.ItemsDisplayMember = ""
        Me.cmbAttending.ItemsValueMember = ""
        Me.cmbAttending.Location = New System.Drawing.Point(187, 8)
        Me.cmbAttending.Name = "cmbAttending"
        Me.cmbAttending.Size = New System.Drawing.Size(224, 18)
        Me.cmbAttending.TabIndex = 0
        Me.cmbAttending.Tag = Nothing
        Me.cmbAttending.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel23
        '
        Me.IsoLabel23.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel23.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel23.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel23.Location = New System.Drawing.Point(468, 148)
        Me.IsoLabel23.Name = "IsoLabel23"
        Me.IsoLabel23.Size = New System.Drawing.Size(116, 19)
        Me.IsoLabel23.TabIndex = 200
        Me.IsoLabel23.Tag = Nothing
        Me.IsoLabel23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel23.Value = "Admission Type:"
        Me.IsoLabel23.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel23.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbAdmitType
        '
        Me.cmbAdmitType.AllowSpinLoop = False
        Me.cmbAdmitType.BackColor = System.Drawing.Color.White
        Me.cmbAdmitType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbAdmitType.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbAdmitType.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbAdmitType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAdmitType.GapHeight = 0
        Me.cmbAdmitType.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbAdmitType.Items.Add("LMP")
        Me.cmbAdmitType.Items.Add("Ultrasound")
        Me.cmbAdmitType.Items.Add("OB Exam")
        Me.cmbAdmitType.Items.Add("Neo Exam")
        Me.cmbAdmitType.Items.Add("Not Yet Specified")
        Me.cmbAdmitType.ItemsDisplayMember = ""
        Me.cmbAdmitType.ItemsValueMember = ""
        Me.cmbAdmitType.Location = New System.Drawing.Point(584, 148)
        Me.cmbAdmitType.Name = "cmbAdmitType"
        Me.cmbAdmitType.Size = New System.Drawing.Size(197, 18)
        Me.cmbAdmitType.TabIndex = 7
        Me.cmbAdmitType.Tag = Nothing
        Me.cmbAdmitType.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpReferredBy
        '
        Me.grpReferredBy.BackColor = System.Drawing.Color.Transparent
        Me.grpReferredBy.Controls.Add(Me.rbNotYetSpecified)
        Me.grpReferredBy.Controls.Add(Me.rbPediatrician)
        Me.grpReferredBy.Controls.Add(Me.rbObstetrician)
        Me.grpReferredBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpReferredBy.Location = New System.Drawing.Point(691, 2)
        Me.grpReferredBy.Name = "grpReferredBy"
        Me.grpReferredBy.Size = New System.Drawing.Size(154, 103)
        Me.grpReferredBy.TabIndex = 6
        Me.grpReferredBy.TabStop = False
        Me.grpReferredBy.Text = "Referred By"
        '
        'rbNotYetSpecified
        '
        Me.rbNotYetSpecified.AutoSize = True
        Me.rbNotYetSpecified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNotYetSpecified.ForeColor = System.Drawing.Color.Black
        Me.rbNotYetSpecified.Location = New System.Drawing.Point(24, 72)
        Me.rbNotYetSpecified.Name = "rbNotYetSpecified"
        Me.rbNotYetSpecified.Size = New System.Drawing.Size(108, 17)
        Me.rbNotYetSpecified.TabIndex = 2
        Me.rbNotYetSpecified.TabStop = True
        Me.rbNotYetSpecified.Text = "Not Yet Specified"
        '
        'rbPediatrician
        '
        Me.rbPediatrician.AutoSize = True
        Me.rbPediatrician.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPediatrician.ForeColor = System.Drawing.Color.Black
        Me.rbPediatrician.Location = New System.Drawing.Point(24, 49)
        Me.rbPediatrician.Name = "rbPediatrician"
        Me.rbPediatrician.Size = New System.Drawing.Size(80, 17)
        Me.rbPediatrician.TabIndex = 1
        Me.rbPediatrician.TabStop = True
        Me.rbPediatrician.Text = "Pediatrician"
        '
        'rbObstetrician
        '
        Me.rbObstetrician.AutoSize = True
        Me.rbObstetrician.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbObstetrician.ForeColor = System.Drawing.Color.Black
        Me.rbObstetrician.Location = New System.Drawing.Point(24, 26)
        Me.rbObstetrician.Name = "rbObstetrician"
        Me.rbObstetrician.Size = New System.Drawing.Size(81, 17)
        Me.rbObstetrician.TabIndex = 0
        Me.rbObstetrician.TabStop = True
        Me.rbObstetrician.Text = "Obstetrician"
        '
        'cmdFindPediatrician
        '
        Me.cmdFindPediatrician.Image = CType(resources.GetObject("cmdFindPediatrician.Image"), System.Drawing.Image)
        Me.cmdFindPediatrician.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFindPediatrician.Location = New System.Drawing.Point(640, 6)
        Me.cmdFindPediatrician.Name = "cmdFindPediatrician"
        Me.cmdFindPediatrician.Size = New System.Drawing.Size(24, 23)
        Me.cmdFindPediatrician.TabIndex = 197
        Me.cmdFindPediatrician.UseVisualStyleBackColor = True
        Me.cmdFindPediatrician.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblPediatrician
        '
        Me.lblPediatrician.BackColor = System.Drawing.Color.Transparent
        Me.lblPediatrician.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPediatrician.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPediatrician.ForeColor = System.Drawing.Color.Navy
        Me.lblPediatrician.Location = New System.Drawing.Point(428, 34)
        Me.lblPediatrician.Name = "lblPediatrician"
        Me.lblPediatrician.Size = New System.Drawing.Size(245, 21)
        Me.lblPediatrician.TabIndex = 199
        Me.lblPediatrician.Tag = Nothing
        Me.lblPediatrician.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblPediatrician.Value = "Pediatrician"
        Me.lblPediatrician.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.AutoSize = True
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(438, 11)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(95, 13)
        Me.IsoLabel4.TabIndex = 198
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Pediatrician ID:"
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPediatricianID
        '
        Me.txtPediatricianID.BackColor = System.Drawing.Color.Cyan
        Me.txtPediatricianID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPediatricianID.EmptyAsNull = True
        Me.txtPediatricianID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPediatricianID.Location = New System.Drawing.Point(536, 8)
        Me.txtPediatricianID.Name = "txtPediatricianID"
        Me.txtPediatricianID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPediatricianID.Size = New System.Drawing.Size(99, 18)
        Me.txtPediatricianID.TabIndex = 5
        Me.txtPediatricianID.Tag = Nothing
        Me.txtPediatricianID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel24
        '
        Me.IsoLabel24.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel24.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel24.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel24.Location = New System.Drawing.Point(12, 114)
        Me.IsoLabel24.Name = "IsoLabel24"
        Me.IsoLabel24.Size = New System.Drawing.Size(174, 16)
        Me.IsoLabel24.TabIndex = 196
        Me.IsoLabel24.Tag = Nothing
        Me.IsoLabel24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel24.Value = "Hospital Transported From:"
        Me.IsoLabel24.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel24.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbTransHospital
        '
        Me.cmbTransHospital.AllowSpinLoop = False
        Me.cmbTransHospital.BackColor = System.Drawing.Color.White
        Me.cmbTransHospital.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbTransHospital.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbTransHospital.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbTransHospital.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTransHospital.GapHeight = 0
        Me.cmbTransHospital.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbTransHospital.ItemsDisplayMember = ""
        Me.cmbTransHospital.ItemsValueMember = ""
        Me.cmbTransHospital.Location = New System.Drawing.Point(187, 113)
        Me.cmbTransHospital.Name = "cmbTransHospital"
        Me.cmbTransHospital.Size = New System.Drawing.Size(293, 18)
        Me.cmbTransHospital.TabIndex = 3
        Me.cmbTransHospital.Tag = Nothing
        Me.cmbTransHospital.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(486, 210)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(105, 23)
        Me.cmdDelete.TabIndex = 10
        Me.cmdDelete.Text = "Delete and Close"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(375, 210)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "Cancel and Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(264, 210)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 8
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(780, 210)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 11
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'pnlLoc1
        '
        Me.pnlLoc1.Controls.Add(Me.lblLoc1)
        Me.pnlLoc1.Controls.Add(Me.cmbLoc1)
        Me.pnlLoc1.Location = New System.Drawing.Point(6, 140)
        Me.pnlLoc1.Name = "pnlLoc1"
        Me.pnlLoc1.Size = New System.Drawing.Size(433, 33)
        Me.pnlLoc1.TabIndex = 5
        '
        'lblLoc1
        '
        Me.lblLoc1.BackColor = System.Drawing.Color.Transparent
        Me.lblLoc1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblLoc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoc1.ForeColor = System.Drawing.Color.Black
        Me.lblLoc1.Location = New System.Drawing.Point(6, 8)
        Me.lblLoc1.Name = "lblLoc1"
        Me.lblLoc1.Size = New System.Drawing.Size(192, 15)
        Me.lblLoc1.TabIndex = 154
        Me.lblLoc1.Tag = Nothing
        Me.lblLoc1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblLoc1.Value = "Loc1:"
        Me.lblLoc1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblLoc1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbLoc1
        '
        Me.cmbLoc1.AllowSpinLoop = False
        Me.cmbLoc1.BackColor = System.Drawing.Color.White
        Me.cmbLoc1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbLoc1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbLoc1.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbLoc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLoc1.GapHeight = 0
        Me.cmbLoc1.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbLoc1.ItemsDisplayMember = ""
        Me.cmbLoc1.ItemsValueMember = ""
        Me.cmbLoc1.Location = New System.Drawing.Point(198, 6)
        Me.cmbLoc1.Name = "cmbLoc1"
        Me.cmbLoc1.Size = New System.Drawing.Size(224, 18)
        Me.cmbLoc1.TabIndex = 0
        Me.cmbLoc1.Tag = Nothing
        Me.cmbLoc1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'pnlLoc2
        '
        Me.pnlLoc2.Controls.Add(Me.lblLoc2)
        Me.pnlLoc2.Controls.Add(Me.cmbLoc2)
        Me.pnlLoc2.Location = New System.Drawing.Point(6, 179)
        Me.pnlLoc2.Name = "pnlLoc2"
        Me.pnlLoc2.Size = New System.Drawing.Size(443, 29)
        Me.pnlLoc2.TabIndex = 6
        '
        'lblLoc2
        '
        Me.lblLoc2.BackColor = System.Drawing.Color.Transparent
        Me.lblLoc2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblLoc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoc2.ForeColor = System.Drawing.Color.Black
        Me.lblLoc2.Location = New System.Drawing.Point(6, 5)
        Me.lblLoc2.Name = "lblLoc2"
        Me.lblLoc2.Size = New System.Drawing.Size(194, 15)
        Me.lblLoc2.TabIndex = 0
        Me.lblLoc2.Tag = Nothing
        Me.lblLoc2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblLoc2.Value = "Loc2:"
        Me.lblLoc2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblLoc2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbLoc2
        '
        Me.cmbLoc2.AllowSpinLoop = False
        Me.cmbLoc2.BackColor = System.Drawing.Color.White
        Me.cmbLoc2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbLoc2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbLoc2.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbLoc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLoc2.GapHeight = 0
        Me.cmbLoc2.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbLoc2.ItemsDisplayMember = ""
        Me.cmbLoc2.ItemsValueMember = ""
        Me.cmbLoc2.Location = New System.Drawing.Point(200, 4)
        Me.cmbLoc2.Name = "cmbLoc2"
        Me.cmbLoc2.Size = New System.Drawing.Size(224, 18)
        Me.cmbLoc2.TabIndex = 0
        Me.cmbLoc2.Tag = Nothing
        Me.cmbLoc2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmInfantAdmitShort
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 456)
        Me.Controls.Add(Me.pnlLoc2)
        Me.Controls.Add(Me.pnlLoc1)
        Me.Controls.Add(Me.pnlBelowLocations)
        Me.Controls.Add(Me.IsoLabel12)
        Me.Controls.Add(Me.lblBirthWeight)
        Me.Controls.Add(Me.IsoLabel11)
        Me.Controls.Add(Me.txtWorkingWeight)
        Me.Controls.Add(Me.IsoLabel10)
        Me.Controls.Add(Me.lblDepartment)
        Me.Controls.Add(Me.cmbDepartment)
        Me.Controls.Add(Me.txtWeight)
        Me.Controls.Add(Me.tmAdmitTime)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtAdmitDate)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Name = "frmInfantAdmitShort"
        Me.Text = "Infant Service Admit"
        CType(Me.txtAdmitDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmAdmitTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDepartment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDepartment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWorkingWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBirthWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBelowLocations.ResumeLayout(False)
        Me.pnlBelowLocations.PerformLayout()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccountNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbResident, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPrimaryAttending, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAttending, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAdmitType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpReferredBy.ResumeLayout(False)
        Me.grpReferredBy.PerformLayout()
        CType(Me.cmdFindPediatrician, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPediatrician, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPediatricianID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTransHospital, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoc1.ResumeLayout(False)
        CType(Me.lblLoc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLoc1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoc2.ResumeLayout(False)
        CType(Me.lblLoc2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLoc2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents txtAdmitDate As Garvefen.NNM.ISODateEdit
    Public WithEvents IsoLabel3 As Garvefen.ISOLabel
    Public WithEvents tmAdmitTime As Garvefen.NNM.ISOTimeEdit
    Public WithEvents Label2 As Garvefen.ISOLabel
    Public WithEvents txtWeight As Garvefen.NNM.ISONumericTextBox
    Public WithEvents lblDepartment As Garvefen.ISOLabel
    Public WithEvents cmbDepartment As Garvefen.NNM.ISOComboBox
    Public WithEvents IsoLabel10 As Garvefen.ISOLabel
    Public WithEvents IsoLabel11 As Garvefen.ISOLabel
    Public WithEvents txtWorkingWeight As Garvefen.NNM.ISONumericTextBox
    Public WithEvents lblBirthWeight As Garvefen.ISOLabel
    Public WithEvents IsoLabel12 As Garvefen.ISOLabel
    Friend WithEvents pnlBelowLocations As System.Windows.Forms.Panel
    Friend WithEvents IsoLabel9 As Garvefen.ISOLabel
    Friend WithEvents txtAccountNumber As Garvefen.ISOTextBox
    Public WithEvents IsoLabel8 As Garvefen.ISOLabel
    Public WithEvents cmbResident As Garvefen.NNM.ISOComboBox
    Public WithEvents IsoLabel7 As Garvefen.ISOLabel
    Public WithEvents cmbPrimaryAttending As Garvefen.NNM.ISOComboBox
    Public WithEvents IsoLabel6 As Garvefen.ISOLabel
    Public WithEvents cmbAttending As Garvefen.NNM.ISOComboBox
    Public WithEvents IsoLabel23 As Garvefen.ISOLabel
    Public WithEvents cmbAdmitType As Garvefen.NNM.ISOComboBox
    Public WithEvents grpReferredBy As System.Windows.Forms.GroupBox
    Public WithEvents rbNotYetSpecified As Garvefen.ISORadioButton
    Public WithEvents rbPediatrician As Garvefen.ISORadioButton
    Public WithEvents rbObstetrician As Garvefen.ISORadioButton
    Public WithEvents cmdFindPediatrician As Garvefen.ISOButton
    Public WithEvents lblPediatrician As Garvefen.ISOLabel
    Public WithEvents IsoLabel4 As Garvefen.ISOLabel
    Public WithEvents txtPediatricianID As Garvefen.ISOTextBox
    Public WithEvents IsoLabel24 As Garvefen.ISOLabel
    Public WithEvents cmbTransHospital As Garvefen.NNM.ISOComboBox
    Public WithEvents cmdDelete As Garvefen.ISOButton
    Public WithEvents cmdClose As Garvefen.ISOButton
    Public WithEvents cmdSaveAndClose As Garvefen.ISOButton
    Public WithEvents cmdHelp As Garvefen.ISOButton
    Friend WithEvents pnlLoc1 As System.Windows.Forms.Panel
    Public WithEvents lblLoc1 As Garvefen.ISOLabel
    Public WithEvents cmbLoc1 As Garvefen.NNM.ISOComboBox
    Friend WithEvents pnlLoc2 As System.Windows.Forms.Panel
    Public WithEvents lblLoc2 As Garvefen.ISOLabel
    Public WithEvents cmbLoc2 As Garvefen.NNM.ISOComboBox
    Public WithEvents lblUpdatedOn As Garvefen.ISOLabel
    Public WithEvents lblUpdatedBy As Garvefen.ISOLabel
    Public WithEvents lblUpdatedOnLbl As Garvefen.ISOLabel
    Public WithEvents lblUpdatedByLbl As Garvefen.ISOLabel
End Class
End Namespace
