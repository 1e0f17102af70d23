Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoteLineFindID
    Inherits Garvefen.NNM.frmNNMCfgBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNoteLineFindID))
        Me.lblTitle = New Garvefen.ISOLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtContains = New Garvefen.ISOTextBox()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.txtNameTo = New Garvefen.ISOTextBox()
        Me.Label2 = New Garvefen.ISOLabel()
        Me.txtNameFrom = New Garvefen.ISOTextBox()
        Me.Label1 = New Garvefen.ISOLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.radClinicalNotRetrieved = New Garvefen.ISORadioButton()
        Me.radClinicalRetrieved = New Garvefen.ISORadioButton()
        Me.radAll = New Garvefen.ISORadioButton()
        Me.grdNoteLines = New Garvefen.ISOGrid()
        Me.gbClinicalCategories = New System.Windows.Forms.GroupBox()
        Me.chkSurgery = New Garvefen.ISOCheckbox()
        Me.chkStudies = New Garvefen.ISOCheckbox()
        Me.chkSocial = New Garvefen.ISOCheckbox()
        Me.chkRespiratory = New Garvefen.ISOCheckbox()
        Me.chkPerinatal = New Garvefen.ISOCheckbox()
        Me.chkPainSedation = New Garvefen.ISOCheckbox()
        Me.chkOpthamology = New Garvefen.ISOCheckbox()
        Me.chkNeurologic = New Garvefen.ISOCheckbox()
        Me.chkMusculoSkeletal = New Garvefen.ISOCheckbox()
        Me.chkMetabolic = New Garvefen.ISOCheckbox()
        Me.chkInfection = New Garvefen.ISOCheckbox()
        Me.chkHematologic = New Garvefen.ISOCheckbox()
        Me.chkGenitoUrinary = New Garvefen.ISOCheckbox()
        Me.chkGenetics = New Garvefen.ISOCheckbox()
        Me.chkGeneralHealth = New Garvefen.ISOCheckbox()
        Me.chkGastrointestinal = New Garvefen.ISOCheckbox()
        Me.chkFluidNutrition = New Garvefen.ISOCheckbox()
        Me.chkDischargePlanning = New Garvefen.ISOCheckbox()
        Me.chkDermatologic = New Garvefen.ISOCheckbox()
        Me.chkCardiovascular = New Garvefen.ISOCheckbox()
        Me.cmdPrint = New Garvefen.ISOButton()
        Me.cmdAdd = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdGenerate = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdSelect = New Garvefen.ISOButton()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtContains, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNameTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNameFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdNoteLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbClinicalCategories.SuspendLayout()
        CType(Me.chkSurgery, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkStudies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSocial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkRespiratory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPerinatal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPainSedation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOpthamology, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNeurologic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMusculoSkeletal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMetabolic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInfection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHematologic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGenitoUrinary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGenetics, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGeneralHealth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGastrointestinal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFluidNutrition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDischargePlanning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDermatologic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCardiovascular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdGenerate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblTitle.Location = New System.Drawing.Point(12, 9)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(690, 23)
        Me.lblTitle.TabIndex = 9
        Me.lblTitle.Tag = Nothing
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTitle.Value = "Find Note Outline Topic ID"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtContains)
        Me.GroupBox1.Controls.Add(Me.IsoLabel1)
        Me.GroupBox1.Controls.Add(Me.txtNameTo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNameFrom)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 35)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(425, 104)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Description"
        '
        'txtContains
        '
        Me.txtContains.BackColor = System.Drawing.Color.Yellow
        Me.txtContains.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContains.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContains.Location = New System.Drawing.Point(84, 70)
        Me.txtContains.Name = "txtContains"
        Me.txtContains.Size = New System.Drawing.Size(335, 18)
        Me.txtContains.TabIndex = 5
        Me.txtContains.Tag = Nothing
        Me.txtContains.Value = "*This ""Contains"" search may slow performance."
        Me.txtContains.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(27, 72)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(51, 13)
        Me.IsoLabel1.TabIndex = 4
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "Contains:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtNameTo
        '
        Me.txtNameTo.BackColor = System.Drawing.Color.White
        Me.txtNameTo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNameTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNameTo.Location = New System.Drawing.Point(52, 44)
        Me.txtNameTo.Name = "txtNameTo"
        Me.txtNameTo.Size = New System.Drawing.Size(367, 18)
        Me.txtNameTo.TabIndex = 3
        Me.txtNameTo.Tag = Nothing
        Me.txtNameTo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(27, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "To:"
        Me.Label2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtNameFrom
        '
        Me.txtNameFrom.BackColor = System.Drawing.Color.White
        Me.txtNameFrom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNameFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNameFrom.Location = New System.Drawing.Point(52, 20)
        Me.txtNameFrom.Name = "txtNameFrom"
        Me.txtNameFrom.Size = New System.Drawing.Size(367, 18)
        Me.txtNameFrom.TabIndex = 1
        Me.txtNameFrom.Tag = Nothing
        Me.txtNameFrom.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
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
        Me.GroupBox2.Controls.Add(Me.radClinicalNotRetrieved)
        Me.GroupBox2.Controls.Add(Me.radClinicalRetrieved)
        Me.GroupBox2.Controls.Add(Me.radAll)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(459, 35)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(243, 104)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Description"
        '
        'radClinicalNotRetrieved
        '
        Me.radClinicalNotRetrieved.AutoSize = True
        Me.radClinicalNotRetrieved.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radClinicalNotRetrieved.Location = New System.Drawing.Point(7, 70)
        Me.radClinicalNotRetrieved.Name = "radClinicalNotRetrieved"
        Me.radClinicalNotRetrieved.Size = New System.Drawing.Size(153, 17)
        Me.radClinicalNotRetrieved.TabIndex = 2
        Me.radClinicalNotRetrieved.Text = "Clinical Data Not Retrieved"
        Me.radClinicalNotRetrieved.UseVisualStyleBackColor = True
        '
        'radClinicalRetrieved
        '
        Me.radClinicalRetrieved.AutoSize = True
        Me.radClinicalRetrieved.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radClinicalRetrieved.Location = New System.Drawing.Point(7, 47)
        Me.radClinicalRetrieved.Name = "radClinicalRetrieved"
        Me.radClinicalRetrieved.Size = New System.Drawing.Size(133, 17)
        Me.radClinicalRetrieved.TabIndex = 1
        Me.radClinicalRetrieved.Text = "Clinical Data Retrieved"
        Me.radClinicalRetrieved.UseVisualStyleBackColor = True
        '
        'radAll
        '
        Me.radAll.AutoSize = True
        Me.radAll.Checked = True
        Me.radAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radAll.Location = New System.Drawing.Point(7, 23)
        Me.radAll.Name = "radAll"
        Me.radAll.Size = New System.Drawing.Size(36, 17)
        Me.radAll.TabIndex = 0
        Me.radAll.TabStop = True
        Me.radAll.Text = "All"
        Me.radAll.UseVisualStyleBackColor = True
        '
        'grdNoteLines
        '
        Me.grdNoteLines.AllowColMove = False
        Me.grdNoteLines.AllowColSelect = False
        Me.grdNoteLines.AllowDrag = True
        Me.grdNoteLines.AllowFilter = False
        Me.grdNoteLines.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdNoteLines.AllowSort = False
        Me.grdNoteLines.AllowUpdate = False
        Me.grdNoteLines.AllowUpdateOnBlur = False
        Me.grdNoteLines.ExtendRightColumn = True
        Me.grdNoteLines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdNoteLines.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdNoteLines.Images.Add(CType(resources.GetObject("grdNoteLines.Images"), System.Drawing.Image))
        Me.grdNoteLines.Location = New System.Drawing.Point(12, 306)
        Me.grdNoteLines.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.NoMarquee
        Me.grdNoteLines.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdNoteLines.Name = "grdNoteLines"
        Me.grdNoteLines.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdNoteLines.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdNoteLines.PreviewInfo.ZoomFactor = 75.0R
        Me.grdNoteLines.PrintInfo.PageSettings = CType(resources.GetObject("grdNoteLines.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdNoteLines.Size = New System.Drawing.Size(690, 133)
        Me.grdNoteLines.SortStr = ""
        Me.grdNoteLines.TabIndex = 155
        Me.grdNoteLines.Text = "C1TrueDBGrid1"
        Me.grdNoteLines.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdNoteLines.PropBag = resources.GetString("grdNoteLines.PropBag")
        '
        'gbClinicalCategories
        '
        Me.gbClinicalCategories.BackColor = System.Drawing.Color.Transparent
        Me.gbClinicalCategories.Controls.Add(Me.chkSurgery)
        Me.gbClinicalCategories.Controls.Add(Me.chkStudies)
        Me.gbClinicalCategories.Controls.Add(Me.chkSocial)
        Me.gbClinicalCategories.Controls.Add(Me.chkRespiratory)
        Me.gbClinicalCategories.Controls.Add(Me.chkPerinatal)
        Me.gbClinicalCategories.Controls.Add(Me.chkPainSedation)
        Me.gbClinicalCategories.Controls.Add(Me.chkOpthamology)
        Me.gbClinicalCategories.Controls.Add(Me.chkNeurologic)
        Me.gbClinicalCategories.Controls.Add(Me.chkMusculoSkeletal)
        Me.gbClinicalCategories.Controls.Add(Me.chkMetabolic)
        Me.gbClinicalCategories.Controls.Add(Me.chkInfection)
        Me.gbClinicalCategories.Controls.Add(Me.chkHematologic)
        Me.gbClinicalCategories.Controls.Add(Me.chkGenitoUrinary)
        Me.gbClinicalCategories.Controls.Add(Me.chkGenetics)
        Me.gbClinicalCategories.Controls.Add(Me.chkGeneralHealth)
        Me.gbClinicalCategories.Controls.Add(Me.chkGastrointestinal)
        Me.gbClinicalCategories.Controls.Add(Me.chkFluidNutrition)
        Me.gbClinicalCategories.Controls.Add(Me.chkDischargePlanning)
        Me.gbClinicalCategories.Controls.Add(Me.chkDermatologic)
        Me.gbClinicalCategories.Controls.Add(Me.chkCardiovascular)
        Me.gbClinicalCategories.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbClinicalCategories.Location = New System.Drawing.Point(12, 145)
        Me.gbClinicalCategories.Name = "gbClinicalCategories"
        Me.gbClinicalCategories.Size = New System.Drawing.Size(690, 143)
        Me.gbClinicalCategories.TabIndex = 156
        Me.gbClinicalCategories.TabStop = False
        Me.gbClinicalCategories.Text = "Clinical Categories"
        '
        'chkSurgery
        '
        Me.chkSurgery.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkSurgery.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSurgery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSurgery.Location = New System.Drawing.Point(576, 109)
        Me.chkSurgery.Name = "chkSurgery"
        Me.chkSurgery.ReadOnly = False
        Me.chkSurgery.Size = New System.Drawing.Size(82, 24)
        Me.chkSurgery.TabIndex = 19
        Me.chkSurgery.Tag = "Surgery"
        Me.chkSurgery.Text = "Surgery"
        Me.chkSurgery.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSurgery.UseVisualStyleBackColor = False
        Me.chkSurgery.Value = Nothing
        '
        'chkStudies
        '
        Me.chkStudies.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkStudies.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStudies.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStudies.Location = New System.Drawing.Point(576, 79)
        Me.chkStudies.Name = "chkStudies"
        Me.chkStudies.ReadOnly = False
        Me.chkStudies.Size = New System.Drawing.Size(82, 24)
        Me.chkStudies.TabIndex = 18
        Me.chkStudies.Tag = "Studies"
        Me.chkStudies.Text = "Studies"
        Me.chkStudies.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStudies.UseVisualStyleBackColor = False
        Me.chkStudies.Value = Nothing
        '
        'chkSocial
        '
        Me.chkSocial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkSocial.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSocial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSocial.Location = New System.Drawing.Point(576, 49)
        Me.chkSocial.Name = "chkSocial"
        Me.chkSocial.ReadOnly = False
        Me.chkSocial.Size = New System.Drawing.Size(82, 24)
        Me.chkSocial.TabIndex = 17
        Me.chkSocial.Tag = "Social"
        Me.chkSocial.Text = "Social"
        Me.chkSocial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSocial.UseVisualStyleBackColor = False
        Me.chkSocial.Value = Nothing
        '
        'chkRespiratory
        '
        Me.chkRespiratory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkRespiratory.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRespiratory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRespiratory.Location = New System.Drawing.Point(576, 19)
        Me.chkRespiratory.Name = "chkRespiratory"
        Me.chkRespiratory.ReadOnly = False
        Me.chkRespiratory.Size = New System.Drawing.Size(82, 24)
        Me.chkRespiratory.TabIndex = 16
        Me.chkRespiratory.Tag = "Respiratory"
        Me.chkRespiratory.Text = "Respiratory"
        Me.chkRespiratory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRespiratory.UseVisualStyleBackColor = False
        Me.chkRespiratory.Value = Nothing
        '
        'chkPerinatal
        '
        Me.chkPerinatal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkPerinatal.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPerinatal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPerinatal.Location = New System.Drawing.Point(425, 109)
        Me.chkPerinatal.Name = "chkPerinatal"
        Me.chkPerinatal.ReadOnly = False
        Me.chkPerinatal.Size = New System.Drawing.Size(122, 24)
        Me.chkPerinatal.TabIndex = 15
        Me.chkPerinatal.Tag = "Perinatal"
        Me.chkPerinatal.Text = "Perinatal/Peripartum"
        Me.chkPerinatal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPerinatal.UseVisualStyleBackColor = False
        Me.chkPerinatal.Value = Nothing
        '
        'chkPainSedation
        '
        Me.chkPainSedation.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkPainSedation.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPainSedation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPainSedation.Location = New System.Drawing.Point(425, 79)
        Me.chkPainSedation.Name = "chkPainSedation"
        Me.chkPainSedation.ReadOnly = False
        Me.chkPainSedation.Size = New System.Drawing.Size(122, 24)
        Me.chkPainSedation.TabIndex = 14
        Me.chkPainSedation.Tag = "PainSedation"
        Me.chkPainSedation.Text = "Pain/Sedation"
        Me.chkPainSedation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPainSedation.UseVisualStyleBackColor = False
        Me.chkPainSedation.Value = Nothing
        '
        'chkOpthamology
        '
        Me.chkOpthamology.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkOpthamology.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOpthamology.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOpthamology.Location = New System.Drawing.Point(425, 49)
        Me.chkOpthamology.Name = "chkOpthamology"
        Me.chkOpthamology.ReadOnly = False
        Me.chkOpthamology.Size = New System.Drawing.Size(122, 24)
        Me.chkOpthamology.TabIndex = 13
        Me.chkOpthamology.Tag = "Opthalmology"
        Me.chkOpthamology.Text = "Opthamology"
        Me.chkOpthamology.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOpthamology.UseVisualStyleBackColor = False
        Me.chkOpthamology.Value = Nothing
        '
        'chkNeurologic
        '
        Me.chkNeurologic.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkNeurologic.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNeurologic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNeurologic.Location = New System.Drawing.Point(425, 19)
        Me.chkNeurologic.Name = "chkNeurologic"
        Me.chkNeurologic.ReadOnly = False
        Me.chkNeurologic.Size = New System.Drawing.Size(122, 24)
        Me.chkNeurologic.TabIndex = 12
        Me.chkNeurologic.Tag = "Neurologic"
        Me.chkNeurologic.Text = "Neurologic"
        Me.chkNeurologic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNeurologic.UseVisualStyleBackColor = False
        Me.chkNeurologic.Value = Nothing
        '
        'chkMusculoSkeletal
        '
        Me.chkMusculoSkeletal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkMusculoSkeletal.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMusculoSkeletal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMusculoSkeletal.Location = New System.Drawing.Point(289, 109)
        Me.chkMusculoSkeletal.Name = "chkMusculoSkeletal"
        Me.chkMusculoSkeletal.ReadOnly = False
        Me.chkMusculoSkeletal.Size = New System.Drawing.Size(130, 24)
        Me.chkMusculoSkeletal.TabIndex = 11
        Me.chkMusculoSkeletal.Tag = "MusculoSkeletal"
        Me.chkMusculoSkeletal.Text = "Musculo/Skeletal"
        Me.chkMusculoSkeletal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMusculoSkeletal.UseVisualStyleBackColor = False
        Me.chkMusculoSkeletal.Value = Nothing
        '
        'chkMetabolic
        '
        Me.chkMetabolic.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkMetabolic.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMetabolic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMetabolic.Location = New System.Drawing.Point(289, 79)
        Me.chkMetabolic.Name = "chkMetabolic"
        Me.chkMetabolic.ReadOnly = False
        Me.chkMetabolic.Size = New System.Drawing.Size(130, 24)
        Me.chkMetabolic.TabIndex = 10
        Me.chkMetabolic.Tag = "MetabolicEndocrine"
        Me.chkMetabolic.Text = "Metabolic/Endocrine"
        Me.chkMetabolic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMetabolic.UseVisualStyleBackColor = False
        Me.chkMetabolic.Value = Nothing
        '
        'chkInfection
        '
        Me.chkInfection.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkInfection.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInfection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInfection.Location = New System.Drawing.Point(289, 49)
        Me.chkInfection.Name = "chkInfection"
        Me.chkInfection.ReadOnly = False
        Me.chkInfection.Size = New System.Drawing.Size(130, 24)
        Me.chkInfection.TabIndex = 9
        Me.chkInfection.Tag = "Infection"
        Me.chkInfection.Text = "Infection"
        Me.chkInfection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInfection.UseVisualStyleBackColor = False
        Me.chkInfection.Value = Nothing
        '
        'chkHematologic
        '
        Me.chkHematologic.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkHematologic.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkHematologic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHematologic.Location = New System.Drawing.Point(289, 19)
        Me.chkHematologic.Name = "chkHematologic"
        Me.chkHematologic.ReadOnly = False
        Me.chkHematologic.Size = New System.Drawing.Size(130, 24)
        Me.chkHematologic.TabIndex = 8
        Me.chkHematologic.Tag = "Hematologic"
        Me.chkHematologic.Text = "Hematologic"
        Me.chkHematologic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkHematologic.UseVisualStyleBackColor = False
        Me.chkHematologic.Value = Nothing
        '
        'chkGenitoUrinary
        '
        Me.chkGenitoUrinary.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkGenitoUrinary.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGenitoUrinary.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGenitoUrinary.Location = New System.Drawing.Point(153, 109)
        Me.chkGenitoUrinary.Name = "chkGenitoUrinary"
        Me.chkGenitoUrinary.ReadOnly = False
        Me.chkGenitoUrinary.Size = New System.Drawing.Size(130, 24)
        Me.chkGenitoUrinary.TabIndex = 7
        Me.chkGenitoUrinary.Tag = "GenitoUrinary"
        Me.chkGenitoUrinary.Text = "Genito-Urinary"
        Me.chkGenitoUrinary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGenitoUrinary.UseVisualStyleBackColor = False
        Me.chkGenitoUrinary.Value = Nothing
        '
        'chkGenetics
        '
        Me.chkGenetics.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkGenetics.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGenetics.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGenetics.Location = New System.Drawing.Point(153, 79)
        Me.chkGenetics.Name = "chkGenetics"
        Me.chkGenetics.ReadOnly = False
        Me.chkGenetics.Size = New System.Drawing.Size(130, 24)
        Me.chkGenetics.TabIndex = 6
        Me.chkGenetics.Tag = "Genetics"
        Me.chkGenetics.Text = "Genetics"
        Me.chkGenetics.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGenetics.UseVisualStyleBackColor = False
        Me.chkGenetics.Value = Nothing
        '
        'chkGeneralHealth
        '
        Me.chkGeneralHealth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkGeneralHealth.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGeneralHealth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGeneralHealth.Location = New System.Drawing.Point(153, 49)
        Me.chkGeneralHealth.Name = "chkGeneralHealth"
        Me.chkGeneralHealth.ReadOnly = False
        Me.chkGeneralHealth.Size = New System.Drawing.Size(130, 24)
        Me.chkGeneralHealth.TabIndex = 5
        Me.chkGeneralHealth.Tag = "GeneralHealth"
        Me.chkGeneralHealth.Text = "Healthcare Maint."
        Me.chkGeneralHealth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGeneralHealth.UseVisualStyleBackColor = False
        Me.chkGeneralHealth.Value = Nothing
        '
        'chkGastrointestinal
        '
        Me.chkGastrointestinal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkGastrointestinal.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGastrointestinal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGastrointestinal.Location = New System.Drawing.Point(153, 19)
        Me.chkGastrointestinal.Name = "chkGastrointestinal"
        Me.chkGastrointestinal.ReadOnly = False
        Me.chkGastrointestinal.Size = New System.Drawing.Size(130, 24)
        Me.chkGastrointestinal.TabIndex = 4
        Me.chkGastrointestinal.Tag = "Gastrointestinal"
        Me.chkGastrointestinal.Text = "Gastrointestinal"
        Me.chkGastrointestinal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGastrointestinal.UseVisualStyleBackColor = False
        Me.chkGastrointestinal.Value = Nothing
        '
        'chkFluidNutrition
        '
        Me.chkFluidNutrition.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkFluidNutrition.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFluidNutrition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFluidNutrition.Location = New System.Drawing.Point(17, 109)
        Me.chkFluidNutrition.Name = "chkFluidNutrition"
        Me.chkFluidNutrition.ReadOnly = False
        Me.chkFluidNutrition.Size = New System.Drawing.Size(130, 24)
        Me.chkFluidNutrition.TabIndex = 3
        Me.chkFluidNutrition.Tag = "FluidNutrition"
        Me.chkFluidNutrition.Text = "Fluid Nutrition"
        Me.chkFluidNutrition.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFluidNutrition.UseVisualStyleBackColor = False
        Me.chkFluidNutrition.Value = Nothing
        '
        'chkDischargePlanning
        '
        Me.chkDischargePlanning.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkDischargePlanning.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDischargePlanning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDischargePlanning.Location = New System.Drawing.Point(17, 79)
        Me.chkDischargePlanning.Name = "chkDischargePlanning"
        Me.chkDischargePlanning.ReadOnly = False
        Me.chkDischargePlanning.Size = New System.Drawing.Size(130, 24)
        Me.chkDischargePlanning.TabIndex = 2
        Me.chkDischargePlanning.Tag = "DischargePlanning"
        Me.chkDischargePlanning.Text = "Discharge Planning"
        Me.chkDischargePlanning.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDischargePlanning.UseVisualStyleBackColor = False
        Me.chkDischargePlanning.Value = Nothing
        '
        'chkDermatologic
        '
        Me.chkDermatologic.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkDermatologic.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDermatologic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDermatologic.Location = New System.Drawing.Point(17, 49)
        Me.chkDermatologic.Name = "chkDermatologic"
        Me.chkDermatologic.ReadOnly = False
        Me.chkDermatologic.Size = New System.Drawing.Size(130, 24)
        Me.chkDermatologic.TabIndex = 1
        Me.chkDermatologic.Tag = "Dermatologic"
        Me.chkDermatologic.Text = "Dermatologic"
        Me.chkDermatologic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDermatologic.UseVisualStyleBackColor = False
        Me.chkDermatologic.Value = Nothing
        '
        'chkCardiovascular
        '
        Me.chkCardiovascular.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkCardiovascular.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCardiovascular.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCardiovascular.Location = New System.Drawing.Point(17, 19)
        Me.chkCardiovascular.Name = "chkCardiovascular"
        Me.chkCardiovascular.ReadOnly = False
        Me.chkCardiovascular.Size = New System.Drawing.Size(130, 24)
        Me.chkCardiovascular.TabIndex = 0
        Me.chkCardiovascular.Tag = "Cardiovascular"
        Me.chkCardiovascular.Text = "Cardiovascular"
        Me.chkCardiovascular.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCardiovascular.UseVisualStyleBackColor = False
        Me.chkCardiovascular.Value = Nothing
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(285, 457)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(100, 23)
        Me.cmdPrint.TabIndex = 162
        Me.cmdPrint.Text = "Print Grid"
        Me.cmdPrint.UseVisualStyleBackColor = True
        Me.cmdPrint.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrint.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(398, 457)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(100, 23)
        Me.cmdAdd.TabIndex = 161
        Me.cmdAdd.Text = "New Code"
        Me.cmdAdd.UseVisualStyleBackColor = True
        Me.cmdAdd.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdAdd.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(633, 457)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 160
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdGenerate
        '
        Me.cmdGenerate.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdGenerate.Location = New System.Drawing.Point(59, 457)
        Me.cmdGenerate.Name = "cmdGenerate"
        Me.cmdGenerate.Size = New System.Drawing.Size(100, 23)
        Me.cmdGenerate.TabIndex = 159
        Me.cmdGenerate.Text = "Generate List"
        Me.cmdGenerate.UseVisualStyleBackColor = True
        Me.cmdGenerate.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdGenerate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdClose.Location = New System.Drawing.Point(511, 457)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 23)
        Me.cmdClose.TabIndex = 158
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSelect
        '
        Me.cmdSelect.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSelect.Location = New System.Drawing.Point(172, 457)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(100, 23)
        Me.cmdSelect.TabIndex = 157
        Me.cmdSelect.Text = "Select"
        Me.cmdSelect.UseVisualStyleBackColor = True
        Me.cmdSelect.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSelect.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmNoteLineFindID
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(714, 492)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdGenerate)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.gbClinicalCategories)
        Me.Controls.Add(Me.grdNoteLines)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblTitle)
        Me.Name = "frmNoteLineFindID"
        Me.Text = "Find Note Outline Topic ID"
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtContains, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNameTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNameFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdNoteLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbClinicalCategories.ResumeLayout(False)
        CType(Me.chkSurgery, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkStudies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSocial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkRespiratory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPerinatal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPainSedation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOpthamology, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNeurologic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMusculoSkeletal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMetabolic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInfection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHematologic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGenitoUrinary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGenetics, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGeneralHealth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGastrointestinal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFluidNutrition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDischargePlanning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDermatologic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCardiovascular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdGenerate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As ISOLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtNameTo As ISOTextBox
    Friend WithEvents Label2 As ISOLabel
    Friend WithEvents txtNameFrom As ISOTextBox
    Friend WithEvents Label1 As ISOLabel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents radClinicalNotRetrieved As ISORadioButton
    Friend WithEvents radClinicalRetrieved As ISORadioButton
    Friend WithEvents radAll As ISORadioButton
    Friend WithEvents txtContains As ISOTextBox
    Friend WithEvents IsoLabel1 As ISOLabel
    Friend WithEvents grdNoteLines As ISOGrid
    Public WithEvents gbClinicalCategories As System.Windows.Forms.GroupBox
    Friend WithEvents chkSurgery As ISOCheckbox
    Friend WithEvents chkStudies As ISOCheckbox
    Friend WithEvents chkSocial As ISOCheckbox
    Friend WithEvents chkRespiratory As ISOCheckbox
    Friend WithEvents chkPerinatal As ISOCheckbox
    Friend WithEvents chkPainSedation As ISOCheckbox
    Friend WithEvents chkOpthamology As ISOCheckbox
    Friend WithEvents chkNeurologic As ISOCheckbox
    Friend WithEvents chkMusculoSkeletal As ISOCheckbox
    Friend WithEvents chkMetabolic As ISOCheckbox
    Friend WithEvents chkInfection As ISOCheckbox
    Friend WithEvents chkHematologic As ISOCheckbox
    Friend WithEvents chkGenitoUrinary As ISOCheckbox
    Friend WithEvents chkGenetics As ISOCheckbox
    Friend WithEvents chkGeneralHealth As ISOCheckbox
    Friend WithEvents chkGastrointestinal As ISOCheckbox
    Friend WithEvents chkFluidNutrition As ISOCheckbox
    Friend WithEvents chkDischargePlanning As ISOCheckbox
    Friend WithEvents chkDermatologic As ISOCheckbox
    Friend WithEvents chkCardiovascular As ISOCheckbox
    Protected WithEvents cmdPrint As ISOButton
    Protected WithEvents cmdAdd As ISOButton
    Protected WithEvents cmdHelp As ISOButton
    Friend WithEvents cmdGenerate As ISOButton
    Friend WithEvents cmdClose As ISOButton
    Friend WithEvents cmdSelect As ISOButton
End Class
End Namespace
