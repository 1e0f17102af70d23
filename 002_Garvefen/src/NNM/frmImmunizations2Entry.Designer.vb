Imports IsoClass.Utilities
Imports IsoLibrary.CustomControls

Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImmunizations2Entry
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImmunizations2Entry))
        Me.txtMfgCode = New Garvefen.ISOTextBox()
        Me.IsoLabel5 = New Garvefen.ISOLabel()
        Me.txtMfgName = New Garvefen.ISOTextBox()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.txtLotNumber = New Garvefen.ISOTextBox()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.txtAmount = New Garvefen.NNM.ISONumericTextBox()
        Me.Label6 = New Garvefen.ISOLabel()
        Me.lblUpdatedOn = New Garvefen.ISOLabel()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.lblUpdatedBy = New Garvefen.ISOLabel()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.cmbUOM = New Garvefen.NNM.ISOComboBox()
        Me.cmbImmtype = New Garvefen.NNM.ISOComboBox()
        Me.lblReason = New Garvefen.ISOLabel()
        Me.txtCVXCode = New Garvefen.ISOTextBox()
        Me.lblVerifiedBy = New Garvefen.ISOLabel()
        Me.lblProc = New Garvefen.ISOLabel()
        Me.tmDataTime = New Garvefen.NNM.ISOTimeEdit()
        Me.dtDataDate = New Garvefen.NNM.ISODateEdit()
        Me.lblStartDate = New Garvefen.ISOLabel()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.cmdSave = New Garvefen.ISOButton()
        Me.cmdSaveAndClose = New Garvefen.ISOButton()
        Me.cmdDelete = New Garvefen.ISOButton()
        CType(Me.txtMfgCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMfgName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLotNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbUOM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbImmtype, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCVXCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVerifiedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmDataTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDataDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtMfgCode
        '
        Me.txtMfgCode.BackColor = System.Drawing.Color.White
        Me.txtMfgCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMfgCode.EmptyAsNull = True
        Me.txtMfgCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMfgCode.Location = New System.Drawing.Point(205, 170)
        Me.txtMfgCode.Name = "txtMfgCode"
        Me.txtMfgCode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMfgCode.Size = New System.Drawing.Size(110, 18)
        Me.txtMfgCode.TabIndex = 7
        Me.txtMfgCode.Tag = Nothing
        Me.txtMfgCode.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel5
        '
        Me.IsoLabel5.AutoSize = True
        Me.IsoLabel5.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel5.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel5.Location = New System.Drawing.Point(80, 172)
        Me.IsoLabel5.Name = "IsoLabel5"
        Me.IsoLabel5.Size = New System.Drawing.Size(123, 13)
        Me.IsoLabel5.TabIndex = 181
        Me.IsoLabel5.Tag = Nothing
        Me.IsoLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel5.Value = "Manufacturer Code: "
        Me.IsoLabel5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMfgName
        '
        Me.txtMfgName.BackColor = System.Drawing.Color.White
        Me.txtMfgName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMfgName.EmptyAsNull = True
        Me.txtMfgName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMfgName.Location = New System.Drawing.Point(205, 135)
        Me.txtMfgName.Name = "txtMfgName"
        Me.txtMfgName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMfgName.Size = New System.Drawing.Size(110, 18)
        Me.txtMfgName.TabIndex = 5
        Me.txtMfgName.Tag = Nothing
        Me.txtMfgName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.AutoSize = True
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(78, 138)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(126, 13)
        Me.IsoLabel4.TabIndex = 179
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Manufacturer Name: "
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtLotNumber
        '
        Me.txtLotNumber.BackColor = System.Drawing.Color.White
        Me.txtLotNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLotNumber.EmptyAsNull = True
        Me.txtLotNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLotNumber.Location = New System.Drawing.Point(420, 135)
        Me.txtLotNumber.Name = "txtLotNumber"
        Me.txtLotNumber.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLotNumber.Size = New System.Drawing.Size(110, 18)
        Me.txtLotNumber.TabIndex = 6
        Me.txtLotNumber.Tag = Nothing
        Me.txtLotNumber.Value = "tx"
        Me.txtLotNumber.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(342, 138)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(80, 13)
        Me.IsoLabel3.TabIndex = 177
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Lot Number: "
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAmount
        '
        Me.txtAmount.BackColor = System.Drawing.Color.White
        Me.txtAmount.DecimalPlaces = 2
        Me.txtAmount.FieldBoundTo = Nothing
        Me.txtAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.Location = New System.Drawing.Point(205, 99)
        Me.txtAmount.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtAmount.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.ReadOnly = False
        Me.txtAmount.ShowSpinnerButtons = True
        Me.txtAmount.Size = New System.Drawing.Size(51, 18)
        Me.txtAmount.TabIndex = 3
        Me.txtAmount.Value = CType(resources.GetObject("txtAmount.Value"), Object)
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(128, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 18)
        Me.Label6.TabIndex = 176
        Me.Label6.Tag = Nothing
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.Value = "Amount: "
        Me.Label6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(451, 223)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(105, 13)
        Me.lblUpdatedOn.TabIndex = 172
        Me.lblUpdatedOn.Tag = Nothing
        Me.lblUpdatedOn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUpdatedOn.Value = "date"
        Me.lblUpdatedOn.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.AutoSize = True
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(427, 223)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(25, 13)
        Me.IsoLabel2.TabIndex = 171
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel2.Value = "on:"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedBy
        '
        Me.lblUpdatedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedBy.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedBy.Location = New System.Drawing.Point(314, 223)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(105, 13)
        Me.lblUpdatedBy.TabIndex = 170
        Me.lblUpdatedBy.Tag = Nothing
        Me.lblUpdatedBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUpdatedBy.Value = "userid"
        Me.lblUpdatedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(211, 223)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(105, 13)
        Me.IsoLabel1.TabIndex = 169
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Last Updated By:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbUOM
        '
        Me.cmbUOM.AllowSpinLoop = False
        Me.cmbUOM.BackColor = System.Drawing.Color.White
        Me.cmbUOM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbUOM.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbUOM.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbUOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbUOM.GapHeight = 0
        Me.cmbUOM.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbUOM.ItemsDisplayMember = ""
        Me.cmbUOM.ItemsValueMember = ""
        Me.cmbUOM.Location = New System.Drawing.Point(262, 99)
        Me.cmbUOM.Name = "cmbUOM"
        Me.cmbUOM.Size = New System.Drawing.Size(106, 18)
        Me.cmbUOM.TabIndex = 4
        Me.cmbUOM.Tag = Nothing
        Me.cmbUOM.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbImmtype
        '
        Me.cmbImmtype.AllowSpinLoop = False
        Me.cmbImmtype.BackColor = System.Drawing.Color.Cyan
        Me.cmbImmtype.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbImmtype.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbImmtype.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbImmtype.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbImmtype.GapHeight = 0
        Me.cmbImmtype.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbImmtype.ItemsDisplayMember = ""
        Me.cmbImmtype.ItemsValueMember = ""
        Me.cmbImmtype.Location = New System.Drawing.Point(472, 59)
        Me.cmbImmtype.Name = "cmbImmtype"
        Me.cmbImmtype.Size = New System.Drawing.Size(197, 18)
        Me.cmbImmtype.TabIndex = 2
        Me.cmbImmtype.Tag = Nothing
        Me.cmbImmtype.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblReason
        '
        Me.lblReason.AutoSize = True
        Me.lblReason.BackColor = System.Drawing.Color.Transparent
        Me.lblReason.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReason.ForeColor = System.Drawing.Color.Black
        Me.lblReason.Location = New System.Drawing.Point(346, 62)
        Me.lblReason.Name = "lblReason"
        Me.lblReason.Size = New System.Drawing.Size(120, 13)
        Me.lblReason.TabIndex = 157
        Me.lblReason.Tag = Nothing
        Me.lblReason.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblReason.Value = "Immunization Type: "
        Me.lblReason.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblReason.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCVXCode
        '
        Me.txtCVXCode.BackColor = System.Drawing.Color.White
        Me.txtCVXCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCVXCode.EmptyAsNull = True
        Me.txtCVXCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCVXCode.Location = New System.Drawing.Point(420, 172)
        Me.txtCVXCode.Name = "txtCVXCode"
        Me.txtCVXCode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCVXCode.Size = New System.Drawing.Size(110, 18)
        Me.txtCVXCode.TabIndex = 8
        Me.txtCVXCode.Tag = Nothing
        Me.txtCVXCode.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblVerifiedBy
        '
        Me.lblVerifiedBy.AutoSize = True
        Me.lblVerifiedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblVerifiedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblVerifiedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerifiedBy.ForeColor = System.Drawing.Color.Black
        Me.lblVerifiedBy.Location = New System.Drawing.Point(350, 172)
        Me.lblVerifiedBy.Name = "lblVerifiedBy"
        Me.lblVerifiedBy.Size = New System.Drawing.Size(68, 13)
        Me.lblVerifiedBy.TabIndex = 153
        Me.lblVerifiedBy.Tag = Nothing
        Me.lblVerifiedBy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblVerifiedBy.Value = "CVX Code:"
        Me.lblVerifiedBy.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblVerifiedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblProc
        '
        Me.lblProc.BackColor = System.Drawing.Color.Transparent
        Me.lblProc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblProc.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProc.ForeColor = System.Drawing.Color.Black
        Me.lblProc.Location = New System.Drawing.Point(169, 5)
        Me.lblProc.Name = "lblProc"
        Me.lblProc.Size = New System.Drawing.Size(419, 24)
        Me.lblProc.TabIndex = 148
        Me.lblProc.Tag = Nothing
        Me.lblProc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProc.Value = "Immunization Detail"
        Me.lblProc.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblProc.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tmDataTime
        '
        Me.tmDataTime.AllowSpinLoop = False
        Me.tmDataTime.BackColor = System.Drawing.Color.Cyan
        Me.tmDataTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.tmDataTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmDataTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmDataTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmDataTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmDataTime.CustomFormat = "HH:mm"
        Me.tmDataTime.DateTimeInput = False
        Me.tmDataTime.DisplayFormat.EmptyAsNull = False
        Me.tmDataTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmDataTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmDataTime.DisplayFormat.NullText = "__:__"
        Me.tmDataTime.EditFormat.EmptyAsNull = False
        Me.tmDataTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmDataTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmDataTime.EditFormat.NullText = "__:__"
        Me.tmDataTime.EditMask = "Z0:M0"
        Me.tmDataTime.EmptyAsNull = True
        Me.tmDataTime.ErrorInfo.CanLoseFocus = True
        Me.tmDataTime.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.tmDataTime.ErrorInfo.ShowErrorMessage = False
        Me.tmDataTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmDataTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmDataTime.Location = New System.Drawing.Point(267, 59)
        '
        '
        '
        Me.tmDataTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmDataTime.Name = "tmDataTime"
        Me.tmDataTime.NullText = "__:__"
        Me.tmDataTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmDataTime.Size = New System.Drawing.Size(56, 18)
        Me.tmDataTime.TabIndex = 1
        Me.tmDataTime.Tag = Nothing
        Me.tmDataTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.tmDataTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtDataDate
        '
        Me.dtDataDate.AllowSpinLoop = False
        Me.dtDataDate.BackColor = System.Drawing.Color.Cyan
        Me.dtDataDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.dtDataDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtDataDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtDataDate.Calendar.ShowClearButton = False
        Me.dtDataDate.Calendar.ShowTodayButton = False
        Me.dtDataDate.Calendar.ShowTodayCircle = False
        Me.dtDataDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDataDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDataDate.CustomFormat = "MM/dd/yy"
        Me.dtDataDate.DateTimeInput = False
        Me.dtDataDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtDataDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDataDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDataDate.DisplayFormat.NullText = "__/__/__"
        Me.dtDataDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtDataDate.EditFormat.EmptyAsNull = False
        Me.dtDataDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDataDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDataDate.EditFormat.NullText = "__/__/__"
        Me.dtDataDate.EditMask = "m#/d#/##"
        Me.dtDataDate.EmptyAsNull = True
        Me.dtDataDate.ErrorInfo.CanLoseFocus = True
        Me.dtDataDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.dtDataDate.ErrorInfo.ShowErrorMessage = False
        Me.dtDataDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDataDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtDataDate.InterceptArrowKeys = False
        Me.dtDataDate.Location = New System.Drawing.Point(169, 59)
        '
        '
        '
        Me.dtDataDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtDataDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtDataDate.Name = "dtDataDate"
        Me.dtDataDate.NullText = "__/__/__"
        Me.dtDataDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        '
        '
        '
        Me.dtDataDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtDataDate.Size = New System.Drawing.Size(92, 18)
        Me.dtDataDate.TabIndex = 0
        Me.dtDataDate.Tag = Nothing
        Me.dtDataDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStartDate
        '
        Me.lblStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblStartDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.ForeColor = System.Drawing.Color.Black
        Me.lblStartDate.Location = New System.Drawing.Point(83, 62)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(80, 13)
        Me.lblStartDate.TabIndex = 146
        Me.lblStartDate.Tag = Nothing
        Me.lblStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStartDate.Value = "Date/Time:"
        Me.lblStartDate.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(658, 281)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 143
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(491, 281)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(105, 23)
        Me.cmdCancel.TabIndex = 142
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(171, 281)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(70, 23)
        Me.cmdSave.TabIndex = 141
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        Me.cmdSave.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSave.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(361, 281)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 11
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(266, 281)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(70, 23)
        Me.cmdDelete.TabIndex = 188
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmImmunizations2Entry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Notes_BG_with_Top_Bar
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(753, 343)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.txtMfgCode)
        Me.Controls.Add(Me.IsoLabel5)
        Me.Controls.Add(Me.txtMfgName)
        Me.Controls.Add(Me.IsoLabel4)
        Me.Controls.Add(Me.txtLotNumber)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.cmbUOM)
        Me.Controls.Add(Me.cmbImmtype)
        Me.Controls.Add(Me.lblReason)
        Me.Controls.Add(Me.txtCVXCode)
        Me.Controls.Add(Me.lblVerifiedBy)
        Me.Controls.Add(Me.lblProc)
        Me.Controls.Add(Me.tmDataTime)
        Me.Controls.Add(Me.dtDataDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Name = "frmImmunizations2Entry"
        Me.Text = "Immunization Detail"
        CType(Me.txtMfgCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMfgName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLotNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbUOM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbImmtype, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCVXCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVerifiedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmDataTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDataDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdSave As ISOButton
    Public WithEvents cmdSaveAndClose As ISOButton
    Public WithEvents cmdCancel As ISOButton
    Protected WithEvents cmdHelp As ISOButton
    Public WithEvents tmDataTime As ISOTimeEdit
    Public WithEvents dtDataDate As ISODateEdit
    Public WithEvents lblStartDate As ISOLabel
    Public WithEvents lblProc As ISOLabel
    Public WithEvents lblVerifiedBy As ISOLabel
    Public WithEvents txtCVXCode As ISOTextBox
    Public WithEvents lblReason As ISOLabel
    Public WithEvents cmbImmtype As ISOComboBox
    Public WithEvents cmbUOM As ISOComboBox
    Public WithEvents IsoLabel1 As ISOLabel
    Public WithEvents lblUpdatedBy As ISOLabel
    Public WithEvents IsoLabel2 As ISOLabel
    Public WithEvents lblUpdatedOn As ISOLabel
    Friend WithEvents txtAmount As ISONumericTextBox
    Friend WithEvents Label6 As ISOLabel
    Public WithEvents txtLotNumber As ISOTextBox
    Public WithEvents IsoLabel3 As ISOLabel
    Public WithEvents txtMfgName As ISOTextBox
    Public WithEvents IsoLabel4 As ISOLabel
    Public WithEvents txtMfgCode As ISOTextBox
    Public WithEvents IsoLabel5 As ISOLabel
    Public WithEvents cmdDelete As ISOButton
End Class
End Namespace
