Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatchNotesReport
    Inherits frmNNMCfgBase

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBatchNotesReport))
        Me.lblTitle = New Garvefen.ISOLabel()
        Me.gbDateRange = New System.Windows.Forms.GroupBox()
        Me.lblEndDate = New Garvefen.ISOLabel()
        Me.dtEndDate = New Garvefen.NNM.ISODateEdit()
        Me.lblStartDate = New Garvefen.ISOLabel()
        Me.dtStartDate = New Garvefen.NNM.ISODateEdit()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblDoctorName = New Garvefen.ISOLabel()
        Me.cmdFindPhyID = New Garvefen.ISOButton()
        Me.txtStaffID = New Garvefen.ISOTextBox()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.gbSortBy = New System.Windows.Forms.GroupBox()
        Me.radSortByRoom = New Garvefen.ISORadioButton()
        Me.radSortByName = New Garvefen.ISORadioButton()
        Me.gbStatus = New System.Windows.Forms.GroupBox()
        Me.lblStatusMessage = New Garvefen.ISOLabel()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.pbStatus = New System.Windows.Forms.ProgressBar()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.cmdInterface = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdExport = New Garvefen.ISOButton()
        Me.cmdPreview = New Garvefen.ISOButton()
        Me.cmdPrint = New Garvefen.ISOButton()
        Me.tmrBatch = New System.Windows.Forms.Timer(Me.components)
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbDateRange.SuspendLayout()
        CType(Me.lblEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.lblDoctorName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFindPhyID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStaffID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbSortBy.SuspendLayout()
        Me.gbStatus.SuspendLayout()
        CType(Me.lblStatusMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        CType(Me.cmdInterface, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(587, 23)
        Me.lblTitle.TabIndex = 11
        Me.lblTitle.Tag = Nothing
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTitle.Value = "Print/Transmit Signed Notes"
        '
        'gbDateRange
        '
        Me.gbDateRange.Controls.Add(Me.lblEndDate)
        Me.gbDateRange.Controls.Add(Me.dtEndDate)
        Me.gbDateRange.Controls.Add(Me.lblStartDate)
        Me.gbDateRange.Controls.Add(Me.dtStartDate)
        Me.gbDateRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDateRange.Location = New System.Drawing.Point(61, 60)
        Me.gbDateRange.Name = "gbDateRange"
        Me.gbDateRange.Size = New System.Drawing.Size(493, 64)
        Me.gbDateRange.TabIndex = 12
        Me.gbDateRange.TabStop = False
        Me.gbDateRange.Text = "Date Range"
        '
        'lblEndDate
        '
        Me.lblEndDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndDate.Location = New System.Drawing.Point(224, 33)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(114, 23)
        Me.lblEndDate.TabIndex = 94
        Me.lblEndDate.Tag = Nothing
        Me.lblEndDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblEndDate.Value = "End Date:"
        '
        'dtEndDate
        '
        Me.dtEndDate.AllowSpinLoop = False
        Me.dtEndDate.BackColor = System.Drawing.Color.Cyan
        Me.dtEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtEndDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtEndDate.Calendar.DayNamesFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtEndDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtEndDate.Calendar.ShowClearButton = False
        Me.dtEndDate.Calendar.ShowTodayButton = False
        Me.dtEndDate.Calendar.ShowTodayCircle = False
        Me.dtEndDate.Calendar.TitleFont = New System.Drawing.Font("Tahoma", 8.25!)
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
        Me.dtEndDate.Location = New System.Drawing.Point(353, 32)
        Me.dtEndDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtEndDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.NullText = "__/__/__"
        Me.dtEndDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtEndDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True)})
        Me.dtEndDate.Size = New System.Drawing.Size(91, 18)
        Me.dtEndDate.TabIndex = 93
        Me.dtEndDate.Tag = Nothing
        Me.dtEndDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStartDate
        '
        Me.lblStartDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.Location = New System.Drawing.Point(26, 33)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(78, 23)
        Me.lblStartDate.TabIndex = 92
        Me.lblStartDate.Tag = Nothing
        Me.lblStartDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblStartDate.Value = "Start Date:"
        '
        'dtStartDate
        '
        Me.dtStartDate.AllowSpinLoop = False
        Me.dtStartDate.BackColor = System.Drawing.Color.Cyan
        Me.dtStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtStartDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtStartDate.Calendar.DayNamesFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtStartDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtStartDate.Calendar.ShowClearButton = False
        Me.dtStartDate.Calendar.ShowTodayButton = False
        Me.dtStartDate.Calendar.ShowTodayCircle = False
        Me.dtStartDate.Calendar.TitleFont = New System.Drawing.Font("Tahoma", 8.25!)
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
        Me.dtStartDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtStartDate.ErrorInfo.ShowErrorMessage = False
        Me.dtStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtStartDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtStartDate.Location = New System.Drawing.Point(119, 32)
        Me.dtStartDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtStartDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.NullText = "__/__/__"
        Me.dtStartDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtStartDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True)})
        Me.dtStartDate.Size = New System.Drawing.Size(91, 18)
        Me.dtStartDate.TabIndex = 91
        Me.dtStartDate.Tag = Nothing
        Me.dtStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblDoctorName)
        Me.GroupBox2.Controls.Add(Me.cmdFindPhyID)
        Me.GroupBox2.Controls.Add(Me.txtStaffID)
        Me.GroupBox2.Controls.Add(Me.IsoLabel2)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(61, 130)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(493, 72)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "FIlter"
        '
        'lblDoctorName
        '
        Me.lblDoctorName.BackColor = System.Drawing.Color.Transparent
        Me.lblDoctorName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDoctorName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDoctorName.ForeColor = System.Drawing.Color.Navy
        Me.lblDoctorName.Location = New System.Drawing.Point(152, 51)
        Me.lblDoctorName.Name = "lblDoctorName"
        Me.lblDoctorName.Size = New System.Drawing.Size(210, 18)
        Me.lblDoctorName.TabIndex = 174
        Me.lblDoctorName.Tag = Nothing
        Me.lblDoctorName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblDoctorName.Value = ""
        Me.lblDoctorName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdFindPhyID
        '
        Me.cmdFindPhyID.Image = CType(resources.GetObject("cmdFindPhyID.Image"), System.Drawing.Image)
        Me.cmdFindPhyID.Location = New System.Drawing.Point(330, 17)
        Me.cmdFindPhyID.Name = "cmdFindPhyID"
        Me.cmdFindPhyID.Size = New System.Drawing.Size(24, 23)
        Me.cmdFindPhyID.TabIndex = 173
        Me.cmdFindPhyID.TabStop = False
        Me.cmdFindPhyID.UseVisualStyleBackColor = True
        Me.cmdFindPhyID.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdFindPhyID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtStaffID
        '
        Me.txtStaffID.Location = New System.Drawing.Point(224, 22)
        Me.txtStaffID.Name = "txtStaffID"
        Me.txtStaffID.Size = New System.Drawing.Size(100, 18)
        Me.txtStaffID.TabIndex = 172
        Me.txtStaffID.Tag = Nothing
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.Location = New System.Drawing.Point(30, 25)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(188, 23)
        Me.IsoLabel2.TabIndex = 93
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.IsoLabel2.Value = "Staff ID (blank for all staff):"
        '
        'gbSortBy
        '
        Me.gbSortBy.Controls.Add(Me.radSortByRoom)
        Me.gbSortBy.Controls.Add(Me.radSortByName)
        Me.gbSortBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSortBy.Location = New System.Drawing.Point(61, 208)
        Me.gbSortBy.Name = "gbSortBy"
        Me.gbSortBy.Size = New System.Drawing.Size(493, 60)
        Me.gbSortBy.TabIndex = 14
        Me.gbSortBy.TabStop = False
        Me.gbSortBy.Text = "Print In Order Of"
        '
        'radSortByRoom
        '
        Me.radSortByRoom.AutoSize = True
        Me.radSortByRoom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radSortByRoom.Location = New System.Drawing.Point(218, 22)
        Me.radSortByRoom.Name = "radSortByRoom"
        Me.radSortByRoom.Size = New System.Drawing.Size(53, 17)
        Me.radSortByRoom.TabIndex = 1
        Me.radSortByRoom.Text = "Room"
        Me.radSortByRoom.UseVisualStyleBackColor = True
        '
        'radSortByName
        '
        Me.radSortByName.AutoSize = True
        Me.radSortByName.Checked = True
        Me.radSortByName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radSortByName.Location = New System.Drawing.Point(142, 22)
        Me.radSortByName.Name = "radSortByName"
        Me.radSortByName.Size = New System.Drawing.Size(53, 17)
        Me.radSortByName.TabIndex = 0
        Me.radSortByName.TabStop = True
        Me.radSortByName.Text = "Name"
        Me.radSortByName.UseVisualStyleBackColor = True
        '
        'gbStatus
        '
        Me.gbStatus.BackColor = System.Drawing.Color.Transparent
        Me.gbStatus.Controls.Add(Me.lblStatusMessage)
        Me.gbStatus.Controls.Add(Me.cmdCancel)
        Me.gbStatus.Controls.Add(Me.pbStatus)
        Me.gbStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbStatus.Location = New System.Drawing.Point(61, 274)
        Me.gbStatus.Name = "gbStatus"
        Me.gbStatus.Size = New System.Drawing.Size(493, 76)
        Me.gbStatus.TabIndex = 19
        Me.gbStatus.TabStop = False
        Me.gbStatus.Text = "Status"
        '
        'lblStatusMessage
        '
        Me.lblStatusMessage.BackColor = System.Drawing.Color.Transparent
        Me.lblStatusMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStatusMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusMessage.ForeColor = System.Drawing.Color.Navy
        Me.lblStatusMessage.Location = New System.Drawing.Point(27, 16)
        Me.lblStatusMessage.Name = "lblStatusMessage"
        Me.lblStatusMessage.Size = New System.Drawing.Size(460, 18)
        Me.lblStatusMessage.TabIndex = 137
        Me.lblStatusMessage.Tag = Nothing
        Me.lblStatusMessage.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblStatusMessage.Value = ""
        Me.lblStatusMessage.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(385, 37)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 23)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'pbStatus
        '
        Me.pbStatus.Location = New System.Drawing.Point(27, 37)
        Me.pbStatus.Name = "pbStatus"
        Me.pbStatus.Size = New System.Drawing.Size(352, 23)
        Me.pbStatus.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbStatus.TabIndex = 0
        Me.pbStatus.Visible = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.cmdInterface)
        Me.pnlButtons.Controls.Add(Me.cmdHelp)
        Me.pnlButtons.Controls.Add(Me.cmdClose)
        Me.pnlButtons.Controls.Add(Me.cmdExport)
        Me.pnlButtons.Controls.Add(Me.cmdPreview)
        Me.pnlButtons.Controls.Add(Me.cmdPrint)
        Me.pnlButtons.Location = New System.Drawing.Point(0, 356)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(612, 60)
        Me.pnlButtons.TabIndex = 22
        '
        'cmdInterface
        '
        Me.cmdInterface.Location = New System.Drawing.Point(342, 10)
        Me.cmdInterface.Name = "cmdInterface"
        Me.cmdInterface.Size = New System.Drawing.Size(81, 39)
        Me.cmdInterface.TabIndex = 2
        Me.cmdInterface.Text = "Send to HIS"
        Me.cmdInterface.UseVisualStyleBackColor = True
        Me.cmdInterface.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdInterface.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(558, 26)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(445, 10)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(81, 39)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(239, 10)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(81, 39)
        Me.cmdExport.TabIndex = 3
        Me.cmdExport.Text = "Export"
        Me.cmdExport.UseVisualStyleBackColor = True
        Me.cmdExport.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdExport.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPreview
        '
        Me.cmdPreview.Location = New System.Drawing.Point(136, 10)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.Size = New System.Drawing.Size(81, 39)
        Me.cmdPreview.TabIndex = 0
        Me.cmdPreview.Text = "Print Preview"
        Me.cmdPreview.UseVisualStyleBackColor = True
        Me.cmdPreview.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPreview.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(33, 10)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(81, 39)
        Me.cmdPrint.TabIndex = 1
        Me.cmdPrint.Text = "Send Directly " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to Printer"
        Me.cmdPrint.UseVisualStyleBackColor = True
        Me.cmdPrint.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrint.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmBatchNotesReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(611, 418)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.gbStatus)
        Me.Controls.Add(Me.gbSortBy)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gbDateRange)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "frmBatchNotesReport"
        Me.Text = "Print/Transmit Batch of Signed Notes"
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbDateRange.ResumeLayout(False)
        CType(Me.lblEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.lblDoctorName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdFindPhyID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStaffID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbSortBy.ResumeLayout(False)
        Me.gbSortBy.PerformLayout()
        Me.gbStatus.ResumeLayout(False)
        CType(Me.lblStatusMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        CType(Me.cmdInterface, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As ISOLabel
    Friend WithEvents gbDateRange As System.Windows.Forms.GroupBox
    Friend WithEvents lblEndDate As ISOLabel
    Public WithEvents dtEndDate As ISODateEdit
    Friend WithEvents lblStartDate As ISOLabel
    Public WithEvents dtStartDate As ISODateEdit
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents IsoLabel2 As ISOLabel
    Public WithEvents cmdFindPhyID As ISOButton
    Friend WithEvents txtStaffID As ISOTextBox
    Friend WithEvents gbSortBy As System.Windows.Forms.GroupBox
    Friend WithEvents radSortByRoom As ISORadioButton
    Friend WithEvents radSortByName As ISORadioButton
    Public WithEvents gbStatus As System.Windows.Forms.GroupBox
    Public WithEvents lblStatusMessage As ISOLabel
    Public WithEvents cmdCancel As ISOButton
    Friend WithEvents pbStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Public WithEvents cmdInterface As ISOButton
    Public WithEvents cmdHelp As ISOButton
    Public WithEvents cmdClose As ISOButton
    Public WithEvents cmdExport As ISOButton
    Public WithEvents cmdPreview As ISOButton
    Public WithEvents cmdPrint As ISOButton
    Friend WithEvents tmrBatch As System.Windows.Forms.Timer
    Public WithEvents lblDoctorName As ISOLabel
End Class
End Namespace
