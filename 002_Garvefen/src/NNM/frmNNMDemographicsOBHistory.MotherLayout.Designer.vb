Namespace NNM
Partial Class frmNNMDemographicsOBHistory
    Inherits Garvefen.NNM.frmNNMPtBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNNMDemographicsOBHistory))
        Me.dtLaborOnsetDate.EditFormat.NullText = "__/__/__"
        Me.dtLaborOnsetDate.EditMask = "m#/d#/##"
        Me.dtLaborOnsetDate.EmptyAsNull = True
        Me.dtLaborOnsetDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.dtLaborOnsetDate.ErrorInfo.ShowErrorMessage = False
        Me.dtLaborOnsetDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtLaborOnsetDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtLaborOnsetDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtLaborOnsetDate.Location = New System.Drawing.Point(158, 398)
        Me.dtLaborOnsetDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtLaborOnsetDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtLaborOnsetDate.Name = "dtLaborOnsetDate"
        Me.dtLaborOnsetDate.NullText = "__/__/__"
        Me.dtLaborOnsetDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtLaborOnsetDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True)})
        Me.dtLaborOnsetDate.Size = New System.Drawing.Size(91, 18)
        Me.dtLaborOnsetDate.TabIndex = 20
        Me.dtLaborOnsetDate.Tag = Nothing
        Me.dtLaborOnsetDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtLMP
        '
        Me.dtLMP.AllowSpinLoop = False
        Me.dtLMP.BackColor = System.Drawing.Color.White
        Me.dtLMP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtLMP.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtLMP.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtLMP.Calendar.ShowClearButton = False
        Me.dtLMP.Calendar.ShowTodayButton = False
        Me.dtLMP.Calendar.ShowTodayCircle = False
        Me.dtLMP.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.dtLMP.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtLMP.CustomFormat = "MM/dd/yy"
        Me.dtLMP.DateTimeInput = False
        Me.dtLMP.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtLMP.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtLMP.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtLMP.DisplayFormat.NullText = "__/__/__"
        Me.dtLMP.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtLMP.EditFormat.EmptyAsNull = False
        Me.dtLMP.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtLMP.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtLMP.EditFormat.NullText = "__/__/__"
        Me.dtLMP.EditMask = "m#/d#/##"
        Me.dtLMP.EmptyAsNull = True
        Me.dtLMP.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.dtLMP.ErrorInfo.ShowErrorMessage = False
        Me.dtLMP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtLMP.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtLMP.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtLMP.Location = New System.Drawing.Point(780, 190)
        Me.dtLMP.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtLMP.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtLMP.Name = "dtLMP"
        Me.dtLMP.NullText = "__/__/__"
        Me.dtLMP.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtLMP.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True)})
        Me.dtLMP.Size = New System.Drawing.Size(91, 18)
        Me.dtLMP.TabIndex = 12
        Me.dtLMP.Tag = Nothing
        Me.dtLMP.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel53
        '
        Me.IsoLabel53.AutoSize = True
        Me.IsoLabel53.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel53.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel53.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel53.Location = New System.Drawing.Point(646, 193)
        Me.IsoLabel53.Name = "IsoLabel53"
        Me.IsoLabel53.Size = New System.Drawing.Size(134, 13)
        Me.IsoLabel53.TabIndex = 169
        Me.IsoLabel53.Tag = Nothing
        Me.IsoLabel53.Value = "Last Menstrual Period:"
        Me.IsoLabel53.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel53.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel54
        '
        Me.IsoLabel54.AutoSize = True
        Me.IsoLabel54.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel54.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel54.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel54.Location = New System.Drawing.Point(835, 44)
        Me.IsoLabel54.Name = "IsoLabel54"
        Me.IsoLabel54.Size = New System.Drawing.Size(98, 13)
        Me.IsoLabel54.TabIndex = 167
        Me.IsoLabel54.Tag = Nothing
        Me.IsoLabel54.Value = "Age at Delivery:"
        Me.IsoLabel54.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel54.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMotherAgeAtDelivery
        '
        Me.txtMotherAgeAtDelivery.BackColor = System.Drawing.Color.White
        Me.txtMotherAgeAtDelivery.DecimalPlaces = 1
        Me.txtMotherAgeAtDelivery.FieldBoundTo = Nothing
        Me.txtMotherAgeAtDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotherAgeAtDelivery.Location = New System.Drawing.Point(864, 62)
        Me.txtMotherAgeAtDelivery.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtMotherAgeAtDelivery.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMotherAgeAtDelivery.Name = "txtMotherAgeAtDelivery"
        Me.txtMotherAgeAtDelivery.ReadOnly = False
        Me.txtMotherAgeAtDelivery.ShowSpinnerButtons = True
        Me.txtMotherAgeAtDelivery.Size = New System.Drawing.Size(39, 18)
        Me.txtMotherAgeAtDelivery.TabIndex = 2
        Me.txtMotherAgeAtDelivery.Value = CType(resources.GetObject("txtMotherAgeAtDelivery.Value"), Object)
        '
        'IsoLabel51
        '
        Me.IsoLabel51.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel51.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel51.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel51.Location = New System.Drawing.Point(362, 192)
        Me.IsoLabel51.Name = "IsoLabel51"
        Me.IsoLabel51.Size = New System.Drawing.Size(23, 14)
        Me.IsoLabel51.TabIndex = 164
        Me.IsoLabel51.Tag = Nothing
        Me.IsoLabel51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel51.Value = "L:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel51.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel51.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtLiving
        '
        Me.txtLiving.BackColor = System.Drawing.Color.White
        Me.txtLiving.DecimalPlaces = 1
        Me.txtLiving.FieldBoundTo = Nothing
        Me.txtLiving.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLiving.Location = New System.Drawing.Point(385, 190)
        Me.txtLiving.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtLiving.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLiving.Name = "txtLiving"
        Me.txtLiving.ReadOnly = False
        Me.txtLiving.ShowSpinnerButtons = True
        Me.txtLiving.Size = New System.Drawing.Size(39, 18)
        Me.txtLiving.TabIndex = 9
        Me.txtLiving.Value = CType(resources.GetObject("txtLiving.Value"), Object)
        '
        'IsoLabel52
        '
        Me.IsoLabel52.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel52.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel52.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel52.Location = New System.Drawing.Point(296, 192)
        Me.IsoLabel52.Name = "IsoLabel52"
        Me.IsoLabel52.Size = New System.Drawing.Size(26, 14)
        Me.IsoLabel52.TabIndex = 162
        Me.IsoLabel52.Tag = Nothing
        Me.IsoLabel52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel52.Value = "A:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel52.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel52.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAbortions
        '
        Me.txtAbortions.BackColor = System.Drawing.Color.White
        Me.txtAbortions.DecimalPlaces = 1
        Me.txtAbortions.FieldBoundTo = Nothing
        Me.txtAbortions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAbortions.Location = New System.Drawing.Point(322, 190)
        Me.txtAbortions.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtAbortions.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAbortions.Name = "txtAbortions"
        Me.txtAbortions.ReadOnly = False
        Me.txtAbortions.ShowSpinnerButtons = True
        Me.txtAbortions.Size = New System.Drawing.Size(38, 18)
        Me.txtAbortions.TabIndex = 8
        Me.txtAbortions.Value = CType(resources.GetObject("txtAbortions.Value"), Object)
        '
        'IsoLabel50
        '
        Me.IsoLabel50.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel50.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel50.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel50.Location = New System.Drawing.Point(121, 192)
        Me.IsoLabel50.Name = "IsoLabel50"
        Me.IsoLabel50.Size = New System.Drawing.Size(37, 14)
        Me.IsoLabel50.TabIndex = 5
        Me.IsoLabel50.Tag = Nothing
        Me.IsoLabel50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel50.Value = "Para" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel50.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel50.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel47
        '
        Me.IsoLabel47.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel47.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel47.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel47.Location = New System.Drawing.Point(232, 192)
        Me.IsoLabel47.Name = "IsoLabel47"
        Me.IsoLabel47.Size = New System.Drawing.Size(23, 14)
        Me.IsoLabel47.TabIndex = 159
        Me.IsoLabel47.Tag = Nothing
        Me.IsoLabel47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel47.Value = "P:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel47.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel47.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPrematures
        '
        Me.txtPrematures.BackColor = System.Drawing.Color.White
        Me.txtPrematures.DecimalPlaces = 1
        Me.txtPrematures.FieldBoundTo = Nothing
        Me.txtPrematures.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrematures.Location = New System.Drawing.Point(255, 190)
        Me.txtPrematures.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtPrematures.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPrematures.Name = "txtPrematures"
        Me.txtPrematures.ReadOnly = False
        Me.txtPrematures.ShowSpinnerButtons = True
        Me.txtPrematures.Size = New System.Drawing.Size(39, 18)
        Me.txtPrematures.TabIndex = 7
        Me.txtPrematures.Value = CType(resources.GetObject("txtPrematures.Value"), Object)
        '
        'IsoLabel48
        '
        Me.IsoLabel48.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel48.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel48.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel48.Location = New System.Drawing.Point(165, 192)
        Me.IsoLabel48.Name = "IsoLabel48"
        Me.IsoLabel48.Size = New System.Drawing.Size(26, 14)
        Me.IsoLabel48.TabIndex = 157
        Me.IsoLabel48.Tag = Nothing
        Me.IsoLabel48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel48.Value = "F:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel48.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel48.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFullTerms
        '
        Me.txtFullTerms.BackColor = System.Drawing.Color.White
        Me.txtFullTerms.DecimalPlaces = 1
        Me.txtFullTerms.FieldBoundTo = Nothing
        Me.txtFullTerms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFullTerms.Location = New System.Drawing.Point(191, 190)
        Me.txtFullTerms.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtFullTerms.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFullTerms.Name = "txtFullTerms"
        Me.txtFullTerms.ReadOnly = False
        Me.txtFullTerms.ShowSpinnerButtons = True
        Me.txtFullTerms.Size = New System.Drawing.Size(38, 18)
        Me.txtFullTerms.TabIndex = 6
        Me.txtFullTerms.Value = CType(resources.GetObject("txtFullTerms.Value"), Object)
        '
        'IsoLabel49
        '
        Me.IsoLabel49.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel49.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel49.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel49.Location = New System.Drawing.Point(19, 192)
        Me.IsoLabel49.Name = "IsoLabel49"
        Me.IsoLabel49.Size = New System.Drawing.Size(56, 14)
        Me.IsoLabel49.TabIndex = 155
        Me.IsoLabel49.Tag = Nothing
        Me.IsoLabel49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel49.Value = "Gravida:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel49.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel49.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtGravida
        '
        Me.txtGravida.BackColor = System.Drawing.Color.White
        Me.txtGravida.DecimalPlaces = 1
        Me.txtGravida.FieldBoundTo = Nothing
        Me.txtGravida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGravida.Location = New System.Drawing.Point(76, 190)
        Me.txtGravida.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtGravida.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtGravida.Name = "txtGravida"
        Me.txtGravida.ReadOnly = False
        Me.txtGravida.ShowSpinnerButtons = True
        Me.txtGravida.Size = New System.Drawing.Size(39, 18)
        Me.txtGravida.TabIndex = 5
        Me.txtGravida.Value = CType(resources.GetObject("txtGravida.Value"), Object)
        '
        'cmbMotherBloodRh
        '
        Me.cmbMotherBloodRh.AllowSpinLoop = False
        Me.cmbMotherBloodRh.BackColor = System.Drawing.Color.White
        Me.cmbMotherBloodRh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbMotherBloodRh.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbMotherBloodRh.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbMotherBloodRh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMotherBloodRh.GapHeight = 0
        Me.cmbMotherBloodRh.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbMotherBloodRh.Items.Add("")
        Me.cmbMotherBloodRh.Items.Add("+")
        Me.cmbMotherBloodRh.Items.Add("-")
        Me.cmbMotherBloodRh.ItemsDisplayMember = ""
        Me.cmbMotherBloodRh.ItemsValueMember = ""
        Me.cmbMotherBloodRh.Location = New System.Drawing.Point(563, 190)
        Me.cmbMotherBloodRh.Name = "cmbMotherBloodRh"
        Me.cmbMotherBloodRh.Size = New System.Drawing.Size(33, 18)
        Me.cmbMotherBloodRh.TabIndex = 11
        Me.cmbMotherBloodRh.Tag = Nothing
        Me.cmbMotherBloodRh.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel44
        '
        Me.IsoLabel44.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel44.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel44.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel44.Location = New System.Drawing.Point(554, 176)
        Me.IsoLabel44.Name = "IsoLabel44"
        Me.IsoLabel44.Size = New System.Drawing.Size(28, 13)
        Me.IsoLabel44.TabIndex = 152
        Me.IsoLabel44.Tag = Nothing
        Me.IsoLabel44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel44.Value = "Rh"
        Me.IsoLabel44.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel44.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel45
        '
        Me.IsoLabel45.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel45.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel45.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel45.Location = New System.Drawing.Point(500, 176)
        Me.IsoLabel45.Name = "IsoLabel45"
        Me.IsoLabel45.Size = New System.Drawing.Size(40, 13)
        Me.IsoLabel45.TabIndex = 151
        Me.IsoLabel45.Tag = Nothing
        Me.IsoLabel45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel45.Value = "Type"
        Me.IsoLabel45.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel45.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbMotherBloodType
        '
        Me.cmbMotherBloodType.AllowSpinLoop = False
        Me.cmbMotherBloodType.BackColor = System.Drawing.Color.White
        Me.cmbMotherBloodType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbMotherBloodType.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbMotherBloodType.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbMotherBloodType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMotherBloodType.GapHeight = 0
        Me.cmbMotherBloodType.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbMotherBloodType.Items.Add("")
        Me.cmbMotherBloodType.Items.Add("A")
        Me.cmbMotherBloodType.Items.Add("B")
        Me.cmbMotherBloodType.Items.Add("AB")
        Me.cmbMotherBloodType.Items.Add("O")
        Me.cmbMotherBloodType.ItemsDisplayMember = ""
        Me.cmbMotherBloodType.ItemsValueMember = ""
        Me.cmbMotherBloodType.Location = New System.Drawing.Point(509, 190)
        Me.cmbMotherBloodType.Name = "cmbMotherBloodType"
        Me.cmbMotherBloodType.Size = New System.Drawing.Size(45, 18)
        Me.cmbMotherBloodType.TabIndex = 10
        Me.cmbMotherBloodType.Tag = Nothing
        Me.cmbMotherBloodType.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel46
        '
        Me.IsoLabel46.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel46.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel46.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel46.Location = New System.Drawing.Point(468, 193)
        Me.IsoLabel46.Name = "IsoLabel46"
        Me.IsoLabel46.Size = New System.Drawing.Size(40, 13)
        Me.IsoLabel46.TabIndex = 150
        Me.IsoLabel46.Tag = Nothing
        Me.IsoLabel46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel46.Value = "Blood:"
        Me.IsoLabel46.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel46.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMotherSSN
        '
        Me.txtMotherSSN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMotherSSN.BackColor = System.Drawing.Color.White
        Me.txtMotherSSN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMotherSSN.CustomFormat = "000-00-0000"
        Me.txtMotherSSN.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtMotherSSN.DisplayFormat.Inherit = CType(404, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtMotherSSN.DisplayFormat.NullText = "___-__-____"
        Me.txtMotherSSN.DisplayFormat.TrimStart = True
        Me.txtMotherSSN.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.txtMotherSSN.EditFormat.Inherit = CType(404, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.txtMotherSSN.EditFormat.NullText = "___-__-____"
        Me.txtMotherSSN.EditFormat.TrimStart = True
        Me.txtMotherSSN.EditMask = "000-00-0000"
        Me.txtMotherSSN.EmptyAsNull = True
        Me.txtMotherSSN.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.txtMotherSSN.ErrorInfo.ShowErrorMessage = False
        Me.txtMotherSSN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotherSSN.Location = New System.Drawing.Point(208, 153)
        Me.txtMotherSSN.Name = "txtMotherSSN"
        Me.txtMotherSSN.NullText = "___-__-____"
        Me.txtMotherSSN.ParseInfo.DateTimeStyle = C1.Win.C1Input.DateTimeStyleFlags.None
        Me.txtMotherSSN.ParseInfo.Inherit = CType(253, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.txtMotherSSN.ParseInfo.NumberStyle = C1.Win.C1Input.NumberStyleFlags.None
        Me.txtMotherSSN.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMotherSSN.Size = New System.Drawing.Size(84, 18)
        Me.txtMotherSSN.TabIndex = 4
        Me.txtMotherSSN.Tag = Nothing
        Me.txtMotherSSN.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel42
        '
        Me.IsoLabel42.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel42.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel42.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel42.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel42.Location = New System.Drawing.Point(95, 155)
        Me.IsoLabel42.Name = "IsoLabel42"
        Me.IsoLabel42.Size = New System.Drawing.Size(112, 14)
        Me.IsoLabel42.TabIndex = 147
        Me.IsoLabel42.Tag = Nothing
        Me.IsoLabel42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel42.Value = "SSN:"
        Me.IsoLabel42.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel42.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMotherMRN
        '
        Me.txtMotherMRN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMotherMRN.BackColor = System.Drawing.Color.White
        Me.txtMotherMRN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMotherMRN.EmptyAsNull = True
        Me.txtMotherMRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotherMRN.Location = New System.Drawing.Point(208, 128)
        Me.txtMotherMRN.Name = "txtMotherMRN"
        Me.txtMotherMRN.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMotherMRN.Size = New System.Drawing.Size(143, 18)
        Me.txtMotherMRN.TabIndex = 3
        Me.txtMotherMRN.Tag = Nothing
        Me.txtMotherMRN.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel43
        '
        Me.IsoLabel43.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel43.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel43.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel43.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel43.Location = New System.Drawing.Point(49, 130)
        Me.IsoLabel43.Name = "IsoLabel43"
        Me.IsoLabel43.Size = New System.Drawing.Size(158, 14)
        Me.IsoLabel43.TabIndex = 146
        Me.IsoLabel43.Tag = Nothing
        Me.IsoLabel43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel43.Value = "Medical Record Number:"
        Me.IsoLabel43.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel43.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtMotherBirthDate
        '
        Me.dtMotherBirthDate.AllowSpinLoop = False
        Me.dtMotherBirthDate.BackColor = System.Drawing.Color.White
        Me.dtMotherBirthDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtMotherBirthDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtMotherBirthDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtMotherBirthDate.Calendar.ShowClearButton = False
        Me.dtMotherBirthDate.Calendar.ShowTodayButton = False
        Me.dtMotherBirthDate.Calendar.ShowTodayCircle = False
        Me.dtMotherBirthDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.dtMotherBirthDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtMotherBirthDate.CustomFormat = "MM/dd/yy"
        Me.dtMotherBirthDate.DateTimeInput = False
        Me.dtMotherBirthDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtMotherBirthDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtMotherBirthDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtMotherBirthDate.DisplayFormat.NullText = "__/__/__"
        Me.dtMotherBirthDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtMotherBirthDate.EditFormat.EmptyAsNull = False
        Me.dtMotherBirthDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtMotherBirthDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtMotherBirthDate.EditFormat.NullText = "__/__/__"
        Me.dtMotherBirthDate.EditMask = "m#/d#/##"
        Me.dtMotherBirthDate.EmptyAsNull = True
        Me.dtMotherBirthDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.ResetValue
        Me.dtMotherBirthDate.ErrorInfo.ShowErrorMessage = False
        Me.dtMotherBirthDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtMotherBirthDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtMotherBirthDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtMotherBirthDate.Location = New System.Drawing.Point(745, 62)
        Me.dtMotherBirthDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtMotherBirthDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtMotherBirthDate.Name = "dtMotherBirthDate"
        Me.dtMotherBirthDate.NullText = "__/__/__"
        Me.dtMotherBirthDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtMotherBirthDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True)})
        Me.dtMotherBirthDate.Size = New System.Drawing.Size(91, 18)
        Me.dtMotherBirthDate.TabIndex = 1
        Me.dtMotherBirthDate.Tag = Nothing
        Me.dtMotherBirthDate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel41
        '
        Me.IsoLabel41.AutoSize = True
        Me.IsoLabel41.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel41.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel41.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel41.Location = New System.Drawing.Point(674, 65)
        Me.IsoLabel41.Name = "IsoLabel41"
        Me.IsoLabel41.Size = New System.Drawing.Size(68, 13)
        Me.IsoLabel41.TabIndex = 144
        Me.IsoLabel41.Tag = Nothing
        Me.IsoLabel41.Value = "Birth Date:"
        Me.IsoLabel41.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel41.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox9.Controls.Add(Me.txtMotherFirstName)
        Me.GroupBox9.Controls.Add(Me.txtMotherMaidenName)
        Me.GroupBox9.Controls.Add(Me.IsoLabel37)
        Me.GroupBox9.Controls.Add(Me.IsoLabel38)
        Me.GroupBox9.Controls.Add(Me.txtMotherMiddleName)
        Me.GroupBox9.Controls.Add(Me.IsoLabel39)
        Me.GroupBox9.Controls.Add(Me.txtMotherLastName)
        Me.GroupBox9.Controls.Add(Me.IsoLabel40)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(28, 22)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(621, 89)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Name:"
        '
        'txtMotherFirstName
        '
        Me.txtMotherFirstName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMotherFirstName.BackColor = System.Drawing.Color.Cyan
        Me.txtMotherFirstName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMotherFirstName.EmptyAsNull = True
        Me.txtMotherFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotherFirstName.Location = New System.Drawing.Point(58, 27)
        Me.txtMotherFirstName.Name = "txtMotherFirstName"
        Me.txtMotherFirstName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMotherFirstName.Size = New System.Drawing.Size(122, 18)
        Me.txtMotherFirstName.TabIndex = 0
        Me.txtMotherFirstName.Tag = Nothing
        Me.txtMotherFirstName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMotherMaidenName
        '
        Me.txtMotherMaidenName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMotherMaidenName.BackColor = System.Drawing.Color.White
        Me.txtMotherMaidenName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMotherMaidenName.EmptyAsNull = True
        Me.txtMotherMaidenName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotherMaidenName.Location = New System.Drawing.Point(240, 54)
        Me.txtMotherMaidenName.Name = "txtMotherMaidenName"
        Me.txtMotherMaidenName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMotherMaidenName.Size = New System.Drawing.Size(163, 18)
        Me.txtMotherMaidenName.TabIndex = 3
        Me.txtMotherMaidenName.Tag = Nothing
        Me.txtMotherMaidenName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel37
        '
        Me.IsoLabel37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel37.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel37.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel37.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel37.Location = New System.Drawing.Point(128, 56)
        Me.IsoLabel37.Name = "IsoLabel37"
        Me.IsoLabel37.Size = New System.Drawing.Size(111, 14)
        Me.IsoLabel37.TabIndex = 118
        Me.IsoLabel37.Tag = Nothing
        Me.IsoLabel37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel37.Value = "Maiden Last Name:"
        Me.IsoLabel37.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel37.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel38
        '
        Me.IsoLabel38.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel38.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel38.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel38.Location = New System.Drawing.Point(21, 30)
        Me.IsoLabel38.Name = "IsoLabel38"
        Me.IsoLabel38.Size = New System.Drawing.Size(36, 13)
        Me.IsoLabel38.TabIndex = 116
        Me.IsoLabel38.Tag = Nothing
        Me.IsoLabel38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel38.Value = "First:"
        Me.IsoLabel38.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel38.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMotherMiddleName
        '
        Me.txtMotherMiddleName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMotherMiddleName.BackColor = System.Drawing.Color.White
        Me.txtMotherMiddleName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMotherMiddleName.EmptyAsNull = True
        Me.txtMotherMiddleName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotherMiddleName.Location = New System.Drawing.Point(239, 27)
        Me.txtMotherMiddleName.Name = "txtMotherMiddleName"
        Me.txtMotherMiddleName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMotherMiddleName.Size = New System.Drawing.Size(115, 18)
        Me.txtMotherMiddleName.TabIndex = 1
        Me.txtMotherMiddleName.Tag = Nothing
        Me.txtMotherMiddleName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel39
        '
        Me.IsoLabel39.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel39.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel39.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel39.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel39.Location = New System.Drawing.Point(188, 29)
        Me.IsoLabel39.Name = "IsoLabel39"
        Me.IsoLabel39.Size = New System.Drawing.Size(50, 14)
        Me.IsoLabel39.TabIndex = 113
        Me.IsoLabel39.Tag = Nothing
        Me.IsoLabel39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel39.Value = "Middle:"
        Me.IsoLabel39.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel39.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMotherLastName
        '
        Me.txtMotherLastName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMotherLastName.BackColor = System.Drawing.Color.Cyan
        Me.txtMotherLastName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMotherLastName.EmptyAsNull = True
        Me.txtMotherLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotherLastName.Location = New System.Drawing.Point(403, 27)
        Me.txtMotherLastName.Name = "txtMotherLastName"
        Me.txtMotherLastName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMotherLastName.Size = New System.Drawing.Size(195, 18)
        Me.txtMotherLastName.TabIndex = 2
        Me.txtMotherLastName.Tag = Nothing
        Me.txtMotherLastName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel40
        '
        Me.IsoLabel40.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel40.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel40.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel40.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel40.Location = New System.Drawing.Point(366, 29)
        Me.IsoLabel40.Name = "IsoLabel40"
        Me.IsoLabel40.Size = New System.Drawing.Size(37, 14)
        Me.IsoLabel40.TabIndex = 111
        Me.IsoLabel40.Tag = Nothing
        Me.IsoLabel40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel40.Value = "Last:"
        Me.IsoLabel40.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel40.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNext3
        '
        Me.cmdNext3.Location = New System.Drawing.Point(879, 447)
        Me.cmdNext3.Name = "cmdNext3"
        Me.cmdNext3.Size = New System.Drawing.Size(75, 21)
        Me.cmdNext3.TabIndex = 25
        Me.cmdNext3.Text = "Next >>"
        Me.cmdNext3.UseVisualStyleBackColor = True
        Me.cmdNext3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNext3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdFindPrimaryOB
        '
        Me.cmdFindPrimaryOB.Image = CType(resources.GetObject("cmdFindPrimaryOB.Image"), System.Drawing.Image)
        Me.cmdFindPrimaryOB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFindPrimaryOB.Location = New System.Drawing.Point(813, 265)
        Me.cmdFindPrimaryOB.Name = "cmdFindPrimaryOB"
        Me.cmdFindPrimaryOB.Size = New System.Drawing.Size(24, 23)
        Me.cmdFindPrimaryOB.TabIndex = 138
        Me.cmdFindPrimaryOB.UseVisualStyleBackColor = True
        Me.cmdFindPrimaryOB.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblPrimaryOB
        '
        Me.lblPrimaryOB.BackColor = System.Drawing.Color.Transparent
        Me.lblPrimaryOB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPrimaryOB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrimaryOB.ForeColor = System.Drawing.Color.Navy
        Me.lblPrimaryOB.Location = New System.Drawing.Point(628, 290)
        Me.lblPrimaryOB.Name = "lblPrimaryOB"
        Me.lblPrimaryOB.Size = New System.Drawing.Size(245, 21)
        Me.lblPrimaryOB.TabIndex = 140
        Me.lblPrimaryOB.Tag = Nothing
        Me.lblPrimaryOB.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblPrimaryOB.Value = "Primary OB"
        Me.lblPrimaryOB.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.AutoSize = True
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(617, 270)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(90, 13)
        Me.IsoLabel4.TabIndex = 139
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Primary OB ID:"
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPrimaryOBID
        '
        Me.txtPrimaryOBID.BackColor = System.Drawing.Color.White
        Me.txtPrimaryOBID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPrimaryOBID.EmptyAsNull = True
        Me.txtPrimaryOBID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrimaryOBID.Location = New System.Drawing.Point(709, 267)
        Me.txtPrimaryOBID.Name = "txtPrimaryOBID"
        Me.txtPrimaryOBID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPrimaryOBID.Size = New System.Drawing.Size(99, 18)
        Me.txtPrimaryOBID.TabIndex = 18
        Me.txtPrimaryOBID.Tag = Nothing
        Me.txtPrimaryOBID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tpPerinatal
        '
        Me.tpPerinatal.Controls.Add(Me.grdMaternalRisks)
        Me.tpPerinatal.Controls.Add(Me.grdMaternalScreens)
        Me.tpPerinatal.Controls.Add(Me.grdMaternalMedications)
        Me.tpPerinatal.Controls.Add(Me.grdMaternalComplications)
        Me.tpPerinatal.Controls.Add(Me.cmdTextTemplate)
        Me.tpPerinatal.Controls.Add(Me.txtPregnancyComments)
        Me.tpPerinatal.Controls.Add(Me.IsoLabel60)
        Me.tpPerinatal.Controls.Add(Me.cmdNext4)
        Me.tpPerinatal.Location = New System.Drawing.Point(2, 23)
        Me.tpPerinatal.Name = "tpPerinatal"
        Me.tpPerinatal.Size = New System.Drawing.Size(970, 486)
        Me.tpPerinatal.TabIndex = 3
        Me.tpPerinatal.Text = "Perinatal History"
        '
        'grdMaternalRisks
        '
        Me.grdMaternalRisks.AllowColMove = False
        Me.grdMaternalRisks.AllowColSelect = False
        Me.grdMaternalRisks.AllowFilter = False
        Me.grdMaternalRisks.AllowRowSelect = False
        Me.grdMaternalRisks.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdMaternalRisks.AllowSort = False
        Me.grdMaternalRisks.AllowUpdate = False
        Me.grdMaternalRisks.AllowUpdateOnBlur = False
        Me.grdMaternalRisks.EmptyRows = True
        Me.grdMaternalRisks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdMaternalRisks.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdMaternalRisks.Images.Add(CType(resources.GetObject("grdMaternalRisks.Images"), System.Drawing.Image))
    End Sub

End Class
End Namespace
