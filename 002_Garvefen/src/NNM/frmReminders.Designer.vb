Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReminders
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReminders))
        Me.grdReminders = New Garvefen.ISOGrid
        Me.gbFor = New System.Windows.Forms.GroupBox
        Me.rbForAll = New Garvefen.ISORadioButton
        Me.rbForUserOrJob = New Garvefen.ISORadioButton
        Me.rbForUser = New Garvefen.ISORadioButton
        Me.gbSchedule = New System.Windows.Forms.GroupBox
        Me.tmTime = New Garvefen.NNM.ISOTimeEdit
        Me.dtDate = New Garvefen.NNM.ISODateEdit
        Me.IsoLabel3 = New Garvefen.ISOLabel
        Me.rbScheduleAll = New Garvefen.ISORadioButton
        Me.rbScheduleDue = New Garvefen.ISORadioButton
        Me.rbSchedulePastDue = New Garvefen.ISORadioButton
        Me.gbStatus = New System.Windows.Forms.GroupBox
        Me.rbStatusAll = New Garvefen.ISORadioButton
        Me.rbStatusOpen = New Garvefen.ISORadioButton
        Me.cmdRefresh = New Garvefen.ISOButton
        Me.cmdClose = New Garvefen.ISOButton
        Me.cmdNew = New Garvefen.ISOButton
        Me.cmdEdit = New Garvefen.ISOButton
        Me.cmdDelete = New Garvefen.ISOButton
        Me.cmdDo = New Garvefen.ISOButton
        Me.cmdHelp = New Garvefen.ISOButton
        CType(Me.grdReminders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFor.SuspendLayout()
        Me.gbSchedule.SuspendLayout()
        CType(Me.tmTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbStatus.SuspendLayout()
        CType(Me.cmdRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdReminders
        '
        Me.grdReminders.AllowColMove = False
        Me.grdReminders.AllowColSelect = False
        Me.grdReminders.AllowFilter = False
        Me.grdReminders.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdReminders.AllowUpdate = False
        Me.grdReminders.AllowUpdateOnBlur = False
        Me.grdReminders.AllowVerticalSplit = True
        Me.grdReminders.AlternatingRows = True
        Me.grdReminders.CaptionHeight = 17
        Me.grdReminders.EmptyRows = True
        Me.grdReminders.FlatStyle = CType(2, C1.Win.C1TrueDBGrid.FlatModeEnum)
        Me.grdReminders.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdReminders.Images.Add(CType(resources.GetObject("grdReminders.Images"), System.Drawing.Image))
        Me.grdReminders.LinesPerRow = 1
        Me.grdReminders.Location = New System.Drawing.Point(156, 12)
        Me.grdReminders.MaintainRowCurrency = True
        Me.grdReminders.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.FloatingEditor
        Me.grdReminders.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdReminders.Name = "grdReminders"
        Me.grdReminders.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdReminders.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdReminders.PreviewInfo.ZoomFactor = 75
        Me.grdReminders.PrintInfo.PageSettings = CType(resources.GetObject("grdReminders.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdReminders.RowHeight = 18
        Me.grdReminders.Size = New System.Drawing.Size(803, 426)
        Me.grdReminders.SortStr = ""
        Me.grdReminders.TabIndex = 0
        Me.grdReminders.VisualStyle = CType(5, C1.Win.C1TrueDBGrid.VisualStyle)
        Me.grdReminders.PropBag = resources.GetString("grdReminders.PropBag")
        '
        'gbFor
        '
        Me.gbFor.BackColor = System.Drawing.Color.Transparent
        Me.gbFor.Controls.Add(Me.rbForAll)
        Me.gbFor.Controls.Add(Me.rbForUserOrJob)
        Me.gbFor.Controls.Add(Me.rbForUser)
        Me.gbFor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFor.Location = New System.Drawing.Point(12, 23)
        Me.gbFor.Name = "gbFor"
        Me.gbFor.Size = New System.Drawing.Size(131, 102)
        Me.gbFor.TabIndex = 5
        Me.gbFor.TabStop = False
        Me.gbFor.Text = "For"
        '
        'rbForAll
        '
        Me.rbForAll.AutoSize = True
        Me.rbForAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbForAll.ForeColor = System.Drawing.Color.Black
        Me.rbForAll.Location = New System.Drawing.Point(17, 68)
        Me.rbForAll.Name = "rbForAll"
        Me.rbForAll.Size = New System.Drawing.Size(36, 17)
        Me.rbForAll.TabIndex = 2
        Me.rbForAll.TabStop = True
        Me.rbForAll.Text = "All"
        '
        'rbForUserOrJob
        '
        Me.rbForUserOrJob.AutoSize = True
        Me.rbForUserOrJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbForUserOrJob.ForeColor = System.Drawing.Color.Black
        Me.rbForUserOrJob.Location = New System.Drawing.Point(17, 37)
        Me.rbForUserOrJob.Name = "rbForUserOrJob"
        Me.rbForUserOrJob.Size = New System.Drawing.Size(97, 30)
        Me.rbForUserOrJob.TabIndex = 1
        Me.rbForUserOrJob.TabStop = True
        Me.rbForUserOrJob.Text = "Current user or " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "job category"
        '
        'rbForUser
        '
        Me.rbForUser.AutoSize = True
        Me.rbForUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbForUser.ForeColor = System.Drawing.Color.Black
        Me.rbForUser.Location = New System.Drawing.Point(17, 19)
        Me.rbForUser.Name = "rbForUser"
        Me.rbForUser.Size = New System.Drawing.Size(82, 17)
        Me.rbForUser.TabIndex = 0
        Me.rbForUser.TabStop = True
        Me.rbForUser.Text = "Current user"
        '
        'gbSchedule
        '
        Me.gbSchedule.BackColor = System.Drawing.Color.Transparent
        Me.gbSchedule.Controls.Add(Me.tmTime)
        Me.gbSchedule.Controls.Add(Me.dtDate)
        Me.gbSchedule.Controls.Add(Me.IsoLabel3)
        Me.gbSchedule.Controls.Add(Me.rbScheduleAll)
        Me.gbSchedule.Controls.Add(Me.rbScheduleDue)
        Me.gbSchedule.Controls.Add(Me.rbSchedulePastDue)
        Me.gbSchedule.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSchedule.Location = New System.Drawing.Point(12, 140)
        Me.gbSchedule.Name = "gbSchedule"
        Me.gbSchedule.Size = New System.Drawing.Size(131, 167)
        Me.gbSchedule.TabIndex = 6
        Me.gbSchedule.TabStop = False
        Me.gbSchedule.Text = "Schedule"
        '
        'tmTime
        '
        Me.tmTime.AllowSpinLoop = False
        Me.tmTime.BackColor = System.Drawing.Color.White
        Me.tmTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.tmTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmTime.Calendar.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.tmTime.Calendar.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.tmTime.CustomFormat = "HH:mm"
        Me.tmTime.DateTimeInput = False
        Me.tmTime.DisplayFormat.EmptyAsNull = False
        Me.tmTime.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.tmTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmTime.DisplayFormat.NullText = "__:__"
        Me.tmTime.EditFormat.EmptyAsNull = False
        Me.tmTime.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.tmTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmTime.EditFormat.NullText = "__:__"
        Me.tmTime.EditMask = "Z0:M0"
        Me.tmTime.EmptyAsNull = True
        Me.tmTime.ErrorInfo.CanLoseFocus = True
        Me.tmTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmTime.ErrorInfo.ShowErrorMessage = False
        Me.tmTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmTime.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.tmTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmTime.Location = New System.Drawing.Point(31, 138)
        Me.tmTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmTime.Name = "tmTime"
        Me.tmTime.NullText = "__:__"
        Me.tmTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmTime.Size = New System.Drawing.Size(56, 18)
        Me.tmTime.TabIndex = 4
        Me.tmTime.Tag = Nothing
        Me.tmTime.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.tmTime.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'dtDate
        '
        Me.dtDate.AllowSpinLoop = False
        Me.dtDate.BackColor = System.Drawing.Color.White
        Me.dtDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.dtDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtDate.Calendar.ShowClearButton = False
        Me.dtDate.Calendar.ShowTodayButton = False
        Me.dtDate.Calendar.ShowTodayCircle = False
        Me.dtDate.Calendar.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.dtDate.Calendar.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.dtDate.CustomFormat = "MM/dd/yy"
        Me.dtDate.DateTimeInput = False
        Me.dtDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtDate.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDate.DisplayFormat.NullText = "__/__/__"
        Me.dtDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtDate.EditFormat.EmptyAsNull = False
        Me.dtDate.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDate.EditFormat.NullText = "__/__/__"
        Me.dtDate.EditMask = "m#/d#/##"
        Me.dtDate.EmptyAsNull = True
        Me.dtDate.ErrorInfo.CanLoseFocus = True
        Me.dtDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtDate.ErrorInfo.ShowErrorMessage = False
        Me.dtDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtDate.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtDate.Location = New System.Drawing.Point(30, 114)
        Me.dtDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtDate.Name = "dtDate"
        Me.dtDate.NullText = "__/__/__"
        Me.dtDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtDate.Size = New System.Drawing.Size(92, 18)
        Me.dtDate.TabIndex = 3
        Me.dtDate.Tag = Nothing
        Me.dtDate.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(18, 97)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(34, 13)
        Me.IsoLabel3.TabIndex = 109
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "As of:"
        Me.IsoLabel3.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel3.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'rbScheduleAll
        '
        Me.rbScheduleAll.AutoSize = True
        Me.rbScheduleAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbScheduleAll.ForeColor = System.Drawing.Color.Black
        Me.rbScheduleAll.Location = New System.Drawing.Point(17, 67)
        Me.rbScheduleAll.Name = "rbScheduleAll"
        Me.rbScheduleAll.Size = New System.Drawing.Size(36, 17)
        Me.rbScheduleAll.TabIndex = 2
        Me.rbScheduleAll.TabStop = True
        Me.rbScheduleAll.Text = "All"
        '
        'rbScheduleDue
        '
        Me.rbScheduleDue.AutoSize = True
        Me.rbScheduleDue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbScheduleDue.ForeColor = System.Drawing.Color.Black
        Me.rbScheduleDue.Location = New System.Drawing.Point(17, 43)
        Me.rbScheduleDue.Name = "rbScheduleDue"
        Me.rbScheduleDue.Size = New System.Drawing.Size(45, 17)
        Me.rbScheduleDue.TabIndex = 1
        Me.rbScheduleDue.TabStop = True
        Me.rbScheduleDue.Text = "Due"
        '
        'rbSchedulePastDue
        '
        Me.rbSchedulePastDue.AutoSize = True
        Me.rbSchedulePastDue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSchedulePastDue.ForeColor = System.Drawing.Color.Black
        Me.rbSchedulePastDue.Location = New System.Drawing.Point(17, 19)
        Me.rbSchedulePastDue.Name = "rbSchedulePastDue"
        Me.rbSchedulePastDue.Size = New System.Drawing.Size(69, 17)
        Me.rbSchedulePastDue.TabIndex = 0
        Me.rbSchedulePastDue.TabStop = True
        Me.rbSchedulePastDue.Text = "Past Due"
        '
        'gbStatus
        '
        Me.gbStatus.BackColor = System.Drawing.Color.Transparent
        Me.gbStatus.Controls.Add(Me.rbStatusAll)
        Me.gbStatus.Controls.Add(Me.rbStatusOpen)
        Me.gbStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbStatus.Location = New System.Drawing.Point(12, 322)
        Me.gbStatus.Name = "gbStatus"
        Me.gbStatus.Size = New System.Drawing.Size(131, 74)
        Me.gbStatus.TabIndex = 7
        Me.gbStatus.TabStop = False
        Me.gbStatus.Text = "Status"
        '
        'rbStatusAll
        '
        Me.rbStatusAll.AutoSize = True
        Me.rbStatusAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStatusAll.ForeColor = System.Drawing.Color.Black
        Me.rbStatusAll.Location = New System.Drawing.Point(17, 44)
        Me.rbStatusAll.Name = "rbStatusAll"
        Me.rbStatusAll.Size = New System.Drawing.Size(36, 17)
        Me.rbStatusAll.TabIndex = 1
        Me.rbStatusAll.TabStop = True
        Me.rbStatusAll.Text = "All"
        '
        'rbStatusOpen
        '
        Me.rbStatusOpen.AutoSize = True
        Me.rbStatusOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbStatusOpen.ForeColor = System.Drawing.Color.Black
        Me.rbStatusOpen.Location = New System.Drawing.Point(17, 21)
        Me.rbStatusOpen.Name = "rbStatusOpen"
        Me.rbStatusOpen.Size = New System.Drawing.Size(51, 17)
        Me.rbStatusOpen.TabIndex = 0
        Me.rbStatusOpen.TabStop = True
        Me.rbStatusOpen.Text = "Open"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(35, 415)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(84, 23)
        Me.cmdRefresh.TabIndex = 8
        Me.cmdRefresh.Text = "Refresh List"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        Me.cmdRefresh.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdRefresh.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(481, 455)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 23)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdClose.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(965, 91)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(60, 23)
        Me.cmdNew.TabIndex = 1
        Me.cmdNew.Text = "New"
        Me.cmdNew.UseVisualStyleBackColor = True
        Me.cmdNew.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdNew.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(965, 133)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(60, 23)
        Me.cmdEdit.TabIndex = 2
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = True
        Me.cmdEdit.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdEdit.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(965, 175)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(60, 23)
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdDelete.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdDo
        '
        Me.cmdDo.Location = New System.Drawing.Point(965, 217)
        Me.cmdDo.Name = "cmdDo"
        Me.cmdDo.Size = New System.Drawing.Size(60, 23)
        Me.cmdDo.TabIndex = 4
        Me.cmdDo.Text = "Do"
        Me.cmdDo.UseVisualStyleBackColor = True
        Me.cmdDo.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdDo.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(1000, 455)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(25, 23)
        Me.cmdHelp.TabIndex = 10
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdHelp.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'frmReminders
        '
        Me.AcceptButton = Me.cmdClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1033, 490)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdDo)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.gbStatus)
        Me.Controls.Add(Me.gbSchedule)
        Me.Controls.Add(Me.gbFor)
        Me.Controls.Add(Me.grdReminders)
        Me.Name = "frmReminders"
        Me.Text = "Reminders"
        CType(Me.grdReminders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFor.ResumeLayout(False)
        Me.gbFor.PerformLayout()
        Me.gbSchedule.ResumeLayout(False)
        Me.gbSchedule.PerformLayout()
        CType(Me.tmTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbStatus.ResumeLayout(False)
        Me.gbStatus.PerformLayout()
        CType(Me.cmdRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents grdReminders As Garvefen.ISOGrid
    Public WithEvents gbFor As System.Windows.Forms.GroupBox
    Public WithEvents rbForAll As Garvefen.ISORadioButton
    Public WithEvents rbForUserOrJob As Garvefen.ISORadioButton
    Public WithEvents rbForUser As Garvefen.ISORadioButton
    Public WithEvents gbSchedule As System.Windows.Forms.GroupBox
    Public WithEvents rbScheduleAll As Garvefen.ISORadioButton
    Public WithEvents rbScheduleDue As Garvefen.ISORadioButton
    Public WithEvents rbSchedulePastDue As Garvefen.ISORadioButton
    Public WithEvents tmTime As Garvefen.NNM.ISOTimeEdit
    Public WithEvents dtDate As Garvefen.NNM.ISODateEdit
    Public WithEvents IsoLabel3 As Garvefen.ISOLabel
    Public WithEvents gbStatus As System.Windows.Forms.GroupBox
    Public WithEvents rbStatusAll As Garvefen.ISORadioButton
    Public WithEvents rbStatusOpen As Garvefen.ISORadioButton
    Public WithEvents cmdRefresh As Garvefen.ISOButton
    Public WithEvents cmdClose As Garvefen.ISOButton
    Public WithEvents cmdNew As Garvefen.ISOButton
    Public WithEvents cmdEdit As Garvefen.ISOButton
    Public WithEvents cmdDelete As Garvefen.ISOButton
    Public WithEvents cmdDo As Garvefen.ISOButton
    Public WithEvents cmdHelp As ISOButton
End Class
End Namespace
