Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNNMMedStaffFindID
    Inherits frmNNMCfgBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNNMMedStaffFindID))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtLastNameTo = New Garvefen.ISOTextBox()
        Me.Label2 = New Garvefen.ISOLabel()
        Me.txtLastNameFrom = New Garvefen.ISOTextBox()
        Me.Label1 = New Garvefen.ISOLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.radInactive = New Garvefen.ISORadioButton()
        Me.radActive = New Garvefen.ISORadioButton()
        Me.radActiveAll = New Garvefen.ISORadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.radExternal = New Garvefen.ISORadioButton()
        Me.radInternal = New Garvefen.ISORadioButton()
        Me.radIEAll = New Garvefen.ISORadioButton()
        Me.lblStaffType = New Garvefen.ISOLabel()
        Me.cmbStaffTypes = New Garvefen.NNM.ISOComboBox()
        Me.lblSpecialty = New Garvefen.ISOLabel()
        Me.cmbSpecialties = New Garvefen.NNM.ISOComboBox()
        Me.lblMedicalGroup = New Garvefen.ISOLabel()
        Me.cmbMedicalGroups = New Garvefen.NNM.ISOComboBox()
        Me.cmdGenerate = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdSelect = New Garvefen.ISOButton()
        Me.grdUsers = New Garvefen.ISOGrid()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.lblHeader = New Garvefen.ISOLabel()
        Me.cmdNew = New Garvefen.ISOButton()
        Me.cmdPrint = New Garvefen.ISOButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtLastNameTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLastNameFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.lblStaffType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStaffTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSpecialty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSpecialties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMedicalGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMedicalGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdGenerate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtLastNameTo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtLastNameFrom)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 58)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(305, 54)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Last Name Search"
        '
        'txtLastNameTo
        '
        Me.txtLastNameTo.BackColor = System.Drawing.Color.White
        Me.txtLastNameTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLastNameTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastNameTo.Location = New System.Drawing.Point(188, 20)
        Me.txtLastNameTo.Name = "txtLastNameTo"
        Me.txtLastNameTo.Size = New System.Drawing.Size(100, 18)
        Me.txtLastNameTo.TabIndex = 3
        Me.txtLastNameTo.Tag = Nothing
        Me.txtLastNameTo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(163, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "To:"
        Me.Label2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtLastNameFrom
        '
        Me.txtLastNameFrom.BackColor = System.Drawing.Color.White
        Me.txtLastNameFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLastNameFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLastNameFrom.Location = New System.Drawing.Point(52, 20)
        Me.txtLastNameFrom.Name = "txtLastNameFrom"
        Me.txtLastNameFrom.Size = New System.Drawing.Size(100, 18)
        Me.txtLastNameFrom.TabIndex = 1
        Me.txtLastNameFrom.Tag = Nothing
        Me.txtLastNameFrom.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(17, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = Nothing
        Me.Label1.Value = "From:"
        Me.Label1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.radInactive)
        Me.GroupBox2.Controls.Add(Me.radActive)
        Me.GroupBox2.Controls.Add(Me.radActiveAll)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 118)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(148, 100)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Active Status"
        '
        'radInactive
        '
        Me.radInactive.AutoSize = True
        Me.radInactive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radInactive.Location = New System.Drawing.Point(26, 65)
        Me.radInactive.Name = "radInactive"
        Me.radInactive.Size = New System.Drawing.Size(63, 17)
        Me.radInactive.TabIndex = 3
        Me.radInactive.Text = "Inactive"
        '
        'radActive
        '
        Me.radActive.AutoSize = True
        Me.radActive.Checked = True
        Me.radActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radActive.Location = New System.Drawing.Point(26, 42)
        Me.radActive.Name = "radActive"
        Me.radActive.Size = New System.Drawing.Size(55, 17)
        Me.radActive.TabIndex = 2
        Me.radActive.TabStop = True
        Me.radActive.Text = "Active"
        '
        'radActiveAll
        '
        Me.radActiveAll.AutoSize = True
        Me.radActiveAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radActiveAll.Location = New System.Drawing.Point(26, 19)
        Me.radActiveAll.Name = "radActiveAll"
        Me.radActiveAll.Size = New System.Drawing.Size(36, 17)
        Me.radActiveAll.TabIndex = 1
        Me.radActiveAll.Text = "All"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.radExternal)
        Me.GroupBox3.Controls.Add(Me.radInternal)
        Me.GroupBox3.Controls.Add(Me.radIEAll)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(166, 118)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(151, 100)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Internal/External"
        '
        'radExternal
        '
        Me.radExternal.AutoSize = True
        Me.radExternal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radExternal.Location = New System.Drawing.Point(21, 65)
        Me.radExternal.Name = "radExternal"
        Me.radExternal.Size = New System.Drawing.Size(112, 17)
        Me.radExternal.TabIndex = 3
        Me.radExternal.Text = "External Resource"
        '
        'radInternal
        '
        Me.radInternal.AutoSize = True
        Me.radInternal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radInternal.Location = New System.Drawing.Point(21, 42)
        Me.radInternal.Name = "radInternal"
        Me.radInternal.Size = New System.Drawing.Size(109, 17)
        Me.radInternal.TabIndex = 2
        Me.radInternal.Text = "Internal Employee"
        '
        'radIEAll
        '
        Me.radIEAll.AutoSize = True
        Me.radIEAll.Checked = True
        Me.radIEAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radIEAll.Location = New System.Drawing.Point(21, 19)
        Me.radIEAll.Name = "radIEAll"
        Me.radIEAll.Size = New System.Drawing.Size(36, 17)
        Me.radIEAll.TabIndex = 1
        Me.radIEAll.TabStop = True
        Me.radIEAll.Text = "All"
        '
        'lblStaffType
        '
        Me.lblStaffType.BackColor = System.Drawing.Color.Transparent
        Me.lblStaffType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblStaffType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaffType.ForeColor = System.Drawing.Color.Black
        Me.lblStaffType.Location = New System.Drawing.Point(323, 185)
        Me.lblStaffType.Name = "lblStaffType"
        Me.lblStaffType.Size = New System.Drawing.Size(126, 15)
        Me.lblStaffType.TabIndex = 13
        Me.lblStaffType.Tag = Nothing
        Me.lblStaffType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStaffType.Value = "Staff Type:"
        Me.lblStaffType.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblStaffType.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbStaffTypes
        '
        Me.cmbStaffTypes.AllowSpinLoop = False
        Me.cmbStaffTypes.BackColor = System.Drawing.Color.White
        Me.cmbStaffTypes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbStaffTypes.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbStaffTypes.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbStaffTypes.GapHeight = 0
        Me.cmbStaffTypes.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbStaffTypes.ItemsDisplayMember = ""
        Me.cmbStaffTypes.ItemsValueMember = ""
        Me.cmbStaffTypes.Location = New System.Drawing.Point(451, 183)
        Me.cmbStaffTypes.Name = "cmbStaffTypes"
        Me.cmbStaffTypes.Size = New System.Drawing.Size(212, 18)
        Me.cmbStaffTypes.TabIndex = 12
        Me.cmbStaffTypes.Tag = Nothing
        Me.cmbStaffTypes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblSpecialty
        '
        Me.lblSpecialty.BackColor = System.Drawing.Color.Transparent
        Me.lblSpecialty.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblSpecialty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecialty.ForeColor = System.Drawing.Color.Black
        Me.lblSpecialty.Location = New System.Drawing.Point(323, 160)
        Me.lblSpecialty.Name = "lblSpecialty"
        Me.lblSpecialty.Size = New System.Drawing.Size(126, 17)
        Me.lblSpecialty.TabIndex = 11
        Me.lblSpecialty.Tag = Nothing
        Me.lblSpecialty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSpecialty.Value = "Specialty:"
        Me.lblSpecialty.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblSpecialty.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbSpecialties
        '
        Me.cmbSpecialties.AllowSpinLoop = False
        Me.cmbSpecialties.BackColor = System.Drawing.Color.White
        Me.cmbSpecialties.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbSpecialties.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbSpecialties.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbSpecialties.GapHeight = 0
        Me.cmbSpecialties.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbSpecialties.ItemsDisplayMember = ""
        Me.cmbSpecialties.ItemsValueMember = ""
        Me.cmbSpecialties.Location = New System.Drawing.Point(451, 159)
        Me.cmbSpecialties.Name = "cmbSpecialties"
        Me.cmbSpecialties.Size = New System.Drawing.Size(212, 18)
        Me.cmbSpecialties.TabIndex = 10
        Me.cmbSpecialties.Tag = Nothing
        Me.cmbSpecialties.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblMedicalGroup
        '
        Me.lblMedicalGroup.BackColor = System.Drawing.Color.Transparent
        Me.lblMedicalGroup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMedicalGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMedicalGroup.ForeColor = System.Drawing.Color.Black
        Me.lblMedicalGroup.Location = New System.Drawing.Point(323, 136)
        Me.lblMedicalGroup.Name = "lblMedicalGroup"
        Me.lblMedicalGroup.Size = New System.Drawing.Size(126, 17)
        Me.lblMedicalGroup.TabIndex = 9
        Me.lblMedicalGroup.Tag = Nothing
        Me.lblMedicalGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMedicalGroup.Value = "Employment Agency:"
        Me.lblMedicalGroup.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblMedicalGroup.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbMedicalGroups
        '
        Me.cmbMedicalGroups.AllowSpinLoop = False
        Me.cmbMedicalGroups.BackColor = System.Drawing.Color.White
        Me.cmbMedicalGroups.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbMedicalGroups.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbMedicalGroups.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbMedicalGroups.GapHeight = 0
        Me.cmbMedicalGroups.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbMedicalGroups.ItemsDisplayMember = ""
        Me.cmbMedicalGroups.ItemsValueMember = ""
        Me.cmbMedicalGroups.Location = New System.Drawing.Point(451, 135)
        Me.cmbMedicalGroups.Name = "cmbMedicalGroups"
        Me.cmbMedicalGroups.Size = New System.Drawing.Size(212, 18)
        Me.cmbMedicalGroups.TabIndex = 8
        Me.cmbMedicalGroups.Tag = Nothing
        Me.cmbMedicalGroups.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdGenerate
        '
        Me.cmdGenerate.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdGenerate.Location = New System.Drawing.Point(115, 494)
        Me.cmdGenerate.Name = "cmdGenerate"
        Me.cmdGenerate.Size = New System.Drawing.Size(100, 23)
        Me.cmdGenerate.TabIndex = 3
        Me.cmdGenerate.Text = "Generate List"
        Me.cmdGenerate.UseVisualStyleBackColor = True
        Me.cmdGenerate.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdGenerate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdClose.Location = New System.Drawing.Point(567, 494)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 23)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSelect
        '
        Me.cmdSelect.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSelect.Location = New System.Drawing.Point(228, 494)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(100, 23)
        Me.cmdSelect.TabIndex = 1
        Me.cmdSelect.Text = "Select"
        Me.cmdSelect.UseVisualStyleBackColor = True
        Me.cmdSelect.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSelect.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdUsers
        '
        Me.grdUsers.AllowColMove = False
        Me.grdUsers.AllowColSelect = False
        Me.grdUsers.AllowFilter = False
        Me.grdUsers.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdUsers.AllowUpdate = False
        Me.grdUsers.AllowUpdateOnBlur = False
        Me.grdUsers.AlternatingRows = True
        Me.grdUsers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdUsers.EmptyRows = True
        Me.grdUsers.ExtendRightColumn = True
        Me.grdUsers.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdUsers.Images.Add(CType(resources.GetObject("grdUsers.Images"), System.Drawing.Image))
        Me.grdUsers.Location = New System.Drawing.Point(12, 224)
        Me.grdUsers.MaintainRowCurrency = True
        Me.grdUsers.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdUsers.Name = "grdUsers"
        Me.grdUsers.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdUsers.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdUsers.PreviewInfo.ZoomFactor = 75
        Me.grdUsers.PrintInfo.PageSettings = CType(resources.GetObject("grdUsers.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdUsers.Size = New System.Drawing.Size(759, 258)
        Me.grdUsers.SortStr = ""
        Me.grdUsers.TabIndex = 0
        Me.grdUsers.Text = "C1TrueDBGrid1"
        Me.grdUsers.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdUsers.PropBag = resources.GetString("grdUsers.PropBag")
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(687, 494)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 14
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(12, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(651, 24)
        Me.lblHeader.TabIndex = 89
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Find Doctor ID"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNew
        '
        Me.cmdNew.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNew.Location = New System.Drawing.Point(339, 494)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(100, 23)
        Me.cmdNew.TabIndex = 91
        Me.cmdNew.Text = "New Code"
        Me.cmdNew.UseVisualStyleBackColor = True
        Me.cmdNew.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNew.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdPrint.Location = New System.Drawing.Point(452, 494)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(100, 23)
        Me.cmdPrint.TabIndex = 90
        Me.cmdPrint.Text = "Print Grid"
        Me.cmdPrint.UseVisualStyleBackColor = True
        Me.cmdPrint.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrint.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmNNMMedStaffFindID
        '
        Me.AcceptButton = Me.cmdGenerate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(783, 529)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.lblStaffType)
        Me.Controls.Add(Me.cmbStaffTypes)
        Me.Controls.Add(Me.lblSpecialty)
        Me.Controls.Add(Me.cmbSpecialties)
        Me.Controls.Add(Me.lblMedicalGroup)
        Me.Controls.Add(Me.cmbMedicalGroups)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdGenerate)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.grdUsers)
        Me.Name = "frmNNMMedStaffFindID"
        Me.Text = "Find Doctor ID"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtLastNameTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLastNameFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.lblStaffType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbStaffTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSpecialty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSpecialties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMedicalGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMedicalGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdGenerate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdUsers As Garvefen.ISOGrid
    Friend WithEvents cmdSelect As Garvefen.ISOButton
    Friend WithEvents cmdClose As Garvefen.ISOButton
    Friend WithEvents cmdGenerate As Garvefen.ISOButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtLastNameTo As Garvefen.ISOTextBox
    Friend WithEvents Label2 As Garvefen.ISOLabel
    Friend WithEvents txtLastNameFrom As Garvefen.ISOTextBox
    Friend WithEvents Label1 As Garvefen.ISOLabel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents radInactive As Garvefen.ISORadioButton
    Friend WithEvents radActive As Garvefen.ISORadioButton
    Friend WithEvents radActiveAll As Garvefen.ISORadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents radExternal As Garvefen.ISORadioButton
    Friend WithEvents radInternal As Garvefen.ISORadioButton
    Friend WithEvents radIEAll As Garvefen.ISORadioButton
    Friend WithEvents cmbMedicalGroups As Garvefen.NNM.ISOComboBox
    Friend WithEvents lblMedicalGroup As Garvefen.ISOLabel
    Friend WithEvents lblSpecialty As Garvefen.ISOLabel
    Friend WithEvents cmbSpecialties As Garvefen.NNM.ISOComboBox
    Friend WithEvents lblStaffType As Garvefen.ISOLabel
    Friend WithEvents cmbStaffTypes As Garvefen.NNM.ISOComboBox
    Protected WithEvents cmdHelp As Garvefen.ISOButton
    Public WithEvents lblHeader As Garvefen.ISOLabel
    Protected WithEvents cmdNew As Garvefen.ISOButton
    Protected WithEvents cmdPrint As Garvefen.ISOButton
End Class
End Namespace
