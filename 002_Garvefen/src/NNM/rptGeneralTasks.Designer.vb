Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptGeneralTasks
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
        Me.fmeDateRange = New System.Windows.Forms.GroupBox()
        Me.dtEndDate = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.dtBeginDate = New Garvefen.NNM.ISODateEdit()
        Me.Label3 = New Garvefen.ISOLabel()
        Me.fmePatients = New System.Windows.Forms.GroupBox()
        Me.lblDepartment = New Garvefen.ISOLabel()
        Me.cmbDepartment = New Garvefen.NNM.ISOComboBox()
        Me.rbAllPatients = New Garvefen.ISORadioButton()
        Me.rbOnService = New Garvefen.ISORadioButton()
        Me.lblReportTitle = New Garvefen.ISOLabel()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.cmbTask = New Garvefen.NNM.ISOComboBox()
        Me.lblSpecificTask = New Garvefen.ISOLabel()
        Me.cmbSpecificTask = New Garvefen.NNM.ISOComboBox()
        Me.fmeSections = New System.Windows.Forms.GroupBox()
        Me.chkShowNotedBy = New Garvefen.ISOCheckbox()
        Me.chkShowComments = New Garvefen.ISOCheckbox()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdPrintPreview = New Garvefen.ISOButton()
        Me.CmdHelp = New Garvefen.ISOButton()
        Me.fmeDateRange.SuspendLayout()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtBeginDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmePatients.SuspendLayout()
        CType(Me.lblDepartment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDepartment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblReportTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSpecificTask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSpecificTask, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmeSections.SuspendLayout()
        CType(Me.chkShowNotedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkShowComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrintPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fmeDateRange
        '
        Me.fmeDateRange.BackColor = System.Drawing.Color.Transparent
        Me.fmeDateRange.Controls.Add(Me.dtEndDate)
        Me.fmeDateRange.Controls.Add(Me.IsoLabel1)
        Me.fmeDateRange.Controls.Add(Me.dtBeginDate)
        Me.fmeDateRange.Controls.Add(Me.Label3)
        Me.fmeDateRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeDateRange.Location = New System.Drawing.Point(133, 60)
        Me.fmeDateRange.Name = "fmeDateRange"
        Me.fmeDateRange.Size = New System.Drawing.Size(423, 78)
        Me.fmeDateRange.TabIndex = 0
        Me.fmeDateRange.TabStop = False
        Me.fmeDateRange.Text = "Date Range (Task Start Date)"
        '
        'dtEndDate
        '
        Me.dtEndDate.AllowSpinLoop = False
        Me.dtEndDate.BackColor = System.Drawing.Color.White
        Me.dtEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtEndDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtEndDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtEndDate.Calendar.ShowClearButton = False
        Me.dtEndDate.Calendar.ShowTodayButton = False
        Me.dtEndDate.Calendar.ShowTodayCircle = False
        Me.dtEndDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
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
        Me.dtEndDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtEndDate.ErrorInfo.ShowErrorMessage = False
        Me.dtEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtEndDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtEndDate.Location = New System.Drawing.Point(274, 34)
        Me.dtEndDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtEndDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.NullText = "__/__/__"
        Me.dtEndDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtEndDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtEndDate.Size = New System.Drawing.Size(91, 18)
        Me.dtEndDate.TabIndex = 1
        Me.dtEndDate.Tag = Nothing
        Me.dtEndDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(244, 35)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(29, 13)
        Me.IsoLabel1.TabIndex = 123
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "End:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtBeginDate
        '
        Me.dtBeginDate.AllowSpinLoop = False
        Me.dtBeginDate.BackColor = System.Drawing.Color.White
        Me.dtBeginDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtBeginDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtBeginDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtBeginDate.Calendar.ShowClearButton = False
        Me.dtBeginDate.Calendar.ShowTodayButton = False
        Me.dtBeginDate.Calendar.ShowTodayCircle = False
        Me.dtBeginDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.dtBeginDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtBeginDate.CustomFormat = "MM/dd/yy"
        Me.dtBeginDate.DateTimeInput = False
        Me.dtBeginDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtBeginDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtBeginDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtBeginDate.DisplayFormat.NullText = "__/__/__"
        Me.dtBeginDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtBeginDate.EditFormat.EmptyAsNull = False
        Me.dtBeginDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtBeginDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtBeginDate.EditFormat.NullText = "__/__/__"
        Me.dtBeginDate.EditMask = "m#/d#/##"
        Me.dtBeginDate.EmptyAsNull = True
        Me.dtBeginDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtBeginDate.ErrorInfo.ShowErrorMessage = False
        Me.dtBeginDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtBeginDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtBeginDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtBeginDate.Location = New System.Drawing.Point(108, 35)
        Me.dtBeginDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtBeginDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtBeginDate.Name = "dtBeginDate"
        Me.dtBeginDate.NullText = "__/__/__"
        Me.dtBeginDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtBeginDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtBeginDate.Size = New System.Drawing.Size(91, 18)
        Me.dtBeginDate.TabIndex = 0
        Me.dtBeginDate.Tag = Nothing
        Me.dtBeginDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(70, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 121
        Me.Label3.Tag = Nothing
        Me.Label3.Value = "Begin:"
        Me.Label3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'fmePatients
        '
        Me.fmePatients.BackColor = System.Drawing.Color.Transparent
        Me.fmePatients.Controls.Add(Me.lblDepartment)
        Me.fmePatients.Controls.Add(Me.cmbDepartment)
        Me.fmePatients.Controls.Add(Me.rbAllPatients)
        Me.fmePatients.Controls.Add(Me.rbOnService)
        Me.fmePatients.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmePatients.Location = New System.Drawing.Point(133, 153)
        Me.fmePatients.Name = "fmePatients"
        Me.fmePatients.Size = New System.Drawing.Size(423, 98)
        Me.fmePatients.TabIndex = 1
        Me.fmePatients.TabStop = False
        Me.fmePatients.Text = "Patients"
        '
        'lblDepartment
        '
        Me.lblDepartment.BackColor = System.Drawing.Color.Transparent
        Me.lblDepartment.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepartment.ForeColor = System.Drawing.Color.Black
        Me.lblDepartment.Location = New System.Drawing.Point(38, 62)
        Me.lblDepartment.Name = "lblDepartment"
        Me.lblDepartment.Size = New System.Drawing.Size(79, 16)
        Me.lblDepartment.TabIndex = 135
        Me.lblDepartment.Tag = Nothing
        Me.lblDepartment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDepartment.Value = "Department:"
        Me.lblDepartment.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblDepartment.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDepartment
        '
        Me.cmbDepartment.AllowSpinLoop = False
        Me.cmbDepartment.BackColor = System.Drawing.Color.White
        Me.cmbDepartment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDepartment.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDepartment.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDepartment.GapHeight = 0
        Me.cmbDepartment.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDepartment.ItemsDisplayMember = ""
        Me.cmbDepartment.ItemsValueMember = ""
        Me.cmbDepartment.Location = New System.Drawing.Point(118, 60)
        Me.cmbDepartment.Name = "cmbDepartment"
        Me.cmbDepartment.Size = New System.Drawing.Size(285, 18)
        Me.cmbDepartment.TabIndex = 2
        Me.cmbDepartment.Tag = Nothing
        Me.cmbDepartment.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'rbAllPatients
        '
        Me.rbAllPatients.AutoSize = True
        Me.rbAllPatients.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAllPatients.ForeColor = System.Drawing.Color.Black
        Me.rbAllPatients.Location = New System.Drawing.Point(217, 26)
        Me.rbAllPatients.Name = "rbAllPatients"
        Me.rbAllPatients.Size = New System.Drawing.Size(36, 17)
        Me.rbAllPatients.TabIndex = 1
        Me.rbAllPatients.Text = "All"
        '
        'rbOnService
        '
        Me.rbOnService.AutoSize = True
        Me.rbOnService.Checked = True
        Me.rbOnService.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbOnService.ForeColor = System.Drawing.Color.Black
        Me.rbOnService.Location = New System.Drawing.Point(17, 26)
        Me.rbOnService.Name = "rbOnService"
        Me.rbOnService.Size = New System.Drawing.Size(122, 17)
        Me.rbOnService.TabIndex = 0
        Me.rbOnService.TabStop = True
        Me.rbOnService.Text = "Currently On Service"
        '
        'lblReportTitle
        '
        Me.lblReportTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblReportTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblReportTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportTitle.ForeColor = System.Drawing.Color.Black
        Me.lblReportTitle.Location = New System.Drawing.Point(160, 9)
        Me.lblReportTitle.Name = "lblReportTitle"
        Me.lblReportTitle.Size = New System.Drawing.Size(317, 24)
        Me.lblReportTitle.TabIndex = 134
        Me.lblReportTitle.Tag = Nothing
        Me.lblReportTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblReportTitle.Value = "General Tasks Print"
        Me.lblReportTitle.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblReportTitle.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(53, 269)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(79, 16)
        Me.IsoLabel2.TabIndex = 137
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel2.Value = "Task Code:"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbTask
        '
        Me.cmbTask.AllowSpinLoop = False
        Me.cmbTask.BackColor = System.Drawing.Color.White
        Me.cmbTask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbTask.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbTask.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbTask.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbTask.GapHeight = 0
        Me.cmbTask.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbTask.ItemsDisplayMember = ""
        Me.cmbTask.ItemsValueMember = ""
        Me.cmbTask.Location = New System.Drawing.Point(133, 267)
        Me.cmbTask.Name = "cmbTask"
        Me.cmbTask.Size = New System.Drawing.Size(443, 18)
        Me.cmbTask.TabIndex = 3
        Me.cmbTask.Tag = Nothing
        Me.cmbTask.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblSpecificTask
        '
        Me.lblSpecificTask.BackColor = System.Drawing.Color.Transparent
        Me.lblSpecificTask.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblSpecificTask.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecificTask.ForeColor = System.Drawing.Color.Black
        Me.lblSpecificTask.Location = New System.Drawing.Point(15, 193)
        Me.lblSpecificTask.Name = "lblSpecificTask"
        Me.lblSpecificTask.Size = New System.Drawing.Size(117, 16)
        Me.lblSpecificTask.TabIndex = 139
        Me.lblSpecificTask.Tag = Nothing
        Me.lblSpecificTask.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSpecificTask.Value = "Specific Task:"
        Me.lblSpecificTask.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblSpecificTask.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbSpecificTask
        '
        Me.cmbSpecificTask.AllowSpinLoop = False
        Me.cmbSpecificTask.BackColor = System.Drawing.Color.White
        Me.cmbSpecificTask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbSpecificTask.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbSpecificTask.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbSpecificTask.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSpecificTask.GapHeight = 0
        Me.cmbSpecificTask.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbSpecificTask.ItemsDisplayMember = ""
        Me.cmbSpecificTask.ItemsValueMember = ""
        Me.cmbSpecificTask.Location = New System.Drawing.Point(133, 191)
        Me.cmbSpecificTask.Name = "cmbSpecificTask"
        Me.cmbSpecificTask.Size = New System.Drawing.Size(443, 18)
        Me.cmbSpecificTask.TabIndex = 2
        Me.cmbSpecificTask.Tag = Nothing
        Me.cmbSpecificTask.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'fmeSections
        '
        Me.fmeSections.BackColor = System.Drawing.Color.Transparent
        Me.fmeSections.Controls.Add(Me.chkShowNotedBy)
        Me.fmeSections.Controls.Add(Me.chkShowComments)
        Me.fmeSections.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmeSections.Location = New System.Drawing.Point(133, 312)
        Me.fmeSections.Name = "fmeSections"
        Me.fmeSections.Size = New System.Drawing.Size(423, 88)
        Me.fmeSections.TabIndex = 4
        Me.fmeSections.TabStop = False
        Me.fmeSections.Text = "Report Options"
        '
        'chkShowNotedBy
        '
        Me.chkShowNotedBy.AutoSize = True
        Me.chkShowNotedBy.BackColor = System.Drawing.Color.Transparent
        Me.chkShowNotedBy.BorderColor = System.Drawing.Color.Transparent
        Me.chkShowNotedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkShowNotedBy.Checked = True
        Me.chkShowNotedBy.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowNotedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowNotedBy.ForeColor = System.Drawing.Color.Black
        Me.chkShowNotedBy.Location = New System.Drawing.Point(38, 49)
        Me.chkShowNotedBy.Name = "chkShowNotedBy"
        Me.chkShowNotedBy.Padding = New System.Windows.Forms.Padding(1)
        Me.chkShowNotedBy.ReadOnly = False
        Me.chkShowNotedBy.Size = New System.Drawing.Size(199, 19)
        Me.chkShowNotedBy.TabIndex = 2
        Me.chkShowNotedBy.Text = "Show Checklist Item Noted By/Time"
        Me.chkShowNotedBy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowNotedBy.UseVisualStyleBackColor = True
        Me.chkShowNotedBy.Value = True
        Me.chkShowNotedBy.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkShowNotedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkShowComments
        '
        Me.chkShowComments.AutoSize = True
        Me.chkShowComments.BackColor = System.Drawing.Color.Transparent
        Me.chkShowComments.BorderColor = System.Drawing.Color.Transparent
        Me.chkShowComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkShowComments.Checked = True
        Me.chkShowComments.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowComments.ForeColor = System.Drawing.Color.Black
        Me.chkShowComments.Location = New System.Drawing.Point(38, 24)
        Me.chkShowComments.Name = "chkShowComments"
        Me.chkShowComments.Padding = New System.Windows.Forms.Padding(1)
        Me.chkShowComments.ReadOnly = False
        Me.chkShowComments.Size = New System.Drawing.Size(176, 19)
        Me.chkShowComments.TabIndex = 0
        Me.chkShowComments.Text = "Show Checklist Item Comments"
        Me.chkShowComments.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkShowComments.UseVisualStyleBackColor = True
        Me.chkShowComments.Value = True
        Me.chkShowComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkShowComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(325, 426)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrintPreview
        '
        Me.cmdPrintPreview.Location = New System.Drawing.Point(206, 426)
        Me.cmdPrintPreview.Name = "cmdPrintPreview"
        Me.cmdPrintPreview.Size = New System.Drawing.Size(105, 23)
        Me.cmdPrintPreview.TabIndex = 5
        Me.cmdPrintPreview.Text = "Print Preview"
        Me.cmdPrintPreview.UseVisualStyleBackColor = True
        Me.cmdPrintPreview.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrintPreview.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdHelp
        '
        Me.CmdHelp.Location = New System.Drawing.Point(584, 426)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.CmdHelp.TabIndex = 7
        Me.CmdHelp.Text = "?"
        Me.CmdHelp.UseVisualStyleBackColor = True
        Me.CmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'rptGeneralTasks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(637, 480)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdPrintPreview)
        Me.Controls.Add(Me.fmeSections)
        Me.Controls.Add(Me.lblSpecificTask)
        Me.Controls.Add(Me.cmbSpecificTask)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.cmbTask)
        Me.Controls.Add(Me.lblReportTitle)
        Me.Controls.Add(Me.fmePatients)
        Me.Controls.Add(Me.fmeDateRange)
        Me.Name = "rptGeneralTasks"
        Me.Text = "General Tasks Print"
        Me.fmeDateRange.ResumeLayout(False)
        Me.fmeDateRange.PerformLayout()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtBeginDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmePatients.ResumeLayout(False)
        Me.fmePatients.PerformLayout()
        CType(Me.lblDepartment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDepartment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblReportTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSpecificTask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSpecificTask, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmeSections.ResumeLayout(False)
        Me.fmeSections.PerformLayout()
        CType(Me.chkShowNotedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkShowComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrintPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents fmeDateRange As System.Windows.Forms.GroupBox
    Public WithEvents fmePatients As System.Windows.Forms.GroupBox
    Public WithEvents rbAllPatients As Garvefen.ISORadioButton
    Public WithEvents rbOnService As Garvefen.ISORadioButton
    Public WithEvents lblReportTitle As Garvefen.ISOLabel
    Public WithEvents dtEndDate As Garvefen.NNM.ISODateEdit
    Public WithEvents IsoLabel1 As Garvefen.ISOLabel
    Public WithEvents dtBeginDate As Garvefen.NNM.ISODateEdit
    Public WithEvents Label3 As Garvefen.ISOLabel
    Public WithEvents lblDepartment As Garvefen.ISOLabel
    Public WithEvents cmbDepartment As Garvefen.NNM.ISOComboBox
    Public WithEvents IsoLabel2 As Garvefen.ISOLabel
    Public WithEvents cmbTask As Garvefen.NNM.ISOComboBox
    Public WithEvents lblSpecificTask As Garvefen.ISOLabel
    Public WithEvents cmbSpecificTask As Garvefen.NNM.ISOComboBox
    Public WithEvents fmeSections As System.Windows.Forms.GroupBox
    Public WithEvents cmdClose As Garvefen.ISOButton
    Public WithEvents cmdPrintPreview As Garvefen.ISOButton
    Public WithEvents chkShowNotedBy As Garvefen.ISOCheckbox
    Public WithEvents chkShowComments As Garvefen.ISOCheckbox
    Public WithEvents CmdHelp As Garvefen.ISOButton
End Class
End Namespace
