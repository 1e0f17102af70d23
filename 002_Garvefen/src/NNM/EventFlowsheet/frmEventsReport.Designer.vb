Namespace NNM.EventFlowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEventsReport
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
        Me.gbDateRange = New System.Windows.Forms.GroupBox()
        Me.CmdHelp = New Garvefen.ISOButton()
        Me.CmdClose = New Garvefen.ISOButton()
        Me.CmdPreview = New Garvefen.ISOButton()
        Me.tmEndTime = New Garvefen.NNM.ISOTimeEdit()
        Me.lblEndTime = New Garvefen.ISOLabel()
        Me.tmStartTime = New Garvefen.NNM.ISOTimeEdit()
        Me.lblStartTime = New Garvefen.ISOLabel()
        Me.dtEndDate = New Garvefen.NNM.ISODateEdit()
        Me.lblEndDate = New Garvefen.ISOLabel()
        Me.dtStartDate = New Garvefen.NNM.ISODateEdit()
        Me.lblStartDate = New Garvefen.ISOLabel()
        Me.lblPrintEventsReport = New Garvefen.ISOLabel()
        Me.lblEventsReportTitle = New Garvefen.ISOLabel()
        Me.gbDateRange.SuspendLayout()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmEndTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEndTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPrintEventsReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEventsReportTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbDateRange
        '
        Me.gbDateRange.BackColor = System.Drawing.Color.Transparent
        Me.gbDateRange.Controls.Add(Me.tmStartTime)
        Me.gbDateRange.Controls.Add(Me.lblStartTime)
        Me.gbDateRange.Controls.Add(Me.dtEndDate)
        Me.gbDateRange.Controls.Add(Me.lblEndDate)
        Me.gbDateRange.Controls.Add(Me.dtStartDate)
        Me.gbDateRange.Controls.Add(Me.lblStartDate)
        Me.gbDateRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbDateRange.Location = New System.Drawing.Point(26, 95)
        Me.gbDateRange.Name = "gbDateRange"
        Me.gbDateRange.Size = New System.Drawing.Size(433, 83)
        Me.gbDateRange.TabIndex = 146
        Me.gbDateRange.TabStop = False
        Me.gbDateRange.Text = "Date Range"
        '
        'CmdHelp
        '
        Me.CmdHelp.Enabled = True
        Me.CmdHelp.Location = New System.Drawing.Point(427, 185)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.CmdHelp.TabIndex = 153
        Me.CmdHelp.Text = "?"
        Me.CmdHelp.UseVisualStyleBackColor = True
        Me.CmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdClose
        '
        Me.CmdClose.Enabled = True
        Me.CmdClose.Location = New System.Drawing.Point(247, 187)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(81, 25)
        Me.CmdClose.TabIndex = 152
        Me.CmdClose.Text = "Close"
        Me.CmdClose.UseVisualStyleBackColor = True
        Me.CmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdPreview
        '
        Me.CmdPreview.Enabled = True
        Me.CmdPreview.Location = New System.Drawing.Point(135, 187)
        Me.CmdPreview.Name = "CmdPreview"
        Me.CmdPreview.Size = New System.Drawing.Size(81, 25)
        Me.CmdPreview.TabIndex = 151
        Me.CmdPreview.Text = "Print Preview"
        Me.CmdPreview.UseVisualStyleBackColor = True
        Me.CmdPreview.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdPreview.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tmEndTime
        '
        Me.tmEndTime.AllowSpinLoop = False
        Me.tmEndTime.BackColor = System.Drawing.Color.Cyan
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
        Me.tmEndTime.Enabled = True
        Me.tmEndTime.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.tmEndTime.ErrorInfo.ShowErrorMessage = False
        Me.tmEndTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmEndTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmEndTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmEndTime.Location = New System.Drawing.Point(310, 142)
        Me.tmEndTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmEndTime.Name = "tmEndTime"
        Me.tmEndTime.NullText = "__:__"
        Me.tmEndTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmEndTime.Size = New System.Drawing.Size(56, 18)
        Me.tmEndTime.TabIndex = 149
        Me.tmEndTime.Tag = Nothing
        Me.tmEndTime.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.tmEndTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblEndTime
        '
        Me.lblEndTime.AutoSize = True
        Me.lblEndTime.BackColor = System.Drawing.Color.Transparent
        Me.lblEndTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblEndTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndTime.ForeColor = System.Drawing.Color.Black
        Me.lblEndTime.Location = New System.Drawing.Point(255, 143)
        Me.lblEndTime.Name = "lblEndTime"
        Me.lblEndTime.Size = New System.Drawing.Size(55, 13)
        Me.lblEndTime.TabIndex = 150
        Me.lblEndTime.Tag = Nothing
        Me.lblEndTime.Value = "End Time:"
        Me.lblEndTime.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblEndTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tmStartTime
        '
        Me.tmStartTime.AllowSpinLoop = False
        Me.tmStartTime.BackColor = System.Drawing.Color.Cyan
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
        Me.tmStartTime.Enabled = True
        Me.tmStartTime.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.tmStartTime.ErrorInfo.ShowErrorMessage = False
        Me.tmStartTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmStartTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmStartTime.Location = New System.Drawing.Point(116, 48)
        Me.tmStartTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmStartTime.Name = "tmStartTime"
        Me.tmStartTime.NullText = "__:__"
        Me.tmStartTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmStartTime.Size = New System.Drawing.Size(56, 18)
        Me.tmStartTime.TabIndex = 147
        Me.tmStartTime.Tag = Nothing
        Me.tmStartTime.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.tmStartTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStartTime
        '
        Me.lblStartTime.AutoSize = True
        Me.lblStartTime.BackColor = System.Drawing.Color.Transparent
        Me.lblStartTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStartTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartTime.ForeColor = System.Drawing.Color.Black
        Me.lblStartTime.Location = New System.Drawing.Point(55, 50)
        Me.lblStartTime.Name = "lblStartTime"
        Me.lblStartTime.Size = New System.Drawing.Size(58, 13)
        Me.lblStartTime.TabIndex = 148
        Me.lblStartTime.Tag = Nothing
        Me.lblStartTime.Value = "Start Time:"
        Me.lblStartTime.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblStartTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtEndDate
        '
        Me.dtEndDate.AllowSpinLoop = False
        Me.dtEndDate.BackColor = System.Drawing.Color.Cyan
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
        Me.dtEndDate.Enabled = True
        Me.dtEndDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.dtEndDate.ErrorInfo.ShowErrorMessage = False
        Me.dtEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtEndDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtEndDate.Location = New System.Drawing.Point(285, 22)
        Me.dtEndDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtEndDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtEndDate.Name = "dtEndDate"
        Me.dtEndDate.NullText = "__/__/__"
        Me.dtEndDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtEndDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtEndDate.Size = New System.Drawing.Size(92, 18)
        Me.dtEndDate.TabIndex = 1
        Me.dtEndDate.Tag = Nothing
        Me.dtEndDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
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
        Me.dtStartDate.AllowSpinLoop = False
        Me.dtStartDate.BackColor = System.Drawing.Color.Cyan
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
        Me.dtStartDate.Enabled = True
        Me.dtStartDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.dtStartDate.ErrorInfo.ShowErrorMessage = False
        Me.dtStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtStartDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtStartDate.Location = New System.Drawing.Point(116, 22)
        Me.dtStartDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtStartDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.NullText = "__/__/__"
        Me.dtStartDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtStartDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtStartDate.Size = New System.Drawing.Size(92, 18)
        Me.dtStartDate.TabIndex = 0
        Me.dtStartDate.Tag = Nothing
        Me.dtStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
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
        'lblPrintEventsReport
        '
        Me.lblPrintEventsReport.BackColor = System.Drawing.Color.Transparent
        Me.lblPrintEventsReport.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPrintEventsReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrintEventsReport.ForeColor = System.Drawing.Color.Black
        Me.lblPrintEventsReport.Location = New System.Drawing.Point(0, 50)
        Me.lblPrintEventsReport.Name = "lblPrintEventsReport"
        Me.lblPrintEventsReport.Size = New System.Drawing.Size(484, 24)
        Me.lblPrintEventsReport.TabIndex = 145
        Me.lblPrintEventsReport.Tag = Nothing
        Me.lblPrintEventsReport.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPrintEventsReport.Value = "Print Event Flowsheets Report for the following timeframe:"
        Me.lblPrintEventsReport.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblPrintEventsReport.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblEventsReportTitle
        '
        Me.lblEventsReportTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblEventsReportTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblEventsReportTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEventsReportTitle.ForeColor = System.Drawing.Color.Black
        Me.lblEventsReportTitle.Location = New System.Drawing.Point(-2, 10)
        Me.lblEventsReportTitle.Name = "lblEventsReportTitle"
        Me.lblEventsReportTitle.Size = New System.Drawing.Size(484, 24)
        Me.lblEventsReportTitle.TabIndex = 144
        Me.lblEventsReportTitle.Tag = Nothing
        Me.lblEventsReportTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblEventsReportTitle.Value = "Event Flowsheets Report"
        Me.lblEventsReportTitle.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblEventsReportTitle.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmEventsReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(484, 223)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdPreview)
        Me.Controls.Add(Me.tmEndTime)
        Me.Controls.Add(Me.lblEndTime)
        Me.Controls.Add(Me.gbDateRange)
        Me.Controls.Add(Me.lblPrintEventsReport)
        Me.Controls.Add(Me.lblEventsReportTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEventsReport"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Event Flowsheets Report"
        Me.gbDateRange.ResumeLayout(False)
        Me.gbDateRange.PerformLayout()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmEndTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEndTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPrintEventsReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEventsReportTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents gbDateRange As System.Windows.Forms.GroupBox
    Private WithEvents lblEventsReportTitle As ISOLabel
    Private WithEvents lblPrintEventsReport As ISOLabel
    Private WithEvents lblEndDate As ISOLabel
    Private WithEvents lblStartDate As ISOLabel
    Private WithEvents lblStartTime As ISOLabel
    Private WithEvents lblEndTime As ISOLabel
    Private WithEvents CmdPreview As ISOButton
    Private WithEvents dtEndDate As ISODateEdit
    Private WithEvents dtStartDate As ISODateEdit
    Private WithEvents tmStartTime As ISOTimeEdit
    Private WithEvents tmEndTime As ISOTimeEdit
    Private WithEvents CmdClose As ISOButton
    Private WithEvents CmdHelp As ISOButton
End Class
End Namespace
