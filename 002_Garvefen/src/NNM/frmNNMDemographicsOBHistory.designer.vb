Namespace NNM
Partial Class frmNNMDemographicsOBHistory
    Inherits Garvefen.NNM.frmNNMPtBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNNMDemographicsOBHistory))
        Me.txtBirthWeight.ShowSpinnerButtons = True
        Me.txtBirthWeight.Size = New System.Drawing.Size(63, 18)
        Me.txtBirthWeight.TabIndex = 0
        Me.txtBirthWeight.Value = resources.GetObject("txtBirthWeight.Value")
        Me.IsoLabel19.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel19.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel19.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel19.Location = New System.Drawing.Point(44, 43)
        Me.IsoLabel19.Name = "IsoLabel19"
        Me.IsoLabel19.Size = New System.Drawing.Size(23, 14)
        Me.IsoLabel19.TabIndex = 130
        Me.IsoLabel19.Tag = Nothing
        Me.IsoLabel19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel19.Value = "or"
        Me.IsoLabel19.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel19.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.rbBirthWeightOpt2.AutoSize = True
        Me.rbBirthWeightOpt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBirthWeightOpt2.ForeColor = System.Drawing.Color.Black
        Me.rbBirthWeightOpt2.Location = New System.Drawing.Point(17, 64)
        Me.rbBirthWeightOpt2.Name = "rbBirthWeightOpt2"
        Me.rbBirthWeightOpt2.Size = New System.Drawing.Size(14, 13)
        Me.rbBirthWeightOpt2.TabIndex = 1
        Me.rbBirthWeightOpt2.TabStop = True
        Me.rbBirthWeightOpt1.AutoSize = True
        Me.rbBirthWeightOpt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBirthWeightOpt1.ForeColor = System.Drawing.Color.Black
        Me.rbBirthWeightOpt1.Location = New System.Drawing.Point(17, 26)
        Me.rbBirthWeightOpt1.Name = "rbBirthWeightOpt1"
        Me.rbBirthWeightOpt1.Size = New System.Drawing.Size(14, 13)
        Me.rbBirthWeightOpt1.TabIndex = 0
        Me.rbBirthWeightOpt1.TabStop = True
        Me.txtOutOfTotalBirths.BackColor = System.Drawing.Color.White
        Me.txtOutOfTotalBirths.DecimalPlaces = 2
        Me.txtOutOfTotalBirths.FieldBoundTo = Nothing
        Me.txtOutOfTotalBirths.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutOfTotalBirths.Location = New System.Drawing.Point(176, 197)
        Me.txtOutOfTotalBirths.MaxValue = New Nullable(Of Decimal)(New Decimal(New Integer() {9999, 0, 0, 0}))
        Me.txtOutOfTotalBirths.MinValue = New Nullable(Of Decimal)(New Decimal(New Integer() {0, 0, 0, 0}))
        Me.txtOutOfTotalBirths.Name = "txtOutOfTotalBirths"
        Me.txtOutOfTotalBirths.ReadOnly = False
        Me.txtOutOfTotalBirths.ShowSpinnerButtons = True
        Me.txtOutOfTotalBirths.Size = New System.Drawing.Size(41, 18)
        Me.txtOutOfTotalBirths.TabIndex = 5
        Me.txtOutOfTotalBirths.Value = resources.GetObject("txtOutOfTotalBirths.Value")
        Me.IsoLabel17.AutoSize = True
        Me.IsoLabel17.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel17.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel17.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel17.Location = New System.Drawing.Point(156, 200)
        Me.IsoLabel17.Name = "IsoLabel17"
        Me.IsoLabel17.Size = New System.Drawing.Size(18, 13)
        Me.IsoLabel17.TabIndex = 5
        Me.IsoLabel17.Tag = Nothing
        Me.IsoLabel17.Value = "of"
        Me.IsoLabel17.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel17.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel15.AutoSize = True
        Me.IsoLabel15.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel15.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel15.Location = New System.Drawing.Point(35, 199)
        Me.IsoLabel15.Name = "IsoLabel15"
        Me.IsoLabel15.Size = New System.Drawing.Size(72, 13)
        Me.IsoLabel15.TabIndex = 125
        Me.IsoLabel15.Tag = Nothing
        Me.IsoLabel15.Value = "Birth Order:"
        Me.IsoLabel15.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel15.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtBirthOrder.BackColor = System.Drawing.Color.White
        Me.txtBirthOrder.DecimalPlaces = 2
        Me.txtBirthOrder.FieldBoundTo = Nothing
        Me.txtBirthOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthOrder.Location = New System.Drawing.Point(109, 197)
        Me.txtBirthOrder.MaxValue = New Nullable(Of Decimal)(New Decimal(New Integer() {9999, 0, 0, 0}))
        Me.txtBirthOrder.MinValue = New Nullable(Of Decimal)(New Decimal(New Integer() {0, 0, 0, 0}))
        Me.txtBirthOrder.Name = "txtBirthOrder"
        Me.txtBirthOrder.ReadOnly = False
        Me.txtBirthOrder.ShowSpinnerButtons = True
        Me.txtBirthOrder.Size = New System.Drawing.Size(41, 18)
        Me.txtBirthOrder.TabIndex = 4
        Me.txtBirthOrder.Value = resources.GetObject("txtBirthOrder.Value")
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtSSN)
        Me.GroupBox1.Controls.Add(Me.IsoLabel6)
        Me.GroupBox1.Controls.Add(Me.lblAlternateID)
        Me.GroupBox1.Controls.Add(Me.txtAlternateID)
        Me.GroupBox1.Controls.Add(Me.txtBandNumber)
        Me.GroupBox1.Controls.Add(Me.lblBandNumber)
        Me.GroupBox1.Controls.Add(Me.txtMedicalRecordNumber)
        Me.GroupBox1.Controls.Add(Me.IsoLabel8)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(37, 277)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(359, 159)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Identifiers "
        Me.txtSSN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSSN.BackColor = System.Drawing.Color.White
        Me.txtSSN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSSN.CustomFormat = "000-00-0000"
        Me.txtSSN.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtSSN.DisplayFormat.Inherit = CType(404, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtSSN.DisplayFormat.NullText = "___-__-____"
        Me.txtSSN.DisplayFormat.TrimStart = True
        Me.txtSSN.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.txtSSN.EditFormat.Inherit = CType(404, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtSSN.EditFormat.NullText = "___-__-____"
        Me.txtSSN.EditFormat.TrimStart = True
        Me.txtSSN.EditMask = "000-00-0000"
        Me.txtSSN.EmptyAsNull = True
        Me.txtSSN.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.txtSSN.ErrorInfo.ShowErrorMessage = False
        Me.txtSSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSSN.Location = New System.Drawing.Point(143, 115)
        Me.txtSSN.Name = "txtSSN"
        Me.txtSSN.NullText = "___-__-____"
        Me.txtSSN.ParseInfo.DateTimeStyle = CType(0, C1.Win.C1Input.DateTimeStyleFlags)
        Me.txtSSN.ParseInfo.Inherit = CType(253, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtSSN.ParseInfo.NumberStyle = CType(0, C1.Win.C1Input.NumberStyleFlags)
        Me.txtSSN.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSSN.Size = New System.Drawing.Size(84, 18)
        Me.txtSSN.TabIndex = 3
        Me.txtSSN.Tag = Nothing
        Me.txtSSN.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(30, 119)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(112, 14)
        Me.IsoLabel6.TabIndex = 117
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel6.Value = "SSN:"
        Me.IsoLabel6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblAlternateID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAlternateID.BackColor = System.Drawing.Color.Transparent
        Me.lblAlternateID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAlternateID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlternateID.ForeColor = System.Drawing.Color.Black
        Me.lblAlternateID.Location = New System.Drawing.Point(30, 91)
        Me.lblAlternateID.Name = "IsoLabel5"
        Me.lblAlternateID.Size = New System.Drawing.Size(112, 14)
        Me.lblAlternateID.TabIndex = 115
        Me.lblAlternateID.Tag = Nothing
        Me.lblAlternateID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAlternateID.Value = "Alternate ID:"
        Me.lblAlternateID.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblAlternateID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtAlternateID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAlternateID.BackColor = System.Drawing.Color.White
        Me.txtAlternateID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAlternateID.EmptyAsNull = True
        Me.txtAlternateID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlternateID.Location = New System.Drawing.Point(143, 89)
        Me.txtAlternateID.Name = "txtAlternateID"
        Me.txtAlternateID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAlternateID.Size = New System.Drawing.Size(194, 18)
        Me.txtAlternateID.TabIndex = 2
        Me.txtAlternateID.Tag = Nothing
        Me.txtAlternateID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtBandNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBandNumber.BackColor = System.Drawing.Color.White
        Me.txtBandNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBandNumber.EmptyAsNull = True
        Me.txtBandNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBandNumber.Location = New System.Drawing.Point(143, 61)
        Me.txtBandNumber.Name = "txtBandNumber"
        Me.txtBandNumber.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBandNumber.Size = New System.Drawing.Size(127, 18)
        Me.txtBandNumber.TabIndex = 1
        Me.txtBandNumber.Tag = Nothing
        Me.txtBandNumber.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblBandNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBandNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblBandNumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblBandNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBandNumber.ForeColor = System.Drawing.Color.Black
        Me.lblBandNumber.Location = New System.Drawing.Point(31, 61)
        Me.lblBandNumber.Name = "IsoLabel7"
        Me.lblBandNumber.Size = New System.Drawing.Size(112, 14)
        Me.lblBandNumber.TabIndex = 113
        Me.lblBandNumber.Tag = Nothing
        Me.lblBandNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBandNumber.Value = "Band Number:"
        Me.lblBandNumber.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblBandNumber.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtMedicalRecordNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMedicalRecordNumber.BackColor = System.Drawing.Color.Cyan
        Me.txtMedicalRecordNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMedicalRecordNumber.EmptyAsNull = True
        Me.txtMedicalRecordNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMedicalRecordNumber.Location = New System.Drawing.Point(143, 33)
        Me.txtMedicalRecordNumber.Name = "txtMedicalRecordNumber"
        Me.txtMedicalRecordNumber.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMedicalRecordNumber.Size = New System.Drawing.Size(143, 18)
        Me.txtMedicalRecordNumber.TabIndex = 0
        Me.txtMedicalRecordNumber.Tag = Nothing
        Me.txtMedicalRecordNumber.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel8.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel8.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel8.Location = New System.Drawing.Point(11, 34)
        Me.IsoLabel8.Name = "IsoLabel8"
        Me.IsoLabel8.Size = New System.Drawing.Size(131, 14)
        Me.IsoLabel8.TabIndex = 111
        Me.IsoLabel8.Tag = Nothing
        Me.IsoLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel8.Value = "Medical Record Number:"
        Me.IsoLabel8.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel8.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(717, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 15)
        Me.Label10.TabIndex = 122
        Me.Label10.Tag = Nothing
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Value = "Gender:"
        Me.Label10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmbDBGender.AllowSpinLoop = False
        Me.cmbDBGender.BackColor = System.Drawing.Color.Cyan
        Me.cmbDBGender.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBGender.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDBGender.DropDownStyle = CType(1, C1.Win.C1Input.DropDownStyle)
        Me.cmbDBGender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBGender.GapHeight = 0
        Me.cmbDBGender.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBGender.ItemsDisplayMember = ""
        Me.cmbDBGender.ItemsValueMember = ""
        Me.cmbDBGender.Location = New System.Drawing.Point(774, 56)
        Me.cmbDBGender.Name = "cmbDBGender"
        Me.cmbDBGender.Size = New System.Drawing.Size(95, 18)
        Me.cmbDBGender.TabIndex = 1
        Me.cmbDBGender.Tag = Nothing
        Me.cmbDBGender.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNext.Location = New System.Drawing.Point(880, 445)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 21)
        Me.cmdNext.TabIndex = 11
        Me.cmdNext.Text = "Next >>"
        Me.cmdNext.UseVisualStyleBackColor = True
        Me.cmdNext.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNext.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmBirthTime.AllowSpinLoop = False
        Me.tmBirthTime.BackColor = System.Drawing.Color.Cyan
        Me.tmBirthTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmBirthTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmBirthTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmBirthTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmBirthTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmBirthTime.CustomFormat = "HH:mm"
        Me.tmBirthTime.DateTimeInput = False
        Me.tmBirthTime.DisplayFormat.EmptyAsNull = False
        Me.tmBirthTime.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.tmBirthTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmBirthTime.DisplayFormat.NullText = "__:__"
        Me.tmBirthTime.EditFormat.EmptyAsNull = False
        Me.tmBirthTime.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.tmBirthTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmBirthTime.EditFormat.NullText = "__:__"
        Me.tmBirthTime.EditMask = "Z0:M0"
        Me.tmBirthTime.EmptyAsNull = True
        Me.tmBirthTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.tmBirthTime.ErrorInfo.ShowErrorMessage = False
        Me.tmBirthTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmBirthTime.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.tmBirthTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmBirthTime.Location = New System.Drawing.Point(109, 164)
        Me.tmBirthTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmBirthTime.Name = "tmBirthTime"
        Me.tmBirthTime.NullText = "__:__"
        Me.tmBirthTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmBirthTime.Size = New System.Drawing.Size(56, 18)
        Me.tmBirthTime.TabIndex = 3
        Me.tmBirthTime.Tag = Nothing
        Me.tmBirthTime.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.tmBirthTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtBirthDate.AllowSpinLoop = False
        Me.dtBirthDate.BackColor = System.Drawing.Color.Cyan
        Me.dtBirthDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtBirthDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtBirthDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtBirthDate.Calendar.ShowClearButton = False
        Me.dtBirthDate.Calendar.ShowTodayButton = False
        Me.dtBirthDate.Calendar.ShowTodayCircle = False
        Me.dtBirthDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.dtBirthDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtBirthDate.CustomFormat = "MM/dd/yy"
        Me.dtBirthDate.DateTimeInput = False
        Me.dtBirthDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtBirthDate.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtBirthDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtBirthDate.DisplayFormat.NullText = "__/__/__"
        Me.dtBirthDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtBirthDate.EditFormat.EmptyAsNull = False
        Me.dtBirthDate.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtBirthDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtBirthDate.EditFormat.NullText = "__/__/__"
        Me.dtBirthDate.EditMask = "m#/d#/##"
        Me.dtBirthDate.EmptyAsNull = True
        Me.dtBirthDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtBirthDate.ErrorInfo.ShowErrorMessage = False
        Me.dtBirthDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtBirthDate.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtBirthDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtBirthDate.Location = New System.Drawing.Point(109, 134)
        Me.dtBirthDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtBirthDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtBirthDate.Name = "dtBirthDate"
        Me.dtBirthDate.NullText = "__/__/__"
        Me.dtBirthDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtBirthDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtBirthDate.Size = New System.Drawing.Size(91, 18)
        Me.dtBirthDate.TabIndex = 2
        Me.dtBirthDate.Tag = Nothing
        Me.dtBirthDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(38, 168)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 120
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Birth Time:"
        Me.Label2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(38, 138)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 119
        Me.Label3.Tag = Nothing
        Me.Label3.Value = "Birth Date:"
        Me.Label3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.gbName.BackColor = System.Drawing.Color.Transparent
        Me.gbName.Controls.Add(Me.txtAlsKnownAs)
        Me.gbName.Controls.Add(Me.IsoLabel3)
        Me.gbName.Controls.Add(Me.txtFirstName)
        Me.gbName.Controls.Add(Me.Label5)
        Me.gbName.Controls.Add(Me.txtMiddleName)
        Me.gbName.Controls.Add(Me.IsoLabel1)
        Me.gbName.Controls.Add(Me.txtLastName)
        Me.gbName.Controls.Add(Me.IsoLabel10)
        Me.gbName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbName.Location = New System.Drawing.Point(37, 30)
        Me.gbName.Name = "gbName"
        Me.gbName.Size = New System.Drawing.Size(663, 83)
        Me.gbName.TabIndex = 0
        Me.gbName.TabStop = False
        Me.gbName.Text = "Name:"
        Me.txtAlsKnownAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAlsKnownAs.BackColor = System.Drawing.Color.White
        Me.txtAlsKnownAs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAlsKnownAs.EmptyAsNull = True
        Me.txtAlsKnownAs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlsKnownAs.Location = New System.Drawing.Point(258, 54)
        Me.txtAlsKnownAs.Name = "txtAlsKnownAs"
        Me.txtAlsKnownAs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAlsKnownAs.Size = New System.Drawing.Size(259, 18)
        Me.txtAlsKnownAs.TabIndex = 3
        Me.txtAlsKnownAs.Tag = Nothing
        Me.txtAlsKnownAs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(146, 56)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(111, 14)
        Me.IsoLabel3.TabIndex = 118
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Also Known As:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtFirstName.AllowSpinLoop = False
        Me.txtFirstName.BackColor = System.Drawing.Color.Cyan
        Me.txtFirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFirstName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirstName.GapHeight = 0
        Me.txtFirstName.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.txtFirstName.Items.Add("Baby Girl")
        Me.txtFirstName.Items.Add("Baby Boy")
        Me.txtFirstName.ItemsDisplayMember = ""
        Me.txtFirstName.ItemsValueMember = ""
        Me.txtFirstName.Location = New System.Drawing.Point(52, 25)
        Me.txtFirstName.MaxLength = 20
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(153, 18)
        Me.txtFirstName.TabIndex = 0
        Me.txtFirstName.Tag = Nothing
        Me.txtFirstName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(15, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 116
        Me.Label5.Tag = Nothing
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.Value = "First:"
        Me.Label5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtMiddleName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMiddleName.BackColor = System.Drawing.Color.White
        Me.txtMiddleName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMiddleName.EmptyAsNull = True
        Me.txtMiddleName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMiddleName.Location = New System.Drawing.Point(258, 27)
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMiddleName.Size = New System.Drawing.Size(127, 18)
        Me.txtMiddleName.TabIndex = 1
        Me.txtMiddleName.Tag = Nothing
        Me.txtMiddleName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(207, 29)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(50, 14)
        Me.IsoLabel1.TabIndex = 113
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Middle:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtLastName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLastName.BackColor = System.Drawing.Color.Cyan
        Me.txtLastName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLastName.EmptyAsNull = True
        Me.txtLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastName.Location = New System.Drawing.Point(427, 27)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLastName.Size = New System.Drawing.Size(218, 18)
        Me.txtLastName.TabIndex = 2
        Me.txtLastName.Tag = Nothing
        Me.txtLastName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel10.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel10.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel10.Location = New System.Drawing.Point(390, 29)
        Me.IsoLabel10.Name = "IsoLabel10"
        Me.IsoLabel10.Size = New System.Drawing.Size(37, 14)
        Me.IsoLabel10.TabIndex = 111
        Me.IsoLabel10.Tag = Nothing
        Me.IsoLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel10.Value = "Last:"
        Me.IsoLabel10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tpInfant.Controls.Add(Me.GroupBox15)
        Me.tpInfant.Controls.Add(Me.IsoLabel90)
        Me.tpInfant.Controls.Add(Me.txtNumCordVessels)
        Me.tpInfant.Controls.Add(Me.GroupBox14)
        Me.tpInfant.Controls.Add(Me.grdResuscitations)
        Me.tpInfant.Controls.Add(Me.grdRaces)
        Me.tpInfant.Controls.Add(Me.tmMembraneRuptureTime)
        Me.tpInfant.Controls.Add(Me.dtMembraneRuptureDate)
        Me.tpInfant.Controls.Add(Me.IsoLabel35)
        Me.tpInfant.Controls.Add(Me.IsoLabel36)
        Me.tpInfant.Controls.Add(Me.GroupBox8)
        Me.tpInfant.Controls.Add(Me.GroupBox7)
        Me.tpInfant.Controls.Add(Me.grpDeliveryMethod)
        Me.tpInfant.Controls.Add(Me.GroupBox5)
        Me.tpInfant.Controls.Add(Me.GroupBox4)
        Me.tpInfant.Controls.Add(Me.IsoLabel14)
        Me.tpInfant.Controls.Add(Me.cmbDBLanguage)
        Me.tpInfant.Controls.Add(Me.IsoLabel13)
        Me.tpInfant.Controls.Add(Me.cmbDBEthnicity)
        Me.tpInfant.Controls.Add(Me.cmbBloodRh)
        Me.tpInfant.Controls.Add(Me.IsoLabel12)
        Me.tpInfant.Controls.Add(Me.IsoLabel11)
        Me.tpInfant.Controls.Add(Me.cmbBloodType)
        Me.tpInfant.Controls.Add(Me.IsoLabel9)
        Me.tpInfant.Controls.Add(Me.cmdNext2)
        Me.tpInfant.Location = New System.Drawing.Point(2, 23)
        Me.tpInfant.Name = "tpInfant"
        Me.tpInfant.Padding = New System.Windows.Forms.Padding(3)
        Me.tpInfant.Size = New System.Drawing.Size(970, 486)
        Me.tpInfant.TabIndex = 0
        Me.tpInfant.Text = "Infant"
        Me.GroupBox15.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox15.Controls.Add(Me.IsoLabel91)
        Me.GroupBox15.Controls.Add(Me.IsoLabel92)
        Me.GroupBox15.Controls.Add(Me.txtBirthChestCircIN)
        Me.GroupBox15.Controls.Add(Me.txtBirthChestCircCM)
        Me.GroupBox15.Controls.Add(Me.IsoLabel93)
        Me.GroupBox15.Controls.Add(Me.rbBirthChestCircOpt2)
        Me.GroupBox15.Controls.Add(Me.rbBirthChestCircOpt1)
        Me.GroupBox15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox15.Location = New System.Drawing.Point(38, 240)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(143, 97)
        Me.GroupBox15.TabIndex = 4
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Birth Chest Circ"
        Me.IsoLabel91.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel91.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel91.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel91.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel91.Location = New System.Drawing.Point(102, 27)
        Me.IsoLabel91.Name = "IsoLabel91"
        Me.IsoLabel91.Size = New System.Drawing.Size(23, 14)
        Me.IsoLabel91.TabIndex = 1
        Me.IsoLabel91.Tag = Nothing
        Me.IsoLabel91.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel91.Value = "cm"
        Me.IsoLabel91.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel91.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel92.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel92.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel92.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel92.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel92.Location = New System.Drawing.Point(101, 64)
        Me.IsoLabel92.Name = "IsoLabel92"
        Me.IsoLabel92.Size = New System.Drawing.Size(52, 14)
        Me.IsoLabel92.TabIndex = 3
        Me.IsoLabel92.Tag = Nothing
        Me.IsoLabel92.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel92.Value = "inches"
        Me.IsoLabel92.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel92.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtBirthChestCircIN.BackColor = System.Drawing.Color.White
        Me.txtBirthChestCircIN.DecimalPlaces = 2
        Me.txtBirthChestCircIN.FieldBoundTo = Nothing
        Me.txtBirthChestCircIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthChestCircIN.Location = New System.Drawing.Point(37, 62)
        Me.txtBirthChestCircIN.MaxValue = New Nullable(Of Decimal)(New Decimal(New Integer() {22, 0, 0, 0}))
        Me.txtBirthChestCircIN.MinValue = New Nullable(Of Decimal)(New Decimal(New Integer() {0, 0, 0, 0}))
        Me.txtBirthChestCircIN.Name = "txtBirthChestCircIN"
        Me.txtBirthChestCircIN.ReadOnly = False
        Me.txtBirthChestCircIN.ShowSpinnerButtons = True
        Me.txtBirthChestCircIN.Size = New System.Drawing.Size(63, 18)
        Me.txtBirthChestCircIN.TabIndex = 3
        Me.txtBirthChestCircIN.Value = resources.GetObject("txtBirthChestCircIN.Value")
        Me.txtBirthChestCircCM.BackColor = System.Drawing.Color.White
        Me.txtBirthChestCircCM.DecimalPlaces = 0
        Me.txtBirthChestCircCM.FieldBoundTo = Nothing
        Me.txtBirthChestCircCM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthChestCircCM.Location = New System.Drawing.Point(37, 24)
        Me.txtBirthChestCircCM.MaxValue = New Nullable(Of Decimal)(New Decimal(New Integer() {9999, 0, 0, 0}))
        Me.txtBirthChestCircCM.MinValue = New Nullable(Of Decimal)(New Decimal(New Integer() {0, 0, 0, 0}))
        Me.txtBirthChestCircCM.Name = "txtBirthChestCircCM"
        Me.txtBirthChestCircCM.ReadOnly = False
        Me.txtBirthChestCircCM.ShowSpinnerButtons = True
        Me.txtBirthChestCircCM.Size = New System.Drawing.Size(63, 18)
        Me.txtBirthChestCircCM.TabIndex = 1
        Me.txtBirthChestCircCM.Value = resources.GetObject("txtBirthChestCircCM.Value")
        Me.IsoLabel93.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel93.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel93.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel93.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel93.Location = New System.Drawing.Point(44, 43)
        Me.IsoLabel93.Name = "IsoLabel93"
        Me.IsoLabel93.Size = New System.Drawing.Size(23, 14)
        Me.IsoLabel93.TabIndex = 130
        Me.IsoLabel93.Tag = Nothing
        Me.IsoLabel93.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel93.Value = "or"
        Me.IsoLabel93.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel93.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.rbBirthChestCircOpt2.AutoSize = True
        Me.rbBirthChestCircOpt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBirthChestCircOpt2.ForeColor = System.Drawing.Color.Black
        Me.rbBirthChestCircOpt2.Location = New System.Drawing.Point(17, 64)
        Me.rbBirthChestCircOpt2.Name = "rbBirthChestCircOpt2"
        Me.rbBirthChestCircOpt2.Size = New System.Drawing.Size(14, 13)
        Me.rbBirthChestCircOpt2.TabIndex = 2
        Me.rbBirthChestCircOpt1.AutoSize = True
        Me.rbBirthChestCircOpt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBirthChestCircOpt1.ForeColor = System.Drawing.Color.Black
        Me.rbBirthChestCircOpt1.Location = New System.Drawing.Point(17, 26)
        Me.rbBirthChestCircOpt1.Name = "rbBirthChestCircOpt1"
        Me.rbBirthChestCircOpt1.Size = New System.Drawing.Size(14, 13)
        Me.rbBirthChestCircOpt1.TabIndex = 0
        Me.IsoLabel90.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel90.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel90.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel90.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel90.Location = New System.Drawing.Point(415, 185)
        Me.IsoLabel90.Name = "IsoLabel90"
        Me.IsoLabel90.Size = New System.Drawing.Size(154, 14)
        Me.IsoLabel90.TabIndex = 157
        Me.IsoLabel90.Tag = Nothing
        Me.IsoLabel90.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel90.Value = "Number of Cord Vessels:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel90.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel90.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtNumCordVessels.BackColor = System.Drawing.Color.White
        Me.txtNumCordVessels.DecimalPlaces = 1
        Me.txtNumCordVessels.FieldBoundTo = Nothing
        Me.txtNumCordVessels.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumCordVessels.Location = New System.Drawing.Point(569, 183)
        Me.txtNumCordVessels.MaxValue = New Nullable(Of Decimal)(New Decimal(New Integer() {99, 0, 0, 0}))
        Me.txtNumCordVessels.MinValue = New Nullable(Of Decimal)(New Decimal(New Integer() {0, 0, 0, 0}))
        Me.txtNumCordVessels.Name = "txtNumCordVessels"
        Me.txtNumCordVessels.ReadOnly = False
        Me.txtNumCordVessels.ShowSpinnerButtons = True
        Me.txtNumCordVessels.Size = New System.Drawing.Size(39, 18)
        Me.txtNumCordVessels.TabIndex = 12
        Me.txtNumCordVessels.Value = resources.GetObject("txtNumCordVessels.Value")
        Me.GroupBox14.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox14.Controls.Add(Me.IsoLabel78)
        Me.GroupBox14.Controls.Add(Me.IsoLabel88)
        Me.GroupBox14.Controls.Add(Me.txtBirthAbGirthIN)
        Me.GroupBox14.Controls.Add(Me.txtBirthAbGirthCM)
        Me.GroupBox14.Controls.Add(Me.IsoLabel89)
        Me.GroupBox14.Controls.Add(Me.rbBirthAbGirthOpt2)
        Me.GroupBox14.Controls.Add(Me.rbBirthAbGirthOpt1)
        Me.GroupBox14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox14.Location = New System.Drawing.Point(35, 133)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(143, 97)
        Me.GroupBox14.TabIndex = 2
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Birth Abdominal Girth"
        Me.IsoLabel78.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel78.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel78.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel78.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel78.Location = New System.Drawing.Point(102, 27)

    End Sub

End Class
End Namespace
