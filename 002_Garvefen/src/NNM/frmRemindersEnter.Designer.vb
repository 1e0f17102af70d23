Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemindersEnter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRemindersEnter))
        Me.tmTargetTime = New Garvefen.NNM.ISOTimeEdit()
        Me.dtTargetDate = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.Label10 = New Garvefen.ISOLabel()
        Me.cmbReminder = New Garvefen.NNM.ISOComboBox()
        Me.gbReminderFor = New System.Windows.Forms.GroupBox()
        Me.lblReminderUserID = New Garvefen.ISOLabel()
        Me.cmbStaffType = New Garvefen.NNM.ISOComboBox()
        Me.rbJustMe = New Garvefen.ISORadioButton()
        Me.rbStaffType = New Garvefen.ISORadioButton()
        Me.rbEveryone = New Garvefen.ISORadioButton()
        Me.gbUserReminder = New System.Windows.Forms.GroupBox()
        Me.IsoLabel10 = New Garvefen.ISOLabel()
        Me.chkFlashReminder = New Garvefen.ISOCheckbox()
        Me.IsoLabel9 = New Garvefen.ISOLabel()
        Me.txtFlashHours = New Garvefen.NNM.ISONumericTextBox()
        Me.Label6 = New Garvefen.ISOLabel()
        Me.chkForDischargePlanning = New Garvefen.ISOCheckbox()
        Me.txtAdhocReminderDescription = New Garvefen.ISOTextBox()
        Me.chkNotNeeded = New Garvefen.ISOCheckbox()
        Me.txtComments = New Garvefen.ISOTextBox()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.txtTaskQual = New Garvefen.ISOTextBox()
        Me.cmdTaskQual = New Garvefen.ISOButton()
        Me.lblTaskQualDesc = New Garvefen.ISOLabel()
        Me.lblPatientName = New Garvefen.ISOLabel()
        Me.IsoLabel6 = New Garvefen.ISOLabel()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.cmdSaveAndClose = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.lblTaskQual = New Garvefen.ISOLabel()
        Me.lblReminderRule = New Garvefen.ISOLabel()
        Me.lblHeader = New Garvefen.ISOLabel()
        Me.lblUpdatedOn = New Garvefen.ISOLabel()
        Me.lblUpdatedBy = New Garvefen.ISOLabel()
        Me.lblUpdatedOnLbl = New Garvefen.ISOLabel()
        Me.lblUpdatedByLbl = New Garvefen.ISOLabel()
        CType(Me.tmTargetTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTargetDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbReminder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbReminderFor.SuspendLayout()
        CType(Me.lblReminderUserID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStaffType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbUserReminder.SuspendLayout()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFlashReminder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFlashHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkForDischargePlanning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdhocReminderDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNotNeeded, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaskQual, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdTaskQual, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTaskQualDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTaskQual, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReminderRule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmTargetTime
        '
        Me.tmTargetTime.AllowSpinLoop = False
        Me.tmTargetTime.BackColor = System.Drawing.Color.Cyan
        Me.tmTargetTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmTargetTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmTargetTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmTargetTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmTargetTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmTargetTime.CustomFormat = "HH:mm"
        Me.tmTargetTime.DateTimeInput = False
        Me.tmTargetTime.DisplayFormat.EmptyAsNull = False
        Me.tmTargetTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmTargetTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmTargetTime.DisplayFormat.NullText = "__:__"
        Me.tmTargetTime.EditFormat.EmptyAsNull = False
        Me.tmTargetTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmTargetTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmTargetTime.EditFormat.NullText = "__:__"
        Me.tmTargetTime.EditMask = "Z0:M0"
        Me.tmTargetTime.EmptyAsNull = True
        Me.tmTargetTime.ErrorInfo.CanLoseFocus = True
        Me.tmTargetTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmTargetTime.ErrorInfo.ShowErrorMessage = False
        Me.tmTargetTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmTargetTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmTargetTime.Location = New System.Drawing.Point(203, 87)
        Me.tmTargetTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmTargetTime.Name = "tmTargetTime"
        Me.tmTargetTime.NullText = "__:__"
        Me.tmTargetTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmTargetTime.Size = New System.Drawing.Size(56, 18)
        Me.tmTargetTime.TabIndex = 1
        Me.tmTargetTime.Tag = Nothing
        Me.tmTargetTime.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.tmTargetTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtTargetDate
        '
        Me.dtTargetDate.AllowSpinLoop = False
        Me.dtTargetDate.BackColor = System.Drawing.Color.Cyan
        Me.dtTargetDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtTargetDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtTargetDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtTargetDate.Calendar.ShowClearButton = False
        Me.dtTargetDate.Calendar.ShowTodayButton = False
        Me.dtTargetDate.Calendar.ShowTodayCircle = False
        Me.dtTargetDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtTargetDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtTargetDate.CustomFormat = "MM/dd/yy"
        Me.dtTargetDate.DateTimeInput = False
        Me.dtTargetDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtTargetDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtTargetDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtTargetDate.DisplayFormat.NullText = "__/__/__"
        Me.dtTargetDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtTargetDate.EditFormat.EmptyAsNull = False
        Me.dtTargetDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtTargetDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtTargetDate.EditFormat.NullText = "__/__/__"
        Me.dtTargetDate.EditMask = "m#/d#/##"
        Me.dtTargetDate.EmptyAsNull = True
        Me.dtTargetDate.ErrorInfo.CanLoseFocus = True
        Me.dtTargetDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtTargetDate.ErrorInfo.ShowErrorMessage = False
        Me.dtTargetDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtTargetDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtTargetDate.Location = New System.Drawing.Point(203, 54)
        Me.dtTargetDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtTargetDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtTargetDate.Name = "dtTargetDate"
        Me.dtTargetDate.NullText = "__/__/__"
        Me.dtTargetDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtTargetDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtTargetDate.Size = New System.Drawing.Size(92, 18)
        Me.dtTargetDate.TabIndex = 0
        Me.dtTargetDate.Tag = Nothing
        Me.dtTargetDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.AutoSize = True
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(118, 89)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(79, 13)
        Me.IsoLabel2.TabIndex = 111
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel2.Value = "Target Time:"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(118, 55)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(79, 13)
        Me.IsoLabel3.TabIndex = 110
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Target Date:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(70, 127)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(127, 17)
        Me.Label10.TabIndex = 113
        Me.Label10.Tag = Nothing
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Value = "Pre-Defined Task:"
        Me.Label10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbReminder
        '
        Me.cmbReminder.AllowSpinLoop = False
        Me.cmbReminder.BackColor = System.Drawing.Color.White
        Me.cmbReminder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbReminder.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbReminder.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbReminder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReminder.GapHeight = 0
        Me.cmbReminder.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbReminder.ItemsDisplayMember = ""
        Me.cmbReminder.ItemsValueMember = ""
        Me.cmbReminder.Location = New System.Drawing.Point(203, 126)
        Me.cmbReminder.Name = "cmbReminder"
        Me.cmbReminder.Size = New System.Drawing.Size(228, 18)
        Me.cmbReminder.TabIndex = 2
        Me.cmbReminder.Tag = Nothing
        Me.cmbReminder.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'gbReminderFor
        '
        Me.gbReminderFor.BackColor = System.Drawing.Color.Transparent
        Me.gbReminderFor.Controls.Add(Me.lblReminderUserID)
        Me.gbReminderFor.Controls.Add(Me.cmbStaffType)
        Me.gbReminderFor.Controls.Add(Me.rbJustMe)
        Me.gbReminderFor.Controls.Add(Me.rbStaffType)
        Me.gbReminderFor.Controls.Add(Me.rbEveryone)
        Me.gbReminderFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbReminderFor.Location = New System.Drawing.Point(87, 167)
        Me.gbReminderFor.Name = "gbReminderFor"
        Me.gbReminderFor.Size = New System.Drawing.Size(296, 96)
        Me.gbReminderFor.TabIndex = 5
        Me.gbReminderFor.TabStop = False
        Me.gbReminderFor.Text = "Reminder For"
        '
        'lblReminderUserID
        '
        Me.lblReminderUserID.BackColor = System.Drawing.Color.Transparent
        Me.lblReminderUserID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblReminderUserID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReminderUserID.ForeColor = System.Drawing.Color.Navy
        Me.lblReminderUserID.Location = New System.Drawing.Point(97, 67)
        Me.lblReminderUserID.Name = "lblReminderUserID"
        Me.lblReminderUserID.Size = New System.Drawing.Size(183, 15)
        Me.lblReminderUserID.TabIndex = 138
        Me.lblReminderUserID.Tag = Nothing
        Me.lblReminderUserID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblReminderUserID.Value = "Reminder User ID"
        Me.lblReminderUserID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbStaffType
        '
        Me.cmbStaffType.AllowSpinLoop = False
        Me.cmbStaffType.BackColor = System.Drawing.Color.White
        Me.cmbStaffType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbStaffType.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbStaffType.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbStaffType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStaffType.GapHeight = 0
        Me.cmbStaffType.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbStaffType.ItemsDisplayMember = ""
        Me.cmbStaffType.ItemsValueMember = ""
        Me.cmbStaffType.Location = New System.Drawing.Point(99, 42)
        Me.cmbStaffType.Name = "cmbStaffType"
        Me.cmbStaffType.Size = New System.Drawing.Size(181, 18)
        Me.cmbStaffType.TabIndex = 2
        Me.cmbStaffType.Tag = Nothing
        Me.cmbStaffType.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'rbJustMe
        '
        Me.rbJustMe.AutoSize = True
        Me.rbJustMe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbJustMe.ForeColor = System.Drawing.Color.Black
        Me.rbJustMe.Location = New System.Drawing.Point(19, 65)
        Me.rbJustMe.Name = "rbJustMe"
        Me.rbJustMe.Size = New System.Drawing.Size(62, 17)
        Me.rbJustMe.TabIndex = 3
        Me.rbJustMe.TabStop = True
        Me.rbJustMe.Text = "Just Me"
        '
        'rbStaffType
        '
        Me.rbStaffType.AutoSize = True
        Me.rbStaffType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStaffType.ForeColor = System.Drawing.Color.Black
        Me.rbStaffType.Location = New System.Drawing.Point(19, 42)
        Me.rbStaffType.Name = "rbStaffType"
        Me.rbStaffType.Size = New System.Drawing.Size(74, 17)
        Me.rbStaffType.TabIndex = 1
        Me.rbStaffType.TabStop = True
        Me.rbStaffType.Text = "Staff Type"
        '
        'rbEveryone
        '
        Me.rbEveryone.AutoSize = True
        Me.rbEveryone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEveryone.ForeColor = System.Drawing.Color.Black
        Me.rbEveryone.Location = New System.Drawing.Point(19, 19)
        Me.rbEveryone.Name = "rbEveryone"
        Me.rbEveryone.Size = New System.Drawing.Size(70, 17)
        Me.rbEveryone.TabIndex = 0
        Me.rbEveryone.TabStop = True
        Me.rbEveryone.Text = "Everyone"
        '
        'gbUserReminder
        '
        Me.gbUserReminder.Controls.Add(Me.IsoLabel10)
        Me.gbUserReminder.Controls.Add(Me.chkFlashReminder)
        Me.gbUserReminder.Controls.Add(Me.IsoLabel9)
        Me.gbUserReminder.Controls.Add(Me.txtFlashHours)
        Me.gbUserReminder.Controls.Add(Me.Label6)
        Me.gbUserReminder.Controls.Add(Me.chkForDischargePlanning)
        Me.gbUserReminder.Controls.Add(Me.txtAdhocReminderDescription)
        Me.gbUserReminder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbUserReminder.Location = New System.Drawing.Point(87, 293)
        Me.gbUserReminder.Name = "gbUserReminder"
        Me.gbUserReminder.Size = New System.Drawing.Size(680, 110)
        Me.gbUserReminder.TabIndex = 6
        Me.gbUserReminder.TabStop = False
        Me.gbUserReminder.Text = "Ad Hoc Reminder"
        '
        'IsoLabel10
        '
        Me.IsoLabel10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel10.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel10.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel10.Location = New System.Drawing.Point(382, 68)
        Me.IsoLabel10.Name = "IsoLabel10"
        Me.IsoLabel10.Size = New System.Drawing.Size(147, 16)
        Me.IsoLabel10.TabIndex = 129
        Me.IsoLabel10.Tag = Nothing
        Me.IsoLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel10.Value = "hours before task is due"
        Me.IsoLabel10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkFlashReminder
        '
        Me.chkFlashReminder.AutoSize = True
        Me.chkFlashReminder.BackColor = System.Drawing.Color.Transparent
        Me.chkFlashReminder.BorderColor = System.Drawing.Color.Transparent
        Me.chkFlashReminder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkFlashReminder.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFlashReminder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFlashReminder.ForeColor = System.Drawing.Color.Black
        Me.chkFlashReminder.Location = New System.Drawing.Point(26, 64)
        Me.chkFlashReminder.Name = "chkFlashReminder"
        Me.chkFlashReminder.Padding = New System.Windows.Forms.Padding(1)
        Me.chkFlashReminder.ReadOnly = False
        Me.chkFlashReminder.Size = New System.Drawing.Size(135, 19)
        Me.chkFlashReminder.TabIndex = 2
        Me.chkFlashReminder.Text = "Flash Reminder Button"
        Me.chkFlashReminder.UseVisualStyleBackColor = True
        Me.chkFlashReminder.Value = Nothing
        Me.chkFlashReminder.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkFlashReminder.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel9
        '
        Me.IsoLabel9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel9.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel9.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel9.Location = New System.Drawing.Point(31, 27)
        Me.IsoLabel9.Name = "IsoLabel9"
        Me.IsoLabel9.Size = New System.Drawing.Size(117, 14)
        Me.IsoLabel9.TabIndex = 127
        Me.IsoLabel9.Tag = Nothing
        Me.IsoLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel9.Value = "Reminder Description:"
        Me.IsoLabel9.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel9.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFlashHours
        '
        Me.txtFlashHours.BackColor = System.Drawing.Color.White
        Me.txtFlashHours.DecimalPlaces = 0
        Me.txtFlashHours.FieldBoundTo = Nothing
        Me.txtFlashHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFlashHours.Location = New System.Drawing.Point(323, 65)
        Me.txtFlashHours.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtFlashHours.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFlashHours.Name = "txtFlashHours"
        Me.txtFlashHours.ReadOnly = False
        Me.txtFlashHours.ShowSpinnerButtons = True
        Me.txtFlashHours.Size = New System.Drawing.Size(50, 18)
        Me.txtFlashHours.TabIndex = 3
        Me.txtFlashHours.Value = CType(resources.GetObject("txtFlashHours.Value"), Object)
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(189, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(134, 18)
        Me.Label6.TabIndex = 126
        Me.Label6.Tag = Nothing
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.Value = "Flash Reminder Button"
        Me.Label6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkForDischargePlanning
        '
        Me.chkForDischargePlanning.AutoSize = True
        Me.chkForDischargePlanning.BackColor = System.Drawing.Color.Transparent
        Me.chkForDischargePlanning.BorderColor = System.Drawing.Color.Transparent
        Me.chkForDischargePlanning.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkForDischargePlanning.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkForDischargePlanning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkForDischargePlanning.ForeColor = System.Drawing.Color.Black
        Me.chkForDischargePlanning.Location = New System.Drawing.Point(516, 27)
        Me.chkForDischargePlanning.Name = "chkForDischargePlanning"
        Me.chkForDischargePlanning.Padding = New System.Windows.Forms.Padding(1)
        Me.chkForDischargePlanning.ReadOnly = False
        Me.chkForDischargePlanning.Size = New System.Drawing.Size(138, 19)
        Me.chkForDischargePlanning.TabIndex = 1
        Me.chkForDischargePlanning.Text = "For Discharge Planning"
        Me.chkForDischargePlanning.UseVisualStyleBackColor = True
        Me.chkForDischargePlanning.Value = Nothing
        Me.chkForDischargePlanning.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkForDischargePlanning.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAdhocReminderDescription
        '
        Me.txtAdhocReminderDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdhocReminderDescription.BackColor = System.Drawing.Color.Cyan
        Me.txtAdhocReminderDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAdhocReminderDescription.EmptyAsNull = True
        Me.txtAdhocReminderDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdhocReminderDescription.Location = New System.Drawing.Point(149, 25)
        Me.txtAdhocReminderDescription.Name = "txtAdhocReminderDescription"
        Me.txtAdhocReminderDescription.ReadOnly = True
        Me.txtAdhocReminderDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAdhocReminderDescription.Size = New System.Drawing.Size(325, 18)
        Me.txtAdhocReminderDescription.TabIndex = 0
        Me.txtAdhocReminderDescription.Tag = Nothing
        Me.txtAdhocReminderDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkNotNeeded
        '
        Me.chkNotNeeded.AutoSize = True
        Me.chkNotNeeded.BackColor = System.Drawing.Color.Transparent
        Me.chkNotNeeded.BorderColor = System.Drawing.Color.Transparent
        Me.chkNotNeeded.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkNotNeeded.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNotNeeded.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNotNeeded.ForeColor = System.Drawing.Color.Black
        Me.chkNotNeeded.Location = New System.Drawing.Point(87, 422)
        Me.chkNotNeeded.Name = "chkNotNeeded"
        Me.chkNotNeeded.Padding = New System.Windows.Forms.Padding(1)
        Me.chkNotNeeded.ReadOnly = False
        Me.chkNotNeeded.Size = New System.Drawing.Size(96, 19)
        Me.chkNotNeeded.TabIndex = 7
        Me.chkNotNeeded.Text = "Not Needed"
        Me.chkNotNeeded.UseVisualStyleBackColor = True
        Me.chkNotNeeded.Value = Nothing
        Me.chkNotNeeded.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkNotNeeded.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtComments
        '
        Me.txtComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComments.BackColor = System.Drawing.Color.White
        Me.txtComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComments.EmptyAsNull = True
        Me.txtComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(290, 423)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ReadOnly = True
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Size = New System.Drawing.Size(498, 18)
        Me.txtComments.TabIndex = 8
        Me.txtComments.Tag = Nothing
        Me.txtComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(216, 424)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(71, 14)
        Me.IsoLabel1.TabIndex = 126
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Comments:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtTaskQual
        '
        Me.txtTaskQual.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskQual.BackColor = System.Drawing.Color.Cyan
        Me.txtTaskQual.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaskQual.EmptyAsNull = True
        Me.txtTaskQual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskQual.Location = New System.Drawing.Point(598, 126)
        Me.txtTaskQual.Name = "txtTaskQual"
        Me.txtTaskQual.ReadOnly = True
        Me.txtTaskQual.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTaskQual.Size = New System.Drawing.Size(190, 18)
        Me.txtTaskQual.TabIndex = 3
        Me.txtTaskQual.Tag = Nothing
        Me.txtTaskQual.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdTaskQual
        '
        Me.cmdTaskQual.Image = My.Resources.Resources.Find_VS
        Me.cmdTaskQual.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTaskQual.Location = New System.Drawing.Point(794, 124)
        Me.cmdTaskQual.Name = "cmdTaskQual"
        Me.cmdTaskQual.Size = New System.Drawing.Size(24, 23)
        Me.cmdTaskQual.TabIndex = 4
        Me.cmdTaskQual.UseVisualStyleBackColor = True
        Me.cmdTaskQual.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblTaskQualDesc
        '
        Me.lblTaskQualDesc.AutoEllipsis = True
        Me.lblTaskQualDesc.BackColor = System.Drawing.Color.Transparent
        Me.lblTaskQualDesc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTaskQualDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaskQualDesc.ForeColor = System.Drawing.Color.Navy
        Me.lblTaskQualDesc.Location = New System.Drawing.Point(459, 150)
        Me.lblTaskQualDesc.Name = "lblTaskQualDesc"
        Me.lblTaskQualDesc.Size = New System.Drawing.Size(359, 18)
        Me.lblTaskQualDesc.TabIndex = 137
        Me.lblTaskQualDesc.Tag = Nothing
        Me.lblTaskQualDesc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblTaskQualDesc.Value = "No qualifier selected"
        Me.lblTaskQualDesc.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblPatientName
        '
        Me.lblPatientName.BackColor = System.Drawing.Color.Transparent
        Me.lblPatientName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPatientName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatientName.ForeColor = System.Drawing.Color.Navy
        Me.lblPatientName.Location = New System.Drawing.Point(429, 54)
        Me.lblPatientName.Name = "lblPatientName"
        Me.lblPatientName.Size = New System.Drawing.Size(214, 21)
        Me.lblPatientName.TabIndex = 139
        Me.lblPatientName.Tag = Nothing
        Me.lblPatientName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPatientName.Value = "No Patient Selected"
        Me.lblPatientName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel6
        '
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(344, 57)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(79, 15)
        Me.IsoLabel6.TabIndex = 140
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel6.Value = "Patient:"
        Me.IsoLabel6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(405, 167)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(187, 17)
        Me.IsoLabel4.TabIndex = 141
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Rule that Generated Reminder:"
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(335, 517)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 9
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(462, 517)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 10
        Me.cmdClose.Text = "Cancel And Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(713, 517)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 11
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblTaskQual
        '
        Me.lblTaskQual.BackColor = System.Drawing.Color.Transparent
        Me.lblTaskQual.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTaskQual.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaskQual.ForeColor = System.Drawing.Color.Black
        Me.lblTaskQual.Location = New System.Drawing.Point(459, 126)
        Me.lblTaskQual.Name = "lblTaskQual"
        Me.lblTaskQual.Size = New System.Drawing.Size(133, 18)
        Me.lblTaskQual.TabIndex = 145
        Me.lblTaskQual.Tag = Nothing
        Me.lblTaskQual.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTaskQual.Value = "Reminder Description:"
        Me.lblTaskQual.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblTaskQual.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblReminderRule
        '
        Me.lblReminderRule.BackColor = System.Drawing.Color.Transparent
        Me.lblReminderRule.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblReminderRule.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReminderRule.ForeColor = System.Drawing.Color.Navy
        Me.lblReminderRule.Location = New System.Drawing.Point(405, 188)
        Me.lblReminderRule.Name = "lblReminderRule"
        Me.lblReminderRule.Size = New System.Drawing.Size(362, 78)
        Me.lblReminderRule.TabIndex = 146
        Me.lblReminderRule.Tag = Nothing
        Me.lblReminderRule.Value = ""
        Me.lblReminderRule.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(12, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(842, 24)
        Me.lblHeader.TabIndex = 147
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Reminders"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(485, 483)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
        Me.lblUpdatedOn.TabIndex = 151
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
        Me.lblUpdatedBy.Location = New System.Drawing.Point(378, 483)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
        Me.lblUpdatedBy.TabIndex = 150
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
        Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(462, 483)
        Me.lblUpdatedOnLbl.Name = "lblUpdatedOnLbl"
        Me.lblUpdatedOnLbl.Size = New System.Drawing.Size(27, 13)
        Me.lblUpdatedOnLbl.TabIndex = 149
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
        Me.lblUpdatedByLbl.Location = New System.Drawing.Point(276, 483)
        Me.lblUpdatedByLbl.Name = "lblUpdatedByLbl"
        Me.lblUpdatedByLbl.Size = New System.Drawing.Size(109, 13)
        Me.lblUpdatedByLbl.TabIndex = 148
        Me.lblUpdatedByLbl.Tag = Nothing
        Me.lblUpdatedByLbl.Value = "Last Updated By: "
        Me.lblUpdatedByLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedByLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmRemindersEnter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(866, 565)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.lblUpdatedOnLbl)
        Me.Controls.Add(Me.lblUpdatedByLbl)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.lblReminderRule)
        Me.Controls.Add(Me.lblTaskQual)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.IsoLabel4)
        Me.Controls.Add(Me.IsoLabel6)
        Me.Controls.Add(Me.lblPatientName)
        Me.Controls.Add(Me.lblTaskQualDesc)
        Me.Controls.Add(Me.cmdTaskQual)
        Me.Controls.Add(Me.txtTaskQual)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.chkNotNeeded)
        Me.Controls.Add(Me.gbUserReminder)
        Me.Controls.Add(Me.gbReminderFor)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmbReminder)
        Me.Controls.Add(Me.tmTargetTime)
        Me.Controls.Add(Me.dtTargetDate)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Name = "frmRemindersEnter"
        Me.Text = "Reminders"
        CType(Me.tmTargetTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTargetDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbReminder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbReminderFor.ResumeLayout(False)
        Me.gbReminderFor.PerformLayout()
        CType(Me.lblReminderUserID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStaffType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbUserReminder.ResumeLayout(False)
        Me.gbUserReminder.PerformLayout()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFlashReminder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFlashHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkForDischargePlanning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdhocReminderDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNotNeeded, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaskQual, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdTaskQual, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTaskQualDesc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTaskQual, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReminderRule, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents tmTargetTime As ISOTimeEdit
    Public WithEvents dtTargetDate As ISODateEdit
    Public WithEvents IsoLabel2 As ISOLabel
    Public WithEvents IsoLabel3 As ISOLabel
    Public WithEvents Label10 As ISOLabel
    Public WithEvents cmbReminder As ISOComboBox
    Public WithEvents gbReminderFor As GroupBox
    Public WithEvents cmbStaffType As ISOComboBox
    Public WithEvents rbJustMe As ISORadioButton
    Public WithEvents rbStaffType As ISORadioButton
    Public WithEvents rbEveryone As ISORadioButton
    Friend WithEvents gbUserReminder As GroupBox
    Public WithEvents txtFlashHours As ISONumericTextBox
    Public WithEvents Label6 As ISOLabel
    Public WithEvents chkForDischargePlanning As ISOCheckbox
    Friend WithEvents txtAdhocReminderDescription As ISOTextBox
    Public WithEvents chkNotNeeded As ISOCheckbox
    Friend WithEvents txtComments As ISOTextBox
    Friend WithEvents IsoLabel1 As ISOLabel
    Friend WithEvents txtTaskQual As ISOTextBox
    Public WithEvents cmdTaskQual As ISOButton
    Public WithEvents lblTaskQualDesc As ISOLabel
    Public WithEvents lblPatientName As ISOLabel
    Public WithEvents IsoLabel6 As ISOLabel
    Public WithEvents IsoLabel4 As ISOLabel
    Public WithEvents cmdSaveAndClose As ISOButton
    Public WithEvents cmdClose As ISOButton
    Public WithEvents cmdHelp As ISOButton
    Public WithEvents lblTaskQual As ISOLabel
    Public WithEvents lblReminderUserID As ISOLabel
    Friend WithEvents IsoLabel9 As ISOLabel
    Friend WithEvents IsoLabel10 As ISOLabel
    Public WithEvents chkFlashReminder As ISOCheckbox
    Public WithEvents lblReminderRule As ISOLabel
    Public WithEvents lblHeader As ISOLabel
    Public WithEvents lblUpdatedOn As ISOLabel
    Public WithEvents lblUpdatedBy As ISOLabel
    Public WithEvents lblUpdatedOnLbl As ISOLabel
    Public WithEvents lblUpdatedByLbl As ISOLabel
End Class
End Namespace
