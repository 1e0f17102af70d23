Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmO2TherapyView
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
        Me.grpListO2DetailWithGases = New System.Windows.Forms.Panel()
        Me.C1StatusBar1 = New C1.Win.C1Ribbon.C1StatusBar()
        Me.fsDatePicker = New C1.Win.C1Ribbon.RibbonDatePicker()
        Me.RibbonMenu1 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.ribbonButtonNutritionCalculator = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribbonButtonQuickView = New C1.Win.C1Ribbon.RibbonButton()
        Me.cmdProcedures = New C1.Win.C1Ribbon.RibbonButton()
        Me.cmdPhysicalExam = New C1.Win.C1Ribbon.RibbonButton()
        Me.cmdGeneralComments = New C1.Win.C1Ribbon.RibbonButton()
        Me.cmdTasks = New C1.Win.C1Ribbon.RibbonButton()
        Me.lblCurrentZoom = New C1.Win.C1Ribbon.RibbonLabel()
        Me.zoomBar = New C1.Win.C1Ribbon.RibbonTrackBar()
        Me.cmdRefresh = New ISOFSButton()
        Me.IsoLabel3 = New ISOLabel()
        Me.tmEndTime = New Garvefen.NNM.ISOTimeEdit()
        Me.dtEndDate = New Garvefen.NNM.ISODateEdit()
        Me.Label3 = New ISOLabel()
        Me.tmStartTime = New Garvefen.NNM.ISOTimeEdit()
        Me.dtStartDate = New Garvefen.NNM.ISODateEdit()
        Me.lblHighlight = New ISOLabel()
        Me.txtHighlightColor = New ISOTextBox()
        Me.cmdHighlight = New ISOFSButton()
        Me.cmdSetDefault = New ISOFSButton()
        Me.cmdLockScreen = New ISOFSButton()
        Me.cmdClose = New ISOFSButton()
        Me.lblOI = New ISOLabel()
        Me.lblAaDO2 = New ISOLabel()
        Me.IsoLabel1 = New ISOLabel()
        Me.Label2 = New ISOLabel()
        Me.lblTimeframe = New ISOLabel()
        Me.lblPatientName = New ISOLabel()
        Me.cmdHelp = New ISOButton()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmEndTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHighlight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHighlightColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHighlight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSetDefault, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdLockScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAaDO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimeframe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpListO2DetailWithGases
        '
        Me.grpListO2DetailWithGases.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpListO2DetailWithGases.Location = New System.Drawing.Point(12, 100)
        Me.grpListO2DetailWithGases.Name = "grpListO2DetailWithGases"
        Me.grpListO2DetailWithGases.Size = New System.Drawing.Size(980, 466)
        Me.grpListO2DetailWithGases.TabIndex = 153
        '
        'C1StatusBar1
        '
        Me.C1StatusBar1.LeftPaneItems.Add(Me.fsDatePicker)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.RibbonMenu1)
        Me.C1StatusBar1.Location = New System.Drawing.Point(0, 637)
        Me.C1StatusBar1.Name = "C1StatusBar1"
        Me.C1StatusBar1.RightPaneItems.Add(Me.lblCurrentZoom)
        Me.C1StatusBar1.RightPaneItems.Add(Me.zoomBar)
        Me.C1StatusBar1.Size = New System.Drawing.Size(1004, 22)
        Me.C1StatusBar1.ToolTipSettings.Active = False
        Me.C1StatusBar1.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Black
        '
        'fsDatePicker
        '
        Me.fsDatePicker.Format = "M/d/yy"
        Me.fsDatePicker.Label = "Jump to Date:"
        Me.fsDatePicker.Name = "fsDatePicker"
        Me.fsDatePicker.TextAreaWidth = 50
        Me.fsDatePicker.Value = New Date(2015, 2, 13, 0, 0, 0, 0)
        Me.fsDatePicker.Visible = False
        '
        'RibbonMenu1
        '
        Me.RibbonMenu1.Items.Add(Me.ribbonButtonNutritionCalculator)
        Me.RibbonMenu1.Items.Add(Me.ribbonButtonQuickView)
        Me.RibbonMenu1.Items.Add(Me.cmdProcedures)
        Me.RibbonMenu1.Items.Add(Me.cmdPhysicalExam)
        Me.RibbonMenu1.Items.Add(Me.cmdGeneralComments)
        Me.RibbonMenu1.Items.Add(Me.cmdTasks)
        Me.RibbonMenu1.Name = "RibbonMenu1"
        Me.RibbonMenu1.Text = "Quick Links"
        Me.RibbonMenu1.Visible = False
        '
        'ribbonButtonNutritionCalculator
        '
        Me.ribbonButtonNutritionCalculator.Name = "ribbonButtonNutritionCalculator"
        Me.ribbonButtonNutritionCalculator.Text = "Nutrition Calculator"
        '
        'ribbonButtonQuickView
        '
        Me.ribbonButtonQuickView.Name = "ribbonButtonQuickView"
        Me.ribbonButtonQuickView.Text = "Quick View"
        '
        'cmdProcedures
        '
        Me.cmdProcedures.Name = "cmdProcedures"
        Me.cmdProcedures.Text = "Procedures"
        '
        'cmdPhysicalExam
        '
        Me.cmdPhysicalExam.Name = "cmdPhysicalExam"
        Me.cmdPhysicalExam.Text = "Physical Exam"
        '
        'cmdGeneralComments
        '
        Me.cmdGeneralComments.Name = "cmdGeneralComments"
        Me.cmdGeneralComments.Text = "General Comments"
        '
        'cmdTasks
        '
        Me.cmdTasks.Name = "cmdTasks"
        Me.cmdTasks.Text = "General Tasks"
        '
        'lblCurrentZoom
        '
        Me.lblCurrentZoom.Name = "lblCurrentZoom"
        Me.lblCurrentZoom.Text = "100%"
        '
        'zoomBar
        '
        Me.zoomBar.ButtonPressDelay = 100
        Me.zoomBar.ButtonPressInterval = 250
        Me.zoomBar.Description = "Zoom"
        Me.zoomBar.Maximum = 200
        Me.zoomBar.Minimum = 100
        Me.zoomBar.Name = "zoomBar"
        Me.zoomBar.Value = 100
        Me.zoomBar.Width = 150
        '
        'cmdRefresh
        '
        Me.cmdRefresh.AssociatedGrid = Nothing
        Me.cmdRefresh.Location = New System.Drawing.Point(579, 38)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(83, 23)
        Me.cmdRefresh.TabIndex = 2
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        Me.cmdRefresh.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.cmdRefresh.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(263, 64)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(154, 13)
        Me.IsoLabel3.TabIndex = 142
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.Value = "Selection End Date/Time:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'tmEndTime
        '
        Me.tmEndTime.AllowSpinLoop = False
        Me.tmEndTime.BackColor = System.Drawing.SystemColors.Window
        Me.tmEndTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmEndTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmEndTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmEndTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.tmEndTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.tmEndTime.CustomFormat = "HH:mm"
        Me.tmEndTime.DateTimeInput = False
        Me.tmEndTime.DisplayFormat.EmptyAsNull = False
        Me.tmEndTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmEndTime.DisplayFormat.Inherit = CType((((C1.Win.C1Input.FormatInfoInheritFlags.NullText Or C1.Win.C1Input.FormatInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmEndTime.DisplayFormat.NullText = "__:__"
        Me.tmEndTime.EditFormat.EmptyAsNull = False
        Me.tmEndTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmEndTime.EditFormat.Inherit = CType((((C1.Win.C1Input.FormatInfoInheritFlags.NullText Or C1.Win.C1Input.FormatInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmEndTime.EditFormat.NullText = "__:__"
        Me.tmEndTime.EditMask = "Z0:M0"
        Me.tmEndTime.EmptyAsNull = True
        Me.tmEndTime.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.DisplayErrorIndicator
        Me.tmEndTime.ErrorInfo.ShowErrorMessage = False
        Me.tmEndTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmEndTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmEndTime.Location = New System.Drawing.Point(517, 62)
        Me.tmEndTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmEndTime.Name = "tmEndTime"
        Me.tmEndTime.NullText = "__:__"
        Me.tmEndTime.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.AllowInvalid Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyNullIfCleared) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.CustomFormat) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.SelectAllText), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmEndTime.Size = New System.Drawing.Size(56, 18)
        Me.tmEndTime.TabIndex = 4
        Me.tmEndTime.Tag = Nothing
        Me.tmEndTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        Me.tmEndTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'dtEndDate
        '
        Me.dtEndDate.AllowSpinLoop = False
        Me.dtEndDate.BackColor = System.Drawing.SystemColors.Window
        Me.dtEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtEndDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtEndDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtEndDate.Calendar.ShowClearButton = False
        Me.dtEndDate.Calendar.ShowTodayButton = False
        Me.dtEndDate.Calendar.ShowTodayCircle = False
        Me.dtEndDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.dtEndDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.dtEndDate.CustomFormat = "MM/dd/yy"
        Me.dtEndDate.DateTimeInput = False
        Me.dtEndDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtEndDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.DisplayFormat.Inherit = CType((((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.InputMask), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtEndDate.DisplayFormat.NullText = "__/__/__"
        Me.dtEndDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtEndDate.EditFormat.EmptyAsNull = False
        Me.dtEndDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.EditFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.FormatType), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtEndDate.EditFormat.NullText = "__/__/__"
        Me.dtEndDate.EditMask = "m#/d#/##"
        Me.dtEndDate.EmptyAsNull = True
        Me.dtEndDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.DisplayErrorIndicator
        Me.dtEndDate.ErrorInfo.ShowErrorMessage = False
        Me.dtEndDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtEndDate.Location = New System.Drawing.Point(419, 62)
        Me.dtEndDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtEndDate.MaskInfo.Inherit = C1.Win.C1Input.MaskInfoInheritFlags.LiteralsAreMutable
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.NullText = "__/__/__"
        Me.dtEndDate.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.AllowInvalid Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyNullIfCleared) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.CustomFormat) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.SelectAllText), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtEndDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtEndDate.Size = New System.Drawing.Size(92, 18)
        Me.dtEndDate.TabIndex = 3
        Me.dtEndDate.Tag = Nothing
        Me.dtEndDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(258, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(159, 13)
        Me.Label3.TabIndex = 139
        Me.Label3.Tag = Nothing
        Me.Label3.Value = "Selection Start Date/Time:"
        Me.Label3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.Label3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'tmStartTime
        '
        Me.tmStartTime.AllowSpinLoop = False
        Me.tmStartTime.BackColor = System.Drawing.SystemColors.Window
        Me.tmStartTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmStartTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmStartTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmStartTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.tmStartTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.tmStartTime.CustomFormat = "HH:mm"
        Me.tmStartTime.DateTimeInput = False
        Me.tmStartTime.DisplayFormat.EmptyAsNull = False
        Me.tmStartTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.DisplayFormat.Inherit = CType((((C1.Win.C1Input.FormatInfoInheritFlags.NullText Or C1.Win.C1Input.FormatInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.DisplayFormat.NullText = "__:__"
        Me.tmStartTime.EditFormat.EmptyAsNull = False
        Me.tmStartTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.EditFormat.Inherit = CType((((C1.Win.C1Input.FormatInfoInheritFlags.NullText Or C1.Win.C1Input.FormatInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.EditFormat.NullText = "__:__"
        Me.tmStartTime.EditMask = "Z0:M0"
        Me.tmStartTime.EmptyAsNull = True
        Me.tmStartTime.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.DisplayErrorIndicator
        Me.tmStartTime.ErrorInfo.ShowErrorMessage = False
        Me.tmStartTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmStartTime.Location = New System.Drawing.Point(517, 38)
        Me.tmStartTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmStartTime.Name = "tmStartTime"
        Me.tmStartTime.NullText = "__:__"
        Me.tmStartTime.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.AllowInvalid Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyNullIfCleared) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.CustomFormat) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.SelectAllText), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmStartTime.Size = New System.Drawing.Size(56, 18)
        Me.tmStartTime.TabIndex = 1
        Me.tmStartTime.Tag = Nothing
        Me.tmStartTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        Me.tmStartTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'dtStartDate
        '
        Me.dtStartDate.AllowSpinLoop = False
        Me.dtStartDate.BackColor = System.Drawing.SystemColors.Window
        Me.dtStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtStartDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtStartDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtStartDate.Calendar.ShowClearButton = False
        Me.dtStartDate.Calendar.ShowTodayButton = False
        Me.dtStartDate.Calendar.ShowTodayCircle = False
        Me.dtStartDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.dtStartDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.dtStartDate.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.DateTimeInput = False
        Me.dtStartDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.DisplayFormat.Inherit = CType((((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.InputMask), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartDate.DisplayFormat.NullText = "__/__/__"
        Me.dtStartDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.EditFormat.EmptyAsNull = False
        Me.dtStartDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.EditFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.FormatType), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartDate.EditFormat.NullText = "__/__/__"
        Me.dtStartDate.EditMask = "m#/d#/##"
        Me.dtStartDate.EmptyAsNull = True
        Me.dtStartDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.DisplayErrorIndicator
        Me.dtStartDate.ErrorInfo.ShowErrorMessage = False
        Me.dtStartDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtStartDate.Location = New System.Drawing.Point(419, 38)
        Me.dtStartDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtStartDate.MaskInfo.Inherit = C1.Win.C1Input.MaskInfoInheritFlags.LiteralsAreMutable
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.NullText = "__/__/__"
        Me.dtStartDate.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.AllowInvalid Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyNullIfCleared) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.CustomFormat) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.SelectAllText), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtStartDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtStartDate.Size = New System.Drawing.Size(92, 18)
        Me.dtStartDate.TabIndex = 0
        Me.dtStartDate.Tag = Nothing
        Me.dtStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblHighlight
        '
        Me.lblHighlight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblHighlight.AutoSize = True
        Me.lblHighlight.BackColor = System.Drawing.Color.Transparent
        Me.lblHighlight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHighlight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHighlight.ForeColor = System.Drawing.Color.Black
        Me.lblHighlight.Location = New System.Drawing.Point(41, 609)
        Me.lblHighlight.Name = "lblHighlight"
        Me.lblHighlight.Size = New System.Drawing.Size(164, 13)
        Me.lblHighlight.TabIndex = 136
        Me.lblHighlight.Tag = Nothing
        Me.lblHighlight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblHighlight.Value = "Denotes Change from Prior Value"
        Me.lblHighlight.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.lblHighlight.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'txtHighlightColor
        '
        Me.txtHighlightColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtHighlightColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtHighlightColor.BorderColor = System.Drawing.Color.White
        Me.txtHighlightColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHighlightColor.EmptyAsNull = True
        Me.txtHighlightColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHighlightColor.Location = New System.Drawing.Point(242, 607)
        Me.txtHighlightColor.Name = "txtHighlightColor"
        Me.txtHighlightColor.ReadOnly = True
        Me.txtHighlightColor.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHighlightColor.Size = New System.Drawing.Size(23, 18)
        Me.txtHighlightColor.TabIndex = 109
        Me.txtHighlightColor.TabStop = False
        Me.txtHighlightColor.Tag = Nothing
        Me.txtHighlightColor.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'cmdHighlight
        '
        Me.cmdHighlight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdHighlight.AssociatedGrid = Nothing
        Me.cmdHighlight.Location = New System.Drawing.Point(12, 578)
        Me.cmdHighlight.Name = "cmdHighlight"
        Me.cmdHighlight.Size = New System.Drawing.Size(188, 23)
        Me.cmdHighlight.TabIndex = 8
        Me.cmdHighlight.Text = "Do Not Highlight Changes"
        Me.cmdHighlight.UseVisualStyleBackColor = True
        Me.cmdHighlight.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.cmdHighlight.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'cmdSetDefault
        '
        Me.cmdSetDefault.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSetDefault.AssociatedGrid = Nothing
        Me.cmdSetDefault.Location = New System.Drawing.Point(121, 625)
        Me.cmdSetDefault.Name = "cmdSetDefault"
        Me.cmdSetDefault.Size = New System.Drawing.Size(188, 23)
        Me.cmdSetDefault.TabIndex = 9
        Me.cmdSetDefault.Text = "Save as Default Column Order"
        Me.cmdSetDefault.UseVisualStyleBackColor = True
        Me.cmdSetDefault.Visible = False
        Me.cmdSetDefault.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.cmdSetDefault.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'cmdLockScreen
        '
        Me.cmdLockScreen.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdLockScreen.AssociatedGrid = Nothing
        Me.cmdLockScreen.Location = New System.Drawing.Point(461, 578)
        Me.cmdLockScreen.Name = "cmdLockScreen"
        Me.cmdLockScreen.Size = New System.Drawing.Size(83, 23)
        Me.cmdLockScreen.TabIndex = 7
        Me.cmdLockScreen.Text = "Lock Screen"
        Me.cmdLockScreen.UseVisualStyleBackColor = True
        Me.cmdLockScreen.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.cmdLockScreen.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdClose.AssociatedGrid = Nothing
        Me.cmdClose.Location = New System.Drawing.Point(372, 578)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(83, 23)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblOI
        '
        Me.lblOI.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOI.BackColor = System.Drawing.Color.Transparent
        Me.lblOI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblOI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOI.ForeColor = System.Drawing.Color.Navy
        Me.lblOI.Location = New System.Drawing.Point(716, 596)
        Me.lblOI.Name = "lblOI"
        Me.lblOI.Size = New System.Drawing.Size(309, 18)
        Me.lblOI.TabIndex = 103
        Me.lblOI.Tag = Nothing
        Me.lblOI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOI.Value = "OI:"
        Me.lblOI.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblAaDO2
        '
        Me.lblAaDO2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAaDO2.BackColor = System.Drawing.Color.Transparent
        Me.lblAaDO2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAaDO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAaDO2.ForeColor = System.Drawing.Color.Navy
        Me.lblAaDO2.Location = New System.Drawing.Point(716, 578)
        Me.lblAaDO2.Name = "lblAaDO2"
        Me.lblAaDO2.Size = New System.Drawing.Size(309, 18)
        Me.lblAaDO2.TabIndex = 101
        Me.lblAaDO2.Tag = Nothing
        Me.lblAaDO2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAaDO2.Value = "Aa DO2:"
        Me.lblAaDO2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(12, 9)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(76, 24)
        Me.IsoLabel1.TabIndex = 17
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.IsoLabel1.Value = "Patient:"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(491, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 24)
        Me.Label2.TabIndex = 16
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Timeframe:"
        '
        'lblTimeframe
        '
        Me.lblTimeframe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTimeframe.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeframe.ForeColor = System.Drawing.Color.Firebrick
        Me.lblTimeframe.Location = New System.Drawing.Point(594, 9)
        Me.lblTimeframe.Name = "lblTimeframe"
        Me.lblTimeframe.Size = New System.Drawing.Size(312, 24)
        Me.lblTimeframe.TabIndex = 15
        Me.lblTimeframe.Tag = Nothing
        Me.lblTimeframe.Value = "24 Hours Start on 08/11/14 at 06:30"
        '
        'lblPatientName
        '
        Me.lblPatientName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPatientName.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatientName.ForeColor = System.Drawing.Color.Blue
        Me.lblPatientName.Location = New System.Drawing.Point(94, 9)
        Me.lblPatientName.Name = "lblPatientName"
        Me.lblPatientName.Size = New System.Drawing.Size(280, 24)
        Me.lblPatientName.TabIndex = 14
        Me.lblPatientName.Tag = Nothing
        Me.lblPatientName.Value = "Smith, Baby Girl"
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdHelp.Location = New System.Drawing.Point(556, 578)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(27, 23)
        Me.cmdHelp.TabIndex = 10
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'frmO2TherapyView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1004, 659)
        Me.Controls.Add(Me.C1StatusBar1)
        Me.Controls.Add(Me.grpListO2DetailWithGases)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.tmEndTime)
        Me.Controls.Add(Me.dtEndDate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tmStartTime)
        Me.Controls.Add(Me.dtStartDate)
        Me.Controls.Add(Me.lblHighlight)
        Me.Controls.Add(Me.txtHighlightColor)
        Me.Controls.Add(Me.cmdHighlight)
        Me.Controls.Add(Me.cmdSetDefault)
        Me.Controls.Add(Me.cmdLockScreen)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblOI)
        Me.Controls.Add(Me.lblAaDO2)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblTimeframe)
        Me.Controls.Add(Me.lblPatientName)
        Me.Controls.Add(Me.cmdHelp)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(880, 440)
        Me.Name = "frmO2TherapyView"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "O2 Therapy View"
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmEndTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHighlight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHighlightColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHighlight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSetDefault, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdLockScreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAaDO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTimeframe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdHelp As ISOButton
    Friend WithEvents Label2 As ISOLabel
    Friend WithEvents lblTimeframe As ISOLabel
    Friend WithEvents lblPatientName As ISOLabel
    Friend WithEvents IsoLabel1 As ISOLabel
    Friend WithEvents lblAaDO2 As ISOLabel
    Friend WithEvents lblOI As ISOLabel
    Friend WithEvents cmdLockScreen As ISOFSButton
    Friend WithEvents cmdClose As ISOFSButton
    Friend WithEvents cmdSetDefault As ISOFSButton
    Friend WithEvents cmdHighlight As ISOFSButton
    Friend WithEvents txtHighlightColor As ISOTextBox
    Public WithEvents lblHighlight As ISOLabel
    Public WithEvents tmStartTime As NNM.ISOTimeEdit
    Public WithEvents dtStartDate As NNM.ISODateEdit
    Public WithEvents Label3 As ISOLabel
    Public WithEvents IsoLabel3 As ISOLabel
    Public WithEvents tmEndTime As NNM.ISOTimeEdit
    Public WithEvents dtEndDate As NNM.ISODateEdit
    Friend WithEvents cmdRefresh As ISOFSButton
    Friend WithEvents grpListO2DetailWithGases As System.Windows.Forms.Panel
    Friend WithEvents C1StatusBar1 As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents fsDatePicker As C1.Win.C1Ribbon.RibbonDatePicker
    Friend WithEvents RibbonMenu1 As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents ribbonButtonNutritionCalculator As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents ribbonButtonQuickView As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents cmdProcedures As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents cmdPhysicalExam As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents cmdGeneralComments As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents cmdTasks As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents lblCurrentZoom As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents zoomBar As C1.Win.C1Ribbon.RibbonTrackBar
 
End Class
End Namespace
