Namespace NNM
Partial Public Class frmNNMDemographicsOBHistory
    Inherits Garvefen.NNM.frmNNMPtBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        CType(Me.cmbDBEthnicity, C1.Win.C1Input.C1TextBox).Tag = Nothing
        CType(Me.cmbDBEthnicity, C1.Win.C1Input.C1TextBox).VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmbBloodRh.AllowSpinLoop = False
        CType(Me.cmbBloodRh, C1.Win.C1Input.C1TextBox).BackColor = System.Drawing.Color.White
        CType(Me.cmbBloodRh, C1.Win.C1Input.C1TextBox).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CType(Me.cmbBloodRh, C1.Win.C1Input.C1DropDownControl).Cursor = System.Windows.Forms.Cursors.Arrow
        CType(Me.cmbBloodRh, C1.Win.C1Input.C1DropDownControl).DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbBloodRh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.cmbBloodRh, C1.Win.C1Input.C1DropDownControl).GapHeight = 0
        CType(Me.cmbBloodRh, C1.Win.C1Input.C1DropDownControl).ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbBloodRh.Items.Add("")
        Me.cmbBloodRh.Items.Add("+")
        Me.cmbBloodRh.Items.Add("-")
        Me.cmbBloodRh.ItemsDisplayMember = ""
        Me.cmbBloodRh.ItemsValueMember = ""
        Me.cmbBloodRh.Location = New System.Drawing.Point(841, 123)
        Me.cmbBloodRh.Name = "cmbBloodRh"
        Me.cmbBloodRh.Size = New System.Drawing.Size(33, 18)
        Me.cmbBloodRh.TabIndex = 11
        CType(Me.cmbBloodRh, C1.Win.C1Input.C1TextBox).Tag = Nothing
        CType(Me.cmbBloodRh, C1.Win.C1Input.C1TextBox).VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel12.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel12.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel12.Location = New System.Drawing.Point(832, 107)
        Me.IsoLabel12.Name = "IsoLabel12"
        Me.IsoLabel12.Size = New System.Drawing.Size(28, 13)
        Me.IsoLabel12.TabIndex = 10
        Me.IsoLabel12.Tag = Nothing
        Me.IsoLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel12.Value = "Rh"
        Me.IsoLabel12.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel12.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel11.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel11.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel11.Location = New System.Drawing.Point(778, 107)
        Me.IsoLabel11.Name = "IsoLabel11"
        Me.IsoLabel11.Size = New System.Drawing.Size(40, 13)
        Me.IsoLabel11.TabIndex = 119
        Me.IsoLabel11.Tag = Nothing
        Me.IsoLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel11.Value = "Type"
        Me.IsoLabel11.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel11.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmbBloodType.AllowSpinLoop = False
        CType(Me.cmbBloodType, C1.Win.C1Input.C1TextBox).BackColor = System.Drawing.Color.White
        CType(Me.cmbBloodType, C1.Win.C1Input.C1TextBox).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CType(Me.cmbBloodType, C1.Win.C1Input.C1DropDownControl).Cursor = System.Windows.Forms.Cursors.Arrow
        CType(Me.cmbBloodType, C1.Win.C1Input.C1DropDownControl).DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbBloodType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.cmbBloodType, C1.Win.C1Input.C1DropDownControl).GapHeight = 0
        CType(Me.cmbBloodType, C1.Win.C1Input.C1DropDownControl).ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbBloodType.Items.Add("")
        Me.cmbBloodType.Items.Add("A")
        Me.cmbBloodType.Items.Add("B")
        Me.cmbBloodType.Items.Add("AB")
        Me.cmbBloodType.Items.Add("O")
        Me.cmbBloodType.ItemsDisplayMember = ""
        Me.cmbBloodType.ItemsValueMember = ""
        Me.cmbBloodType.Location = New System.Drawing.Point(787, 124)
        Me.cmbBloodType.Name = "cmbBloodType"
        Me.cmbBloodType.Size = New System.Drawing.Size(45, 18)
        Me.cmbBloodType.TabIndex = 10
        CType(Me.cmbBloodType, C1.Win.C1Input.C1TextBox).Tag = Nothing
        CType(Me.cmbBloodType, C1.Win.C1Input.C1TextBox).VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel9.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel9.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel9.Location = New System.Drawing.Point(746, 127)
        Me.IsoLabel9.Name = "IsoLabel9"
        Me.IsoLabel9.Size = New System.Drawing.Size(40, 13)
        Me.IsoLabel9.TabIndex = 118
        Me.IsoLabel9.Tag = Nothing
        Me.IsoLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel9.Value = "Blood:"
        Me.IsoLabel9.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel9.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNext2.Location = New System.Drawing.Point(880, 445)
        Me.cmdNext2.Name = "cmdNext2"
        Me.cmdNext2.Size = New System.Drawing.Size(75, 21)
        Me.cmdNext2.TabIndex = 86
        Me.cmdNext2.Text = "Next >>"
        Me.cmdNext2.UseVisualStyleBackColor = True
        Me.cmdNext2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNext2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'tpMother
        Me.tpMother.Controls.Add(Me.IsoLabel97)
        Me.tpMother.Controls.Add(Me.GroupBox10)
        Me.tpMother.Controls.Add(Me.IsoLabel61)
        Me.tpMother.Controls.Add(Me.tmFirstBreastPump)
        Me.tpMother.Controls.Add(Me.dtFirstBreastPump)
        Me.tpMother.Controls.Add(Me.IsoLabel59)
        Me.tpMother.Controls.Add(Me.cmbDBFeedingPreference)
        Me.tpMother.Controls.Add(Me.IsoLabel58)
        Me.tpMother.Controls.Add(Me.cmbDBMotherTransportedFrom)
        Me.tpMother.Controls.Add(Me.IsoLabel57)
        Me.tpMother.Controls.Add(Me.cmbDBMaritalStatus)
        Me.tpMother.Controls.Add(Me.chkVBACattempted)
        Me.tpMother.Controls.Add(Me.chkPriorCsection)
        Me.tpMother.Controls.Add(Me.chkPrenatalCare)
        Me.tpMother.Controls.Add(Me.IsoLabel56)
        Me.tpMother.Controls.Add(Me.IsoLabel55)
        Me.tpMother.Controls.Add(Me.tmLaborOnsetTime)
        Me.tpMother.Controls.Add(Me.dtLaborOnsetDate)
        Me.tpMother.Controls.Add(Me.dtLMP)
        Me.tpMother.Controls.Add(Me.IsoLabel53)
        Me.tpMother.Controls.Add(Me.IsoLabel54)
        Me.tpMother.Controls.Add(Me.txtMotherAgeAtDelivery)
        Me.tpMother.Controls.Add(Me.IsoLabel51)
        Me.tpMother.Controls.Add(Me.txtLiving)
        Me.tpMother.Controls.Add(Me.IsoLabel52)
        Me.tpMother.Controls.Add(Me.txtAbortions)
        Me.tpMother.Controls.Add(Me.IsoLabel50)
        Me.tpMother.Controls.Add(Me.IsoLabel47)
        Me.tpMother.Controls.Add(Me.txtPrematures)
        Me.tpMother.Controls.Add(Me.IsoLabel48)
        Me.tpMother.Controls.Add(Me.txtFullTerms)
        Me.tpMother.Controls.Add(Me.IsoLabel49)
        Me.tpMother.Controls.Add(Me.txtGravida)
        Me.tpMother.Controls.Add(Me.cmbMotherBloodRh)
        Me.tpMother.Controls.Add(Me.IsoLabel44)
        Me.tpMother.Controls.Add(Me.IsoLabel45)
        Me.tpMother.Controls.Add(Me.cmbMotherBloodType)
        Me.tpMother.Controls.Add(Me.IsoLabel46)
        Me.tpMother.Controls.Add(Me.txtMotherSSN)
        Me.tpMother.Controls.Add(Me.IsoLabel42)
        Me.tpMother.Controls.Add(Me.txtMotherMRN)
        Me.tpMother.Controls.Add(Me.IsoLabel43)
        Me.tpMother.Controls.Add(Me.dtMotherBirthDate)
        Me.tpMother.Controls.Add(Me.IsoLabel41)
        Me.tpMother.Controls.Add(Me.GroupBox9)
        Me.tpMother.Controls.Add(Me.cmdNext3)
        Me.tpMother.Controls.Add(Me.cmdFindPrimaryOB)
        Me.tpMother.Controls.Add(Me.lblPrimaryOB)
        Me.tpMother.Controls.Add(Me.IsoLabel4)
        Me.tpMother.Controls.Add(Me.txtPrimaryOBID)
        Me.tpMother.Location = New System.Drawing.Point(2, 23)
        Me.tpMother.Name = "tpMother"
        Me.tpMother.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMother.Size = New System.Drawing.Size(970, 486)
        Me.tpMother.TabIndex = 2
        Me.tpMother.Text = "Mother"
        'IsoLabel97
        Me.IsoLabel97.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel97.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel97.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel97.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel97.ForeColor = System.Drawing.Color.MediumBlue
        Me.IsoLabel97.Location = New System.Drawing.Point(362, 128)
        Me.IsoLabel97.Name = "IsoLabel97"
        Me.IsoLabel97.Size = New System.Drawing.Size(541, 32)
        Me.IsoLabel97.TabIndex = 187
        Me.IsoLabel97.Tag = Nothing
        Me.IsoLabel97.Value = "TIP: Press Save after entering Mother name and Medical Record Number to see if mo" & _
            "ther demographic data was already entered for a sibling of this infant." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel97.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'GroupBox10
        Me.GroupBox10.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox10.Controls.Add(Me.lblCalcEDC)
        Me.GroupBox10.Controls.Add(Me.cmbAssignedEDCBasedOn)
        Me.GroupBox10.Controls.Add(Me.dtAssignedEDC)
        Me.GroupBox10.Controls.Add(Me.IsoLabel62)
        Me.GroupBox10.Controls.Add(Me.IsoLabel63)
        Me.GroupBox10.Controls.Add(Me.IsoLabel64)
        Me.GroupBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(28, 231)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(314, 141)
        Me.GroupBox10.TabIndex = 13
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "EDC"
        'lblCalcEDC
        Me.lblCalcEDC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCalcEDC.BackColor = System.Drawing.Color.Transparent
        Me.lblCalcEDC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCalcEDC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalcEDC.ForeColor = System.Drawing.Color.Blue
        Me.lblCalcEDC.Location = New System.Drawing.Point(154, 91)
        Me.lblCalcEDC.Name = "lblCalcEDC"
        Me.lblCalcEDC.Size = New System.Drawing.Size(64, 14)
        Me.lblCalcEDC.TabIndex = 173
        Me.lblCalcEDC.Tag = Nothing
        Me.lblCalcEDC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCalcEDC.Value = "calculated"
        Me.lblCalcEDC.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'cmbAssignedEDCBasedOn
        Me.cmbAssignedEDCBasedOn.AllowSpinLoop = False
        CType(Me.cmbAssignedEDCBasedOn, C1.Win.C1Input.C1TextBox).BackColor = System.Drawing.Color.White
        CType(Me.cmbAssignedEDCBasedOn, C1.Win.C1Input.C1TextBox).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CType(Me.cmbAssignedEDCBasedOn, C1.Win.C1Input.C1DropDownControl).Cursor = System.Windows.Forms.Cursors.Arrow
        CType(Me.cmbAssignedEDCBasedOn, C1.Win.C1Input.C1DropDownControl).DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbAssignedEDCBasedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.cmbAssignedEDCBasedOn, C1.Win.C1Input.C1DropDownControl).GapHeight = 0
        CType(Me.cmbAssignedEDCBasedOn, C1.Win.C1Input.C1DropDownControl).ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbAssignedEDCBasedOn.Items.Add("")
        Me.cmbAssignedEDCBasedOn.Items.Add("Exam")
        Me.cmbAssignedEDCBasedOn.Items.Add("LMP")
        Me.cmbAssignedEDCBasedOn.Items.Add("Ultrasound")
        Me.cmbAssignedEDCBasedOn.Items.Add("Other")
        Me.cmbAssignedEDCBasedOn.ItemsDisplayMember = ""
        Me.cmbAssignedEDCBasedOn.ItemsValueMember = ""
        Me.cmbAssignedEDCBasedOn.Location = New System.Drawing.Point(156, 61)
        Me.cmbAssignedEDCBasedOn.Name = "cmbAssignedEDCBasedOn"
        Me.cmbAssignedEDCBasedOn.Size = New System.Drawing.Size(110, 18)
        Me.cmbAssignedEDCBasedOn.TabIndex = 1
        CType(Me.cmbAssignedEDCBasedOn, C1.Win.C1Input.C1TextBox).Tag = Nothing
        CType(Me.cmbAssignedEDCBasedOn, C1.Win.C1Input.C1TextBox).VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'dtAssignedEDC
        Me.dtAssignedEDC.AllowSpinLoop = False
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).BackColor = System.Drawing.Color.White
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtAssignedEDC.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtAssignedEDC.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtAssignedEDC.Calendar.ShowClearButton = False
        Me.dtAssignedEDC.Calendar.ShowTodayButton = False
        Me.dtAssignedEDC.Calendar.ShowTodayCircle = False
        Me.dtAssignedEDC.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.dtAssignedEDC.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).CustomFormat = "MM/dd/yy"
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).DateTimeInput = False
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).DisplayFormat.CustomFormat = "MM/dd/yy"
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).DisplayFormat.NullText = "__/__/__"
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).EditFormat.CustomFormat = "MM/dd/yy"
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).EditFormat.EmptyAsNull = False
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).EditFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.TrimStart Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).EditFormat.NullText = "__/__/__"
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).EditMask = "m#/d#/##"
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).EmptyAsNull = True
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.None
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).ErrorInfo.ShowErrorMessage = False
        Me.dtAssignedEDC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtAssignedEDC.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1DropDownControl).ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtAssignedEDC.Location = New System.Drawing.Point(154, 32)
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).MaskInfo.Inherit = C1.Win.C1Input.MaskInfoInheritFlags.SaveLiterals
        Me.dtAssignedEDC.Name = "dtAssignedEDC"
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).NullText = "__/__/__"
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtAssignedEDC.Size = New System.Drawing.Size(91, 18)
        Me.dtAssignedEDC.TabIndex = 0
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).Tag = Nothing
        CType(Me.dtAssignedEDC, C1.Win.C1Input.C1TextBox).VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'IsoLabel62
        Me.IsoLabel62.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel62.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel62.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel62.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel62.Location = New System.Drawing.Point(21, 91)
        Me.IsoLabel62.Name = "IsoLabel62"
        Me.IsoLabel62.Size = New System.Drawing.Size(133, 14)
        Me.IsoLabel62.TabIndex = 115
        Me.IsoLabel62.Tag = Nothing
        Me.IsoLabel62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel62.Value = "Calculated Based on LMP:"
        Me.IsoLabel62.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel62.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'IsoLabel63
        Me.IsoLabel63.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel63.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel63.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel63.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel63.Location = New System.Drawing.Point(43, 61)
        Me.IsoLabel63.Name = "IsoLabel63"
        Me.IsoLabel63.Size = New System.Drawing.Size(112, 14)
        Me.IsoLabel63.TabIndex = 113
        Me.IsoLabel63.Tag = Nothing
        Me.IsoLabel63.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel63.Value = "Assigned Based On;"
        Me.IsoLabel63.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel63.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'IsoLabel64
        Me.IsoLabel64.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel64.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel64.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel64.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel64.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel64.Location = New System.Drawing.Point(23, 34)
        Me.IsoLabel64.Name = "IsoLabel64"
        Me.IsoLabel64.Size = New System.Drawing.Size(131, 14)
        Me.IsoLabel64.TabIndex = 111
        Me.IsoLabel64.Tag = Nothing
        Me.IsoLabel64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel64.Value = "Assigned:"
        Me.IsoLabel64.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel64.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'IsoLabel61
        Me.IsoLabel61.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel61.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel61.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel61.Location = New System.Drawing.Point(446, 428)
        Me.IsoLabel61.Name = "IsoLabel61"
        Me.IsoLabel61.Size = New System.Drawing.Size(136, 14)
        Me.IsoLabel61.TabIndex = 185
        Me.IsoLabel61.Tag = Nothing
        Me.IsoLabel61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel61.Value = "First Breast Pump:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel61.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel61.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'tmFirstBreastPump
        Me.tmFirstBreastPump.AllowSpinLoop = False
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).BackColor = System.Drawing.Color.White
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmFirstBreastPump.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmFirstBreastPump.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmFirstBreastPump.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmFirstBreastPump.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).CustomFormat = "HH:mm"
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).DateTimeInput = False
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).DisplayFormat.EmptyAsNull = False
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).DisplayFormat.NullText = "__:__"
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).EditFormat.EmptyAsNull = False
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).EditFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).EditFormat.NullText = "__:__"
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).EditMask = "Z0:M0"
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).EmptyAsNull = True
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.None
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).ErrorInfo.ShowErrorMessage = False
        Me.tmFirstBreastPump.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmFirstBreastPump.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1DropDownControl).ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmFirstBreastPump.Location = New System.Drawing.Point(684, 426)
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmFirstBreastPump.Name = "tmFirstBreastPump"
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).NullText = "__:__"
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmFirstBreastPump.Size = New System.Drawing.Size(56, 18)
        Me.tmFirstBreastPump.TabIndex = 24
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).Tag = Nothing
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1DropDownControl).VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        CType(Me.tmFirstBreastPump, C1.Win.C1Input.C1TextBox).VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'dtFirstBreastPump
        Me.dtFirstBreastPump.AllowSpinLoop = False
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).BackColor = System.Drawing.Color.White
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtFirstBreastPump.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtFirstBreastPump.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtFirstBreastPump.Calendar.ShowClearButton = False
        Me.dtFirstBreastPump.Calendar.ShowTodayButton = False
        Me.dtFirstBreastPump.Calendar.ShowTodayCircle = False
        Me.dtFirstBreastPump.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.dtFirstBreastPump.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).CustomFormat = "MM/dd/yy"
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).DateTimeInput = False
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).DisplayFormat.CustomFormat = "MM/dd/yy"
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).DisplayFormat.NullText = "__/__/__"
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).EditFormat.CustomFormat = "MM/dd/yy"
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).EditFormat.EmptyAsNull = False
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).EditFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.TrimStart Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).EditFormat.NullText = "__/__/__"
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).EditMask = "m#/d#/##"
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).EmptyAsNull = True
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.None
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).ErrorInfo.ShowErrorMessage = False
        Me.dtFirstBreastPump.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtFirstBreastPump.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1DropDownControl).ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtFirstBreastPump.Location = New System.Drawing.Point(582, 426)
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).MaskInfo.Inherit = C1.Win.C1Input.MaskInfoInheritFlags.SaveLiterals
        Me.dtFirstBreastPump.Name = "dtFirstBreastPump"
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).NullText = "__/__/__"
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtFirstBreastPump.Size = New System.Drawing.Size(91, 18)
        Me.dtFirstBreastPump.TabIndex = 23
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).Tag = Nothing
        CType(Me.dtFirstBreastPump, C1.Win.C1Input.C1TextBox).VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'IsoLabel59
        Me.IsoLabel59.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel59.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel59.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel59.Location = New System.Drawing.Point(448, 400)
        Me.IsoLabel59.Name = "IsoLabel59"
        Me.IsoLabel59.Size = New System.Drawing.Size(133, 15)
        Me.IsoLabel59.TabIndex = 182
        Me.IsoLabel59.Tag = Nothing
        Me.IsoLabel59.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel59.Value = "Feeding Preference:"
        Me.IsoLabel59.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel59.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'cmbDBFeedingPreference
        Me.cmbDBFeedingPreference.AllowSpinLoop = False
        CType(Me.cmbDBFeedingPreference, C1.Win.C1Input.C1TextBox).BackColor = System.Drawing.Color.White
        CType(Me.cmbDBFeedingPreference, C1.Win.C1Input.C1TextBox).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CType(Me.cmbDBFeedingPreference, C1.Win.C1Input.C1DropDownControl).Cursor = System.Windows.Forms.Cursors.Arrow
        CType(Me.cmbDBFeedingPreference, C1.Win.C1Input.C1DropDownControl).DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBFeedingPreference.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.cmbDBFeedingPreference, C1.Win.C1Input.C1DropDownControl).GapHeight = 0
        CType(Me.cmbDBFeedingPreference, C1.Win.C1Input.C1DropDownControl).ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBFeedingPreference.ItemsDisplayMember = ""
        Me.cmbDBFeedingPreference.ItemsValueMember = ""
        Me.cmbDBFeedingPreference.Location = New System.Drawing.Point(582, 398)
        Me.cmbDBFeedingPreference.Name = "cmbDBFeedingPreference"
        Me.cmbDBFeedingPreference.Size = New System.Drawing.Size(140, 18)
        Me.cmbDBFeedingPreference.TabIndex = 22
        CType(Me.cmbDBFeedingPreference, C1.Win.C1Input.C1TextBox).Tag = Nothing
        CType(Me.cmbDBFeedingPreference, C1.Win.C1Input.C1TextBox).VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'IsoLabel58
        Me.IsoLabel58.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel58.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel58.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel58.Location = New System.Drawing.Point(390, 331)
        Me.IsoLabel58.Name = "IsoLabel58"
        Me.IsoLabel58.Size = New System.Drawing.Size(150, 34)
        Me.IsoLabel58.TabIndex = 180
        Me.IsoLabel58.Tag = Nothing
        Me.IsoLabel58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel58.Value = "Mother Transported to Our Hospital from:"
        Me.IsoLabel58.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel58.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'cmbDBMotherTransportedFrom
        Me.cmbDBMotherTransportedFrom.AllowSpinLoop = False
        CType(Me.cmbDBMotherTransportedFrom, C1.Win.C1Input.C1TextBox).BackColor = System.Drawing.Color.White
        CType(Me.cmbDBMotherTransportedFrom, C1.Win.C1Input.C1TextBox).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CType(Me.cmbDBMotherTransportedFrom, C1.Win.C1Input.C1DropDownControl).Cursor = System.Windows.Forms.Cursors.Arrow
        CType(Me.cmbDBMotherTransportedFrom, C1.Win.C1Input.C1DropDownControl).DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBMotherTransportedFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.cmbDBMotherTransportedFrom, C1.Win.C1Input.C1DropDownControl).GapHeight = 0
        CType(Me.cmbDBMotherTransportedFrom, C1.Win.C1Input.C1DropDownControl).ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBMotherTransportedFrom.ItemsDisplayMember = ""
        Me.cmbDBMotherTransportedFrom.ItemsValueMember = ""
        Me.cmbDBMotherTransportedFrom.Location = New System.Drawing.Point(541, 341)
        Me.cmbDBMotherTransportedFrom.Name = "cmbDBMotherTransportedFrom"
        Me.cmbDBMotherTransportedFrom.Size = New System.Drawing.Size(307, 18)
        Me.cmbDBMotherTransportedFrom.TabIndex = 19
        CType(Me.cmbDBMotherTransportedFrom, C1.Win.C1Input.C1TextBox).Tag = Nothing
        CType(Me.cmbDBMotherTransportedFrom, C1.Win.C1Input.C1TextBox).VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'IsoLabel57
        Me.IsoLabel57.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel57.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel57.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel57.Location = New System.Drawing.Point(599, 239)
        Me.IsoLabel57.Name = "IsoLabel57"
        Me.IsoLabel57.Size = New System.Drawing.Size(109, 15)
        Me.IsoLabel57.TabIndex = 178
        Me.IsoLabel57.Tag = Nothing
        Me.IsoLabel57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel57.Value = "Marital Status:"
        Me.IsoLabel57.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel57.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'cmbDBMaritalStatus
        Me.cmbDBMaritalStatus.AllowSpinLoop = False
        CType(Me.cmbDBMaritalStatus, C1.Win.C1Input.C1TextBox).BackColor = System.Drawing.Color.White
        CType(Me.cmbDBMaritalStatus, C1.Win.C1Input.C1TextBox).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CType(Me.cmbDBMaritalStatus, C1.Win.C1Input.C1DropDownControl).Cursor = System.Windows.Forms.Cursors.Arrow
        CType(Me.cmbDBMaritalStatus, C1.Win.C1Input.C1DropDownControl).DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBMaritalStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.cmbDBMaritalStatus, C1.Win.C1Input.C1DropDownControl).GapHeight = 0
        CType(Me.cmbDBMaritalStatus, C1.Win.C1Input.C1DropDownControl).ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBMaritalStatus.ItemsDisplayMember = ""
        Me.cmbDBMaritalStatus.ItemsValueMember = ""
        Me.cmbDBMaritalStatus.Location = New System.Drawing.Point(709, 237)
        Me.cmbDBMaritalStatus.Name = "cmbDBMaritalStatus"
        Me.cmbDBMaritalStatus.Size = New System.Drawing.Size(140, 18)
        Me.cmbDBMaritalStatus.TabIndex = 17
        CType(Me.cmbDBMaritalStatus, C1.Win.C1Input.C1TextBox).Tag = Nothing
        CType(Me.cmbDBMaritalStatus, C1.Win.C1Input.C1TextBox).VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'chkVBACattempted
        Me.chkVBACattempted.AutoSize = True
        Me.chkVBACattempted.BackColor = System.Drawing.Color.Transparent
        Me.chkVBACattempted.BorderColor = System.Drawing.Color.Transparent
        Me.chkVBACattempted.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkVBACattempted.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkVBACattempted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVBACattempted.ForeColor = System.Drawing.Color.Black
        Me.chkVBACattempted.Location = New System.Drawing.Point(407, 292)
        Me.chkVBACattempted.Name = "chkVBACattempted"
        Me.chkVBACattempted.Padding = New System.Windows.Forms.Padding(1)
        Me.chkVBACattempted.ReadOnly = False
        Me.chkVBACattempted.Size = New System.Drawing.Size(125, 19)
        Me.chkVBACattempted.TabIndex = 16
        Me.chkVBACattempted.Text = "VBAC Attempted:"
        Me.chkVBACattempted.UseVisualStyleBackColor = True
        Me.chkVBACattempted.Value = Nothing
        Me.chkVBACattempted.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkVBACattempted.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'chkPriorCsection
        Me.chkPriorCsection.AutoSize = True
        Me.chkPriorCsection.BackColor = System.Drawing.Color.Transparent
        Me.chkPriorCsection.BorderColor = System.Drawing.Color.Transparent
        Me.chkPriorCsection.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkPriorCsection.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPriorCsection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPriorCsection.ForeColor = System.Drawing.Color.Black
        Me.chkPriorCsection.Location = New System.Drawing.Point(415, 263)
        Me.chkPriorCsection.Name = "chkPriorCsection"
        Me.chkPriorCsection.Padding = New System.Windows.Forms.Padding(1)
        Me.chkPriorCsection.ReadOnly = False
        Me.chkPriorCsection.Size = New System.Drawing.Size(117, 19)
        Me.chkPriorCsection.TabIndex = 15
        Me.chkPriorCsection.Text = "Prior C-Section:"
        Me.chkPriorCsection.UseVisualStyleBackColor = True
        Me.chkPriorCsection.Value = Nothing
        Me.chkPriorCsection.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkPriorCsection.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'chkPrenatalCare
        Me.chkPrenatalCare.AutoSize = True
        Me.chkPrenatalCare.BackColor = System.Drawing.Color.Transparent
        Me.chkPrenatalCare.BorderColor = System.Drawing.Color.Transparent
        Me.chkPrenatalCare.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkPrenatalCare.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrenatalCare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrenatalCare.ForeColor = System.Drawing.Color.Black
        Me.chkPrenatalCare.Location = New System.Drawing.Point(423, 234)
        Me.chkPrenatalCare.Name = "chkPrenatalCare"
        Me.chkPrenatalCare.Padding = New System.Windows.Forms.Padding(1)
        Me.chkPrenatalCare.ReadOnly = False
        Me.chkPrenatalCare.Size = New System.Drawing.Size(109, 19)
        Me.chkPrenatalCare.TabIndex = 14
        Me.chkPrenatalCare.Text = "Prenatal Care:"
        Me.chkPrenatalCare.UseVisualStyleBackColor = True
        Me.chkPrenatalCare.Value = Nothing
        Me.chkPrenatalCare.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkPrenatalCare.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'IsoLabel56
        Me.IsoLabel56.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel56.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel56.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel56.Location = New System.Drawing.Point(22, 428)
        Me.IsoLabel56.Name = "IsoLabel56"
        Me.IsoLabel56.Size = New System.Drawing.Size(136, 14)
        Me.IsoLabel56.TabIndex = 173
        Me.IsoLabel56.Tag = Nothing
        Me.IsoLabel56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel56.Value = "Labor Onset Time:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel56.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel56.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'IsoLabel55
        Me.IsoLabel55.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel55.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel55.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel55.Location = New System.Drawing.Point(22, 400)
        Me.IsoLabel55.Name = "IsoLabel55"
        Me.IsoLabel55.Size = New System.Drawing.Size(136, 14)
        Me.IsoLabel55.TabIndex = 172
        Me.IsoLabel55.Tag = Nothing
        Me.IsoLabel55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel55.Value = "Labor Onset Date:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.IsoLabel55.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel55.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'tmLaborOnsetTime
        Me.tmLaborOnsetTime.AllowSpinLoop = False
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).BackColor = System.Drawing.Color.White
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tmLaborOnsetTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmLaborOnsetTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmLaborOnsetTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmLaborOnsetTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).CustomFormat = "HH:mm"
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).DateTimeInput = False
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).DisplayFormat.EmptyAsNull = False
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).DisplayFormat.NullText = "__:__"
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).EditFormat.EmptyAsNull = False
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).EditFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).EditFormat.NullText = "__:__"
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).EditMask = "Z0:M0"
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).EmptyAsNull = True
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.None
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).ErrorInfo.ShowErrorMessage = False
        Me.tmLaborOnsetTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tmLaborOnsetTime.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1DropDownControl).ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tmLaborOnsetTime.Location = New System.Drawing.Point(159, 426)
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmLaborOnsetTime.Name = "tmLaborOnsetTime"
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).NullText = "__:__"
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).ParseInfo.Inherit = CType((((((C1.Win.C1Input.ParseInfoInheritFlags.CaseSensitive Or C1.Win.C1Input.ParseInfoInheritFlags.FormatType) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.NullText) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.EmptyAsNull) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.ParseInfoInheritFlags.TrimEnd), C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmLaborOnsetTime.Size = New System.Drawing.Size(56, 18)
        Me.tmLaborOnsetTime.TabIndex = 21
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).Tag = Nothing
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1DropDownControl).VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        CType(Me.tmLaborOnsetTime, C1.Win.C1Input.C1TextBox).VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        'dtLaborOnsetDate
        Me.dtLaborOnsetDate.AllowSpinLoop = False
        CType(Me.dtLaborOnsetDate, C1.Win.C1Input.C1TextBox).BackColor = System.Drawing.Color.White
        CType(Me.dtLaborOnsetDate, C1.Win.C1Input.C1TextBox).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtLaborOnsetDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtLaborOnsetDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtLaborOnsetDate.Calendar.ShowClearButton = False
        Me.dtLaborOnsetDate.Calendar.ShowTodayButton = False
        Me.dtLaborOnsetDate.Calendar.ShowTodayCircle = False
        Me.dtLaborOnsetDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.dtLaborOnsetDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        CType(Me.dtLaborOnsetDate, C1.Win.C1Input.C1TextBox).CustomFormat = "MM/dd/yy"
        CType(Me.dtLaborOnsetDate, C1.Win.C1Input.C1TextBox).DateTimeInput = False
        CType(Me.dtLaborOnsetDate, C1.Win.C1Input.C1TextBox).DisplayFormat.CustomFormat = "MM/dd/yy"
        CType(Me.dtLaborOnsetDate, C1.Win.C1Input.C1TextBox).DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.dtLaborOnsetDate, C1.Win.C1Input.C1TextBox).DisplayFormat.Inherit = CType(((C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
            Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        CType(Me.dtLaborOnsetDate, C1.Win.C1Input.C1TextBox).DisplayFormat.NullText = "__/__/__"
        CType(Me.dtLaborOnsetDate, C1.Win.C1Input.C1TextBox).EditFormat.CustomFormat = "MM/dd/yy"
        CType(Me.dtLaborOnsetDate, C1.Win.C1Input.C1TextBox).EditFormat.EmptyAsNull = False
        CType(Me.dtLaborOnsetDate, C1.Win.C1Input.C1TextBox).EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        CType(Me.dtLaborOnsetDate, C1.Win.C1Input.C1TextBox).EditFormat.Inherit = CType((C1.Win.C1Input.FormatInfoInheritFlags.TrimStart Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
    End Sub

End Class
End Namespace
