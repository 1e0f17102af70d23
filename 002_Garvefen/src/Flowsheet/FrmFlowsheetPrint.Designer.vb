Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFlowsheetPrint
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFlowsheetPrint))
        Me.LblPrintTransmit = New ISOLabel()
        Me.gbRevisions = New System.Windows.Forms.GroupBox()
        Me.rbShowRev = New ISORadioButton()
        Me.rbHideRev = New ISORadioButton()
        Me.gbStatus = New System.Windows.Forms.GroupBox()
        Me.lblDescription = New ISOLabel()
        Me.cmdCancel = New ISOButton()
        Me.pbStatus = New System.Windows.Forms.ProgressBar()
        Me.gbPrintOrder = New System.Windows.Forms.GroupBox()
        Me.rbRoomOrder = New ISORadioButton()
        Me.rbNameOrder = New ISORadioButton()
        Me.gbDateRange = New System.Windows.Forms.GroupBox()
        Me.dtEndDate = New Garvefen.NNM.ISODateEdit()
        Me.lblEndDate = New ISOLabel()
        Me.dtStartDate = New Garvefen.NNM.ISODateEdit()
        Me.lblStartDate = New ISOLabel()
        Me.tmrBatch = New System.Windows.Forms.Timer(Me.components)
        Me.pnlSelectTabs = New System.Windows.Forms.Panel()
        Me.cmdSelectNone = New ISOButton()
        Me.cmdSelectAll = New ISOButton()
        Me.Label7 = New ISOLabel()
        Me.grdSections = New ISOGrid()
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.cmdInterface = New ISOButton()
        Me.CmdHelp = New ISOButton()
        Me.CmdClose = New ISOButton()
        Me.CmdExport = New ISOButton()
        Me.CmdPreview = New ISOButton()
        Me.cmdPrint = New ISOButton()
        Me.gbFilters = New System.Windows.Forms.GroupBox()
        Me.lblDept = New ISOLabel()
        Me.cmbDeptID = New Garvefen.NNM.ISOComboBox()
        CType(Me.LblPrintTransmit,System.ComponentModel.ISupportInitialize).BeginInit
        Me.gbRevisions.SuspendLayout
        Me.gbStatus.SuspendLayout
        CType(Me.lblDescription,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmdCancel,System.ComponentModel.ISupportInitialize).BeginInit
        Me.gbPrintOrder.SuspendLayout
        Me.gbDateRange.SuspendLayout
        CType(Me.dtEndDate,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblEndDate,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.dtStartDate,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.lblStartDate,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlSelectTabs.SuspendLayout
        CType(Me.cmdSelectNone,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmdSelectAll,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label7,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.grdSections,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnlButtons.SuspendLayout
        CType(Me.cmdInterface,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.CmdHelp,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.CmdClose,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.CmdExport,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.CmdPreview,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmdPrint,System.ComponentModel.ISupportInitialize).BeginInit
        Me.gbFilters.SuspendLayout
        CType(Me.lblDept,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.cmbDeptID,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'LblPrintTransmit
        '
        Me.LblPrintTransmit.BackColor = System.Drawing.Color.Transparent
        Me.LblPrintTransmit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblPrintTransmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 14!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPrintTransmit.ForeColor = System.Drawing.Color.Black
        Me.LblPrintTransmit.Location = New System.Drawing.Point(1, 9)
        Me.LblPrintTransmit.Name = "LblPrintTransmit"
        Me.LblPrintTransmit.Size = New System.Drawing.Size(618, 24)
        Me.LblPrintTransmit.TabIndex = 143
        Me.LblPrintTransmit.Tag = Nothing
        Me.LblPrintTransmit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblPrintTransmit.Value = "Print/Transmit Flowsheets"
        Me.LblPrintTransmit.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblPrintTransmit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'gbRevisions
        '
        Me.gbRevisions.BackColor = System.Drawing.Color.Transparent
        Me.gbRevisions.Controls.Add(Me.rbShowRev)
        Me.gbRevisions.Controls.Add(Me.rbHideRev)
        Me.gbRevisions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbRevisions.Location = New System.Drawing.Point(95, 420)
        Me.gbRevisions.Name = "gbRevisions"
        Me.gbRevisions.Size = New System.Drawing.Size(433, 51)
        Me.gbRevisions.TabIndex = 2
        Me.gbRevisions.TabStop = false
        Me.gbRevisions.Text = "Revisions"
        '
        'rbShowRev
        '
        Me.rbShowRev.AutoSize = true
        Me.rbShowRev.Checked = true
        Me.rbShowRev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbShowRev.Location = New System.Drawing.Point(256, 19)
        Me.rbShowRev.Name = "rbShowRev"
        Me.rbShowRev.Size = New System.Drawing.Size(101, 17)
        Me.rbShowRev.TabIndex = 1
        Me.rbShowRev.TabStop = true
        Me.rbShowRev.Text = "Show Revisions"
        '
        'rbHideRev
        '
        Me.rbHideRev.AutoSize = true
        Me.rbHideRev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbHideRev.Location = New System.Drawing.Point(77, 19)
        Me.rbHideRev.Name = "rbHideRev"
        Me.rbHideRev.Size = New System.Drawing.Size(96, 17)
        Me.rbHideRev.TabIndex = 0
        Me.rbHideRev.TabStop = true
        Me.rbHideRev.Text = "Hide Revisions"
        '
        'gbStatus
        '
        Me.gbStatus.BackColor = System.Drawing.Color.Transparent
        Me.gbStatus.Controls.Add(Me.lblDescription)
        Me.gbStatus.Controls.Add(Me.cmdCancel)
        Me.gbStatus.Controls.Add(Me.pbStatus)
        Me.gbStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbStatus.Location = New System.Drawing.Point(57, 530)
        Me.gbStatus.Name = "gbStatus"
        Me.gbStatus.Size = New System.Drawing.Size(493, 72)
        Me.gbStatus.TabIndex = 4
        Me.gbStatus.TabStop = false
        Me.gbStatus.Text = "Status"
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDescription.Location = New System.Drawing.Point(27, 16)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(460, 18)
        Me.lblDescription.TabIndex = 137
        Me.lblDescription.Tag = Nothing
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblDescription.Value = ""
        Me.lblDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(385, 37)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 23)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = true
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
        '
        'gbPrintOrder
        '
        Me.gbPrintOrder.BackColor = System.Drawing.Color.Transparent
        Me.gbPrintOrder.Controls.Add(Me.rbRoomOrder)
        Me.gbPrintOrder.Controls.Add(Me.rbNameOrder)
        Me.gbPrintOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbPrintOrder.Location = New System.Drawing.Point(95, 475)
        Me.gbPrintOrder.Name = "gbPrintOrder"
        Me.gbPrintOrder.Size = New System.Drawing.Size(433, 51)
        Me.gbPrintOrder.TabIndex = 3
        Me.gbPrintOrder.TabStop = false
        Me.gbPrintOrder.Text = "Print In Order of"
        '
        'rbRoomOrder
        '
        Me.rbRoomOrder.AutoSize = true
        Me.rbRoomOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbRoomOrder.Location = New System.Drawing.Point(256, 19)
        Me.rbRoomOrder.Name = "rbRoomOrder"
        Me.rbRoomOrder.Size = New System.Drawing.Size(53, 17)
        Me.rbRoomOrder.TabIndex = 1
        Me.rbRoomOrder.TabStop = true
        Me.rbRoomOrder.Text = "Room"
        '
        'rbNameOrder
        '
        Me.rbNameOrder.AutoSize = true
        Me.rbNameOrder.Checked = true
        Me.rbNameOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNameOrder.Location = New System.Drawing.Point(77, 19)
        Me.rbNameOrder.Name = "rbNameOrder"
        Me.rbNameOrder.Size = New System.Drawing.Size(53, 17)
        Me.rbNameOrder.TabIndex = 0
        Me.rbNameOrder.TabStop = true
        Me.rbNameOrder.Text = "Name"
        '
        'gbDateRange
        '
        Me.gbDateRange.BackColor = System.Drawing.Color.Transparent
        Me.gbDateRange.Controls.Add(Me.dtEndDate)
        Me.gbDateRange.Controls.Add(Me.lblEndDate)
        Me.gbDateRange.Controls.Add(Me.dtStartDate)
        Me.gbDateRange.Controls.Add(Me.lblStartDate)
        Me.gbDateRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDateRange.Location = New System.Drawing.Point(95, 35)
        Me.gbDateRange.Name = "gbDateRange"
        Me.gbDateRange.Size = New System.Drawing.Size(433, 57)
        Me.gbDateRange.TabIndex = 0
        Me.gbDateRange.TabStop = false
        Me.gbDateRange.Text = "Date Range"
        '
        'dtEndDate
        '
        Me.dtEndDate.AllowSpinLoop = false
        Me.dtEndDate.BackColor = System.Drawing.Color.Cyan
        Me.dtEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtEndDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtEndDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8!)
        Me.dtEndDate.Calendar.ShowClearButton = false
        Me.dtEndDate.Calendar.ShowTodayButton = false
        Me.dtEndDate.Calendar.ShowTodayCircle = false
        Me.dtEndDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtEndDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtEndDate.CustomFormat = "MM/dd/yy"
        Me.dtEndDate.DateTimeInput = false
        Me.dtEndDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtEndDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtEndDate.DisplayFormat.NullText = "__/__/__"
        Me.dtEndDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtEndDate.EditFormat.EmptyAsNull = false
        Me.dtEndDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtEndDate.EditFormat.NullText = "__/__/__"
        Me.dtEndDate.EditMask = "m#/d#/##"
        Me.dtEndDate.EmptyAsNull = true
        Me.dtEndDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtEndDate.ErrorInfo.ShowErrorMessage = false
        Me.dtEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtEndDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtEndDate.Location = New System.Drawing.Point(285, 22)
        Me.dtEndDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", false, false)})
        Me.dtEndDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.NullText = "__/__/__"
        Me.dtEndDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtEndDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true)})
        Me.dtEndDate.Size = New System.Drawing.Size(92, 18)
        Me.dtEndDate.TabIndex = 1
        Me.dtEndDate.Tag = Nothing
        Me.dtEndDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = true
        Me.lblEndDate.BackColor = System.Drawing.Color.Transparent
        Me.lblEndDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndDate.ForeColor = System.Drawing.Color.Black
        Me.lblEndDate.Location = New System.Drawing.Point(229, 24)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(55, 13)
        Me.lblEndDate.TabIndex = 90
        Me.lblEndDate.Tag = Nothing
        Me.lblEndDate.Value = "End Date:"
        Me.lblEndDate.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblEndDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtStartDate
        '
        Me.dtStartDate.AllowSpinLoop = false
        Me.dtStartDate.BackColor = System.Drawing.Color.Cyan
        Me.dtStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtStartDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtStartDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8!)
        Me.dtStartDate.Calendar.ShowClearButton = false
        Me.dtStartDate.Calendar.ShowTodayButton = false
        Me.dtStartDate.Calendar.ShowTodayCircle = false
        Me.dtStartDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtStartDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtStartDate.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.DateTimeInput = false
        Me.dtStartDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartDate.DisplayFormat.NullText = "__/__/__"
        Me.dtStartDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.EditFormat.EmptyAsNull = false
        Me.dtStartDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartDate.EditFormat.NullText = "__/__/__"
        Me.dtStartDate.EditMask = "m#/d#/##"
        Me.dtStartDate.EmptyAsNull = true
        Me.dtStartDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtStartDate.ErrorInfo.ShowErrorMessage = false
        Me.dtStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtStartDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtStartDate.Location = New System.Drawing.Point(116, 22)
        Me.dtStartDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", false, false), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", false, false)})
        Me.dtStartDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.NullText = "__/__/__"
        Me.dtStartDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtStartDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), true, true)})
        Me.dtStartDate.Size = New System.Drawing.Size(92, 18)
        Me.dtStartDate.TabIndex = 0
        Me.dtStartDate.Tag = Nothing
        Me.dtStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = true
        Me.lblStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblStartDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.ForeColor = System.Drawing.Color.Black
        Me.lblStartDate.Location = New System.Drawing.Point(55, 24)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(58, 13)
        Me.lblStartDate.TabIndex = 88
        Me.lblStartDate.Tag = Nothing
        Me.lblStartDate.Value = "Start Date:"
        Me.lblStartDate.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tmrBatch
        '
        '
        'pnlSelectTabs
        '
        Me.pnlSelectTabs.Controls.Add(Me.cmdSelectNone)
        Me.pnlSelectTabs.Controls.Add(Me.cmdSelectAll)
        Me.pnlSelectTabs.Controls.Add(Me.Label7)
        Me.pnlSelectTabs.Controls.Add(Me.grdSections)
        Me.pnlSelectTabs.Location = New System.Drawing.Point(83, 93)
        Me.pnlSelectTabs.Name = "pnlSelectTabs"
        Me.pnlSelectTabs.Size = New System.Drawing.Size(456, 270)
        Me.pnlSelectTabs.TabIndex = 1
        '
        'cmdSelectNone
        '
        Me.cmdSelectNone.Location = New System.Drawing.Point(231, 235)
        Me.cmdSelectNone.Name = "cmdSelectNone"
        Me.cmdSelectNone.Size = New System.Drawing.Size(81, 24)
        Me.cmdSelectNone.TabIndex = 2
        Me.cmdSelectNone.Text = "Select None"
        Me.cmdSelectNone.UseVisualStyleBackColor = true
        Me.cmdSelectNone.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSelectNone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(140, 235)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(81, 24)
        Me.cmdSelectAll.TabIndex = 1
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = true
        Me.cmdSelectAll.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSelectAll.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 13)
        Me.Label7.TabIndex = 153
        Me.Label7.Tag = Nothing
        Me.Label7.Value = "Tabs To Print:"
        '
        'grdSections
        '
        Me.grdSections.AllowColMove = false
        Me.grdSections.AllowColSelect = false
        Me.grdSections.AllowFilter = false
        Me.grdSections.AllowRowSelect = false
        Me.grdSections.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdSections.AllowSort = false
        Me.grdSections.AllowUpdate = false
        Me.grdSections.AllowUpdateOnBlur = false
        Me.grdSections.EmptyRows = true
        Me.grdSections.ExtendRightColumn = true
        Me.grdSections.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSections.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdSections.Images.Add(CType(resources.GetObject("grdSections.Images"),System.Drawing.Image))
        Me.grdSections.Location = New System.Drawing.Point(12, 23)
        Me.grdSections.MarqueeStyle = CType(5, C1.Win.C1TrueDBGrid.MarqueeEnum)
        Me.grdSections.Name = "grdSections"
        Me.grdSections.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdSections.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdSections.PreviewInfo.ZoomFactor = 75
        Me.grdSections.PrintInfo.PageSettings = CType(resources.GetObject("grdSections.PrintInfo.PageSettings"),System.Drawing.Printing.PageSettings)
        Me.grdSections.RecordSelectors = false
        Me.grdSections.Size = New System.Drawing.Size(433, 205)
        Me.grdSections.TabIndex = 0
        Me.grdSections.Text = "C1TrueDBGrid1"
        Me.grdSections.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdSections.PropBag = resources.GetString("grdSections.PropBag")
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.cmdInterface)
        Me.pnlButtons.Controls.Add(Me.CmdHelp)
        Me.pnlButtons.Controls.Add(Me.CmdClose)
        Me.pnlButtons.Controls.Add(Me.CmdExport)
        Me.pnlButtons.Controls.Add(Me.CmdPreview)
        Me.pnlButtons.Controls.Add(Me.cmdPrint)
        Me.pnlButtons.Location = New System.Drawing.Point(1, 602)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(618, 60)
        Me.pnlButtons.TabIndex = 5
        '
        'cmdInterface
        '
        Me.cmdInterface.Location = New System.Drawing.Point(342, 10)
        Me.cmdInterface.Name = "cmdInterface"
        Me.cmdInterface.Size = New System.Drawing.Size(81, 39)
        Me.cmdInterface.TabIndex = 2
        Me.cmdInterface.Text = "Send to HIS"
        Me.cmdInterface.UseVisualStyleBackColor = true
        Me.cmdInterface.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdInterface.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdHelp
        '
        Me.CmdHelp.Location = New System.Drawing.Point(558, 26)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.CmdHelp.TabIndex = 5
        Me.CmdHelp.Text = "?"
        Me.CmdHelp.UseVisualStyleBackColor = true
        Me.CmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdClose
        '
        Me.CmdClose.Location = New System.Drawing.Point(445, 10)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(81, 39)
        Me.CmdClose.TabIndex = 4
        Me.CmdClose.Text = "Close"
        Me.CmdClose.UseVisualStyleBackColor = true
        Me.CmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdExport
        '
        Me.CmdExport.Location = New System.Drawing.Point(239, 10)
        Me.CmdExport.Name = "CmdExport"
        Me.CmdExport.Size = New System.Drawing.Size(81, 39)
        Me.CmdExport.TabIndex = 3
        Me.CmdExport.Text = "Export"
        Me.CmdExport.UseVisualStyleBackColor = true
        Me.CmdExport.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdExport.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdPreview
        '
        Me.CmdPreview.Location = New System.Drawing.Point(136, 10)
        Me.CmdPreview.Name = "CmdPreview"
        Me.CmdPreview.Size = New System.Drawing.Size(81, 39)
        Me.CmdPreview.TabIndex = 0
        Me.CmdPreview.Text = "Print Preview"
        Me.CmdPreview.UseVisualStyleBackColor = true
        Me.CmdPreview.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdPreview.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(33, 10)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(81, 39)
        Me.cmdPrint.TabIndex = 1
        Me.cmdPrint.Text = "Send Directly " & Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"to Printer"
        Me.cmdPrint.UseVisualStyleBackColor = true
        Me.cmdPrint.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrint.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'gbFilters
        '
        Me.gbFilters.BackColor = System.Drawing.Color.Transparent
        Me.gbFilters.Controls.Add(Me.lblDept)
        Me.gbFilters.Controls.Add(Me.cmbDeptID)
        Me.gbFilters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFilters.Location = New System.Drawing.Point(95, 365)
        Me.gbFilters.Name = "gbFilters"
        Me.gbFilters.Size = New System.Drawing.Size(433, 51)
        Me.gbFilters.TabIndex = 144
        Me.gbFilters.TabStop = false
        '
        'lblDept
        '
        Me.lblDept.BackColor = System.Drawing.Color.Transparent
        Me.lblDept.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDept.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDept.ForeColor = System.Drawing.Color.Black
        Me.lblDept.Location = New System.Drawing.Point(6, 19)
        Me.lblDept.Name = "lblDept"
        Me.lblDept.Size = New System.Drawing.Size(123, 15)
        Me.lblDept.TabIndex = 103
        Me.lblDept.Tag = Nothing
        Me.lblDept.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDept.Value = "Department:"
        Me.lblDept.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblDept.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDeptID
        '
        Me.cmbDeptID.AllowSpinLoop = false
        Me.cmbDeptID.BackColor = System.Drawing.Color.White
        Me.cmbDeptID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDeptID.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDeptID.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDeptID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDeptID.GapHeight = 0
        Me.cmbDeptID.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDeptID.ItemsDisplayMember = ""
        Me.cmbDeptID.ItemsValueMember = ""
        Me.cmbDeptID.Location = New System.Drawing.Point(129, 18)
        Me.cmbDeptID.Name = "cmbDB"
        Me.cmbDeptID.Size = New System.Drawing.Size(252, 18)
        Me.cmbDeptID.TabIndex = 102
        Me.cmbDeptID.Tag = Nothing
        Me.cmbDeptID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'FrmFlowsheetPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242,Byte),Integer), CType(CType(246,Byte),Integer), CType(CType(250,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(622, 662)
        Me.Controls.Add(Me.gbFilters)
        Me.Controls.Add(Me.pnlButtons)
        Me.Controls.Add(Me.pnlSelectTabs)
        Me.Controls.Add(Me.gbDateRange)
        Me.Controls.Add(Me.gbPrintOrder)
        Me.Controls.Add(Me.gbStatus)
        Me.Controls.Add(Me.gbRevisions)
        Me.Controls.Add(Me.LblPrintTransmit)
        Me.Name = "FrmFlowsheetPrint"
        Me.Text = "Print/Transmit Flowsheets"
        CType(Me.LblPrintTransmit,System.ComponentModel.ISupportInitialize).EndInit
        Me.gbRevisions.ResumeLayout(false)
        Me.gbRevisions.PerformLayout
        Me.gbStatus.ResumeLayout(false)
        CType(Me.lblDescription,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmdCancel,System.ComponentModel.ISupportInitialize).EndInit
        Me.gbPrintOrder.ResumeLayout(false)
        Me.gbPrintOrder.PerformLayout
        Me.gbDateRange.ResumeLayout(false)
        Me.gbDateRange.PerformLayout
        CType(Me.dtEndDate,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblEndDate,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.dtStartDate,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.lblStartDate,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlSelectTabs.ResumeLayout(false)
        Me.pnlSelectTabs.PerformLayout
        CType(Me.cmdSelectNone,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmdSelectAll,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label7,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.grdSections,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlButtons.ResumeLayout(false)
        CType(Me.cmdInterface,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CmdHelp,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CmdClose,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CmdExport,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.CmdPreview,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmdPrint,System.ComponentModel.ISupportInitialize).EndInit
        Me.gbFilters.ResumeLayout(false)
        CType(Me.lblDept,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.cmbDeptID,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Public WithEvents LblPrintTransmit As ISOLabel
    Public WithEvents gbRevisions As GroupBox
    Public WithEvents rbShowRev As ISORadioButton
    Public WithEvents rbHideRev As ISORadioButton
    Public WithEvents gbStatus As GroupBox
    Friend WithEvents pbStatus As ProgressBar
    Public WithEvents cmdCancel As ISOButton
    Public WithEvents gbPrintOrder As GroupBox
    Public WithEvents rbRoomOrder As ISORadioButton
    Public WithEvents rbNameOrder As ISORadioButton
    Public WithEvents gbDateRange As GroupBox
    Public WithEvents dtEndDate As Garvefen.NNM.ISODateEdit
    Public WithEvents lblEndDate As ISOLabel
    Public WithEvents dtStartDate As Garvefen.NNM.ISODateEdit
    Public WithEvents lblStartDate As ISOLabel
    Friend WithEvents tmrBatch As Timer
    Public WithEvents lblDescription As ISOLabel
    Friend WithEvents pnlSelectTabs As Panel
    Public WithEvents cmdSelectNone As ISOButton
    Public WithEvents cmdSelectAll As ISOButton
    Public WithEvents Label7 As ISOLabel
    Friend WithEvents grdSections As ISOGrid
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Public WithEvents cmdInterface As ISOButton
    Public WithEvents CmdHelp As ISOButton
    Public WithEvents CmdClose As ISOButton
    Public WithEvents CmdExport As ISOButton
    Public WithEvents CmdPreview As ISOButton
    Public WithEvents cmdPrint As ISOButton
    Public WithEvents gbFilters As System.Windows.Forms.GroupBox
    Public WithEvents lblDept As ISOLabel
    Public WithEvents cmbDeptID As Garvefen.NNM.ISOComboBox
End Class
End Namespace
