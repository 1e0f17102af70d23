Namespace NNM

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfantReferralDetail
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfantReferralDetail))
        Me.lblReferredTo = New Garvefen.ISOLabel()
        Me.chkApptMade = New Garvefen.ISOCheckbox()
        Me.tmApptTime = New Garvefen.NNM.ISOTimeEdit()
        Me.dtApptDate = New Garvefen.NNM.ISODateEdit()
        Me.lblStartDate = New Garvefen.ISOLabel()
        Me.lblUpdatedOn = New Garvefen.ISOLabel()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.lblUpdatedBy = New Garvefen.ISOLabel()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.cmdApply = New Garvefen.ISOButton()
        Me.cmdOk = New Garvefen.ISOButton()
        Me.cmbReferredFor = New Garvefen.NNM.ISOComboBox()
        Me.lblReason = New Garvefen.ISOLabel()
        Me.txtTargetNumber = New Garvefen.NNM.ISONumericTextBox()
        Me.Label6 = New Garvefen.ISOLabel()
        Me.cmbTargetUnits = New Garvefen.NNM.ISOComboBox()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        CType(Me.lblReferredTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkApptMade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmApptTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtApptDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdApply, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbReferredFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTargetNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTargetUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblReferredTo
        '
        Me.lblReferredTo.BackColor = System.Drawing.Color.Transparent
        Me.lblReferredTo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblReferredTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferredTo.ForeColor = System.Drawing.Color.Black
        Me.lblReferredTo.Location = New System.Drawing.Point(12, 9)
        Me.lblReferredTo.Name = "lblReferredTo"
        Me.lblReferredTo.Size = New System.Drawing.Size(886, 24)
        Me.lblReferredTo.TabIndex = 149
        Me.lblReferredTo.Tag = Nothing
        Me.lblReferredTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblReferredTo.Value = "Referred To:  DuPage County Health Department"
        Me.lblReferredTo.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblReferredTo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkApptMade
        '
        Me.chkApptMade.AutoSize = True
        Me.chkApptMade.BackColor = System.Drawing.Color.Transparent
        Me.chkApptMade.BorderColor = System.Drawing.Color.Transparent
        Me.chkApptMade.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkApptMade.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkApptMade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkApptMade.ForeColor = System.Drawing.Color.Black
        Me.chkApptMade.Location = New System.Drawing.Point(274, 159)
        Me.chkApptMade.Name = "chkApptMade"
        Me.chkApptMade.Padding = New System.Windows.Forms.Padding(1)
        Me.chkApptMade.ReadOnly = False
        Me.chkApptMade.Size = New System.Drawing.Size(137, 19)
        Me.chkApptMade.TabIndex = 3
        Me.chkApptMade.Text = "Appointment Made:"
        Me.chkApptMade.UseVisualStyleBackColor = True
        Me.chkApptMade.Value = Nothing
        Me.chkApptMade.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkApptMade.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tmApptTime
        '
        Me.tmApptTime.AllowSpinLoop = False
        Me.tmApptTime.BackColor = System.Drawing.Color.White
        Me.tmApptTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmApptTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmApptTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmApptTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmApptTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmApptTime.CustomFormat = "HH:mm"
        Me.tmApptTime.DateTimeInput = False
        Me.tmApptTime.DisplayFormat.EmptyAsNull = False
        Me.tmApptTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmApptTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmApptTime.DisplayFormat.NullText = "__:__"
        Me.tmApptTime.EditFormat.EmptyAsNull = False
        Me.tmApptTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmApptTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmApptTime.EditFormat.NullText = "__:__"
        Me.tmApptTime.EditMask = "Z0:M0"
        Me.tmApptTime.EmptyAsNull = True
        Me.tmApptTime.ErrorInfo.CanLoseFocus = True
        Me.tmApptTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmApptTime.ErrorInfo.ShowErrorMessage = False
        Me.tmApptTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmApptTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmApptTime.Location = New System.Drawing.Point(397, 232)
        Me.tmApptTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmApptTime.Name = "tmApptTime"
        Me.tmApptTime.NullText = "__:__"
        Me.tmApptTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmApptTime.Size = New System.Drawing.Size(56, 18)
        Me.tmApptTime.TabIndex = 5
        Me.tmApptTime.Tag = Nothing
        Me.tmApptTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DownArrow
        Me.tmApptTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtApptDate
        '
        Me.dtApptDate.AllowSpinLoop = False
        Me.dtApptDate.BackColor = System.Drawing.Color.White
        Me.dtApptDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtApptDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtApptDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtApptDate.Calendar.ShowClearButton = False
        Me.dtApptDate.Calendar.ShowTodayButton = False
        Me.dtApptDate.Calendar.ShowTodayCircle = False
        Me.dtApptDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtApptDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtApptDate.CustomFormat = "MM/dd/yy"
        Me.dtApptDate.DateTimeInput = False
        Me.dtApptDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtApptDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtApptDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtApptDate.DisplayFormat.NullText = "__/__/__"
        Me.dtApptDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtApptDate.EditFormat.EmptyAsNull = False
        Me.dtApptDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtApptDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtApptDate.EditFormat.NullText = "__/__/__"
        Me.dtApptDate.EditMask = "m#/d#/##"
        Me.dtApptDate.EmptyAsNull = True
        Me.dtApptDate.ErrorInfo.CanLoseFocus = True
        Me.dtApptDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtApptDate.ErrorInfo.ShowErrorMessage = False
        Me.dtApptDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtApptDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtApptDate.Location = New System.Drawing.Point(395, 199)
        Me.dtApptDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtApptDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtApptDate.Name = "dtApptDate"
        Me.dtApptDate.NullText = "__/__/__"
        Me.dtApptDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtApptDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtApptDate.Size = New System.Drawing.Size(92, 18)
        Me.dtApptDate.TabIndex = 4
        Me.dtApptDate.Tag = Nothing
        Me.dtApptDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStartDate
        '
        Me.lblStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblStartDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.ForeColor = System.Drawing.Color.Black
        Me.lblStartDate.Location = New System.Drawing.Point(243, 201)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(149, 13)
        Me.lblStartDate.TabIndex = 153
        Me.lblStartDate.Tag = Nothing
        Me.lblStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStartDate.Value = "Appointment Date:"
        Me.lblStartDate.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(478, 289)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(105, 13)
        Me.lblUpdatedOn.TabIndex = 176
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
        Me.IsoLabel2.Location = New System.Drawing.Point(454, 289)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(25, 13)
        Me.IsoLabel2.TabIndex = 175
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
        Me.lblUpdatedBy.Location = New System.Drawing.Point(341, 289)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(105, 13)
        Me.lblUpdatedBy.TabIndex = 174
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
        Me.IsoLabel1.Location = New System.Drawing.Point(238, 289)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(105, 13)
        Me.IsoLabel1.TabIndex = 173
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Last Updated By:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(854, 352)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 180
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.BackgroundImage = My.Resources.Resources.Notes_BG_with_Bars_short
        Me.cmdCancel.Location = New System.Drawing.Point(512, 352)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(105, 23)
        Me.cmdCancel.TabIndex = 179
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(303, 352)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(70, 23)
        Me.cmdApply.TabIndex = 178
        Me.cmdApply.Text = "Save"
        Me.cmdApply.UseVisualStyleBackColor = True
        Me.cmdApply.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdApply.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(390, 352)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(105, 23)
        Me.cmdOk.TabIndex = 6
        Me.cmdOk.Text = "Save and Close"
        Me.cmdOk.UseVisualStyleBackColor = True
        Me.cmdOk.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdOk.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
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
        Me.cmbReferredFor.Location = New System.Drawing.Point(395, 82)
        Me.cmbReferredFor.Name = "cmbReferredFor"
        Me.cmbReferredFor.Size = New System.Drawing.Size(252, 18)
        Me.cmbReferredFor.TabIndex = 0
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
        Me.lblReason.Location = New System.Drawing.Point(309, 84)
        Me.lblReason.Name = "lblReason"
        Me.lblReason.Size = New System.Drawing.Size(82, 13)
        Me.lblReason.TabIndex = 182
        Me.lblReason.Tag = Nothing
        Me.lblReason.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblReason.Value = "Referred For:"
        Me.lblReason.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblReason.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtTargetNumber
        '
        Me.txtTargetNumber.BackColor = System.Drawing.Color.White
        Me.txtTargetNumber.DecimalPlaces = 2
        Me.txtTargetNumber.FieldBoundTo = Nothing
        Me.txtTargetNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTargetNumber.Location = New System.Drawing.Point(395, 119)
        Me.txtTargetNumber.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtTargetNumber.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTargetNumber.Name = "txtTargetNumber"
        Me.txtTargetNumber.ReadOnly = False
        Me.txtTargetNumber.ShowSpinnerButtons = True
        Me.txtTargetNumber.Size = New System.Drawing.Size(51, 18)
        Me.txtTargetNumber.TabIndex = 1
        Me.txtTargetNumber.Value = resources.GetObject("txtTargetNumber.Value")
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(270, 119)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(124, 18)
        Me.Label6.TabIndex = 186
        Me.Label6.Tag = Nothing
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.Value = "Target Timeframe:"
        Me.Label6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbTargetUnits
        '
        Me.cmbTargetUnits.AllowSpinLoop = False
        Me.cmbTargetUnits.BackColor = System.Drawing.Color.White
        Me.cmbTargetUnits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbTargetUnits.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbTargetUnits.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbTargetUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTargetUnits.GapHeight = 0
        Me.cmbTargetUnits.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbTargetUnits.Items.Add("")
        Me.cmbTargetUnits.Items.Add("Hours")
        Me.cmbTargetUnits.Items.Add("Days")
        Me.cmbTargetUnits.Items.Add("Weeks")
        Me.cmbTargetUnits.Items.Add("Months")
        Me.cmbTargetUnits.ItemsDisplayMember = ""
        Me.cmbTargetUnits.ItemsValueMember = ""
        Me.cmbTargetUnits.Location = New System.Drawing.Point(461, 119)
        Me.cmbTargetUnits.Name = "cmbTargetUnits"
        Me.cmbTargetUnits.Size = New System.Drawing.Size(93, 18)
        Me.cmbTargetUnits.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTargetUnits.TabIndex = 2
        Me.cmbTargetUnits.Tag = Nothing
        Me.cmbTargetUnits.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(244, 237)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(149, 13)
        Me.IsoLabel3.TabIndex = 187
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Appointment Time:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmInfantReferralDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.Notes_BG_with_Bars_short
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(910, 412)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.txtTargetNumber)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmbTargetUnits)
        Me.Controls.Add(Me.cmbReferredFor)
        Me.Controls.Add(Me.lblReason)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.chkApptMade)
        Me.Controls.Add(Me.tmApptTime)
        Me.Controls.Add(Me.dtApptDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.lblReferredTo)
        Me.Name = "frmInfantReferralDetail"
        Me.Text = "Discharge Referral Detail"
        CType(Me.lblReferredTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkApptMade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmApptTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtApptDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdApply, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbReferredFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTargetNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTargetUnits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents lblReferredTo As ISOLabel
    Public WithEvents chkApptMade As ISOCheckbox
    Public WithEvents tmApptTime As ISOTimeEdit
    Public WithEvents dtApptDate As ISODateEdit
    Public WithEvents lblStartDate As ISOLabel
    Public WithEvents lblUpdatedOn As ISOLabel
    Public WithEvents IsoLabel2 As ISOLabel
    Public WithEvents lblUpdatedBy As ISOLabel
    Public WithEvents IsoLabel1 As ISOLabel
    Protected WithEvents cmdHelp As ISOButton
    Public WithEvents cmdCancel As ISOButton
    Public WithEvents cmdApply As ISOButton
    Public WithEvents cmdOk As ISOButton
    Public WithEvents cmbReferredFor As ISOComboBox
    Public WithEvents lblReason As ISOLabel
    Friend WithEvents txtTargetNumber As ISONumericTextBox
    Friend WithEvents Label6 As ISOLabel
    Friend WithEvents cmbTargetUnits As ISOComboBox
    Public WithEvents IsoLabel3 As ISOLabel
End Class
End Namespace
