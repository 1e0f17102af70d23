Namespace NNM
Partial Public Class frmNNMDemographicsOBHistory
    Inherits Garvefen.NNM.frmNNMPtBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNNMDemographicsOBHistory))
        Me.grdMaternalRisks.Location = New System.Drawing.Point(415, 193)
        Me.grdMaternalRisks.Name = "grdMaternalRisks"
        Me.grdMaternalRisks.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdMaternalRisks.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdMaternalRisks.PreviewInfo.ZoomFactor = 75.0R
        Me.grdMaternalRisks.PrintInfo.PageSettings = CType(resources.GetObject("grdMaternalRisks.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdMaternalRisks.RecordSelectors = False
        Me.grdMaternalRisks.Size = New System.Drawing.Size(538, 132)
        Me.grdMaternalRisks.SortStr = ""
        Me.grdMaternalRisks.TabIndex = 3
        Me.grdMaternalRisks.Text = "C1TrueDBGrid1"
        Me.grdMaternalRisks.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdMaternalRisks.PropBag = resources.GetString("grdMaternalRisks.PropBag")
        '
        'grdMaternalScreens
        '
        Me.grdMaternalScreens.AllowColMove = False
        Me.grdMaternalScreens.AllowColSelect = False
        Me.grdMaternalScreens.AllowFilter = False
        Me.grdMaternalScreens.AllowRowSelect = False
        Me.grdMaternalScreens.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdMaternalScreens.AllowSort = False
        Me.grdMaternalScreens.AllowUpdate = False
        Me.grdMaternalScreens.AllowUpdateOnBlur = False
        Me.grdMaternalScreens.EmptyRows = True
        Me.grdMaternalScreens.ExtendRightColumn = True
        Me.grdMaternalScreens.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdMaternalScreens.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdMaternalScreens.Images.Add(CType(resources.GetObject("grdMaternalScreens.Images"), System.Drawing.Image))
        Me.grdMaternalScreens.Location = New System.Drawing.Point(415, 33)
        Me.grdMaternalScreens.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdMaternalScreens.Name = "grdMaternalScreens"
        Me.grdMaternalScreens.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdMaternalScreens.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdMaternalScreens.PreviewInfo.ZoomFactor = 75.0R
        Me.grdMaternalScreens.PrintInfo.PageSettings = CType(resources.GetObject("grdMaternalScreens.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdMaternalScreens.RecordSelectors = False
        Me.grdMaternalScreens.Size = New System.Drawing.Size(538, 132)
        Me.grdMaternalScreens.SortStr = ""
        Me.grdMaternalScreens.TabIndex = 1
        Me.grdMaternalScreens.Text = "C1TrueDBGrid1"
        Me.grdMaternalScreens.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdMaternalScreens.PropBag = resources.GetString("grdMaternalScreens.PropBag")
        '
        'grdMaternalMedications
        '
        Me.grdMaternalMedications.AllowColMove = False
        Me.grdMaternalMedications.AllowColSelect = False
        Me.grdMaternalMedications.AllowFilter = False
        Me.grdMaternalMedications.AllowRowSelect = False
        Me.grdMaternalMedications.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdMaternalMedications.AllowSort = False
        Me.grdMaternalMedications.AllowUpdate = False
        Me.grdMaternalMedications.AllowUpdateOnBlur = False
        Me.grdMaternalMedications.EmptyRows = True
        Me.grdMaternalMedications.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdMaternalMedications.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdMaternalMedications.Images.Add(CType(resources.GetObject("grdMaternalMedications.Images"), System.Drawing.Image))
        Me.grdMaternalMedications.Location = New System.Drawing.Point(21, 193)
        Me.grdMaternalMedications.Name = "grdMaternalMedications"
        Me.grdMaternalMedications.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdMaternalMedications.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdMaternalMedications.PreviewInfo.ZoomFactor = 75.0R
        Me.grdMaternalMedications.PrintInfo.PageSettings = CType(resources.GetObject("grdMaternalMedications.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdMaternalMedications.RecordSelectors = False
        Me.grdMaternalMedications.Size = New System.Drawing.Size(324, 132)
        Me.grdMaternalMedications.SortStr = ""
        Me.grdMaternalMedications.TabIndex = 2
        Me.grdMaternalMedications.Text = "C1TrueDBGrid1"
        Me.grdMaternalMedications.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdMaternalMedications.PropBag = resources.GetString("grdMaternalMedications.PropBag")
        '
        'grdMaternalComplications
        '
        Me.grdMaternalComplications.AllowColMove = False
        Me.grdMaternalComplications.AllowColSelect = False
        Me.grdMaternalComplications.AllowFilter = False
        Me.grdMaternalComplications.AllowRowSelect = False
        Me.grdMaternalComplications.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdMaternalComplications.AllowSort = False
        Me.grdMaternalComplications.AllowUpdate = False
        Me.grdMaternalComplications.AllowUpdateOnBlur = False
        Me.grdMaternalComplications.EmptyRows = True
        Me.grdMaternalComplications.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdMaternalComplications.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdMaternalComplications.Images.Add(CType(resources.GetObject("grdMaternalComplications.Images"), System.Drawing.Image))
        Me.grdMaternalComplications.Location = New System.Drawing.Point(21, 33)
        Me.grdMaternalComplications.Name = "grdMaternalComplications"
        Me.grdMaternalComplications.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdMaternalComplications.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdMaternalComplications.PreviewInfo.ZoomFactor = 75.0R
        Me.grdMaternalComplications.PrintInfo.PageSettings = CType(resources.GetObject("grdMaternalComplications.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdMaternalComplications.RecordSelectors = False
        Me.grdMaternalComplications.Size = New System.Drawing.Size(324, 132)
        Me.grdMaternalComplications.SortStr = ""
        Me.grdMaternalComplications.TabIndex = 0
        Me.grdMaternalComplications.Text = "C1TrueDBGrid1"
        Me.grdMaternalComplications.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdMaternalComplications.PropBag = resources.GetString("grdMaternalComplications.PropBag")
        '
        'cmdTextTemplate
        '
        Me.cmdTextTemplate.Location = New System.Drawing.Point(859, 390)
        Me.cmdTextTemplate.Name = "cmdTextTemplate"
        Me.cmdTextTemplate.Size = New System.Drawing.Size(98, 36)
        Me.cmdTextTemplate.TabIndex = 121
        Me.cmdTextTemplate.Text = "Insert Text From Template"
        Me.cmdTextTemplate.UseVisualStyleBackColor = True
        Me.cmdTextTemplate.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdTextTemplate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPregnancyComments
        '
        Me.txtPregnancyComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPregnancyComments.BackColor = System.Drawing.Color.White
        Me.txtPregnancyComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPregnancyComments.EmptyAsNull = True
        Me.txtPregnancyComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPregnancyComments.Location = New System.Drawing.Point(21, 385)
        Me.txtPregnancyComments.MaxLength = 500
        Me.txtPregnancyComments.Multiline = True
        Me.txtPregnancyComments.Name = "txtPregnancyComments"
        Me.txtPregnancyComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPregnancyComments.Size = New System.Drawing.Size(814, 88)
        Me.txtPregnancyComments.TabIndex = 4
        Me.txtPregnancyComments.Tag = Nothing
        Me.txtPregnancyComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel60
        '
        Me.IsoLabel60.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel60.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel60.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel60.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel60.Location = New System.Drawing.Point(22, 365)
        Me.IsoLabel60.Name = "IsoLabel60"
        Me.IsoLabel60.Size = New System.Drawing.Size(111, 14)
        Me.IsoLabel60.TabIndex = 120
        Me.IsoLabel60.Tag = Nothing
        Me.IsoLabel60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel60.Value = "Other Information"
        Me.IsoLabel60.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel60.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNext4
        '
        Me.cmdNext4.Location = New System.Drawing.Point(882, 452)
        Me.cmdNext4.Name = "cmdNext4"
        Me.cmdNext4.Size = New System.Drawing.Size(75, 21)
        Me.cmdNext4.TabIndex = 86
        Me.cmdNext4.Text = "Next >>"
        Me.cmdNext4.UseVisualStyleBackColor = True
        Me.cmdNext4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNext4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tpDemog
        '
        Me.tpDemog.Controls.Add(Me.IsoLabel85)
        Me.tpDemog.Controls.Add(Me.IsoLabel84)
        Me.tpDemog.Controls.Add(Me.IsoLabel83)
        Me.tpDemog.Controls.Add(Me.IsoLabel82)
        Me.tpDemog.Controls.Add(Me.IsoLabel81)
        Me.tpDemog.Controls.Add(Me.IsoLabel80)
        Me.tpDemog.Controls.Add(Me.GroupBox13)
        Me.tpDemog.Controls.Add(Me.txtEmployer)
        Me.tpDemog.Controls.Add(Me.cmbDBindustry)
        Me.tpDemog.Controls.Add(Me.cmbDBSecondaryLanguage)
        Me.tpDemog.Controls.Add(Me.cmbDBPrimaryLanguage)
        Me.tpDemog.Controls.Add(Me.cmbDBreligion)
        Me.tpDemog.Controls.Add(Me.cmbDBoccupation)
        Me.tpDemog.Controls.Add(Me.IsoLabel72)
        Me.tpDemog.Controls.Add(Me.txtYearsEducation)
        Me.tpDemog.Controls.Add(Me.GroupBox12)
        Me.tpDemog.Controls.Add(Me.GroupBox11)
        Me.tpDemog.Controls.Add(Me.GroupBox2)
        Me.tpDemog.Controls.Add(Me.cmdNext5)
        Me.tpDemog.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpDemog.Location = New System.Drawing.Point(2, 23)
        Me.tpDemog.Name = "tpDemog"
        Me.tpDemog.Size = New System.Drawing.Size(970, 486)
        Me.tpDemog.TabIndex = 4
        Me.tpDemog.Text = "Mother Demographics"
        '
        'IsoLabel85
        '
        Me.IsoLabel85.AutoSize = True
        Me.IsoLabel85.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel85.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel85.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel85.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel85.Location = New System.Drawing.Point(319, 344)
        Me.IsoLabel85.Name = "IsoLabel85"
        Me.IsoLabel85.Size = New System.Drawing.Size(131, 13)
        Me.IsoLabel85.TabIndex = 143
        Me.IsoLabel85.Tag = Nothing
        Me.IsoLabel85.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel85.Value = "Secondary Language:"
        Me.IsoLabel85.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel85.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel84
        '
        Me.IsoLabel84.AutoSize = True
        Me.IsoLabel84.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel84.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel84.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel84.Location = New System.Drawing.Point(333, 315)
        Me.IsoLabel84.Name = "IsoLabel84"
        Me.IsoLabel84.Size = New System.Drawing.Size(112, 13)
        Me.IsoLabel84.TabIndex = 142
        Me.IsoLabel84.Tag = Nothing
        Me.IsoLabel84.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel84.Value = "Primary Language:"
        Me.IsoLabel84.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel84.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel83
        '
        Me.IsoLabel83.AutoSize = True
        Me.IsoLabel83.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel83.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel83.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel83.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel83.Location = New System.Drawing.Point(388, 286)
        Me.IsoLabel83.Name = "IsoLabel83"
        Me.IsoLabel83.Size = New System.Drawing.Size(57, 13)
        Me.IsoLabel83.TabIndex = 141
        Me.IsoLabel83.Tag = Nothing
        Me.IsoLabel83.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel83.Value = "Religion:"
        Me.IsoLabel83.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel83.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel82
        '
        Me.IsoLabel82.AutoSize = True
        Me.IsoLabel82.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel82.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel82.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel82.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel82.Location = New System.Drawing.Point(35, 315)
        Me.IsoLabel82.Name = "IsoLabel82"
        Me.IsoLabel82.Size = New System.Drawing.Size(62, 13)
        Me.IsoLabel82.TabIndex = 140
        Me.IsoLabel82.Tag = Nothing
        Me.IsoLabel82.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel82.Value = "Employer:"
        Me.IsoLabel82.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel82.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel81
        '
        Me.IsoLabel81.AutoSize = True
        Me.IsoLabel81.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel81.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel81.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel81.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel81.Location = New System.Drawing.Point(40, 286)
        Me.IsoLabel81.Name = "IsoLabel81"
        Me.IsoLabel81.Size = New System.Drawing.Size(56, 13)
        Me.IsoLabel81.TabIndex = 139
        Me.IsoLabel81.Tag = Nothing
        Me.IsoLabel81.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel81.Value = "Industry:"
        Me.IsoLabel81.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel81.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel80
        '
        Me.IsoLabel80.AutoSize = True
        Me.IsoLabel80.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel80.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel80.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel80.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel80.Location = New System.Drawing.Point(21, 257)
        Me.IsoLabel80.Name = "IsoLabel80"
        Me.IsoLabel80.Size = New System.Drawing.Size(76, 13)
        Me.IsoLabel80.TabIndex = 138
        Me.IsoLabel80.Tag = Nothing
        Me.IsoLabel80.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel80.Value = "Occupation:"
        Me.IsoLabel80.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel80.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBox13
        '
        Me.GroupBox13.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox13.Controls.Add(Me.IsoLabel87)
        Me.GroupBox13.Controls.Add(Me.IsoLabel86)
        Me.GroupBox13.Controls.Add(Me.cmbDBsecondarypayor)
        Me.GroupBox13.Controls.Add(Me.cmbDBprimarypayor)
        Me.GroupBox13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox13.Location = New System.Drawing.Point(662, 272)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(292, 86)
        Me.GroupBox13.TabIndex = 9
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Payors"
        '
        'IsoLabel87
        '
        Me.IsoLabel87.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel87.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel87.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel87.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel87.Location = New System.Drawing.Point(5, 54)
        Me.IsoLabel87.Name = "IsoLabel87"
        Me.IsoLabel87.Size = New System.Drawing.Size(75, 13)
        Me.IsoLabel87.TabIndex = 136
        Me.IsoLabel87.Tag = Nothing
        Me.IsoLabel87.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel87.Value = "Secondary:"
        Me.IsoLabel87.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel87.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel86
        '
        Me.IsoLabel86.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel86.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel86.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel86.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel86.Location = New System.Drawing.Point(20, 22)
        Me.IsoLabel86.Name = "IsoLabel86"
        Me.IsoLabel86.Size = New System.Drawing.Size(59, 13)
        Me.IsoLabel86.TabIndex = 135
        Me.IsoLabel86.Tag = Nothing
        Me.IsoLabel86.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel86.Value = "Primary:"
        Me.IsoLabel86.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel86.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDBsecondarypayor
        '
        Me.cmbDBsecondarypayor.AllowSpinLoop = False
        Me.cmbDBsecondarypayor.BackColor = System.Drawing.Color.White
        Me.cmbDBsecondarypayor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBsecondarypayor.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDBsecondarypayor.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBsecondarypayor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBsecondarypayor.GapHeight = 0
        Me.cmbDBsecondarypayor.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBsecondarypayor.ItemsDisplayMember = ""
        Me.cmbDBsecondarypayor.ItemsValueMember = ""
        Me.cmbDBsecondarypayor.Location = New System.Drawing.Point(82, 51)
        Me.cmbDBsecondarypayor.Name = "cmbDBsecondarypayor"
        Me.cmbDBsecondarypayor.Size = New System.Drawing.Size(198, 18)
        Me.cmbDBsecondarypayor.TabIndex = 1
        Me.cmbDBsecondarypayor.Tag = Nothing
        Me.cmbDBsecondarypayor.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDBprimarypayor
        '
        Me.cmbDBprimarypayor.AllowSpinLoop = False
        Me.cmbDBprimarypayor.BackColor = System.Drawing.Color.White
        Me.cmbDBprimarypayor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBprimarypayor.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDBprimarypayor.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBprimarypayor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBprimarypayor.GapHeight = 0
        Me.cmbDBprimarypayor.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBprimarypayor.ItemsDisplayMember = ""
        Me.cmbDBprimarypayor.ItemsValueMember = ""
        Me.cmbDBprimarypayor.Location = New System.Drawing.Point(81, 19)
        Me.cmbDBprimarypayor.Name = "cmbDBprimarypayor"
        Me.cmbDBprimarypayor.Size = New System.Drawing.Size(199, 18)
        Me.cmbDBprimarypayor.TabIndex = 0
        Me.cmbDBprimarypayor.Tag = Nothing
        Me.cmbDBprimarypayor.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtEmployer
        '
        Me.txtEmployer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmployer.BackColor = System.Drawing.Color.White
        Me.txtEmployer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmployer.EmptyAsNull = True
        Me.txtEmployer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmployer.Location = New System.Drawing.Point(100, 312)
        Me.txtEmployer.Name = "txtEmployer"
        Me.txtEmployer.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEmployer.Size = New System.Drawing.Size(201, 18)
        Me.txtEmployer.TabIndex = 4
        Me.txtEmployer.Tag = Nothing
        Me.txtEmployer.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDBindustry
        '
        Me.cmbDBindustry.AllowSpinLoop = False
        Me.cmbDBindustry.BackColor = System.Drawing.Color.White
        Me.cmbDBindustry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBindustry.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDBindustry.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBindustry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBindustry.GapHeight = 0
        Me.cmbDBindustry.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBindustry.ItemsDisplayMember = ""
        Me.cmbDBindustry.ItemsValueMember = ""
        Me.cmbDBindustry.Location = New System.Drawing.Point(100, 283)
        Me.cmbDBindustry.Name = "cmbDBindustry"
        Me.cmbDBindustry.Size = New System.Drawing.Size(177, 18)
        Me.cmbDBindustry.TabIndex = 3
        Me.cmbDBindustry.Tag = Nothing
        Me.cmbDBindustry.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDBSecondaryLanguage
        '
        Me.cmbDBSecondaryLanguage.AllowSpinLoop = False
        Me.cmbDBSecondaryLanguage.BackColor = System.Drawing.Color.White
        Me.cmbDBSecondaryLanguage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBSecondaryLanguage.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDBSecondaryLanguage.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBSecondaryLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBSecondaryLanguage.GapHeight = 0
        Me.cmbDBSecondaryLanguage.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBSecondaryLanguage.ItemsDisplayMember = ""
        Me.cmbDBSecondaryLanguage.ItemsValueMember = ""
        Me.cmbDBSecondaryLanguage.Location = New System.Drawing.Point(448, 341)
        Me.cmbDBSecondaryLanguage.Name = "cmbDBSecondaryLanguage"
        Me.cmbDBSecondaryLanguage.Size = New System.Drawing.Size(175, 18)
        Me.cmbDBSecondaryLanguage.TabIndex = 8
        Me.cmbDBSecondaryLanguage.Tag = Nothing
        Me.cmbDBSecondaryLanguage.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDBPrimaryLanguage
        '
        Me.cmbDBPrimaryLanguage.AllowSpinLoop = False
        Me.cmbDBPrimaryLanguage.BackColor = System.Drawing.Color.White
        Me.cmbDBPrimaryLanguage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBPrimaryLanguage.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDBPrimaryLanguage.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBPrimaryLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBPrimaryLanguage.GapHeight = 0
        Me.cmbDBPrimaryLanguage.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBPrimaryLanguage.ItemsDisplayMember = ""
        Me.cmbDBPrimaryLanguage.ItemsValueMember = ""
        Me.cmbDBPrimaryLanguage.Location = New System.Drawing.Point(448, 312)
        Me.cmbDBPrimaryLanguage.Name = "cmbDBPrimaryLanguage"
        Me.cmbDBPrimaryLanguage.Size = New System.Drawing.Size(175, 18)
        Me.cmbDBPrimaryLanguage.TabIndex = 7
        Me.cmbDBPrimaryLanguage.Tag = Nothing
        Me.cmbDBPrimaryLanguage.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDBreligion
        '
        Me.cmbDBreligion.AllowSpinLoop = False
        Me.cmbDBreligion.BackColor = System.Drawing.Color.White
        Me.cmbDBreligion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBreligion.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDBreligion.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBreligion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBreligion.GapHeight = 0
        Me.cmbDBreligion.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBreligion.ItemsDisplayMember = ""
        Me.cmbDBreligion.ItemsValueMember = ""
        Me.cmbDBreligion.Location = New System.Drawing.Point(448, 283)
        Me.cmbDBreligion.Name = "cmbDBreligion"
        Me.cmbDBreligion.Size = New System.Drawing.Size(175, 18)
        Me.cmbDBreligion.TabIndex = 6
        Me.cmbDBreligion.Tag = Nothing
        Me.cmbDBreligion.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDBoccupation
        '
        Me.cmbDBoccupation.AllowSpinLoop = False
        Me.cmbDBoccupation.BackColor = System.Drawing.Color.White
        Me.cmbDBoccupation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDBoccupation.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDBoccupation.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDBoccupation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDBoccupation.GapHeight = 0
        Me.cmbDBoccupation.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDBoccupation.ItemsDisplayMember = ""
        Me.cmbDBoccupation.ItemsValueMember = ""
        Me.cmbDBoccupation.Location = New System.Drawing.Point(100, 254)
        Me.cmbDBoccupation.Name = "cmbDBoccupation"
        Me.cmbDBoccupation.Size = New System.Drawing.Size(177, 18)
        Me.cmbDBoccupation.TabIndex = 2
        Me.cmbDBoccupation.Tag = Nothing
        Me.cmbDBoccupation.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel72
        '
        Me.IsoLabel72.AutoSize = True
        Me.IsoLabel72.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel72.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel72.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel72.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel72.Location = New System.Drawing.Point(35, 343)
        Me.IsoLabel72.Name = "IsoLabel72"
        Me.IsoLabel72.Size = New System.Drawing.Size(104, 13)
        Me.IsoLabel72.TabIndex = 127
        Me.IsoLabel72.Tag = Nothing
        Me.IsoLabel72.Value = "Years Education:"
        Me.IsoLabel72.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel72.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtYearsEducation
        '
        Me.txtYearsEducation.BackColor = System.Drawing.Color.White
        Me.txtYearsEducation.DecimalPlaces = 2
        Me.txtYearsEducation.FieldBoundTo = Nothing
        Me.txtYearsEducation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYearsEducation.Location = New System.Drawing.Point(142, 341)
        Me.txtYearsEducation.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtYearsEducation.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtYearsEducation.Name = "txtYearsEducation"
        Me.txtYearsEducation.ReadOnly = False
        Me.txtYearsEducation.ShowSpinnerButtons = True
        Me.txtYearsEducation.Size = New System.Drawing.Size(41, 18)
        Me.txtYearsEducation.TabIndex = 5
        Me.txtYearsEducation.Value = resources.GetObject("txtYearsEducation.Value")
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox12.Controls.Add(Me.IsoLabel96)
        Me.GroupBox12.Controls.Add(Me.txtMotherHospRoomPhone)
        Me.GroupBox12.Controls.Add(Me.IsoLabel71)
        Me.GroupBox12.Controls.Add(Me.IsoLabel70)
        Me.GroupBox12.Controls.Add(Me.IsoLabel69)
        Me.GroupBox12.Controls.Add(Me.IsoLabel68)
        Me.GroupBox12.Controls.Add(Me.txtWebSite)
        Me.GroupBox12.Controls.Add(Me.txtEmail)
        Me.GroupBox12.Controls.Add(Me.txtCellPhone)
        Me.GroupBox12.Controls.Add(Me.txtFax)
        Me.GroupBox12.Controls.Add(Me.txtHomePhone)
        Me.GroupBox12.Controls.Add(Me.IsoLabel66)
        Me.GroupBox12.Controls.Add(Me.txtAltPhone)
        Me.GroupBox12.Controls.Add(Me.IsoLabel67)
        Me.GroupBox12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox12.Location = New System.Drawing.Point(594, 22)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(373, 244)
        Me.GroupBox12.TabIndex = 1
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Contact Methods"
        '
        'IsoLabel96
        '
        Me.IsoLabel96.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel96.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel96.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel96.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel96.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel96.Location = New System.Drawing.Point(5, 140)
        Me.IsoLabel96.Name = "IsoLabel96"
        Me.IsoLabel96.Size = New System.Drawing.Size(80, 32)
        Me.IsoLabel96.TabIndex = 131
        Me.IsoLabel96.Tag = Nothing
        Me.IsoLabel96.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel96.Value = "Hospital Room/Phone:"
        Me.IsoLabel96.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel96.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMotherHospRoomPhone
        '
        Me.txtMotherHospRoomPhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMotherHospRoomPhone.BackColor = System.Drawing.Color.White
        Me.txtMotherHospRoomPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMotherHospRoomPhone.EmptyAsNull = True
        Me.txtMotherHospRoomPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotherHospRoomPhone.Location = New System.Drawing.Point(88, 147)
        Me.txtMotherHospRoomPhone.Name = "txtMotherHospRoomPhone"
        Me.txtMotherHospRoomPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMotherHospRoomPhone.Size = New System.Drawing.Size(161, 18)
        Me.txtMotherHospRoomPhone.TabIndex = 4
        Me.txtMotherHospRoomPhone.Tag = Nothing
        Me.txtMotherHospRoomPhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel71
        '
        Me.IsoLabel71.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel71.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel71.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel71.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel71.Location = New System.Drawing.Point(22, 209)
        Me.IsoLabel71.Name = "IsoLabel71"
        Me.IsoLabel71.Size = New System.Drawing.Size(63, 14)
        Me.IsoLabel71.TabIndex = 129
        Me.IsoLabel71.Tag = Nothing
        Me.IsoLabel71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel71.Value = "Web Site:"
        Me.IsoLabel71.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel71.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel70
        '
        Me.IsoLabel70.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel70.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel70.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel70.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel70.Location = New System.Drawing.Point(27, 119)
        Me.IsoLabel70.Name = "IsoLabel70"
        Me.IsoLabel70.Size = New System.Drawing.Size(58, 14)
        Me.IsoLabel70.TabIndex = 128
        Me.IsoLabel70.Tag = Nothing
        Me.IsoLabel70.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel70.Value = "Email:"
        Me.IsoLabel70.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel70.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel69
        '
        Me.IsoLabel69.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel69.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel69.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel69.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel69.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel69.Location = New System.Drawing.Point(42, 179)
        Me.IsoLabel69.Name = "IsoLabel69"
        Me.IsoLabel69.Size = New System.Drawing.Size(43, 14)
        Me.IsoLabel69.TabIndex = 127
        Me.IsoLabel69.Tag = Nothing
        Me.IsoLabel69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel69.Value = "Fax:"
        Me.IsoLabel69.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel69.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel68
        '
        Me.IsoLabel68.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel68.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel68.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel68.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel68.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel68.Location = New System.Drawing.Point(10, 29)
        Me.IsoLabel68.Name = "IsoLabel68"
        Me.IsoLabel68.Size = New System.Drawing.Size(75, 14)
        Me.IsoLabel68.TabIndex = 126
        Me.IsoLabel68.Tag = Nothing
        Me.IsoLabel68.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel68.Value = "Home Phone:"
        Me.IsoLabel68.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel68.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtWebSite
        '
        Me.txtWebSite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWebSite.BackColor = System.Drawing.Color.White
        Me.txtWebSite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWebSite.EmptyAsNull = True
        Me.txtWebSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWebSite.Location = New System.Drawing.Point(88, 207)
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWebSite.Size = New System.Drawing.Size(174, 18)
        Me.txtWebSite.TabIndex = 6
        Me.txtWebSite.Tag = Nothing
        Me.txtWebSite.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEmail.EmptyAsNull = True
        Me.txtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(88, 117)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEmail.Size = New System.Drawing.Size(279, 18)
        Me.txtEmail.TabIndex = 3
        Me.txtEmail.Tag = Nothing
        Me.txtEmail.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCellPhone
        '
        Me.txtCellPhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCellPhone.BackColor = System.Drawing.Color.White
        Me.txtCellPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCellPhone.EmptyAsNull = True
        Me.txtCellPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCellPhone.Location = New System.Drawing.Point(88, 57)
        Me.txtCellPhone.Name = "txtCellPhone"
        Me.txtCellPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCellPhone.Size = New System.Drawing.Size(161, 18)
        Me.txtCellPhone.TabIndex = 1
        Me.txtCellPhone.Tag = Nothing
        Me.txtCellPhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFax
        '
        Me.txtFax.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFax.BackColor = System.Drawing.Color.White
        Me.txtFax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFax.EmptyAsNull = True
        Me.txtFax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFax.Location = New System.Drawing.Point(88, 177)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFax.Size = New System.Drawing.Size(161, 18)
        Me.txtFax.TabIndex = 5
        Me.txtFax.Tag = Nothing
        Me.txtFax.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtHomePhone
        '
        Me.txtHomePhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHomePhone.BackColor = System.Drawing.Color.White
        Me.txtHomePhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHomePhone.EmptyAsNull = True
        Me.txtHomePhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHomePhone.Location = New System.Drawing.Point(88, 27)
        Me.txtHomePhone.Name = "txtHomePhone"
        Me.txtHomePhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHomePhone.Size = New System.Drawing.Size(161, 18)
        Me.txtHomePhone.TabIndex = 0
        Me.txtHomePhone.Tag = Nothing
        Me.txtHomePhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel66
        '
        Me.IsoLabel66.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel66.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel66.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel66.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel66.Location = New System.Drawing.Point(13, 60)
        Me.IsoLabel66.Name = "IsoLabel66"
        Me.IsoLabel66.Size = New System.Drawing.Size(72, 13)
        Me.IsoLabel66.TabIndex = 120
        Me.IsoLabel66.Tag = Nothing
        Me.IsoLabel66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel66.Value = "Cell Phone:"
        Me.IsoLabel66.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel66.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAltPhone
        '
        Me.txtAltPhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAltPhone.BackColor = System.Drawing.Color.White
        Me.txtAltPhone.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAltPhone.EmptyAsNull = True
        Me.txtAltPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAltPhone.Location = New System.Drawing.Point(88, 87)
        Me.txtAltPhone.Name = "txtAltPhone"
        Me.txtAltPhone.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAltPhone.Size = New System.Drawing.Size(161, 18)
        Me.txtAltPhone.TabIndex = 2
        Me.txtAltPhone.Tag = Nothing
        Me.txtAltPhone.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel67
        '
        Me.IsoLabel67.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel67.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel67.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel67.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel67.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel67.Location = New System.Drawing.Point(18, 89)
        Me.IsoLabel67.Name = "IsoLabel67"
        Me.IsoLabel67.Size = New System.Drawing.Size(67, 14)
        Me.IsoLabel67.TabIndex = 119
        Me.IsoLabel67.Tag = Nothing
    End Sub

End Class
End Namespace
