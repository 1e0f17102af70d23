Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLabs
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
        Me.cmdRefresh = New Garvefen.Flowsheet.ISOFSButton()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.tmEndTime = New Garvefen.NNM.ISOTimeEdit()
        Me.dtEndDate = New Garvefen.NNM.ISODateEdit()
        Me.Label3 = New Garvefen.ISOLabel()
        Me.tmStartTime = New Garvefen.NNM.ISOTimeEdit()
        Me.dtStartDate = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.Label2 = New Garvefen.ISOLabel()
        Me.lblTimeframe = New Garvefen.ISOLabel()
        Me.lblPatientName = New Garvefen.ISOLabel()
        Me.lblDepartment = New Garvefen.ISOLabel()
        Me.cmbLabSelect = New Garvefen.NNM.ISOComboBox()
        Me.cmdClose = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdLockScreen = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.grpLabsView = New System.Windows.Forms.Panel()
        CType(Me.cmdRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmEndTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimeframe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDepartment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLabSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdLockScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdRefresh.AssociatedGrid = Nothing
        Me.cmdRefresh.Location = New System.Drawing.Point(811, 61)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(83, 23)
        Me.cmdRefresh.TabIndex = 145
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        Me.cmdRefresh.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdRefresh.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(84, 90)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(154, 13)
        Me.IsoLabel3.TabIndex = 153
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.Value = "Selection End Date/Time:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tmEndTime
        '
        Me.tmEndTime.AllowSpinLoop = False
        Me.tmEndTime.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.tmEndTime.BackColor = System.Drawing.Color.Aqua
        Me.tmEndTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmEndTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmEndTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmEndTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmEndTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmEndTime.CustomFormat = "HH:mm"
        Me.tmEndTime.DateTimeInput = False
        Me.tmEndTime.DisplayFormat.EmptyAsNull = False
        Me.tmEndTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmEndTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmEndTime.DisplayFormat.NullText = "__:__"
        Me.tmEndTime.EditFormat.EmptyAsNull = False
        Me.tmEndTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmEndTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmEndTime.EditFormat.NullText = "__:__"
        Me.tmEndTime.EditMask = "Z0:M0"
        Me.tmEndTime.EmptyAsNull = True
        Me.tmEndTime.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.tmEndTime.ErrorInfo.ShowErrorMessage = False
        Me.tmEndTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmEndTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmEndTime.Location = New System.Drawing.Point(338, 88)
        Me.tmEndTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmEndTime.Name = "tmEndTime"
        Me.tmEndTime.NullText = "__:__"
        Me.tmEndTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmEndTime.Size = New System.Drawing.Size(56, 18)
        Me.tmEndTime.TabIndex = 147
        Me.tmEndTime.Tag = Nothing
        Me.tmEndTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.tmEndTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtEndDate
        '
        Me.dtEndDate.AllowSpinLoop = False
        Me.dtEndDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dtEndDate.BackColor = System.Drawing.Color.Aqua
        Me.dtEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtEndDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtEndDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtEndDate.Calendar.ShowClearButton = False
        Me.dtEndDate.Calendar.ShowTodayButton = False
        Me.dtEndDate.Calendar.ShowTodayCircle = False
        Me.dtEndDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtEndDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtEndDate.CustomFormat = "MM/dd/yy"
        Me.dtEndDate.DateTimeInput = False
        Me.dtEndDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtEndDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtEndDate.DisplayFormat.NullText = "__/__/__"
        Me.dtEndDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtEndDate.EditFormat.EmptyAsNull = False
        Me.dtEndDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtEndDate.EditFormat.NullText = "__/__/__"
        Me.dtEndDate.EditMask = "m#/d#/##"
        Me.dtEndDate.EmptyAsNull = True
        Me.dtEndDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.dtEndDate.ErrorInfo.ShowErrorMessage = False
        Me.dtEndDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtEndDate.Location = New System.Drawing.Point(240, 88)
        Me.dtEndDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtEndDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.NullText = "__/__/__"
        Me.dtEndDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtEndDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtEndDate.Size = New System.Drawing.Size(92, 18)
        Me.dtEndDate.TabIndex = 146
        Me.dtEndDate.Tag = Nothing
        Me.dtEndDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(79, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(159, 13)
        Me.Label3.TabIndex = 152
        Me.Label3.Tag = Nothing
        Me.Label3.Value = "Selection Start Date/Time:"
        Me.Label3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tmStartTime
        '
        Me.tmStartTime.AllowSpinLoop = False
        Me.tmStartTime.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.tmStartTime.BackColor = System.Drawing.Color.Aqua
        Me.tmStartTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmStartTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmStartTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmStartTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmStartTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmStartTime.CustomFormat = "HH:mm"
        Me.tmStartTime.DateTimeInput = False
        Me.tmStartTime.DisplayFormat.EmptyAsNull = False
        Me.tmStartTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.DisplayFormat.NullText = "__:__"
        Me.tmStartTime.EditFormat.EmptyAsNull = False
        Me.tmStartTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.EditFormat.NullText = "__:__"
        Me.tmStartTime.EditMask = "Z0:M0"
        Me.tmStartTime.EmptyAsNull = True
        Me.tmStartTime.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.tmStartTime.ErrorInfo.ShowErrorMessage = False
        Me.tmStartTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmStartTime.Location = New System.Drawing.Point(338, 64)
        Me.tmStartTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmStartTime.Name = "tmStartTime"
        Me.tmStartTime.NullText = "__:__"
        Me.tmStartTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmStartTime.Size = New System.Drawing.Size(56, 18)
        Me.tmStartTime.TabIndex = 144
        Me.tmStartTime.Tag = Nothing
        Me.tmStartTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.tmStartTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtStartDate
        '
        Me.dtStartDate.AllowSpinLoop = False
        Me.dtStartDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.dtStartDate.BackColor = System.Drawing.Color.Aqua
        Me.dtStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtStartDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtStartDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtStartDate.Calendar.ShowClearButton = False
        Me.dtStartDate.Calendar.ShowTodayButton = False
        Me.dtStartDate.Calendar.ShowTodayCircle = False
        Me.dtStartDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtStartDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtStartDate.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.DateTimeInput = False
        Me.dtStartDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartDate.DisplayFormat.NullText = "__/__/__"
        Me.dtStartDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.EditFormat.EmptyAsNull = False
        Me.dtStartDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartDate.EditFormat.NullText = "__/__/__"
        Me.dtStartDate.EditMask = "m#/d#/##"
        Me.dtStartDate.EmptyAsNull = True
        Me.dtStartDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.dtStartDate.ErrorInfo.ShowErrorMessage = False
        Me.dtStartDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtStartDate.Location = New System.Drawing.Point(240, 64)
        Me.dtStartDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtStartDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.NullText = "__/__/__"
        Me.dtStartDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtStartDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtStartDate.Size = New System.Drawing.Size(92, 18)
        Me.dtStartDate.TabIndex = 143
        Me.dtStartDate.Tag = Nothing
        Me.dtStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(19, 22)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(76, 24)
        Me.IsoLabel1.TabIndex = 151
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.IsoLabel1.Value = "Patient:"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(498, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 24)
        Me.Label2.TabIndex = 150
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Timeframe:"
        '
        'lblTimeframe
        '
        Me.lblTimeframe.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblTimeframe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTimeframe.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeframe.ForeColor = System.Drawing.Color.Firebrick
        Me.lblTimeframe.Location = New System.Drawing.Point(601, 22)
        Me.lblTimeframe.Name = "lblTimeframe"
        Me.lblTimeframe.Size = New System.Drawing.Size(312, 24)
        Me.lblTimeframe.TabIndex = 149
        Me.lblTimeframe.Tag = Nothing
        Me.lblTimeframe.Value = "5/6/20"
        '
        'lblPatientName
        '
        Me.lblPatientName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblPatientName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPatientName.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatientName.ForeColor = System.Drawing.Color.Blue
        Me.lblPatientName.Location = New System.Drawing.Point(101, 22)
        Me.lblPatientName.Name = "lblPatientName"
        Me.lblPatientName.Size = New System.Drawing.Size(280, 24)
        Me.lblPatientName.TabIndex = 148
        Me.lblPatientName.Tag = Nothing
        Me.lblPatientName.Value = "Smith, Baby Girl"
        '
        'lblDepartment
        '
        Me.lblDepartment.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblDepartment.BackColor = System.Drawing.Color.Transparent
        Me.lblDepartment.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartment.ForeColor = System.Drawing.Color.Black
        Me.lblDepartment.Location = New System.Drawing.Point(411, 61)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(124, 21)
        Me.lblDepartment.TabIndex = 210
        Me.lblDepartment.Tag = Nothing
        Me.lblDepartment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDepartment.Value = "Lab Selection:"
        Me.lblDepartment.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblDepartment.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbLabSelect
        '
        Me.cmbLabSelect.AllowSpinLoop = False
        Me.cmbLabSelect.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbLabSelect.BackColor = System.Drawing.Color.White
        Me.cmbLabSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbLabSelect.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbLabSelect.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbLabSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLabSelect.GapHeight = 0
        Me.cmbLabSelect.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbLabSelect.ItemsDisplayMember = ""
        Me.cmbLabSelect.ItemsValueMember = ""
        Me.cmbLabSelect.Location = New System.Drawing.Point(541, 64)
        Me.cmbLabSelect.Name = "cmbLabSelect"
        Me.cmbLabSelect.Size = New System.Drawing.Size(244, 18)
        Me.cmbLabSelect.TabIndex = 209
        Me.cmbLabSelect.Tag = Nothing
        Me.cmbLabSelect.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdClose.AssociatedGrid = Nothing
        Me.cmdClose.Location = New System.Drawing.Point(440, 591)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(83, 23)
        Me.cmdClose.TabIndex = 213
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdLockScreen
        '
        Me.cmdLockScreen.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdLockScreen.AssociatedGrid = Nothing
        Me.cmdLockScreen.Location = New System.Drawing.Point(555, 591)
        Me.cmdLockScreen.Name = "cmdLockScreen"
        Me.cmdLockScreen.Size = New System.Drawing.Size(83, 23)
        Me.cmdLockScreen.TabIndex = 214
        Me.cmdLockScreen.Text = "Lock Screen"
        Me.cmdLockScreen.UseVisualStyleBackColor = True
        Me.cmdLockScreen.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdLockScreen.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(885, 591)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 215
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpLabsView
        '
        Me.grpLabsView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpLabsView.Location = New System.Drawing.Point(4, 128)
        Me.grpLabsView.Name = "grpLabsView"
        Me.grpLabsView.Size = New System.Drawing.Size(996, 453)
        Me.grpLabsView.TabIndex = 216
        '
        'frmLabs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1005, 626)
        Me.Controls.Add(Me.grpLabsView)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdLockScreen)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblDepartment)
        Me.Controls.Add(Me.cmbLabSelect)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.tmEndTime)
        Me.Controls.Add(Me.dtEndDate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tmStartTime)
        Me.Controls.Add(Me.dtStartDate)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblTimeframe)
        Me.Controls.Add(Me.lblPatientName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.MaximizeBox = True
        Me.Name = "frmLabs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Labs View"
        CType(Me.cmdRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmEndTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTimeframe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDepartment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLabSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdLockScreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdRefresh As Garvefen.Flowsheet.ISOFSButton
    Public WithEvents IsoLabel3 As Garvefen.ISOLabel
    Public WithEvents tmEndTime As Garvefen.NNM.ISOTimeEdit
    Public WithEvents dtEndDate As Garvefen.NNM.ISODateEdit
    Public WithEvents Label3 As Garvefen.ISOLabel
    Public WithEvents tmStartTime As Garvefen.NNM.ISOTimeEdit
    Public WithEvents dtStartDate As Garvefen.NNM.ISODateEdit
    Friend WithEvents IsoLabel1 As Garvefen.ISOLabel
    Friend WithEvents Label2 As Garvefen.ISOLabel
    Friend WithEvents lblTimeframe As Garvefen.ISOLabel
    Friend WithEvents lblPatientName As Garvefen.ISOLabel
    Public WithEvents lblDepartment As Garvefen.ISOLabel
    Public WithEvents cmbLabSelect As Garvefen.NNM.ISOComboBox
    Friend WithEvents cmdClose As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents cmdLockScreen As Garvefen.Flowsheet.ISOFSButton
    Public WithEvents cmdHelp As Garvefen.ISOButton
    Friend WithEvents grpLabsView As System.Windows.Forms.Panel
End Class
End Namespace
