Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfantImageDetail
    Inherits Global.Garvefen.NNM.frmNNMPtBase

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
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.cmdApply = New Garvefen.ISOButton()
        Me.cmdOk = New Garvefen.ISOButton()
        Me.lblStartedBy = New Garvefen.ISOLabel()
        Me.txtDescription = New Garvefen.ISOTextBox()
        Me.lblProc = New Garvefen.ISOLabel()
        Me.tmDataTime = New Garvefen.NNM.ISOTimeEdit()
        Me.dtDataDate = New Garvefen.NNM.ISODateEdit()
        Me.lblStartDate = New Garvefen.ISOLabel()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.txtFile = New Garvefen.ISOTextBox()
        Me.cmdBrowse = New Garvefen.ISOButton()
        Me.cmdView = New Garvefen.ISOButton()
        Me.lblUpdatedOn = New Garvefen.ISOLabel()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.lblUpdatedBy = New Garvefen.ISOLabel()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdApply, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStartedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmDataTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDataDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(697, 269)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 147
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.BackgroundImage = My.Resources.Resources.Notes_BG_with_Bars_short
        Me.cmdCancel.Location = New System.Drawing.Point(423, 269)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(105, 23)
        Me.cmdCancel.TabIndex = 146
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(214, 269)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(70, 23)
        Me.cmdApply.TabIndex = 145
        Me.cmdApply.Text = "Save"
        Me.cmdApply.UseVisualStyleBackColor = True
        Me.cmdApply.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdApply.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(301, 269)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(105, 23)
        Me.cmdOk.TabIndex = 4
        Me.cmdOk.Text = "Save and Close"
        Me.cmdOk.UseVisualStyleBackColor = True
        Me.cmdOk.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdOk.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStartedBy
        '
        Me.lblStartedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblStartedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStartedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartedBy.ForeColor = System.Drawing.Color.Black
        Me.lblStartedBy.Location = New System.Drawing.Point(107, 82)
        Me.lblStartedBy.Name = "lblStartedBy"
        Me.lblStartedBy.Size = New System.Drawing.Size(113, 13)
        Me.lblStartedBy.TabIndex = 157
        Me.lblStartedBy.Tag = Nothing
        Me.lblStartedBy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStartedBy.Value = "Description"
        Me.lblStartedBy.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblStartedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtDescription
        '
        Me.txtDescription.BackColor = System.Drawing.Color.Cyan
        Me.txtDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescription.EmptyAsNull = True
        Me.txtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(226, 80)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(352, 18)
        Me.txtDescription.TabIndex = 0
        Me.txtDescription.Tag = Nothing
        Me.txtDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblProc
        '
        Me.lblProc.BackColor = System.Drawing.Color.Transparent
        Me.lblProc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblProc.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProc.ForeColor = System.Drawing.Color.Black
        Me.lblProc.Location = New System.Drawing.Point(117, 9)
        Me.lblProc.Name = "lblProc"
        Me.lblProc.Size = New System.Drawing.Size(471, 24)
        Me.lblProc.TabIndex = 156
        Me.lblProc.Tag = Nothing
        Me.lblProc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProc.Value = "Image"
        Me.lblProc.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblProc.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tmDataTime
        '
        Me.tmDataTime.AllowSpinLoop = False
        Me.tmDataTime.BackColor = System.Drawing.Color.Cyan
        Me.tmDataTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmDataTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmDataTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmDataTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmDataTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmDataTime.CustomFormat = "HH:mm"
        Me.tmDataTime.DateTimeInput = False
        Me.tmDataTime.DisplayFormat.EmptyAsNull = False
        Me.tmDataTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmDataTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmDataTime.DisplayFormat.NullText = "__:__"
        Me.tmDataTime.EditFormat.EmptyAsNull = False
        Me.tmDataTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmDataTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmDataTime.EditFormat.NullText = "__:__"
        Me.tmDataTime.EditMask = "Z0:M0"
        Me.tmDataTime.EmptyAsNull = True
        Me.tmDataTime.ErrorInfo.CanLoseFocus = True
        Me.tmDataTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmDataTime.ErrorInfo.ShowErrorMessage = False
        Me.tmDataTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmDataTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmDataTime.Location = New System.Drawing.Point(324, 117)
        Me.tmDataTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmDataTime.Name = "tmDataTime"
        Me.tmDataTime.NullText = "__:__"
        Me.tmDataTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmDataTime.Size = New System.Drawing.Size(56, 18)
        Me.tmDataTime.TabIndex = 2
        Me.tmDataTime.Tag = Nothing
        Me.tmDataTime.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.tmDataTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtDataDate
        '
        Me.dtDataDate.AllowSpinLoop = False
        Me.dtDataDate.BackColor = System.Drawing.Color.Cyan
        Me.dtDataDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtDataDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtDataDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtDataDate.Calendar.ShowClearButton = False
        Me.dtDataDate.Calendar.ShowTodayButton = False
        Me.dtDataDate.Calendar.ShowTodayCircle = False
        Me.dtDataDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDataDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDataDate.CustomFormat = "MM/dd/yy"
        Me.dtDataDate.DateTimeInput = False
        Me.dtDataDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtDataDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDataDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDataDate.DisplayFormat.NullText = "__/__/__"
        Me.dtDataDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtDataDate.EditFormat.EmptyAsNull = False
        Me.dtDataDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDataDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDataDate.EditFormat.NullText = "__/__/__"
        Me.dtDataDate.EditMask = "m#/d#/##"
        Me.dtDataDate.EmptyAsNull = True
        Me.dtDataDate.ErrorInfo.CanLoseFocus = True
        Me.dtDataDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtDataDate.ErrorInfo.ShowErrorMessage = False
        Me.dtDataDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDataDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtDataDate.Location = New System.Drawing.Point(226, 117)
        Me.dtDataDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtDataDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtDataDate.Name = "dtDataDate"
        Me.dtDataDate.NullText = "__/__/__"
        Me.dtDataDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtDataDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtDataDate.Size = New System.Drawing.Size(92, 18)
        Me.dtDataDate.TabIndex = 1
        Me.dtDataDate.Tag = Nothing
        Me.dtDataDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblStartDate
        '
        Me.lblStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblStartDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.ForeColor = System.Drawing.Color.Black
        Me.lblStartDate.Location = New System.Drawing.Point(71, 119)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(149, 13)
        Me.lblStartDate.TabIndex = 155
        Me.lblStartDate.Tag = Nothing
        Me.lblStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStartDate.Value = "Image Date/Time:"
        Me.lblStartDate.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblStartDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(107, 160)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(113, 13)
        Me.IsoLabel1.TabIndex = 159
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "File Name"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFile
        '
        Me.txtFile.BackColor = System.Drawing.Color.Cyan
        Me.txtFile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFile.EmptyAsNull = True
        Me.txtFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFile.Location = New System.Drawing.Point(226, 158)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFile.Size = New System.Drawing.Size(352, 18)
        Me.txtFile.TabIndex = 3
        Me.txtFile.Tag = Nothing
        Me.txtFile.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(599, 155)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(70, 23)
        Me.cmdBrowse.TabIndex = 160
        Me.cmdBrowse.Text = "Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        Me.cmdBrowse.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdBrowse.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdView
        '
        Me.cmdView.Location = New System.Drawing.Point(599, 198)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(70, 23)
        Me.cmdView.TabIndex = 161
        Me.cmdView.Text = "View"
        Me.cmdView.UseVisualStyleBackColor = True
        Me.cmdView.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdView.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(438, 227)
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
        Me.IsoLabel2.Location = New System.Drawing.Point(414, 227)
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
        Me.lblUpdatedBy.Location = New System.Drawing.Point(301, 227)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(105, 13)
        Me.lblUpdatedBy.TabIndex = 174
        Me.lblUpdatedBy.Tag = Nothing
        Me.lblUpdatedBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUpdatedBy.Value = "userid"
        Me.lblUpdatedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(198, 227)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(105, 13)
        Me.IsoLabel3.TabIndex = 173
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Last Updated By:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmInfantImageDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Notes_BG_with_Bars_short
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(758, 318)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.cmdView)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.lblStartedBy)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.lblProc)
        Me.Controls.Add(Me.tmDataTime)
        Me.Controls.Add(Me.dtDataDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdOk)
        Me.Name = "frmInfantImageDetail"
        Me.Text = "Image"
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdApply, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStartedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmDataTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDataDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents cmdHelp As Garvefen.ISOButton
    Public WithEvents cmdCancel As Garvefen.ISOButton
    Public WithEvents cmdApply As Garvefen.ISOButton
    Public WithEvents cmdOk As Garvefen.ISOButton
    Public WithEvents lblStartedBy As Garvefen.ISOLabel
    Public WithEvents txtDescription As Garvefen.ISOTextBox
    Public WithEvents lblProc As Garvefen.ISOLabel
    Public WithEvents tmDataTime As Garvefen.NNM.ISOTimeEdit
    Public WithEvents dtDataDate As Garvefen.NNM.ISODateEdit
    Public WithEvents lblStartDate As Garvefen.ISOLabel
    Public WithEvents IsoLabel1 As Garvefen.ISOLabel
    Public WithEvents txtFile As Garvefen.ISOTextBox
    Public WithEvents cmdBrowse As Garvefen.ISOButton
    Public WithEvents cmdView As Garvefen.ISOButton
    Public WithEvents lblUpdatedOn As Garvefen.ISOLabel
    Public WithEvents IsoLabel2 As Garvefen.ISOLabel
    Public WithEvents lblUpdatedBy As Garvefen.ISOLabel
    Public WithEvents IsoLabel3 As Garvefen.ISOLabel
End Class
End Namespace
