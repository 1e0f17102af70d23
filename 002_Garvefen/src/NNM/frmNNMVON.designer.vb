Namespace NNM
Partial Class frmNNMVON
    Inherits frmNNMBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNNMVON))
        Me.gbFilterEnrolled = New System.Windows.Forms.GroupBox
        Me.dtDateEnrolled = New ISODateEdit
        Me.rbBornAfterEnrolled = New ISORadioButton
        Me.rbAllPatientsEnrolled = New ISORadioButton
        Me.gbFilterEligible = New System.Windows.Forms.GroupBox
        Me.dtDateEligible = New ISODateEdit
        Me.rbBornAfterEligible = New ISORadioButton
        Me.rbAllPatientsEligible = New ISORadioButton
        Me.cmdExtract = New ISOButton
        Me.cmdPrintEnrolled = New ISOButton
        Me.cmdRefreshEnrolled = New ISOButton
        Me.cmdEnroll = New ISOButton
        Me.cmdPrintEligible = New ISOButton
        Me.CmdRefreshEligible = New ISOButton
        Me.cmdClose = New ISOButton
        Me.cmdHelp = New ISOButton
        Me.IsoLabel1 = New ISOLabel
        Me.grdEnrolledPts = New ISOGrid
        Me.grdEligiblePts = New ISOGrid
        Me.gbFilterEnrolled.SuspendLayout()
        CType(Me.dtDateEnrolled, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFilterEligible.SuspendLayout()
        CType(Me.dtDateEligible, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdExtract, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrintEnrolled, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdRefreshEnrolled, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEnroll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrintEligible, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdRefreshEligible, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEnrolledPts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEligiblePts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbFilterEnrolled
        '
        Me.gbFilterEnrolled.BackColor = System.Drawing.Color.Transparent
        Me.gbFilterEnrolled.Controls.Add(Me.dtDateEnrolled)
        Me.gbFilterEnrolled.Controls.Add(Me.rbBornAfterEnrolled)
        Me.gbFilterEnrolled.Controls.Add(Me.rbAllPatientsEnrolled)
        Me.gbFilterEnrolled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFilterEnrolled.Location = New System.Drawing.Point(797, 157)
        Me.gbFilterEnrolled.Name = "gbFilterEnrolled"
        Me.gbFilterEnrolled.Size = New System.Drawing.Size(141, 101)
        Me.gbFilterEnrolled.TabIndex = 3
        Me.gbFilterEnrolled.TabStop = False
        Me.gbFilterEnrolled.Text = "Filter"
        '
        'dtDateEnrolled
        '
        Me.dtDateEnrolled.AllowSpinLoop = False
        Me.dtDateEnrolled.BackColor = System.Drawing.Color.White
        Me.dtDateEnrolled.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtDateEnrolled.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtDateEnrolled.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtDateEnrolled.Calendar.ShowClearButton = False
        Me.dtDateEnrolled.Calendar.ShowTodayButton = False
        Me.dtDateEnrolled.Calendar.ShowTodayCircle = False
        Me.dtDateEnrolled.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDateEnrolled.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDateEnrolled.CustomFormat = "MM/dd/yy"
        Me.dtDateEnrolled.DateTimeInput = False
        Me.dtDateEnrolled.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtDateEnrolled.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDateEnrolled.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDateEnrolled.DisplayFormat.NullText = "__/__/__"
        Me.dtDateEnrolled.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtDateEnrolled.EditFormat.EmptyAsNull = False
        Me.dtDateEnrolled.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDateEnrolled.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDateEnrolled.EditFormat.NullText = "__/__/__"
        Me.dtDateEnrolled.EditMask = "m#/d#/##"
        Me.dtDateEnrolled.EmptyAsNull = True
        Me.dtDateEnrolled.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtDateEnrolled.ErrorInfo.ShowErrorMessage = False
        Me.dtDateEnrolled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtDateEnrolled.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDateEnrolled.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtDateEnrolled.Location = New System.Drawing.Point(29, 74)
        Me.dtDateEnrolled.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtDateEnrolled.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtDateEnrolled.Name = "dtDateEnrolled"
        Me.dtDateEnrolled.NullText = "__/__/__"
        Me.dtDateEnrolled.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtDateEnrolled.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtDateEnrolled.Size = New System.Drawing.Size(92, 18)
        Me.dtDateEnrolled.TabIndex = 5
        Me.dtDateEnrolled.Tag = Nothing
        Me.dtDateEnrolled.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'rbBornAfterEnrolled
        '
        Me.rbBornAfterEnrolled.AutoSize = True
        Me.rbBornAfterEnrolled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBornAfterEnrolled.Location = New System.Drawing.Point(16, 51)
        Me.rbBornAfterEnrolled.Name = "rbBornAfterEnrolled"
        Me.rbBornAfterEnrolled.Size = New System.Drawing.Size(72, 17)
        Me.rbBornAfterEnrolled.TabIndex = 4
        Me.rbBornAfterEnrolled.TabStop = True
        Me.rbBornAfterEnrolled.Text = "Born After"
        '
        'rbAllPatientsEnrolled
        '
        Me.rbAllPatientsEnrolled.AutoSize = True
        Me.rbAllPatientsEnrolled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAllPatientsEnrolled.Location = New System.Drawing.Point(16, 28)
        Me.rbAllPatientsEnrolled.Name = "rbAllPatientsEnrolled"
        Me.rbAllPatientsEnrolled.Size = New System.Drawing.Size(77, 17)
        Me.rbAllPatientsEnrolled.TabIndex = 3
        Me.rbAllPatientsEnrolled.TabStop = True
        Me.rbAllPatientsEnrolled.Text = "All Patients"
        '
        'gbFilterEligible
        '
        Me.gbFilterEligible.BackColor = System.Drawing.Color.Transparent
        Me.gbFilterEligible.Controls.Add(Me.dtDateEligible)
        Me.gbFilterEligible.Controls.Add(Me.rbBornAfterEligible)
        Me.gbFilterEligible.Controls.Add(Me.rbAllPatientsEligible)
        Me.gbFilterEligible.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFilterEligible.Location = New System.Drawing.Point(797, 449)
        Me.gbFilterEligible.Name = "gbFilterEligible"
        Me.gbFilterEligible.Size = New System.Drawing.Size(141, 99)
        Me.gbFilterEligible.TabIndex = 8
        Me.gbFilterEligible.TabStop = False
        Me.gbFilterEligible.Text = "Filter"
        '
        'dtDateEligible
        '
        Me.dtDateEligible.AllowSpinLoop = False
        Me.dtDateEligible.BackColor = System.Drawing.Color.White
        Me.dtDateEligible.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtDateEligible.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtDateEligible.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtDateEligible.Calendar.ShowClearButton = False
        Me.dtDateEligible.Calendar.ShowTodayButton = False
        Me.dtDateEligible.Calendar.ShowTodayCircle = False
        Me.dtDateEligible.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDateEligible.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDateEligible.CustomFormat = "MM/dd/yy"
        Me.dtDateEligible.DateTimeInput = False
        Me.dtDateEligible.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtDateEligible.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDateEligible.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDateEligible.DisplayFormat.NullText = "__/__/__"
        Me.dtDateEligible.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtDateEligible.EditFormat.EmptyAsNull = False
        Me.dtDateEligible.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDateEligible.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDateEligible.EditFormat.NullText = "__/__/__"
        Me.dtDateEligible.EditMask = "m#/d#/##"
        Me.dtDateEligible.EmptyAsNull = True
        Me.dtDateEligible.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtDateEligible.ErrorInfo.ShowErrorMessage = False
        Me.dtDateEligible.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtDateEligible.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDateEligible.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtDateEligible.Location = New System.Drawing.Point(29, 74)
        Me.dtDateEligible.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtDateEligible.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtDateEligible.Name = "dtDateEligible"
        Me.dtDateEligible.NullText = "__/__/__"
        Me.dtDateEligible.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtDateEligible.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtDateEligible.Size = New System.Drawing.Size(92, 18)
        Me.dtDateEligible.TabIndex = 12
        Me.dtDateEligible.Tag = Nothing
        Me.dtDateEligible.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'rbBornAfterEligible
        '
        Me.rbBornAfterEligible.AutoSize = True
        Me.rbBornAfterEligible.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBornAfterEligible.Location = New System.Drawing.Point(16, 51)
        Me.rbBornAfterEligible.Name = "rbBornAfterEligible"
        Me.rbBornAfterEligible.Size = New System.Drawing.Size(72, 17)
        Me.rbBornAfterEligible.TabIndex = 11
        Me.rbBornAfterEligible.TabStop = True
        Me.rbBornAfterEligible.Text = "Born After"
        '
        'rbAllPatientsEligible
        '
        Me.rbAllPatientsEligible.AutoSize = True
        Me.rbAllPatientsEligible.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAllPatientsEligible.Location = New System.Drawing.Point(16, 28)
        Me.rbAllPatientsEligible.Name = "rbAllPatientsEligible"
        Me.rbAllPatientsEligible.Size = New System.Drawing.Size(77, 17)
        Me.rbAllPatientsEligible.TabIndex = 10
        Me.rbAllPatientsEligible.TabStop = True
        Me.rbAllPatientsEligible.Text = "All Patients"
        '
        'cmdExtract
        '
        Me.cmdExtract.Location = New System.Drawing.Point(797, 72)
        Me.cmdExtract.Name = "cmdExtract"
        Me.cmdExtract.Size = New System.Drawing.Size(70, 23)
        Me.cmdExtract.TabIndex = 1
        Me.cmdExtract.Text = "Update"
        Me.cmdExtract.UseVisualStyleBackColor = True
        Me.cmdExtract.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdExtract.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrintEnrolled
        '
        Me.cmdPrintEnrolled.Location = New System.Drawing.Point(797, 113)
        Me.cmdPrintEnrolled.Name = "cmdPrintEnrolled"
        Me.cmdPrintEnrolled.Size = New System.Drawing.Size(70, 23)
        Me.cmdPrintEnrolled.TabIndex = 2
        Me.cmdPrintEnrolled.Text = "Print"
        Me.cmdPrintEnrolled.UseVisualStyleBackColor = True
        Me.cmdPrintEnrolled.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrintEnrolled.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdRefreshEnrolled
        '
        Me.cmdRefreshEnrolled.Location = New System.Drawing.Point(797, 264)
        Me.cmdRefreshEnrolled.Name = "cmdRefreshEnrolled"
        Me.cmdRefreshEnrolled.Size = New System.Drawing.Size(70, 23)
        Me.cmdRefreshEnrolled.TabIndex = 4
        Me.cmdRefreshEnrolled.Text = "Refresh"
        Me.cmdRefreshEnrolled.UseVisualStyleBackColor = True
        Me.cmdRefreshEnrolled.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdRefreshEnrolled.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdEnroll
        '
        Me.cmdEnroll.Location = New System.Drawing.Point(797, 364)
        Me.cmdEnroll.Name = "cmdEnroll"
        Me.cmdEnroll.Size = New System.Drawing.Size(121, 23)
        Me.cmdEnroll.TabIndex = 6
        Me.cmdEnroll.Text = "Enroll and Extract"
        Me.cmdEnroll.UseVisualStyleBackColor = True
        Me.cmdEnroll.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEnroll.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrintEligible
        '
        Me.cmdPrintEligible.Location = New System.Drawing.Point(797, 405)
        Me.cmdPrintEligible.Name = "cmdPrintEligible"
        Me.cmdPrintEligible.Size = New System.Drawing.Size(70, 23)
        Me.cmdPrintEligible.TabIndex = 7
        Me.cmdPrintEligible.Text = "Print"
        Me.cmdPrintEligible.UseVisualStyleBackColor = True
        Me.cmdPrintEligible.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrintEligible.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdRefreshEligible
        '
        Me.CmdRefreshEligible.Location = New System.Drawing.Point(797, 554)
        Me.CmdRefreshEligible.Name = "CmdRefreshEligible"
        Me.CmdRefreshEligible.Size = New System.Drawing.Size(70, 23)
        Me.CmdRefreshEligible.TabIndex = 9
        Me.CmdRefreshEligible.Text = "Refresh"
        Me.CmdRefreshEligible.UseVisualStyleBackColor = True
        Me.CmdRefreshEligible.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdRefreshEligible.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(457, 626)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 23)
        Me.cmdClose.TabIndex = 10
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(588, 626)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 11
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(74, 9)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(837, 24)
        Me.IsoLabel1.TabIndex = 109
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IsoLabel1.Value = "Vermont Oxford Interface Enroll/Extract"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdEnrolledPts
        '
        Me.grdEnrolledPts.AllowColMove = False
        Me.grdEnrolledPts.AllowColSelect = False
        Me.grdEnrolledPts.AllowFilter = False
        Me.grdEnrolledPts.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdEnrolledPts.AllowUpdate = False
        Me.grdEnrolledPts.AllowUpdateOnBlur = False
        Me.grdEnrolledPts.AlternatingRows = True
        Me.grdEnrolledPts.CaptionHeight = 17
        Me.grdEnrolledPts.EmptyRows = True
        Me.grdEnrolledPts.ExtendRightColumn = True
        Me.grdEnrolledPts.FlatStyle = C1.Win.C1TrueDBGrid.FlatModeEnum.Popup
        Me.grdEnrolledPts.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdEnrolledPts.Images.Add(CType(resources.GetObject("grdEnrolledPts.Images"), System.Drawing.Image))
        Me.grdEnrolledPts.LinesPerRow = 1
        Me.grdEnrolledPts.Location = New System.Drawing.Point(46, 61)
        Me.grdEnrolledPts.Name = "grdEnrolledPts"
        Me.grdEnrolledPts.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdEnrolledPts.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdEnrolledPts.PreviewInfo.ZoomFactor = 75
        Me.grdEnrolledPts.PrintInfo.PageSettings = CType(resources.GetObject("grdEnrolledPts.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdEnrolledPts.RowHeight = 18
        Me.grdEnrolledPts.Size = New System.Drawing.Size(745, 251)
        Me.grdEnrolledPts.SortStr = ""
        Me.grdEnrolledPts.TabIndex = 0
        Me.grdEnrolledPts.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdEnrolledPts.PropBag = resources.GetString("grdEnrolledPts.PropBag")
        '
        'grdEligiblePts
        '
        Me.grdEligiblePts.AllowColMove = False
        Me.grdEligiblePts.AllowColSelect = False
        Me.grdEligiblePts.AllowFilter = False
        Me.grdEligiblePts.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdEligiblePts.AllowUpdate = False
        Me.grdEligiblePts.AllowUpdateOnBlur = False
        Me.grdEligiblePts.AlternatingRows = True
        Me.grdEligiblePts.CaptionHeight = 17
        Me.grdEligiblePts.EmptyRows = True
        Me.grdEligiblePts.ExtendRightColumn = True
        Me.grdEligiblePts.FlatStyle = C1.Win.C1TrueDBGrid.FlatModeEnum.Popup
        Me.grdEligiblePts.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdEligiblePts.Images.Add(CType(resources.GetObject("grdEligiblePts.Images"), System.Drawing.Image))
        Me.grdEligiblePts.LinesPerRow = 1
        Me.grdEligiblePts.Location = New System.Drawing.Point(46, 341)
        Me.grdEligiblePts.Name = "grdEligiblePts"
        Me.grdEligiblePts.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdEligiblePts.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdEligiblePts.PreviewInfo.ZoomFactor = 75
        Me.grdEligiblePts.PrintInfo.PageSettings = CType(resources.GetObject("grdEligiblePts.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdEligiblePts.RowHeight = 18
        Me.grdEligiblePts.Size = New System.Drawing.Size(745, 251)
        Me.grdEligiblePts.SortStr = ""
        Me.grdEligiblePts.TabIndex = 5
        Me.grdEligiblePts.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdEligiblePts.PropBag = resources.GetString("grdEligiblePts.PropBag")
        '
        'frmNNMVON
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(984, 669)
        Me.Controls.Add(Me.cmdExtract)
        Me.Controls.Add(Me.cmdPrintEnrolled)
        Me.Controls.Add(Me.cmdRefreshEnrolled)
        Me.Controls.Add(Me.cmdEnroll)
        Me.Controls.Add(Me.cmdPrintEligible)
        Me.Controls.Add(Me.CmdRefreshEligible)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.grdEnrolledPts)
        Me.Controls.Add(Me.grdEligiblePts)
        Me.Controls.Add(Me.gbFilterEligible)
        Me.Controls.Add(Me.gbFilterEnrolled)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNNMVON"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Vermont Oxford Interface Enroll/Extract"
        Me.gbFilterEnrolled.ResumeLayout(False)
        Me.gbFilterEnrolled.PerformLayout()
        CType(Me.dtDateEnrolled, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFilterEligible.ResumeLayout(False)
        Me.gbFilterEligible.PerformLayout()
        CType(Me.dtDateEligible, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdExtract, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrintEnrolled, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdRefreshEnrolled, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEnroll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrintEligible, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdRefreshEligible, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEnrolledPts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEligiblePts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
