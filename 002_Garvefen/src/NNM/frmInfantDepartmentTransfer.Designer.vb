Imports C1.Win.C1Input
Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfantDepartmentTransfer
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
        Me.tmTransferTime = New Garvefen.NNM.ISOTimeEdit()
        Me.Label2 = New Garvefen.ISOLabel()
        Me.txtTransferDate = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.pnlLoc1 = New System.Windows.Forms.Panel()
        Me.lblFromLoc1 = New Garvefen.ISOLabel()
        Me.lblFromLoc1Label = New Garvefen.ISOLabel()
        Me.chkChangeLoc1 = New Garvefen.ISOCheckbox()
        Me.lblToLoc1Label = New Garvefen.ISOLabel()
        Me.cmbLoc1 = New Garvefen.NNM.ISOComboBox()
        Me.lblToDeptLabel = New Garvefen.ISOLabel()
        Me.cmbDepartment = New Garvefen.NNM.ISOComboBox()
        Me.chkChangeRoom = New Garvefen.ISOCheckbox()
        Me.lblFromDeptLabel = New Garvefen.ISOLabel()
        Me.lblFromRoom = New Garvefen.ISOLabel()
        Me.pnlLoc2 = New System.Windows.Forms.Panel()
        Me.lblFromLoc2 = New Garvefen.ISOLabel()
        Me.lblFromLoc2Label = New Garvefen.ISOLabel()
        Me.chkChangeLoc2 = New Garvefen.ISOCheckbox()
        Me.lblToLoc2Label = New Garvefen.ISOLabel()
        Me.cmbloc2 = New Garvefen.NNM.ISOComboBox()
        Me.pnlBelowLocations = New System.Windows.Forms.Panel()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdSaveAndClose = New Garvefen.ISOButton()
        Me.lblUpdatedOn = New Garvefen.ISOLabel()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.lblUpdatedBy = New Garvefen.ISOLabel()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        CType(Me.tmTransferTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTransferDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLoc1.SuspendLayout()
        CType(Me.lblFromLoc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFromLoc1Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkChangeLoc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblToLoc1Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLoc1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblToDeptLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDepartment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkChangeRoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFromDeptLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFromRoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLoc2.SuspendLayout()
        CType(Me.lblFromLoc2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFromLoc2Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkChangeLoc2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblToLoc2Label, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbloc2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBelowLocations.SuspendLayout()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmTransferTime
        '
        Me.tmTransferTime.AllowSpinLoop = False
        Me.tmTransferTime.BackColor = System.Drawing.Color.Cyan
        Me.tmTransferTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmTransferTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmTransferTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmTransferTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmTransferTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmTransferTime.CustomFormat = "HH:mm"
        Me.tmTransferTime.DateTimeInput = False
        Me.tmTransferTime.DisplayFormat.EmptyAsNull = False
        Me.tmTransferTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmTransferTime.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmTransferTime.DisplayFormat.NullText = "__:__"
        Me.tmTransferTime.EditFormat.EmptyAsNull = False
        Me.tmTransferTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmTransferTime.EditFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmTransferTime.EditFormat.NullText = "__:__"
        Me.tmTransferTime.EditMask = "Z0:M0"
        Me.tmTransferTime.EmptyAsNull = True
        Me.tmTransferTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmTransferTime.ErrorInfo.ShowErrorMessage = False
        Me.tmTransferTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmTransferTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmTransferTime.Location = New System.Drawing.Point(347, 53)
        Me.tmTransferTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmTransferTime.Name = "tmTransferTime"
        Me.tmTransferTime.NullText = "__:__"
        Me.tmTransferTime.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmTransferTime.Size = New System.Drawing.Size(56, 18)
        Me.tmTransferTime.TabIndex = 1
        Me.tmTransferTime.Tag = Nothing
        Me.tmTransferTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.tmTransferTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(255, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 130
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Transfer Time:"
        Me.Label2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtTransferDate
        '
        Me.txtTransferDate.AllowSpinLoop = False
        Me.txtTransferDate.BackColor = System.Drawing.Color.Cyan
        Me.txtTransferDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTransferDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.txtTransferDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.txtTransferDate.Calendar.ShowClearButton = False
        Me.txtTransferDate.Calendar.ShowTodayButton = False
        Me.txtTransferDate.Calendar.ShowTodayCircle = False
        Me.txtTransferDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtTransferDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtTransferDate.CustomFormat = "MM/dd/yy"
        Me.txtTransferDate.DateTimeInput = False
        Me.txtTransferDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.txtTransferDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtTransferDate.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtTransferDate.DisplayFormat.NullText = "__/__/__"
        Me.txtTransferDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.txtTransferDate.EditFormat.EmptyAsNull = False
        Me.txtTransferDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtTransferDate.EditFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.TrimStart Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtTransferDate.EditFormat.NullText = "__/__/__"
        Me.txtTransferDate.EditMask = "m#/d#/##"
        Me.txtTransferDate.EmptyAsNull = True
        Me.txtTransferDate.ErrorInfo.CanLoseFocus = True
        Me.txtTransferDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.txtTransferDate.ErrorInfo.ShowErrorMessage = False
        Me.txtTransferDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtTransferDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtTransferDate.Location = New System.Drawing.Point(346, 25)
        Me.txtTransferDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.txtTransferDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.txtTransferDate.Name = "txtTransferDate"
        Me.txtTransferDate.NullText = "__/__/__"
        Me.txtTransferDate.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtTransferDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True)})
        Me.txtTransferDate.Size = New System.Drawing.Size(92, 18)
        Me.txtTransferDate.TabIndex = 0
        Me.txtTransferDate.Tag = Nothing
        Me.txtTransferDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(254, 27)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(89, 13)
        Me.IsoLabel3.TabIndex = 129
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Transfer Date:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'pnlLoc1
        '
        Me.pnlLoc1.Controls.Add(Me.lblFromLoc1)
        Me.pnlLoc1.Controls.Add(Me.lblFromLoc1Label)
        Me.pnlLoc1.Controls.Add(Me.chkChangeLoc1)
        Me.pnlLoc1.Controls.Add(Me.lblToLoc1Label)
        Me.pnlLoc1.Controls.Add(Me.cmbLoc1)
        Me.pnlLoc1.Location = New System.Drawing.Point(24, 148)
        Me.pnlLoc1.Name = "pnlLoc1"
        Me.pnlLoc1.Size = New System.Drawing.Size(739, 53)
        Me.pnlLoc1.TabIndex = 4
        '
        'lblFromLoc1
        '
        Me.lblFromLoc1.BackColor = System.Drawing.Color.Transparent
        Me.lblFromLoc1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblFromLoc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromLoc1.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblFromLoc1.Location = New System.Drawing.Point(259, 9)
        Me.lblFromLoc1.Name = "lblFromLoc1"
        Me.lblFromLoc1.Size = New System.Drawing.Size(224, 15)
        Me.lblFromLoc1.TabIndex = 229
        Me.lblFromLoc1.Tag = Nothing
        Me.lblFromLoc1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFromLoc1.Value = "From Loc1"
        Me.lblFromLoc1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblFromLoc1Label
        '
        Me.lblFromLoc1Label.BackColor = System.Drawing.Color.Transparent
        Me.lblFromLoc1Label.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblFromLoc1Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromLoc1Label.ForeColor = System.Drawing.Color.Black
        Me.lblFromLoc1Label.Location = New System.Drawing.Point(53, 10)
        Me.lblFromLoc1Label.Name = "lblFromLoc1Label"
        Me.lblFromLoc1Label.Size = New System.Drawing.Size(206, 15)
        Me.lblFromLoc1Label.TabIndex = 228
        Me.lblFromLoc1Label.Tag = Nothing
        Me.lblFromLoc1Label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblFromLoc1Label.Value = "Current Loc1"
        Me.lblFromLoc1Label.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblFromLoc1Label.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkChangeLoc1
        '
        Me.chkChangeLoc1.AutoSize = True
        Me.chkChangeLoc1.BackColor = System.Drawing.Color.Transparent
        Me.chkChangeLoc1.BorderColor = System.Drawing.Color.Transparent
        Me.chkChangeLoc1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkChangeLoc1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChangeLoc1.ForeColor = System.Drawing.Color.Black
        Me.chkChangeLoc1.Location = New System.Drawing.Point(502, 9)
        Me.chkChangeLoc1.Name = "chkChangeLoc1"
        Me.chkChangeLoc1.Padding = New System.Windows.Forms.Padding(1)
        Me.chkChangeLoc1.ReadOnly = False
        Me.chkChangeLoc1.Size = New System.Drawing.Size(123, 20)
        Me.chkChangeLoc1.TabIndex = 1
        Me.chkChangeLoc1.Text = "Change Location 1"
        Me.chkChangeLoc1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkChangeLoc1.UseCompatibleTextRendering = True
        Me.chkChangeLoc1.UseVisualStyleBackColor = True
        Me.chkChangeLoc1.Value = Nothing
        Me.chkChangeLoc1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkChangeLoc1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblToLoc1Label
        '
        Me.lblToLoc1Label.BackColor = System.Drawing.Color.Transparent
        Me.lblToLoc1Label.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblToLoc1Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToLoc1Label.ForeColor = System.Drawing.Color.Black
        Me.lblToLoc1Label.Location = New System.Drawing.Point(47, 29)
        Me.lblToLoc1Label.Name = "lblToLoc1Label"
        Me.lblToLoc1Label.Size = New System.Drawing.Size(213, 15)
        Me.lblToLoc1Label.TabIndex = 226
        Me.lblToLoc1Label.Tag = Nothing
        Me.lblToLoc1Label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblToLoc1Label.Value = "To Loc1"
        Me.lblToLoc1Label.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblToLoc1Label.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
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
        Me.cmbLoc1.Location = New System.Drawing.Point(261, 28)
        Me.cmbLoc1.Name = "cmbLoc1"
        Me.cmbLoc1.Size = New System.Drawing.Size(224, 18)
        Me.cmbLoc1.TabIndex = 2
        Me.cmbLoc1.Tag = Nothing
        Me.cmbLoc1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblToDeptLabel
        '
        Me.lblToDeptLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblToDeptLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblToDeptLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDeptLabel.ForeColor = System.Drawing.Color.Black
        Me.lblToDeptLabel.Location = New System.Drawing.Point(68, 118)
        Me.lblToDeptLabel.Name = "lblToDeptLabel"
        Me.lblToDeptLabel.Size = New System.Drawing.Size(213, 15)
        Me.lblToDeptLabel.TabIndex = 220
        Me.lblToDeptLabel.Tag = Nothing
        Me.lblToDeptLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblToDeptLabel.Value = "Room:"
        Me.lblToDeptLabel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblToDeptLabel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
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
        Me.cmbDepartment.Location = New System.Drawing.Point(282, 117)
        Me.cmbDepartment.Name = "cmbDepartment"
        Me.cmbDepartment.Size = New System.Drawing.Size(224, 18)
        Me.cmbDepartment.TabIndex = 3
        Me.cmbDepartment.Tag = Nothing
        Me.cmbDepartment.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkChangeRoom
        '
        Me.chkChangeRoom.AutoSize = True
        Me.chkChangeRoom.BackColor = System.Drawing.Color.Transparent
        Me.chkChangeRoom.BorderColor = System.Drawing.Color.Transparent
        Me.chkChangeRoom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkChangeRoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChangeRoom.ForeColor = System.Drawing.Color.Black
        Me.chkChangeRoom.Location = New System.Drawing.Point(530, 96)
        Me.chkChangeRoom.Name = "chkChangeRoom"
        Me.chkChangeRoom.Padding = New System.Windows.Forms.Padding(1)
        Me.chkChangeRoom.ReadOnly = False
        Me.chkChangeRoom.Size = New System.Drawing.Size(100, 20)
        Me.chkChangeRoom.TabIndex = 2
        Me.chkChangeRoom.Text = "Change Room"
        Me.chkChangeRoom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkChangeRoom.UseCompatibleTextRendering = True
        Me.chkChangeRoom.UseVisualStyleBackColor = True
        Me.chkChangeRoom.Value = Nothing
        Me.chkChangeRoom.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkChangeRoom.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblFromDeptLabel
        '
        Me.lblFromDeptLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblFromDeptLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblFromDeptLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromDeptLabel.ForeColor = System.Drawing.Color.Black
        Me.lblFromDeptLabel.Location = New System.Drawing.Point(75, 96)
        Me.lblFromDeptLabel.Name = "lblFromDeptLabel"
        Me.lblFromDeptLabel.Size = New System.Drawing.Size(206, 15)
        Me.lblFromDeptLabel.TabIndex = 223
        Me.lblFromDeptLabel.Tag = Nothing
        Me.lblFromDeptLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblFromDeptLabel.Value = "Current Room:"
        Me.lblFromDeptLabel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblFromDeptLabel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblFromRoom
        '
        Me.lblFromRoom.BackColor = System.Drawing.Color.Transparent
        Me.lblFromRoom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblFromRoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromRoom.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblFromRoom.Location = New System.Drawing.Point(280, 96)
        Me.lblFromRoom.Name = "lblFromRoom"
        Me.lblFromRoom.Size = New System.Drawing.Size(224, 15)
        Me.lblFromRoom.TabIndex = 224
        Me.lblFromRoom.Tag = Nothing
        Me.lblFromRoom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFromRoom.Value = "From Room"
        Me.lblFromRoom.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'pnlLoc2
        '
        Me.pnlLoc2.Controls.Add(Me.lblFromLoc2)
        Me.pnlLoc2.Controls.Add(Me.lblFromLoc2Label)
        Me.pnlLoc2.Controls.Add(Me.chkChangeLoc2)
        Me.pnlLoc2.Controls.Add(Me.lblToLoc2Label)
        Me.pnlLoc2.Controls.Add(Me.cmbloc2)
        Me.pnlLoc2.Location = New System.Drawing.Point(24, 202)
        Me.pnlLoc2.Name = "pnlLoc2"
        Me.pnlLoc2.Size = New System.Drawing.Size(739, 54)
        Me.pnlLoc2.TabIndex = 5
        '
        'lblFromLoc2
        '
        Me.lblFromLoc2.BackColor = System.Drawing.Color.Transparent
        Me.lblFromLoc2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblFromLoc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromLoc2.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblFromLoc2.Location = New System.Drawing.Point(259, 9)
        Me.lblFromLoc2.Name = "lblFromLoc2"
        Me.lblFromLoc2.Size = New System.Drawing.Size(224, 15)
        Me.lblFromLoc2.TabIndex = 234
        Me.lblFromLoc2.Tag = Nothing
        Me.lblFromLoc2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFromLoc2.Value = "From Loc2"
        Me.lblFromLoc2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblFromLoc2Label
        '
        Me.lblFromLoc2Label.BackColor = System.Drawing.Color.Transparent
        Me.lblFromLoc2Label.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblFromLoc2Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromLoc2Label.ForeColor = System.Drawing.Color.Black
        Me.lblFromLoc2Label.Location = New System.Drawing.Point(54, 9)
        Me.lblFromLoc2Label.Name = "lblFromLoc2Label"
        Me.lblFromLoc2Label.Size = New System.Drawing.Size(206, 15)
        Me.lblFromLoc2Label.TabIndex = 233
        Me.lblFromLoc2Label.Tag = Nothing
        Me.lblFromLoc2Label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblFromLoc2Label.Value = "Current Loc2"
        Me.lblFromLoc2Label.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblFromLoc2Label.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkChangeLoc2
        '
        Me.chkChangeLoc2.AutoSize = True
        Me.chkChangeLoc2.BackColor = System.Drawing.Color.Transparent
        Me.chkChangeLoc2.BorderColor = System.Drawing.Color.Transparent
        Me.chkChangeLoc2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkChangeLoc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkChangeLoc2.ForeColor = System.Drawing.Color.Black
        Me.chkChangeLoc2.Location = New System.Drawing.Point(502, 9)
        Me.chkChangeLoc2.Name = "chkChangeLoc2"
        Me.chkChangeLoc2.Padding = New System.Windows.Forms.Padding(1)
        Me.chkChangeLoc2.ReadOnly = False
        Me.chkChangeLoc2.Size = New System.Drawing.Size(123, 20)
        Me.chkChangeLoc2.TabIndex = 1
        Me.chkChangeLoc2.Text = "Change Location 2"
        Me.chkChangeLoc2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkChangeLoc2.UseCompatibleTextRendering = True
        Me.chkChangeLoc2.UseVisualStyleBackColor = True
        Me.chkChangeLoc2.Value = Nothing
        Me.chkChangeLoc2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkChangeLoc2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblToLoc2Label
        '
        Me.lblToLoc2Label.BackColor = System.Drawing.Color.Transparent
        Me.lblToLoc2Label.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblToLoc2Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToLoc2Label.ForeColor = System.Drawing.Color.Black
        Me.lblToLoc2Label.Location = New System.Drawing.Point(47, 29)
        Me.lblToLoc2Label.Name = "lblToLoc2Label"
        Me.lblToLoc2Label.Size = New System.Drawing.Size(213, 15)
        Me.lblToLoc2Label.TabIndex = 231
        Me.lblToLoc2Label.Tag = Nothing
        Me.lblToLoc2Label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblToLoc2Label.Value = "To Loc2"
        Me.lblToLoc2Label.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblToLoc2Label.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbloc2
        '
        Me.cmbloc2.AllowSpinLoop = False
        Me.cmbloc2.BackColor = System.Drawing.Color.White
        Me.cmbloc2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbloc2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbloc2.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbloc2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbloc2.GapHeight = 0
        Me.cmbloc2.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbloc2.ItemsDisplayMember = ""
        Me.cmbloc2.ItemsValueMember = ""
        Me.cmbloc2.Location = New System.Drawing.Point(261, 28)
        Me.cmbloc2.Name = "cmbloc2"
        Me.cmbloc2.Size = New System.Drawing.Size(224, 18)
        Me.cmbloc2.TabIndex = 2
        Me.cmbloc2.Tag = Nothing
        Me.cmbloc2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'pnlBelowLocations
        '
        Me.pnlBelowLocations.Controls.Add(Me.lblUpdatedOn)
        Me.pnlBelowLocations.Controls.Add(Me.IsoLabel2)
        Me.pnlBelowLocations.Controls.Add(Me.lblUpdatedBy)
        Me.pnlBelowLocations.Controls.Add(Me.IsoLabel1)
        Me.pnlBelowLocations.Controls.Add(Me.cmdHelp)
        Me.pnlBelowLocations.Controls.Add(Me.cmdClose)
        Me.pnlBelowLocations.Controls.Add(Me.cmdSaveAndClose)
        Me.pnlBelowLocations.Location = New System.Drawing.Point(24, 267)
        Me.pnlBelowLocations.Name = "pnlBelowLocations"
        Me.pnlBelowLocations.Size = New System.Drawing.Size(739, 57)
        Me.pnlBelowLocations.TabIndex = 226
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(664, 31)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 220
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(375, 31)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "Cancel and Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(244, 31)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 6
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(442, 9)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(105, 13)
        Me.lblUpdatedOn.TabIndex = 224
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
        Me.IsoLabel2.Location = New System.Drawing.Point(418, 9)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(25, 13)
        Me.IsoLabel2.TabIndex = 223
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
        Me.lblUpdatedBy.Location = New System.Drawing.Point(305, 9)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(105, 13)
        Me.lblUpdatedBy.TabIndex = 222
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
        Me.IsoLabel1.Location = New System.Drawing.Point(202, 9)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(105, 13)
        Me.IsoLabel1.TabIndex = 221
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Last Updated By:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmInfantDepartmentTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(793, 336)
        Me.Controls.Add(Me.pnlBelowLocations)
        Me.Controls.Add(Me.pnlLoc2)
        Me.Controls.Add(Me.lblFromRoom)
        Me.Controls.Add(Me.lblFromDeptLabel)
        Me.Controls.Add(Me.chkChangeRoom)
        Me.Controls.Add(Me.lblToDeptLabel)
        Me.Controls.Add(Me.cmbDepartment)
        Me.Controls.Add(Me.pnlLoc1)
        Me.Controls.Add(Me.tmTransferTime)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtTransferDate)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Name = "frmInfantDepartmentTransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.tmTransferTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTransferDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoc1.ResumeLayout(False)
        Me.pnlLoc1.PerformLayout()
        CType(Me.lblFromLoc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFromLoc1Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkChangeLoc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblToLoc1Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLoc1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblToDeptLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDepartment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkChangeRoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFromDeptLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFromRoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLoc2.ResumeLayout(False)
        Me.pnlLoc2.PerformLayout()
        CType(Me.lblFromLoc2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFromLoc2Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkChangeLoc2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblToLoc2Label, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbloc2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBelowLocations.ResumeLayout(False)
        Me.pnlBelowLocations.PerformLayout()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents tmTransferTime As Garvefen.NNM.ISOTimeEdit
    Public WithEvents Label2 As Garvefen.ISOLabel
    Public WithEvents txtTransferDate As Garvefen.NNM.ISODateEdit
    Public WithEvents IsoLabel3 As Garvefen.ISOLabel
    Friend WithEvents pnlLoc1 As System.Windows.Forms.Panel
    Public WithEvents lblToDeptLabel As Garvefen.ISOLabel
    Public WithEvents cmbDepartment As Garvefen.NNM.ISOComboBox
    Public WithEvents chkChangeRoom As Garvefen.ISOCheckbox
    Public WithEvents lblFromDeptLabel As Garvefen.ISOLabel
    Public WithEvents lblFromRoom As Garvefen.ISOLabel
    Public WithEvents lblFromLoc1 As Garvefen.ISOLabel
    Public WithEvents lblFromLoc1Label As Garvefen.ISOLabel
    Public WithEvents chkChangeLoc1 As Garvefen.ISOCheckbox
    Public WithEvents lblToLoc1Label As Garvefen.ISOLabel
    Public WithEvents cmbLoc1 As Garvefen.NNM.ISOComboBox
    Friend WithEvents pnlLoc2 As System.Windows.Forms.Panel
    Public WithEvents lblFromLoc2 As Garvefen.ISOLabel
    Public WithEvents lblFromLoc2Label As Garvefen.ISOLabel
    Public WithEvents chkChangeLoc2 As Garvefen.ISOCheckbox
    Public WithEvents lblToLoc2Label As Garvefen.ISOLabel
    Public WithEvents cmbloc2 As Garvefen.NNM.ISOComboBox
    Friend WithEvents pnlBelowLocations As System.Windows.Forms.Panel
    Public WithEvents cmdHelp As Garvefen.ISOButton
    Public WithEvents cmdClose As Garvefen.ISOButton
    Public WithEvents cmdSaveAndClose As Garvefen.ISOButton
    Public WithEvents lblUpdatedOn As Garvefen.ISOLabel
    Public WithEvents IsoLabel2 As Garvefen.ISOLabel
    Public WithEvents lblUpdatedBy As Garvefen.ISOLabel
    Public WithEvents IsoLabel1 As Garvefen.ISOLabel

End Class
End Namespace
