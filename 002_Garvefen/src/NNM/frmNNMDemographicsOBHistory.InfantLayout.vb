Namespace NNM
Partial Public Class frmNNMDemographicsOBHistory
    Inherits Garvefen.NNM.frmNNMPtBase

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNNMDemographicsOBHistory))
        Me.IsoLabel78.Name = "IsoLabel78"
        Me.IsoLabel78.Size = New System.Drawing.Size(23, 14)
        Me.IsoLabel78.TabIndex = 1
        Me.IsoLabel78.Tag = Nothing
        Me.IsoLabel78.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel78.Value = "cm"
        Me.IsoLabel78.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel78.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel88.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel88.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel88.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel88.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel88.Location = New System.Drawing.Point(101, 64)
        Me.IsoLabel88.Name = "IsoLabel88"
        Me.IsoLabel88.Size = New System.Drawing.Size(52, 14)
        Me.IsoLabel88.TabIndex = 3
        Me.IsoLabel88.Tag = Nothing
        Me.IsoLabel88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel88.Value = "inches"
        Me.IsoLabel88.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel88.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtBirthAbGirthIN.BackColor = System.Drawing.Color.White
        Me.txtBirthAbGirthIN.DecimalPlaces = 2
        Me.txtBirthAbGirthIN.FieldBoundTo = Nothing
        Me.txtBirthAbGirthIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthAbGirthIN.Location = New System.Drawing.Point(37, 62)
        Me.txtBirthAbGirthIN.MaxValue = New Decimal(New Integer() {22, 0, 0, 0})
        Me.txtBirthAbGirthIN.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthAbGirthIN.Name = "txtBirthAbGirthIN"
        Me.txtBirthAbGirthIN.ReadOnly = False
        Me.txtBirthAbGirthIN.ShowSpinnerButtons = True
        Me.txtBirthAbGirthIN.Size = New System.Drawing.Size(63, 18)
        Me.txtBirthAbGirthIN.TabIndex = 3
        Me.txtBirthAbGirthIN.Value = resources.GetObject("txtBirthAbGirthIN.Value")
        Me.txtBirthAbGirthCM.BackColor = System.Drawing.Color.White
        Me.txtBirthAbGirthCM.DecimalPlaces = 0
        Me.txtBirthAbGirthCM.FieldBoundTo = Nothing
        Me.txtBirthAbGirthCM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthAbGirthCM.Location = New System.Drawing.Point(37, 24)
        Me.txtBirthAbGirthCM.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtBirthAbGirthCM.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthAbGirthCM.Name = "txtBirthAbGirthCM"
        Me.txtBirthAbGirthCM.ReadOnly = False
        Me.txtBirthAbGirthCM.ShowSpinnerButtons = True
        Me.txtBirthAbGirthCM.Size = New System.Drawing.Size(63, 18)
        Me.txtBirthAbGirthCM.TabIndex = 1
        Me.txtBirthAbGirthCM.Value = resources.GetObject("txtBirthAbGirthCM.Value")
        Me.IsoLabel89.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel89.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel89.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel89.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel89.Location = New System.Drawing.Point(44, 43)
        Me.IsoLabel89.Name = "IsoLabel89"
        Me.IsoLabel89.Size = New System.Drawing.Size(23, 14)
        Me.IsoLabel89.TabIndex = 130
        Me.IsoLabel89.Tag = Nothing
        Me.IsoLabel89.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel89.Value = "or"
        Me.IsoLabel89.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel89.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.rbBirthAbGirthOpt2.AutoSize = True
        Me.rbBirthAbGirthOpt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBirthAbGirthOpt2.ForeColor = System.Drawing.Color.Black
        Me.rbBirthAbGirthOpt2.Location = New System.Drawing.Point(17, 64)
        Me.rbBirthAbGirthOpt2.Name = "rbBirthAbGirthOpt2"
        Me.rbBirthAbGirthOpt2.Size = New System.Drawing.Size(14, 13)
        Me.rbBirthAbGirthOpt2.TabIndex = 2
        Me.rbBirthAbGirthOpt1.AutoSize = True
        Me.rbBirthAbGirthOpt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBirthAbGirthOpt1.ForeColor = System.Drawing.Color.Black
        Me.rbBirthAbGirthOpt1.Location = New System.Drawing.Point(17, 26)
        Me.rbBirthAbGirthOpt1.Name = "rbBirthAbGirthOpt1"
        Me.rbBirthAbGirthOpt1.Size = New System.Drawing.Size(14, 13)
        Me.rbBirthAbGirthOpt1.TabIndex = 0
        '
        'grdResuscitations
        '
        Me.grdResuscitations.AllowColMove = False
        Me.grdResuscitations.AllowColSelect = False
        Me.grdResuscitations.AllowFilter = False
        Me.grdResuscitations.AllowRowSelect = False
        Me.grdResuscitations.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdResuscitations.AllowSort = False
        Me.grdResuscitations.AllowUpdate = False
        Me.grdResuscitations.AllowUpdateOnBlur = False
        Me.grdResuscitations.EmptyRows = True
        Me.grdResuscitations.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdResuscitations.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdResuscitations.Images.Add(CType(resources.GetObject("grdResuscitations.Images"), System.Drawing.Image))
        Me.grdResuscitations.Location = New System.Drawing.Point(392, 265)
        Me.grdResuscitations.Name = "grdResuscitations"
        Me.grdResuscitations.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdResuscitations.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdResuscitations.PreviewInfo.ZoomFactor = 75.0R
        Me.grdResuscitations.PrintInfo.PageSettings = CType(resources.GetObject("grdResuscitations.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdResuscitations.RecordSelectors = False
        Me.grdResuscitations.Size = New System.Drawing.Size(557, 133)
        Me.grdResuscitations.SortStr = ""
        Me.grdResuscitations.TabIndex = 15
        Me.grdResuscitations.Text = "C1TrueDBGrid1"
        Me.grdResuscitations.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdResuscitations.PropBag = resources.GetString("grdResuscitations.PropBag")
        '
        'grdRaces
        '
        Me.grdRaces.AllowColMove = False
        Me.grdRaces.AllowColSelect = False
        Me.grdRaces.AllowFilter = False
        Me.grdRaces.AllowRowSelect = False
        Me.grdRaces.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdRaces.AllowSort = False
        Me.grdRaces.AllowUpdate = False
        Me.grdRaces.AllowUpdateOnBlur = False
        Me.grdRaces.EmptyRows = True
        Me.grdRaces.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdRaces.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdRaces.Images.Add(CType(resources.GetObject("grdRaces.Images"), System.Drawing.Image))
        Me.grdRaces.Location = New System.Drawing.Point(392, 38)
        Me.grdRaces.Name = "grdRaces"
        Me.grdRaces.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdRaces.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdRaces.PreviewInfo.ZoomFactor = 75.0R
        Me.grdRaces.PrintInfo.PageSettings = CType(resources.GetObject("grdRaces.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdRaces.RecordSelectors = False
        Me.grdRaces.Size = New System.Drawing.Size(266, 115)
        Me.grdRaces.SortStr = ""
        Me.grdRaces.TabIndex = 7
        Me.grdRaces.Text = "C1TrueDBGrid1"
        Me.grdRaces.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdRaces.PropBag = resources.GetString("grdRaces.PropBag")
        '
        'tmMembraneRuptureTime
        '
        Me.tmMembraneRuptureTime.AllowSpinLoop = False
        Me.tmMembraneRuptureTime.BackColor = System.Drawing.Color.White
        Me.tmMembraneRuptureTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmMembraneRuptureTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmMembraneRuptureTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmMembraneRuptureTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmMembraneRuptureTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmMembraneRuptureTime.CustomFormat = "HH:mm"
        Me.tmMembraneRuptureTime.DateTimeInput = False
        Me.tmMembraneRuptureTime.DisplayFormat.EmptyAsNull = False
        Me.tmMembraneRuptureTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmMembraneRuptureTime.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmMembraneRuptureTime.DisplayFormat.NullText = "__:__"
        Me.tmMembraneRuptureTime.EditFormat.EmptyAsNull = False
        Me.tmMembraneRuptureTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmMembraneRuptureTime.EditFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmMembraneRuptureTime.EditFormat.NullText = "__:__"
        Me.tmMembraneRuptureTime.EditMask = "Z0:M0"
        Me.tmMembraneRuptureTime.EmptyAsNull = True
        Me.tmMembraneRuptureTime.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.tmMembraneRuptureTime.ErrorInfo.ShowErrorMessage = False
        Me.tmMembraneRuptureTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmMembraneRuptureTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmMembraneRuptureTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmMembraneRuptureTime.Location = New System.Drawing.Point(786, 212)
        Me.tmMembraneRuptureTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmMembraneRuptureTime.Name = "tmMembraneRuptureTime"
        Me.tmMembraneRuptureTime.NullText = "__:__"
        Me.tmMembraneRuptureTime.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmMembraneRuptureTime.Size = New System.Drawing.Size(56, 18)
        Me.tmMembraneRuptureTime.TabIndex = 14
        Me.tmMembraneRuptureTime.Tag = Nothing
        Me.tmMembraneRuptureTime.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        Me.tmMembraneRuptureTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtMembraneRuptureDate
        '
        Me.dtMembraneRuptureDate.AllowSpinLoop = False
        Me.dtMembraneRuptureDate.BackColor = System.Drawing.Color.White
        Me.dtMembraneRuptureDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtMembraneRuptureDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtMembraneRuptureDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtMembraneRuptureDate.Calendar.ShowClearButton = False
        Me.dtMembraneRuptureDate.Calendar.ShowTodayButton = False
        Me.dtMembraneRuptureDate.Calendar.ShowTodayCircle = False
        Me.dtMembraneRuptureDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.dtMembraneRuptureDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtMembraneRuptureDate.CustomFormat = "MM/dd/yy"
        Me.dtMembraneRuptureDate.DateTimeInput = False
        Me.dtMembraneRuptureDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtMembraneRuptureDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtMembraneRuptureDate.DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtMembraneRuptureDate.DisplayFormat.NullText = "__/__/__"
        Me.dtMembraneRuptureDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtMembraneRuptureDate.EditFormat.EmptyAsNull = False
        Me.dtMembraneRuptureDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtMembraneRuptureDate.EditFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.TrimStart Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtMembraneRuptureDate.EditFormat.NullText = "__/__/__"
        Me.dtMembraneRuptureDate.EditMask = "m#/d#/##"
        Me.dtMembraneRuptureDate.EmptyAsNull = True
        Me.dtMembraneRuptureDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.dtMembraneRuptureDate.ErrorInfo.ShowErrorMessage = False
        Me.dtMembraneRuptureDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtMembraneRuptureDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtMembraneRuptureDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtMembraneRuptureDate.Location = New System.Drawing.Point(785, 182)
        Me.dtMembraneRuptureDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtMembraneRuptureDate.MaskInfo.Inherit = C1.Win.C1Input.MaskInfoInheritFlags.CaseSensitive
        Me.dtMembraneRuptureDate.Name = "dtMembraneRuptureDate"
        Me.dtMembraneRuptureDate.NullText = "__/__/__"
        Me.dtMembraneRuptureDate.ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtMembraneRuptureDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtMembraneRuptureDate.Size = New System.Drawing.Size(91, 18)
        Me.dtMembraneRuptureDate.TabIndex = 13
        Me.dtMembraneRuptureDate.Tag = Nothing
        Me.dtMembraneRuptureDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel35
        '
        Me.IsoLabel35.AutoSize = True
        Me.IsoLabel35.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel35.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel35.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel35.Location = New System.Drawing.Point(637, 216)
        Me.IsoLabel35.Name = "IsoLabel35"
        Me.IsoLabel35.Size = New System.Drawing.Size(149, 13)
        Me.IsoLabel35.TabIndex = 138
        Me.IsoLabel35.Tag = Nothing
        Me.IsoLabel35.Value = "Membrane Rupture Time:"
        Me.IsoLabel35.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel35.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel36
        '
        Me.IsoLabel36.AutoSize = True
        Me.IsoLabel36.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel36.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel36.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel36.Location = New System.Drawing.Point(637, 186)
        Me.IsoLabel36.Name = "IsoLabel36"
        Me.IsoLabel36.Size = New System.Drawing.Size(149, 13)
        Me.IsoLabel36.TabIndex = 137
        Me.IsoLabel36.Tag = Nothing
        Me.IsoLabel36.Value = "Membrane Rupture Date:"
        Me.IsoLabel36.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel36.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.chkFluidMeconium)
        Me.GroupBox8.Controls.Add(Me.chkFluidBlood)
        Me.GroupBox8.Controls.Add(Me.chkFluidClear)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(216, 240)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(143, 90)
        Me.GroupBox8.TabIndex = 5
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Fluid"
        '
        'chkFluidMeconium
        '
        Me.chkFluidMeconium.AutoSize = True
        Me.chkFluidMeconium.BackColor = System.Drawing.Color.Transparent
        Me.chkFluidMeconium.BorderColor = System.Drawing.Color.Transparent
        Me.chkFluidMeconium.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkFluidMeconium.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFluidMeconium.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFluidMeconium.ForeColor = System.Drawing.Color.Black
        Me.chkFluidMeconium.Location = New System.Drawing.Point(25, 56)
        Me.chkFluidMeconium.Name = "chkFluidMeconium"
        Me.chkFluidMeconium.Padding = New System.Windows.Forms.Padding(1)
        Me.chkFluidMeconium.ReadOnly = False
        Me.chkFluidMeconium.Size = New System.Drawing.Size(77, 19)
        Me.chkFluidMeconium.TabIndex = 2
        Me.chkFluidMeconium.Text = "Meconium"
        Me.chkFluidMeconium.UseVisualStyleBackColor = True
        Me.chkFluidMeconium.Value = Nothing
        Me.chkFluidMeconium.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkFluidMeconium.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkFluidBlood
        '
        Me.chkFluidBlood.AutoSize = True
        Me.chkFluidBlood.BackColor = System.Drawing.Color.Transparent
        Me.chkFluidBlood.BorderColor = System.Drawing.Color.Transparent
        Me.chkFluidBlood.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkFluidBlood.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFluidBlood.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFluidBlood.ForeColor = System.Drawing.Color.Black
        Me.chkFluidBlood.Location = New System.Drawing.Point(47, 38)
        Me.chkFluidBlood.Name = "chkFluidBlood"
        Me.chkFluidBlood.Padding = New System.Windows.Forms.Padding(1)
        Me.chkFluidBlood.ReadOnly = False
        Me.chkFluidBlood.Size = New System.Drawing.Size(55, 19)
        Me.chkFluidBlood.TabIndex = 1
        Me.chkFluidBlood.Text = "Blood"
        Me.chkFluidBlood.UseVisualStyleBackColor = True
        Me.chkFluidBlood.Value = Nothing
        Me.chkFluidBlood.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkFluidBlood.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkFluidClear
        '
        Me.chkFluidClear.AutoSize = True
        Me.chkFluidClear.BackColor = System.Drawing.Color.Transparent
        Me.chkFluidClear.BorderColor = System.Drawing.Color.Transparent
        Me.chkFluidClear.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkFluidClear.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFluidClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFluidClear.ForeColor = System.Drawing.Color.Black
        Me.chkFluidClear.Location = New System.Drawing.Point(50, 19)
        Me.chkFluidClear.Name = "chkFluidClear"
        Me.chkFluidClear.Padding = New System.Windows.Forms.Padding(1)
        Me.chkFluidClear.ReadOnly = False
        Me.chkFluidClear.Size = New System.Drawing.Size(52, 19)
        Me.chkFluidClear.TabIndex = 0
        Me.chkFluidClear.Text = "Clear"
        Me.chkFluidClear.UseVisualStyleBackColor = True
        Me.chkFluidClear.Value = Nothing
        Me.chkFluidClear.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkFluidClear.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.IsoLabel34)
        Me.GroupBox7.Controls.Add(Me.txtApgar10Min)
        Me.GroupBox7.Controls.Add(Me.IsoLabel33)
        Me.GroupBox7.Controls.Add(Me.txtApgar5Min)
        Me.GroupBox7.Controls.Add(Me.IsoLabel32)
        Me.GroupBox7.Controls.Add(Me.txtApgar1Min)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(216, 133)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(125, 97)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Apgar Scores"
        '
        'IsoLabel34
        '
        Me.IsoLabel34.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel34.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel34.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel34.Location = New System.Drawing.Point(18, 69)
        Me.IsoLabel34.Name = "IsoLabel34"
        Me.IsoLabel34.Size = New System.Drawing.Size(56, 14)
        Me.IsoLabel34.TabIndex = 137
        Me.IsoLabel34.Tag = Nothing
        Me.IsoLabel34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel34.Value = "10 minute:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel34.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel34.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtApgar10Min
        '
        Me.txtApgar10Min.BackColor = System.Drawing.Color.White
        Me.txtApgar10Min.DecimalPlaces = 1
        Me.txtApgar10Min.FieldBoundTo = Nothing
        Me.txtApgar10Min.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApgar10Min.Location = New System.Drawing.Point(75, 67)
        Me.txtApgar10Min.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtApgar10Min.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtApgar10Min.Name = "txtApgar10Min"
        Me.txtApgar10Min.ReadOnly = False
        Me.txtApgar10Min.ShowSpinnerButtons = True
        Me.txtApgar10Min.Size = New System.Drawing.Size(39, 18)
        Me.txtApgar10Min.TabIndex = 2
        Me.txtApgar10Min.Value = resources.GetObject("txtApgar10Min.Value")
        '
        'IsoLabel33
        '
        Me.IsoLabel33.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel33.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel33.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel33.Location = New System.Drawing.Point(19, 46)
        Me.IsoLabel33.Name = "IsoLabel33"
        Me.IsoLabel33.Size = New System.Drawing.Size(56, 14)
        Me.IsoLabel33.TabIndex = 135
        Me.IsoLabel33.Tag = Nothing
        Me.IsoLabel33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel33.Value = "5 minute:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel33.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel33.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtApgar5Min
        '
        Me.txtApgar5Min.BackColor = System.Drawing.Color.White
        Me.txtApgar5Min.DecimalPlaces = 1
        Me.txtApgar5Min.FieldBoundTo = Nothing
        Me.txtApgar5Min.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApgar5Min.Location = New System.Drawing.Point(76, 44)
        Me.txtApgar5Min.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtApgar5Min.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtApgar5Min.Name = "txtApgar5Min"
        Me.txtApgar5Min.ReadOnly = False
        Me.txtApgar5Min.ShowSpinnerButtons = True
        Me.txtApgar5Min.Size = New System.Drawing.Size(38, 18)
        Me.txtApgar5Min.TabIndex = 1
        Me.txtApgar5Min.Value = resources.GetObject("txtApgar5Min.Value")
        '
        'IsoLabel32
        '
        Me.IsoLabel32.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel32.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel32.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel32.Location = New System.Drawing.Point(18, 22)
        Me.IsoLabel32.Name = "IsoLabel32"
        Me.IsoLabel32.Size = New System.Drawing.Size(56, 14)
        Me.IsoLabel32.TabIndex = 133
        Me.IsoLabel32.Tag = Nothing
        Me.IsoLabel32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel32.Value = "1 minute:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel32.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel32.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtApgar1Min
        '
        Me.txtApgar1Min.BackColor = System.Drawing.Color.White
        Me.txtApgar1Min.DecimalPlaces = 1
        Me.txtApgar1Min.FieldBoundTo = Nothing
        Me.txtApgar1Min.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApgar1Min.Location = New System.Drawing.Point(75, 20)
        Me.txtApgar1Min.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtApgar1Min.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtApgar1Min.Name = "txtApgar1Min"
        Me.txtApgar1Min.ReadOnly = False
        Me.txtApgar1Min.ShowSpinnerButtons = True
        Me.txtApgar1Min.Size = New System.Drawing.Size(39, 18)
        Me.txtApgar1Min.TabIndex = 0
        Me.txtApgar1Min.Value = resources.GetObject("txtApgar1Min.Value")
        '
        'grpDeliveryMethod
        '
        Me.grpDeliveryMethod.BackColor = System.Drawing.Color.Transparent
        Me.grpDeliveryMethod.Controls.Add(Me.rbNotYetSpecified)
        Me.grpDeliveryMethod.Controls.Add(Me.rbEmergCsect)
        Me.grpDeliveryMethod.Controls.Add(Me.rbCsection)
        Me.grpDeliveryMethod.Controls.Add(Me.rvVaginal)
        Me.grpDeliveryMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpDeliveryMethod.Location = New System.Drawing.Point(35, 351)
        Me.grpDeliveryMethod.Name = "grpDeliveryMethod"
        Me.grpDeliveryMethod.Size = New System.Drawing.Size(154, 124)
        Me.grpDeliveryMethod.TabIndex = 6
        Me.grpDeliveryMethod.TabStop = False
        Me.grpDeliveryMethod.Text = "Delivery Method"
        '
        'rbNotYetSpecified
        '
        Me.rbNotYetSpecified.AutoSize = True
        Me.rbNotYetSpecified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNotYetSpecified.ForeColor = System.Drawing.Color.Black
        Me.rbNotYetSpecified.Location = New System.Drawing.Point(15, 95)
        Me.rbNotYetSpecified.Name = "rbNotYetSpecified"
        Me.rbNotYetSpecified.Size = New System.Drawing.Size(108, 17)
        Me.rbNotYetSpecified.TabIndex = 3
        Me.rbNotYetSpecified.TabStop = True
        Me.rbNotYetSpecified.Text = "Not Yet Specified"
        '
        'rbEmergCsect
        '
        Me.rbEmergCsect.AutoSize = True
        Me.rbEmergCsect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbEmergCsect.ForeColor = System.Drawing.Color.Black
        Me.rbEmergCsect.Location = New System.Drawing.Point(15, 72)
        Me.rbEmergCsect.Name = "rbEmergCsect"
        Me.rbEmergCsect.Size = New System.Drawing.Size(88, 17)
        Me.rbEmergCsect.TabIndex = 2
        Me.rbEmergCsect.TabStop = True
        Me.rbEmergCsect.Text = "Emerg C-sect"
        '
        'rbCsection
        '
        Me.rbCsection.AutoSize = True
        Me.rbCsection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCsection.ForeColor = System.Drawing.Color.Black
        Me.rbCsection.Location = New System.Drawing.Point(15, 49)
        Me.rbCsection.Name = "rbCsection"
        Me.rbCsection.Size = New System.Drawing.Size(69, 17)
        Me.rbCsection.TabIndex = 1
        Me.rbCsection.TabStop = True
        Me.rbCsection.Text = "C-section"
        '
        'rvVaginal
        '
        Me.rvVaginal.AutoSize = True
        Me.rvVaginal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rvVaginal.ForeColor = System.Drawing.Color.Black
        Me.rvVaginal.Location = New System.Drawing.Point(15, 26)
        Me.rvVaginal.Name = "rvVaginal"
        Me.rvVaginal.Size = New System.Drawing.Size(60, 17)
        Me.rvVaginal.TabIndex = 0
        Me.rvVaginal.TabStop = True
        Me.rvVaginal.Text = "Vaginal"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.IsoLabel29)
        Me.GroupBox5.Controls.Add(Me.IsoLabel30)
        Me.GroupBox5.Controls.Add(Me.txtBirthHeadCircIN)
        Me.GroupBox5.Controls.Add(Me.txtBirthHeadCircCM)
        Me.GroupBox5.Controls.Add(Me.IsoLabel31)
        Me.GroupBox5.Controls.Add(Me.rbBirthHeadCircOpt2)
        Me.GroupBox5.Controls.Add(Me.rbBirthHeadCircOpt1)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(216, 30)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(143, 92)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Birth Head Circ"
        '
        'IsoLabel29
        '
        Me.IsoLabel29.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel29.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel29.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel29.Location = New System.Drawing.Point(102, 27)
        Me.IsoLabel29.Name = "IsoLabel29"
        Me.IsoLabel29.Size = New System.Drawing.Size(23, 14)
        Me.IsoLabel29.TabIndex = 1
        Me.IsoLabel29.Tag = Nothing
        Me.IsoLabel29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel29.Value = "cm"
        Me.IsoLabel29.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel29.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel30
        '
        Me.IsoLabel30.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel30.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel30.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel30.Location = New System.Drawing.Point(101, 64)
        Me.IsoLabel30.Name = "IsoLabel30"
        Me.IsoLabel30.Size = New System.Drawing.Size(52, 14)
        Me.IsoLabel30.TabIndex = 3
        Me.IsoLabel30.Tag = Nothing
        Me.IsoLabel30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel30.Value = "inches"
        Me.IsoLabel30.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel30.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtBirthHeadCircIN
        '
        Me.txtBirthHeadCircIN.BackColor = System.Drawing.Color.White
        Me.txtBirthHeadCircIN.DecimalPlaces = 2
        Me.txtBirthHeadCircIN.FieldBoundTo = Nothing
        Me.txtBirthHeadCircIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthHeadCircIN.Location = New System.Drawing.Point(37, 62)
        Me.txtBirthHeadCircIN.MaxValue = New Decimal(New Integer() {22, 0, 0, 0})
        Me.txtBirthHeadCircIN.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthHeadCircIN.Name = "txtBirthHeadCircIN"
        Me.txtBirthHeadCircIN.ReadOnly = False
        Me.txtBirthHeadCircIN.ShowSpinnerButtons = True
        Me.txtBirthHeadCircIN.Size = New System.Drawing.Size(63, 18)
        Me.txtBirthHeadCircIN.TabIndex = 3
        Me.txtBirthHeadCircIN.Value = resources.GetObject("txtBirthHeadCircIN.Value")
        '
        'txtBirthHeadCircCM
        '
        Me.txtBirthHeadCircCM.BackColor = System.Drawing.Color.White
        Me.txtBirthHeadCircCM.DecimalPlaces = 0
        Me.txtBirthHeadCircCM.FieldBoundTo = Nothing
        Me.txtBirthHeadCircCM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthHeadCircCM.Location = New System.Drawing.Point(37, 24)
        Me.txtBirthHeadCircCM.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtBirthHeadCircCM.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthHeadCircCM.Name = "txtBirthHeadCircCM"
        Me.txtBirthHeadCircCM.ReadOnly = False
        Me.txtBirthHeadCircCM.ShowSpinnerButtons = True
        Me.txtBirthHeadCircCM.Size = New System.Drawing.Size(63, 18)
        Me.txtBirthHeadCircCM.TabIndex = 1
        Me.txtBirthHeadCircCM.Value = resources.GetObject("txtBirthHeadCircCM.Value")
        '
        'IsoLabel31
        '
        Me.IsoLabel31.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel31.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel31.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel31.Location = New System.Drawing.Point(44, 43)
        Me.IsoLabel31.Name = "IsoLabel31"
        Me.IsoLabel31.Size = New System.Drawing.Size(23, 14)
        Me.IsoLabel31.TabIndex = 130
        Me.IsoLabel31.Tag = Nothing
        Me.IsoLabel31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel31.Value = "or"
        Me.IsoLabel31.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel31.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'rbBirthHeadCircOpt2
        '
        Me.rbBirthHeadCircOpt2.AutoSize = True
        Me.rbBirthHeadCircOpt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBirthHeadCircOpt2.ForeColor = System.Drawing.Color.Black
        Me.rbBirthHeadCircOpt2.Location = New System.Drawing.Point(17, 64)
        Me.rbBirthHeadCircOpt2.Name = "rbBirthHeadCircOpt2"
        Me.rbBirthHeadCircOpt2.Size = New System.Drawing.Size(14, 13)
        Me.rbBirthHeadCircOpt2.TabIndex = 2
        '
        'rbBirthHeadCircOpt1
        '
        Me.rbBirthHeadCircOpt1.AutoSize = True
        Me.rbBirthHeadCircOpt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBirthHeadCircOpt1.ForeColor = System.Drawing.Color.Black
        Me.rbBirthHeadCircOpt1.Location = New System.Drawing.Point(17, 26)
        Me.rbBirthHeadCircOpt1.Name = "rbBirthHeadCircOpt1"
        Me.rbBirthHeadCircOpt1.Size = New System.Drawing.Size(14, 13)
        Me.rbBirthHeadCircOpt1.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.IsoLabel26)
        Me.GroupBox4.Controls.Add(Me.IsoLabel27)
        Me.GroupBox4.Controls.Add(Me.txtBirthLengthIN)
        Me.GroupBox4.Controls.Add(Me.txtBirthLengthCM)
        Me.GroupBox4.Controls.Add(Me.IsoLabel28)
        Me.GroupBox4.Controls.Add(Me.rbBirthLengthOpt2)
        Me.GroupBox4.Controls.Add(Me.rbBirthLengthOpt1)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(33, 30)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(145, 92)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Birth Length"
        '
        'IsoLabel26
        '
        Me.IsoLabel26.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel26.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel26.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel26.Location = New System.Drawing.Point(102, 27)
        Me.IsoLabel26.Name = "IsoLabel26"
        Me.IsoLabel26.Size = New System.Drawing.Size(32, 14)
        Me.IsoLabel26.TabIndex = 1
        Me.IsoLabel26.Tag = Nothing
        Me.IsoLabel26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel26.Value = "cm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel26.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel26.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel27
        '
        Me.IsoLabel27.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel27.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel27.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel27.Location = New System.Drawing.Point(101, 64)
        Me.IsoLabel27.Name = "IsoLabel27"
        Me.IsoLabel27.Size = New System.Drawing.Size(47, 14)
        Me.IsoLabel27.TabIndex = 3
        Me.IsoLabel27.Tag = Nothing
        Me.IsoLabel27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel27.Value = "inches"
        Me.IsoLabel27.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel27.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtBirthLengthIN
        '
        Me.txtBirthLengthIN.BackColor = System.Drawing.Color.White
        Me.txtBirthLengthIN.DecimalPlaces = 2
        Me.txtBirthLengthIN.FieldBoundTo = Nothing
        Me.txtBirthLengthIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthLengthIN.Location = New System.Drawing.Point(37, 62)
        Me.txtBirthLengthIN.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtBirthLengthIN.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthLengthIN.Name = "txtBirthLengthIN"
        Me.txtBirthLengthIN.ReadOnly = False
        Me.txtBirthLengthIN.ShowSpinnerButtons = True
        Me.txtBirthLengthIN.Size = New System.Drawing.Size(63, 18)
        Me.txtBirthLengthIN.TabIndex = 3
        Me.txtBirthLengthIN.Value = resources.GetObject("txtBirthLengthIN.Value")
        '
        'txtBirthLengthCM
        '
        Me.txtBirthLengthCM.BackColor = System.Drawing.Color.White
        Me.txtBirthLengthCM.DecimalPlaces = 2
        Me.txtBirthLengthCM.FieldBoundTo = Nothing
        Me.txtBirthLengthCM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBirthLengthCM.Location = New System.Drawing.Point(37, 24)
        Me.txtBirthLengthCM.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtBirthLengthCM.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtBirthLengthCM.Name = "txtBirthLengthCM"
        Me.txtBirthLengthCM.ReadOnly = False
        Me.txtBirthLengthCM.ShowSpinnerButtons = True
        Me.txtBirthLengthCM.Size = New System.Drawing.Size(63, 18)
        Me.txtBirthLengthCM.TabIndex = 1
        Me.txtBirthLengthCM.Value = resources.GetObject("txtBirthLengthCM.Value")
        '
        'IsoLabel28
        '
        Me.IsoLabel28.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel28.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel28.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel28.Location = New System.Drawing.Point(44, 43)
        Me.IsoLabel28.Name = "IsoLabel28"
        Me.IsoLabel28.Size = New System.Drawing.Size(23, 14)
        Me.IsoLabel28.TabIndex = 130
        Me.IsoLabel28.Tag = Nothing
        Me.IsoLabel28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel28.Value = "or"
        Me.IsoLabel28.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel28.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'rbBirthLengthOpt2
        '
        Me.rbBirthLengthOpt2.AutoSize = True
        Me.rbBirthLengthOpt2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBirthLengthOpt2.ForeColor = System.Drawing.Color.Black
        Me.rbBirthLengthOpt2.Location = New System.Drawing.Point(17, 64)
        Me.rbBirthLengthOpt2.Name = "rbBirthLengthOpt2"
        Me.rbBirthLengthOpt2.Size = New System.Drawing.Size(14, 13)
        Me.rbBirthLengthOpt2.TabIndex = 2
        '
        'rbBirthLengthOpt1
        '
        Me.rbBirthLengthOpt1.AutoSize = True
        Me.rbBirthLengthOpt1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBirthLengthOpt1.ForeColor = System.Drawing.Color.Black
        Me.rbBirthLengthOpt1.Location = New System.Drawing.Point(17, 26)
        Me.rbBirthLengthOpt1.Name = "rbBirthLengthOpt1"
        Me.rbBirthLengthOpt1.Size = New System.Drawing.Size(14, 13)
        Me.rbBirthLengthOpt1.TabIndex = 0
        '
        'IsoLabel14
        '
        Me.IsoLabel14.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel14.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel14.Location = New System.Drawing.Point(694, 42)
        Me.IsoLabel14.Name = "IsoLabel14"
        Me.IsoLabel14.Size = New System.Drawing.Size(79, 15)
        Me.IsoLabel14.TabIndex = 126
        Me.IsoLabel14.Tag = Nothing
        Me.IsoLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel14.Value = "Language:"
        Me.IsoLabel14.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel14.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDBLanguage
        '
        Me.cmbDBLanguage.AllowSpinLoop = False
        Me.cmbDBLanguage.BackColor = System.Drawing.Color.White
        Me.cmbDBLanguage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBLanguage.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDBLanguage.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBLanguage.GapHeight = 0
        Me.cmbDBLanguage.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBLanguage.ItemsDisplayMember = ""
        Me.cmbDBLanguage.ItemsValueMember = ""
        Me.cmbDBLanguage.Location = New System.Drawing.Point(774, 40)
        Me.cmbDBLanguage.Name = "cmbDBLanguage"
        Me.cmbDBLanguage.Size = New System.Drawing.Size(121, 18)
        Me.cmbDBLanguage.TabIndex = 8
        Me.cmbDBLanguage.Tag = Nothing
        Me.cmbDBLanguage.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel13
        '
        Me.IsoLabel13.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel13.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel13.Location = New System.Drawing.Point(694, 75)
        Me.IsoLabel13.Name = "IsoLabel13"
        Me.IsoLabel13.Size = New System.Drawing.Size(79, 15)
        Me.IsoLabel13.TabIndex = 124
        Me.IsoLabel13.Tag = Nothing
        Me.IsoLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel13.Value = "Ethnicity:"
        Me.IsoLabel13.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel13.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDBEthnicity
        '
        Me.cmbDBEthnicity.AllowSpinLoop = False
        Me.cmbDBEthnicity.BackColor = System.Drawing.Color.White
        Me.cmbDBEthnicity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBEthnicity.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDBEthnicity.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBEthnicity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBEthnicity.GapHeight = 0
        Me.cmbDBEthnicity.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBEthnicity.ItemsDisplayMember = ""
        Me.cmbDBEthnicity.ItemsValueMember = ""
        Me.cmbDBEthnicity.Location = New System.Drawing.Point(774, 73)
        Me.cmbDBEthnicity.Name = "cmbDBEthnicity"
        Me.cmbDBEthnicity.Size = New System.Drawing.Size(121, 18)
        Me.cmbDBEthnicity.TabIndex = 9
    End Sub

End Class

End Namespace
