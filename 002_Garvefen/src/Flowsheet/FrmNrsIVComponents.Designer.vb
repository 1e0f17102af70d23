Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNrsIVComponents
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmNrsIVComponents))
        Me.gbSolutions = New System.Windows.Forms.GroupBox()
        Me.CmdQuickEntry = New Garvefen.ISOButton()
        Me.TxtMedConc = New Garvefen.NNM.ISONumericTextBox()
        Me.CmbMedConc = New Garvefen.NNM.ISOComboBox()
        Me.LblMedConc = New Garvefen.ISOLabel()
        Me.TxtNaAcetate = New Garvefen.NNM.ISONumericTextBox()
        Me.CmbNaAcetate = New Garvefen.NNM.ISOComboBox()
        Me.LblNaAcetate = New Garvefen.ISOLabel()
        Me.TxtKAcetate = New Garvefen.NNM.ISONumericTextBox()
        Me.CmbKAcetate = New Garvefen.NNM.ISOComboBox()
        Me.LblKAcetate = New Garvefen.ISOLabel()
        Me.TxtCaGluc = New Garvefen.NNM.ISONumericTextBox()
        Me.CmbCaGluc = New Garvefen.NNM.ISOComboBox()
        Me.LblCaGluc = New Garvefen.ISOLabel()
        Me.LblUnitsml = New Garvefen.ISOLabel()
        Me.TxtKCL = New Garvefen.NNM.ISONumericTextBox()
        Me.CmbKCL = New Garvefen.NNM.ISOComboBox()
        Me.LblKCL = New Garvefen.ISOLabel()
        Me.txtNaCL = New Garvefen.NNM.ISONumericTextBox()
        Me.LblPercent = New Garvefen.ISOLabel()
        Me.txtLHeparin = New Garvefen.NNM.ISONumericTextBox()
        Me.txtDextrose = New Garvefen.NNM.ISONumericTextBox()
        Me.LblHeparin = New Garvefen.ISOLabel()
        Me.LblDextrose = New Garvefen.ISOLabel()
        Me.cmbNorSaline = New Garvefen.NNM.ISOComboBox()
        Me.LblNormalSaline = New Garvefen.ISOLabel()
        Me.cmbNaCL = New Garvefen.NNM.ISOComboBox()
        Me.LblNaCL = New Garvefen.ISOLabel()
        Me.GbHyperal = New System.Windows.Forms.GroupBox()
        Me.Lblg = New Garvefen.ISOLabel()
        Me.chkEarlyHyp = New Garvefen.ISOCheckbox()
        Me.TxtBagNum = New Garvefen.ISOTextBox()
        Me.LblPerctHyp = New Garvefen.ISOLabel()
        Me.LblunitsHyp = New Garvefen.ISOLabel()
        Me.TxtProtein = New Garvefen.NNM.ISONumericTextBox()
        Me.LblProtein = New Garvefen.ISOLabel()
        Me.TxtDexHyp = New Garvefen.NNM.ISONumericTextBox()
        Me.Lblml = New Garvefen.ISOLabel()
        Me.TxtHepHyp = New Garvefen.NNM.ISONumericTextBox()
        Me.TxtBagVol = New Garvefen.NNM.ISONumericTextBox()
        Me.LblHepHyp = New Garvefen.ISOLabel()
        Me.LblBagVol = New Garvefen.ISOLabel()
        Me.LblBagNum = New Garvefen.ISOLabel()
        Me.LblDexHyp = New Garvefen.ISOLabel()
        Me.GbLipids = New System.Windows.Forms.GroupBox()
        Me.cmbLipids = New Garvefen.NNM.ISOComboBox()
        Me.CmdQuickLipids = New Garvefen.ISOButton()
        Me.LblLipids = New Garvefen.ISOLabel()
        Me.GbBlood = New System.Windows.Forms.GroupBox()
        Me.CmbBlood = New Garvefen.NNM.ISOComboBox()
        Me.LblBloodProd = New Garvefen.ISOLabel()
        Me.TxtUnitNum = New Garvefen.ISOTextBox()
        Me.LblPercAlb = New Garvefen.ISOLabel()
        Me.TxtAlbumin = New Garvefen.NNM.ISONumericTextBox()
        Me.LblUnitNum = New Garvefen.ISOLabel()
        Me.LblAlbumin = New Garvefen.ISOLabel()
        Me.GbLactated = New System.Windows.Forms.GroupBox()
        Me.ChkLactRing = New Garvefen.ISOCheckbox()
        Me.GbSelectMed = New System.Windows.Forms.GroupBox()
        Me.grdMeds = New Garvefen.ISOGrid()
        Me.CmdOrdMed = New Garvefen.ISOButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.CmdHelp = New Garvefen.ISOButton()
        Me.CmdSaveandClose = New Garvefen.ISOButton()
        Me.gbSolutions.SuspendLayout()
        CType(Me.CmdQuickEntry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtMedConc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbMedConc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblMedConc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtNaAcetate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbNaAcetate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblNaAcetate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtKAcetate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbKAcetate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblKAcetate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtCaGluc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbCaGluc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblCaGluc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblUnitsml, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtKCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbKCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblKCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNaCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLHeparin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDextrose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblHeparin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDextrose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNorSaline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblNormalSaline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNaCL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblNaCL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbHyperal.SuspendLayout()
        CType(Me.Lblg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkEarlyHyp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtBagNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPerctHyp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblunitsHyp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtProtein, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblProtein, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtDexHyp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lblml, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtHepHyp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtBagVol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblHepHyp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBagVol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBagNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDexHyp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbLipids.SuspendLayout()
        CType(Me.cmbLipids, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdQuickLipids, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblLipids, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbBlood.SuspendLayout()
        CType(Me.CmbBlood, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBloodProd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtUnitNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPercAlb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtAlbumin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblUnitNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAlbumin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbLactated.SuspendLayout()
        CType(Me.ChkLactRing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbSelectMed.SuspendLayout()
        CType(Me.grdMeds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdOrdMed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdSaveandClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbSolutions
        '
        Me.gbSolutions.BackColor = System.Drawing.Color.Transparent
        Me.gbSolutions.Controls.Add(Me.CmdQuickEntry)
        Me.gbSolutions.Controls.Add(Me.TxtMedConc)
        Me.gbSolutions.Controls.Add(Me.CmbMedConc)
        Me.gbSolutions.Controls.Add(Me.LblMedConc)
        Me.gbSolutions.Controls.Add(Me.TxtNaAcetate)
        Me.gbSolutions.Controls.Add(Me.CmbNaAcetate)
        Me.gbSolutions.Controls.Add(Me.LblNaAcetate)
        Me.gbSolutions.Controls.Add(Me.TxtKAcetate)
        Me.gbSolutions.Controls.Add(Me.CmbKAcetate)
        Me.gbSolutions.Controls.Add(Me.LblKAcetate)
        Me.gbSolutions.Controls.Add(Me.TxtCaGluc)
        Me.gbSolutions.Controls.Add(Me.CmbCaGluc)
        Me.gbSolutions.Controls.Add(Me.LblCaGluc)
        Me.gbSolutions.Controls.Add(Me.LblUnitsml)
        Me.gbSolutions.Controls.Add(Me.TxtKCL)
        Me.gbSolutions.Controls.Add(Me.CmbKCL)
        Me.gbSolutions.Controls.Add(Me.LblKCL)
        Me.gbSolutions.Controls.Add(Me.txtNaCL)
        Me.gbSolutions.Controls.Add(Me.LblPercent)
        Me.gbSolutions.Controls.Add(Me.txtLHeparin)
        Me.gbSolutions.Controls.Add(Me.txtDextrose)
        Me.gbSolutions.Controls.Add(Me.LblHeparin)
        Me.gbSolutions.Controls.Add(Me.LblDextrose)
        Me.gbSolutions.Controls.Add(Me.cmbNorSaline)
        Me.gbSolutions.Controls.Add(Me.LblNormalSaline)
        Me.gbSolutions.Controls.Add(Me.cmbNaCL)
        Me.gbSolutions.Controls.Add(Me.LblNaCL)
        Me.gbSolutions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSolutions.Location = New System.Drawing.Point(12, 12)
        Me.gbSolutions.Name = "gbSolutions"
        Me.gbSolutions.Size = New System.Drawing.Size(416, 217)
        Me.gbSolutions.TabIndex = 0
        Me.gbSolutions.TabStop = False
        Me.gbSolutions.Text = "Solutions"
        '
        'CmdQuickEntry
        '
        Me.CmdQuickEntry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdQuickEntry.Location = New System.Drawing.Point(312, 169)
        Me.CmdQuickEntry.Name = "CmdQuickEntry"
        Me.CmdQuickEntry.Size = New System.Drawing.Size(93, 23)
        Me.CmdQuickEntry.TabIndex = 15
        Me.CmdQuickEntry.Text = "Quick Entry"
        Me.CmdQuickEntry.UseVisualStyleBackColor = True
        Me.CmdQuickEntry.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdQuickEntry.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'TxtMedConc
        '
        Me.TxtMedConc.BackColor = System.Drawing.Color.White
        Me.TxtMedConc.DecimalPlaces = 2
        Me.TxtMedConc.FieldBoundTo = Nothing
        Me.TxtMedConc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMedConc.Location = New System.Drawing.Point(136, 172)
        Me.TxtMedConc.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TxtMedConc.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtMedConc.Name = "TxtMedConc"
        Me.TxtMedConc.ReadOnly = False
        Me.TxtMedConc.ShowSpinnerButtons = True
        Me.TxtMedConc.Size = New System.Drawing.Size(50, 18)
        Me.TxtMedConc.TabIndex = 13
        Me.TxtMedConc.Value = resources.GetObject("TxtMedConc.Value")
        '
        'CmbMedConc
        '
        Me.CmbMedConc.AllowSpinLoop = False
        Me.CmbMedConc.BackColor = System.Drawing.Color.White
        Me.CmbMedConc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmbMedConc.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.CmbMedConc.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.CmbMedConc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbMedConc.GapHeight = 0
        Me.CmbMedConc.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.CmbMedConc.Items.Add("")
        Me.CmbMedConc.Items.Add("Normal")
        Me.CmbMedConc.Items.Add("Immature")
        Me.CmbMedConc.Items.Add("0")
        Me.CmbMedConc.Items.Add("I")
        Me.CmbMedConc.Items.Add("II")
        Me.CmbMedConc.Items.Add("III")
        Me.CmbMedConc.Items.Add("IV")
        Me.CmbMedConc.Items.Add("V")
        Me.CmbMedConc.ItemsDisplayMember = ""
        Me.CmbMedConc.ItemsValueMember = ""
        Me.CmbMedConc.Location = New System.Drawing.Point(186, 172)
        Me.CmbMedConc.Name = "CmbMedConc"
        Me.CmbMedConc.Size = New System.Drawing.Size(85, 18)
        Me.CmbMedConc.TabIndex = 14
        Me.CmbMedConc.Tag = Nothing
        Me.CmbMedConc.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblMedConc
        '
        Me.LblMedConc.BackColor = System.Drawing.Color.Transparent
        Me.LblMedConc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblMedConc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMedConc.ForeColor = System.Drawing.Color.Black
        Me.LblMedConc.Location = New System.Drawing.Point(4, 174)
        Me.LblMedConc.Name = "LblMedConc"
        Me.LblMedConc.Size = New System.Drawing.Size(132, 13)
        Me.LblMedConc.TabIndex = 126
        Me.LblMedConc.Tag = Nothing
        Me.LblMedConc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMedConc.Value = "Medication Concentration:"
        Me.LblMedConc.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblMedConc.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'TxtNaAcetate
        '
        Me.TxtNaAcetate.BackColor = System.Drawing.Color.White
        Me.TxtNaAcetate.DecimalPlaces = 2
        Me.TxtNaAcetate.FieldBoundTo = Nothing
        Me.TxtNaAcetate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNaAcetate.Location = New System.Drawing.Point(270, 130)
        Me.TxtNaAcetate.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TxtNaAcetate.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtNaAcetate.Name = "TxtNaAcetate"
        Me.TxtNaAcetate.ReadOnly = False
        Me.TxtNaAcetate.ShowSpinnerButtons = True
        Me.TxtNaAcetate.Size = New System.Drawing.Size(50, 18)
        Me.TxtNaAcetate.TabIndex = 11
        Me.TxtNaAcetate.Value = resources.GetObject("TxtNaAcetate.Value")
        '
        'CmbNaAcetate
        '
        Me.CmbNaAcetate.AllowSpinLoop = False
        Me.CmbNaAcetate.BackColor = System.Drawing.Color.White
        Me.CmbNaAcetate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmbNaAcetate.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.CmbNaAcetate.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.CmbNaAcetate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbNaAcetate.GapHeight = 0
        Me.CmbNaAcetate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.CmbNaAcetate.Items.Add("")
        Me.CmbNaAcetate.Items.Add("Normal")
        Me.CmbNaAcetate.Items.Add("Immature")
        Me.CmbNaAcetate.Items.Add("0")
        Me.CmbNaAcetate.Items.Add("I")
        Me.CmbNaAcetate.Items.Add("II")
        Me.CmbNaAcetate.Items.Add("III")
        Me.CmbNaAcetate.Items.Add("IV")
        Me.CmbNaAcetate.Items.Add("V")
        Me.CmbNaAcetate.ItemsDisplayMember = ""
        Me.CmbNaAcetate.ItemsValueMember = ""
        Me.CmbNaAcetate.Location = New System.Drawing.Point(319, 130)
        Me.CmbNaAcetate.Name = "CmbNaAcetate"
        Me.CmbNaAcetate.Size = New System.Drawing.Size(85, 18)
        Me.CmbNaAcetate.TabIndex = 12
        Me.CmbNaAcetate.Tag = Nothing
        Me.CmbNaAcetate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblNaAcetate
        '
        Me.LblNaAcetate.BackColor = System.Drawing.Color.Transparent
        Me.LblNaAcetate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblNaAcetate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNaAcetate.ForeColor = System.Drawing.Color.Black
        Me.LblNaAcetate.Location = New System.Drawing.Point(203, 133)
        Me.LblNaAcetate.Name = "LblNaAcetate"
        Me.LblNaAcetate.Size = New System.Drawing.Size(65, 13)
        Me.LblNaAcetate.TabIndex = 123
        Me.LblNaAcetate.Tag = Nothing
        Me.LblNaAcetate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblNaAcetate.Value = "Na Acetate:"
        Me.LblNaAcetate.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblNaAcetate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'TxtKAcetate
        '
        Me.TxtKAcetate.BackColor = System.Drawing.Color.White
        Me.TxtKAcetate.DecimalPlaces = 2
        Me.TxtKAcetate.FieldBoundTo = Nothing
        Me.TxtKAcetate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKAcetate.Location = New System.Drawing.Point(65, 130)
        Me.TxtKAcetate.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TxtKAcetate.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtKAcetate.Name = "TxtKAcetate"
        Me.TxtKAcetate.ReadOnly = False
        Me.TxtKAcetate.ShowSpinnerButtons = True
        Me.TxtKAcetate.Size = New System.Drawing.Size(50, 18)
        Me.TxtKAcetate.TabIndex = 9
        Me.TxtKAcetate.Value = resources.GetObject("TxtKAcetate.Value")
        '
        'CmbKAcetate
        '
        Me.CmbKAcetate.AllowSpinLoop = False
        Me.CmbKAcetate.BackColor = System.Drawing.Color.White
        Me.CmbKAcetate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmbKAcetate.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.CmbKAcetate.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.CmbKAcetate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbKAcetate.GapHeight = 0
        Me.CmbKAcetate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.CmbKAcetate.Items.Add("")
        Me.CmbKAcetate.Items.Add("Normal")
        Me.CmbKAcetate.Items.Add("Immature")
        Me.CmbKAcetate.Items.Add("0")
        Me.CmbKAcetate.Items.Add("I")
        Me.CmbKAcetate.Items.Add("II")
        Me.CmbKAcetate.Items.Add("III")
        Me.CmbKAcetate.Items.Add("IV")
        Me.CmbKAcetate.Items.Add("V")
        Me.CmbKAcetate.ItemsDisplayMember = ""
        Me.CmbKAcetate.ItemsValueMember = ""
        Me.CmbKAcetate.Location = New System.Drawing.Point(115, 130)
        Me.CmbKAcetate.Name = "CmbKAcetate"
        Me.CmbKAcetate.Size = New System.Drawing.Size(85, 18)
        Me.CmbKAcetate.TabIndex = 10
        Me.CmbKAcetate.Tag = Nothing
        Me.CmbKAcetate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblKAcetate
        '
        Me.LblKAcetate.BackColor = System.Drawing.Color.Transparent
        Me.LblKAcetate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblKAcetate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblKAcetate.ForeColor = System.Drawing.Color.Black
        Me.LblKAcetate.Location = New System.Drawing.Point(4, 133)
        Me.LblKAcetate.Name = "LblKAcetate"
        Me.LblKAcetate.Size = New System.Drawing.Size(60, 13)
        Me.LblKAcetate.TabIndex = 120
        Me.LblKAcetate.Tag = Nothing
        Me.LblKAcetate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblKAcetate.Value = "K Acetate:"
        Me.LblKAcetate.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblKAcetate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'TxtCaGluc
        '
        Me.TxtCaGluc.BackColor = System.Drawing.Color.White
        Me.TxtCaGluc.DecimalPlaces = 2
        Me.TxtCaGluc.FieldBoundTo = Nothing
        Me.TxtCaGluc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCaGluc.Location = New System.Drawing.Point(270, 95)
        Me.TxtCaGluc.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TxtCaGluc.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtCaGluc.Name = "TxtCaGluc"
        Me.TxtCaGluc.ReadOnly = False
        Me.TxtCaGluc.ShowSpinnerButtons = True
        Me.TxtCaGluc.Size = New System.Drawing.Size(50, 18)
        Me.TxtCaGluc.TabIndex = 7
        Me.TxtCaGluc.Value = resources.GetObject("TxtCaGluc.Value")
        '
        'CmbCaGluc
        '
        Me.CmbCaGluc.AllowSpinLoop = False
        Me.CmbCaGluc.BackColor = System.Drawing.Color.White
        Me.CmbCaGluc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmbCaGluc.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.CmbCaGluc.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.CmbCaGluc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbCaGluc.GapHeight = 0
        Me.CmbCaGluc.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.CmbCaGluc.Items.Add("")
        Me.CmbCaGluc.Items.Add("Normal")
        Me.CmbCaGluc.Items.Add("Immature")
        Me.CmbCaGluc.Items.Add("0")
        Me.CmbCaGluc.Items.Add("I")
        Me.CmbCaGluc.Items.Add("II")
        Me.CmbCaGluc.Items.Add("III")
        Me.CmbCaGluc.Items.Add("IV")
        Me.CmbCaGluc.Items.Add("V")
        Me.CmbCaGluc.ItemsDisplayMember = ""
        Me.CmbCaGluc.ItemsValueMember = ""
        Me.CmbCaGluc.Location = New System.Drawing.Point(319, 95)
        Me.CmbCaGluc.Name = "CmbCaGluc"
        Me.CmbCaGluc.Size = New System.Drawing.Size(85, 18)
        Me.CmbCaGluc.TabIndex = 8
        Me.CmbCaGluc.Tag = Nothing
        Me.CmbCaGluc.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblCaGluc
        '
        Me.LblCaGluc.BackColor = System.Drawing.Color.Transparent
        Me.LblCaGluc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblCaGluc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCaGluc.ForeColor = System.Drawing.Color.Black
        Me.LblCaGluc.Location = New System.Drawing.Point(188, 98)
        Me.LblCaGluc.Name = "LblCaGluc"
        Me.LblCaGluc.Size = New System.Drawing.Size(81, 13)
        Me.LblCaGluc.TabIndex = 117
        Me.LblCaGluc.Tag = Nothing
        Me.LblCaGluc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCaGluc.Value = "Ca Gluconate:"
        Me.LblCaGluc.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblCaGluc.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblUnitsml
        '
        Me.LblUnitsml.BackColor = System.Drawing.Color.Transparent
        Me.LblUnitsml.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblUnitsml.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUnitsml.ForeColor = System.Drawing.Color.Black
        Me.LblUnitsml.Location = New System.Drawing.Point(115, 96)
        Me.LblUnitsml.Name = "LblUnitsml"
        Me.LblUnitsml.Size = New System.Drawing.Size(46, 17)
        Me.LblUnitsml.TabIndex = 115
        Me.LblUnitsml.Tag = Nothing
        Me.LblUnitsml.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblUnitsml.Value = "units/ml"
        Me.LblUnitsml.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblUnitsml.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'TxtKCL
        '
        Me.TxtKCL.BackColor = System.Drawing.Color.White
        Me.TxtKCL.DecimalPlaces = 2
        Me.TxtKCL.FieldBoundTo = Nothing
        Me.TxtKCL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtKCL.Location = New System.Drawing.Point(270, 60)
        Me.TxtKCL.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TxtKCL.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtKCL.Name = "TxtKCL"
        Me.TxtKCL.ReadOnly = False
        Me.TxtKCL.ShowSpinnerButtons = True
        Me.TxtKCL.Size = New System.Drawing.Size(50, 18)
        Me.TxtKCL.TabIndex = 4
        Me.TxtKCL.Value = resources.GetObject("TxtKCL.Value")
        '
        'CmbKCL
        '
        Me.CmbKCL.AllowSpinLoop = False
        Me.CmbKCL.BackColor = System.Drawing.Color.White
        Me.CmbKCL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmbKCL.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.CmbKCL.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.CmbKCL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbKCL.GapHeight = 0
        Me.CmbKCL.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.CmbKCL.Items.Add("")
        Me.CmbKCL.Items.Add("Normal")
        Me.CmbKCL.Items.Add("Immature")
        Me.CmbKCL.Items.Add("0")
        Me.CmbKCL.Items.Add("I")
        Me.CmbKCL.Items.Add("II")
        Me.CmbKCL.Items.Add("III")
        Me.CmbKCL.Items.Add("IV")
        Me.CmbKCL.Items.Add("V")
        Me.CmbKCL.ItemsDisplayMember = ""
        Me.CmbKCL.ItemsValueMember = ""
        Me.CmbKCL.Location = New System.Drawing.Point(319, 60)
        Me.CmbKCL.Name = "CmbKCL"
        Me.CmbKCL.Size = New System.Drawing.Size(85, 18)
        Me.CmbKCL.TabIndex = 5
        Me.CmbKCL.Tag = Nothing
        Me.CmbKCL.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblKCL
        '
        Me.LblKCL.BackColor = System.Drawing.Color.Transparent
        Me.LblKCL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblKCL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblKCL.ForeColor = System.Drawing.Color.Black
        Me.LblKCL.Location = New System.Drawing.Point(231, 63)
        Me.LblKCL.Name = "LblKCL"
        Me.LblKCL.Size = New System.Drawing.Size(38, 13)
        Me.LblKCL.TabIndex = 113
        Me.LblKCL.Tag = Nothing
        Me.LblKCL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblKCL.Value = "KCL:"
        Me.LblKCL.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblKCL.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtNaCL
        '
        Me.txtNaCL.BackColor = System.Drawing.Color.White
        Me.txtNaCL.DecimalPlaces = 2
        Me.txtNaCL.FieldBoundTo = Nothing
        Me.txtNaCL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNaCL.Location = New System.Drawing.Point(65, 60)
        Me.txtNaCL.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtNaCL.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNaCL.Name = "txtNaCL"
        Me.txtNaCL.ReadOnly = False
        Me.txtNaCL.ShowSpinnerButtons = True
        Me.txtNaCL.Size = New System.Drawing.Size(50, 18)
        Me.txtNaCL.TabIndex = 2
        Me.txtNaCL.Value = resources.GetObject("txtNaCL.Value")
        '
        'LblPercent
        '
        Me.LblPercent.BackColor = System.Drawing.Color.Transparent
        Me.LblPercent.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPercent.ForeColor = System.Drawing.Color.Black
        Me.LblPercent.Location = New System.Drawing.Point(121, 25)
        Me.LblPercent.Name = "LblPercent"
        Me.LblPercent.Size = New System.Drawing.Size(15, 18)
        Me.LblPercent.TabIndex = 110
        Me.LblPercent.Tag = Nothing
        Me.LblPercent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPercent.Value = "%"
        Me.LblPercent.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblPercent.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtLHeparin
        '
        Me.txtLHeparin.BackColor = System.Drawing.Color.White
        Me.txtLHeparin.DecimalPlaces = 2
        Me.txtLHeparin.FieldBoundTo = Nothing
        Me.txtLHeparin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLHeparin.Location = New System.Drawing.Point(65, 95)
        Me.txtLHeparin.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtLHeparin.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLHeparin.Name = "txtLHeparin"
        Me.txtLHeparin.ReadOnly = False
        Me.txtLHeparin.ShowSpinnerButtons = True
        Me.txtLHeparin.Size = New System.Drawing.Size(50, 18)
        Me.txtLHeparin.TabIndex = 6
        Me.txtLHeparin.Value = resources.GetObject("txtLHeparin.Value")
        '
        'txtDextrose
        '
        Me.txtDextrose.BackColor = System.Drawing.Color.White
        Me.txtDextrose.DecimalPlaces = 2
        Me.txtDextrose.FieldBoundTo = Nothing
        Me.txtDextrose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDextrose.Location = New System.Drawing.Point(65, 25)
        Me.txtDextrose.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtDextrose.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDextrose.Name = "txtDextrose"
        Me.txtDextrose.ReadOnly = False
        Me.txtDextrose.ShowSpinnerButtons = True
        Me.txtDextrose.Size = New System.Drawing.Size(50, 18)
        Me.txtDextrose.TabIndex = 0
        Me.txtDextrose.Value = resources.GetObject("txtDextrose.Value")
        '
        'LblHeparin
        '
        Me.LblHeparin.BackColor = System.Drawing.Color.Transparent
        Me.LblHeparin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblHeparin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHeparin.ForeColor = System.Drawing.Color.Black
        Me.LblHeparin.Location = New System.Drawing.Point(11, 96)
        Me.LblHeparin.Name = "LblHeparin"
        Me.LblHeparin.Size = New System.Drawing.Size(53, 17)
        Me.LblHeparin.TabIndex = 13
        Me.LblHeparin.Tag = Nothing
        Me.LblHeparin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblHeparin.Value = "Heparin:"
        Me.LblHeparin.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblHeparin.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblDextrose
        '
        Me.LblDextrose.BackColor = System.Drawing.Color.Transparent
        Me.LblDextrose.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblDextrose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDextrose.ForeColor = System.Drawing.Color.Black
        Me.LblDextrose.Location = New System.Drawing.Point(9, 25)
        Me.LblDextrose.Name = "LblDextrose"
        Me.LblDextrose.Size = New System.Drawing.Size(53, 18)
        Me.LblDextrose.TabIndex = 11
        Me.LblDextrose.Tag = Nothing
        Me.LblDextrose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblDextrose.Value = "Dextrose:"
        Me.LblDextrose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblDextrose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbNorSaline
        '
        Me.cmbNorSaline.AllowSpinLoop = False
        Me.cmbNorSaline.BackColor = System.Drawing.Color.White
        Me.cmbNorSaline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbNorSaline.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbNorSaline.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbNorSaline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNorSaline.GapHeight = 0
        Me.cmbNorSaline.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbNorSaline.Items.Add("")
        Me.cmbNorSaline.Items.Add("0.2")
        Me.cmbNorSaline.Items.Add("0.45")
        Me.cmbNorSaline.Items.Add("0.9")
        Me.cmbNorSaline.ItemsDisplayMember = ""
        Me.cmbNorSaline.ItemsValueMember = ""
        Me.cmbNorSaline.Location = New System.Drawing.Point(270, 25)
        Me.cmbNorSaline.Name = "cmbNorSaline"
        Me.cmbNorSaline.Size = New System.Drawing.Size(63, 18)
        Me.cmbNorSaline.TabIndex = 1
        Me.cmbNorSaline.Tag = Nothing
        Me.cmbNorSaline.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblNormalSaline
        '
        Me.LblNormalSaline.BackColor = System.Drawing.Color.Transparent
        Me.LblNormalSaline.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblNormalSaline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNormalSaline.ForeColor = System.Drawing.Color.Black
        Me.LblNormalSaline.Location = New System.Drawing.Point(185, 28)
        Me.LblNormalSaline.Name = "LblNormalSaline"
        Me.LblNormalSaline.Size = New System.Drawing.Size(84, 13)
        Me.LblNormalSaline.TabIndex = 9
        Me.LblNormalSaline.Tag = Nothing
        Me.LblNormalSaline.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblNormalSaline.Value = "Normal Saline:"
        Me.LblNormalSaline.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblNormalSaline.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbNaCL
        '
        Me.cmbNaCL.AllowSpinLoop = False
        Me.cmbNaCL.BackColor = System.Drawing.Color.White
        Me.cmbNaCL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbNaCL.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbNaCL.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbNaCL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNaCL.GapHeight = 0
        Me.cmbNaCL.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbNaCL.Items.Add("")
        Me.cmbNaCL.Items.Add("Normal")
        Me.cmbNaCL.Items.Add("Immature")
        Me.cmbNaCL.Items.Add("0")
        Me.cmbNaCL.Items.Add("I")
        Me.cmbNaCL.Items.Add("II")
        Me.cmbNaCL.Items.Add("III")
        Me.cmbNaCL.Items.Add("IV")
        Me.cmbNaCL.Items.Add("V")
        Me.cmbNaCL.ItemsDisplayMember = ""
        Me.cmbNaCL.ItemsValueMember = ""
        Me.cmbNaCL.Location = New System.Drawing.Point(115, 60)
        Me.cmbNaCL.Name = "cmbNaCL"
        Me.cmbNaCL.Size = New System.Drawing.Size(85, 18)
        Me.cmbNaCL.TabIndex = 3
        Me.cmbNaCL.Tag = Nothing
        Me.cmbNaCL.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblNaCL
        '
        Me.LblNaCL.BackColor = System.Drawing.Color.Transparent
        Me.LblNaCL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblNaCL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNaCL.ForeColor = System.Drawing.Color.Black
        Me.LblNaCL.Location = New System.Drawing.Point(26, 63)
        Me.LblNaCL.Name = "LblNaCL"
        Me.LblNaCL.Size = New System.Drawing.Size(38, 13)
        Me.LblNaCL.TabIndex = 7
        Me.LblNaCL.Tag = Nothing
        Me.LblNaCL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblNaCL.Value = "NaCL:"
        Me.LblNaCL.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblNaCL.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GbHyperal
        '
        Me.GbHyperal.BackColor = System.Drawing.Color.Transparent
        Me.GbHyperal.Controls.Add(Me.Lblg)
        Me.GbHyperal.Controls.Add(Me.chkEarlyHyp)
        Me.GbHyperal.Controls.Add(Me.TxtBagNum)
        Me.GbHyperal.Controls.Add(Me.LblPerctHyp)
        Me.GbHyperal.Controls.Add(Me.LblunitsHyp)
        Me.GbHyperal.Controls.Add(Me.TxtProtein)
        Me.GbHyperal.Controls.Add(Me.LblProtein)
        Me.GbHyperal.Controls.Add(Me.TxtDexHyp)
        Me.GbHyperal.Controls.Add(Me.Lblml)
        Me.GbHyperal.Controls.Add(Me.TxtHepHyp)
        Me.GbHyperal.Controls.Add(Me.TxtBagVol)
        Me.GbHyperal.Controls.Add(Me.LblHepHyp)
        Me.GbHyperal.Controls.Add(Me.LblBagVol)
        Me.GbHyperal.Controls.Add(Me.LblBagNum)
        Me.GbHyperal.Controls.Add(Me.LblDexHyp)
        Me.GbHyperal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GbHyperal.Location = New System.Drawing.Point(12, 235)
        Me.GbHyperal.Name = "GbHyperal"
        Me.GbHyperal.Size = New System.Drawing.Size(416, 131)
        Me.GbHyperal.TabIndex = 1
        Me.GbHyperal.TabStop = False
        Me.GbHyperal.Text = "Hyperal"
        '
        'Lblg
        '
        Me.Lblg.BackColor = System.Drawing.Color.Transparent
        Me.Lblg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Lblg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lblg.ForeColor = System.Drawing.Color.Black
        Me.Lblg.Location = New System.Drawing.Point(299, 61)
        Me.Lblg.Name = "Lblg"
        Me.Lblg.Size = New System.Drawing.Size(10, 18)
        Me.Lblg.TabIndex = 144
        Me.Lblg.Tag = Nothing
        Me.Lblg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lblg.Value = "g"
        Me.Lblg.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Lblg.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkEarlyHyp
        '
        Me.chkEarlyHyp.AutoSize = True
        Me.chkEarlyHyp.BackColor = System.Drawing.Color.Transparent
        Me.chkEarlyHyp.BorderColor = System.Drawing.Color.Transparent
        Me.chkEarlyHyp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkEarlyHyp.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEarlyHyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEarlyHyp.ForeColor = System.Drawing.Color.Black
        Me.chkEarlyHyp.Location = New System.Drawing.Point(315, 61)
        Me.chkEarlyHyp.Name = "chkEarlyHyp"
        Me.chkEarlyHyp.Padding = New System.Windows.Forms.Padding(1)
        Me.chkEarlyHyp.ReadOnly = False
        Me.chkEarlyHyp.Size = New System.Drawing.Size(90, 19)
        Me.chkEarlyHyp.TabIndex = 4
        Me.chkEarlyHyp.Text = "Early Hyperal"
        Me.chkEarlyHyp.UseVisualStyleBackColor = True
        Me.chkEarlyHyp.Value = Nothing
        Me.chkEarlyHyp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkEarlyHyp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'TxtBagNum
        '
        Me.TxtBagNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtBagNum.BackColor = System.Drawing.Color.White
        Me.TxtBagNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBagNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBagNum.Location = New System.Drawing.Point(233, 21)
        Me.TxtBagNum.Name = "TxtBagNum"
        Me.TxtBagNum.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtBagNum.Size = New System.Drawing.Size(87, 18)
        Me.TxtBagNum.TabIndex = 1
        Me.TxtBagNum.Tag = Nothing
        Me.TxtBagNum.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblPerctHyp
        '
        Me.LblPerctHyp.BackColor = System.Drawing.Color.Transparent
        Me.LblPerctHyp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblPerctHyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPerctHyp.ForeColor = System.Drawing.Color.Black
        Me.LblPerctHyp.Location = New System.Drawing.Point(136, 61)
        Me.LblPerctHyp.Name = "LblPerctHyp"
        Me.LblPerctHyp.Size = New System.Drawing.Size(17, 18)
        Me.LblPerctHyp.TabIndex = 141
        Me.LblPerctHyp.Tag = Nothing
        Me.LblPerctHyp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPerctHyp.Value = "%"
        Me.LblPerctHyp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblPerctHyp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblunitsHyp
        '
        Me.LblunitsHyp.BackColor = System.Drawing.Color.Transparent
        Me.LblunitsHyp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblunitsHyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblunitsHyp.ForeColor = System.Drawing.Color.Black
        Me.LblunitsHyp.Location = New System.Drawing.Point(136, 102)
        Me.LblunitsHyp.Name = "LblunitsHyp"
        Me.LblunitsHyp.Size = New System.Drawing.Size(46, 17)
        Me.LblunitsHyp.TabIndex = 115
        Me.LblunitsHyp.Tag = Nothing
        Me.LblunitsHyp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblunitsHyp.Value = "units/ml"
        Me.LblunitsHyp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblunitsHyp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'TxtProtein
        '
        Me.TxtProtein.BackColor = System.Drawing.Color.White
        Me.TxtProtein.DecimalPlaces = 2
        Me.TxtProtein.FieldBoundTo = Nothing
        Me.TxtProtein.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtProtein.Location = New System.Drawing.Point(233, 61)
        Me.TxtProtein.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TxtProtein.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtProtein.Name = "TxtProtein"
        Me.TxtProtein.ReadOnly = False
        Me.TxtProtein.ShowSpinnerButtons = True
        Me.TxtProtein.Size = New System.Drawing.Size(61, 18)
        Me.TxtProtein.TabIndex = 3
        Me.TxtProtein.Value = resources.GetObject("TxtProtein.Value")
        '
        'LblProtein
        '
        Me.LblProtein.BackColor = System.Drawing.Color.Transparent
        Me.LblProtein.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblProtein.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblProtein.ForeColor = System.Drawing.Color.Black
        Me.LblProtein.Location = New System.Drawing.Point(183, 64)
        Me.LblProtein.Name = "LblProtein"
        Me.LblProtein.Size = New System.Drawing.Size(49, 13)
        Me.LblProtein.TabIndex = 113
        Me.LblProtein.Tag = Nothing
        Me.LblProtein.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblProtein.Value = "Protein:"
        Me.LblProtein.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblProtein.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'TxtDexHyp
        '
        Me.TxtDexHyp.BackColor = System.Drawing.Color.White
        Me.TxtDexHyp.DecimalPlaces = 2
        Me.TxtDexHyp.FieldBoundTo = Nothing
        Me.TxtDexHyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDexHyp.Location = New System.Drawing.Point(86, 61)
        Me.TxtDexHyp.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TxtDexHyp.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtDexHyp.Name = "TxtDexHyp"
        Me.TxtDexHyp.ReadOnly = False
        Me.TxtDexHyp.ShowSpinnerButtons = True
        Me.TxtDexHyp.Size = New System.Drawing.Size(50, 18)
        Me.TxtDexHyp.TabIndex = 2
        Me.TxtDexHyp.Value = resources.GetObject("TxtDexHyp.Value")
        '
        'Lblml
        '
        Me.Lblml.BackColor = System.Drawing.Color.Transparent
        Me.Lblml.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Lblml.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lblml.ForeColor = System.Drawing.Color.Black
        Me.Lblml.Location = New System.Drawing.Point(138, 21)
        Me.Lblml.Name = "Lblml"
        Me.Lblml.Size = New System.Drawing.Size(19, 18)
        Me.Lblml.TabIndex = 110
        Me.Lblml.Tag = Nothing
        Me.Lblml.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Lblml.Value = "ml"
        Me.Lblml.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Lblml.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'TxtHepHyp
        '
        Me.TxtHepHyp.BackColor = System.Drawing.Color.White
        Me.TxtHepHyp.DecimalPlaces = 2
        Me.TxtHepHyp.FieldBoundTo = Nothing
        Me.TxtHepHyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtHepHyp.Location = New System.Drawing.Point(86, 101)
        Me.TxtHepHyp.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TxtHepHyp.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtHepHyp.Name = "TxtHepHyp"
        Me.TxtHepHyp.ReadOnly = False
        Me.TxtHepHyp.ShowSpinnerButtons = True
        Me.TxtHepHyp.Size = New System.Drawing.Size(50, 18)
        Me.TxtHepHyp.TabIndex = 5
        Me.TxtHepHyp.Value = resources.GetObject("TxtHepHyp.Value")
        '
        'TxtBagVol
        '
        Me.TxtBagVol.BackColor = System.Drawing.Color.White
        Me.TxtBagVol.DecimalPlaces = 2
        Me.TxtBagVol.FieldBoundTo = Nothing
        Me.TxtBagVol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBagVol.Location = New System.Drawing.Point(86, 21)
        Me.TxtBagVol.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TxtBagVol.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtBagVol.Name = "TxtBagVol"
        Me.TxtBagVol.ReadOnly = False
        Me.TxtBagVol.ShowSpinnerButtons = True
        Me.TxtBagVol.Size = New System.Drawing.Size(50, 18)
        Me.TxtBagVol.TabIndex = 0
        Me.TxtBagVol.Value = resources.GetObject("TxtBagVol.Value")
        '
        'LblHepHyp
        '
        Me.LblHepHyp.BackColor = System.Drawing.Color.Transparent
        Me.LblHepHyp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblHepHyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHepHyp.ForeColor = System.Drawing.Color.Black
        Me.LblHepHyp.Location = New System.Drawing.Point(33, 102)
        Me.LblHepHyp.Name = "LblHepHyp"
        Me.LblHepHyp.Size = New System.Drawing.Size(53, 17)
        Me.LblHepHyp.TabIndex = 13
        Me.LblHepHyp.Tag = Nothing
        Me.LblHepHyp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblHepHyp.Value = "Heparin:"
        Me.LblHepHyp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblHepHyp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblBagVol
        '
        Me.LblBagVol.BackColor = System.Drawing.Color.Transparent
        Me.LblBagVol.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblBagVol.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBagVol.ForeColor = System.Drawing.Color.Black
        Me.LblBagVol.Location = New System.Drawing.Point(6, 21)
        Me.LblBagVol.Name = "LblBagVol"
        Me.LblBagVol.Size = New System.Drawing.Size(79, 18)
        Me.LblBagVol.TabIndex = 11
        Me.LblBagVol.Tag = Nothing
        Me.LblBagVol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblBagVol.Value = "Bag Volume:"
        Me.LblBagVol.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblBagVol.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblBagNum
        '
        Me.LblBagNum.BackColor = System.Drawing.Color.Transparent
        Me.LblBagNum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblBagNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBagNum.ForeColor = System.Drawing.Color.Black
        Me.LblBagNum.Location = New System.Drawing.Point(161, 24)
        Me.LblBagNum.Name = "LblBagNum"
        Me.LblBagNum.Size = New System.Drawing.Size(71, 13)
        Me.LblBagNum.TabIndex = 9
        Me.LblBagNum.Tag = Nothing
        Me.LblBagNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblBagNum.Value = "Bag Number:"
        Me.LblBagNum.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblBagNum.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblDexHyp
        '
        Me.LblDexHyp.BackColor = System.Drawing.Color.Transparent
        Me.LblDexHyp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblDexHyp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDexHyp.ForeColor = System.Drawing.Color.Black
        Me.LblDexHyp.Location = New System.Drawing.Point(33, 64)
        Me.LblDexHyp.Name = "LblDexHyp"
        Me.LblDexHyp.Size = New System.Drawing.Size(53, 13)
        Me.LblDexHyp.TabIndex = 7
        Me.LblDexHyp.Tag = Nothing
        Me.LblDexHyp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblDexHyp.Value = "Dextrose:"
        Me.LblDexHyp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblDexHyp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GbLipids
        '
        Me.GbLipids.BackColor = System.Drawing.Color.Transparent
        Me.GbLipids.Controls.Add(Me.cmbLipids)
        Me.GbLipids.Controls.Add(Me.CmdQuickLipids)
        Me.GbLipids.Controls.Add(Me.LblLipids)
        Me.GbLipids.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GbLipids.Location = New System.Drawing.Point(12, 372)
        Me.GbLipids.Name = "GbLipids"
        Me.GbLipids.Size = New System.Drawing.Size(416, 53)
        Me.GbLipids.TabIndex = 2
        Me.GbLipids.TabStop = False
        Me.GbLipids.Text = "Lipids"
        '
        'cmbLipids
        '
        Me.cmbLipids.AllowSpinLoop = False
        Me.cmbLipids.BackColor = System.Drawing.Color.White
        Me.cmbLipids.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbLipids.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbLipids.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbLipids.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLipids.GapHeight = 0
        Me.cmbLipids.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbLipids.Items.Add("")
        Me.cmbLipids.Items.Add("Normal")
        Me.cmbLipids.Items.Add("Immature")
        Me.cmbLipids.Items.Add("0")
        Me.cmbLipids.Items.Add("I")
        Me.cmbLipids.Items.Add("II")
        Me.cmbLipids.Items.Add("III")
        Me.cmbLipids.Items.Add("IV")
        Me.cmbLipids.Items.Add("V")
        Me.cmbLipids.ItemsDisplayMember = ""
        Me.cmbLipids.ItemsValueMember = ""
        Me.cmbLipids.Location = New System.Drawing.Point(189, 23)
        Me.cmbLipids.Name = "cmbLipids"
        Me.cmbLipids.Size = New System.Drawing.Size(222, 18)
        Me.cmbLipids.TabIndex = 8
        Me.cmbLipids.Tag = Nothing
        Me.cmbLipids.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdQuickLipids
        '
        Me.CmdQuickLipids.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdQuickLipids.Location = New System.Drawing.Point(57, 20)
        Me.CmdQuickLipids.Name = "CmdQuickLipids"
        Me.CmdQuickLipids.Size = New System.Drawing.Size(93, 23)
        Me.CmdQuickLipids.TabIndex = 1
        Me.CmdQuickLipids.Text = "Quick Entry"
        Me.CmdQuickLipids.UseVisualStyleBackColor = True
        Me.CmdQuickLipids.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdQuickLipids.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblLipids
        '
        Me.LblLipids.BackColor = System.Drawing.Color.Transparent
        Me.LblLipids.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblLipids.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLipids.ForeColor = System.Drawing.Color.Black
        Me.LblLipids.Location = New System.Drawing.Point(149, 25)
        Me.LblLipids.Name = "LblLipids"
        Me.LblLipids.Size = New System.Drawing.Size(41, 13)
        Me.LblLipids.TabIndex = 7
        Me.LblLipids.Tag = Nothing
        Me.LblLipids.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblLipids.Value = "Lipids:"
        Me.LblLipids.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblLipids.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GbBlood
        '
        Me.GbBlood.BackColor = System.Drawing.Color.Transparent
        Me.GbBlood.Controls.Add(Me.CmbBlood)
        Me.GbBlood.Controls.Add(Me.LblBloodProd)
        Me.GbBlood.Controls.Add(Me.TxtUnitNum)
        Me.GbBlood.Controls.Add(Me.LblPercAlb)
        Me.GbBlood.Controls.Add(Me.TxtAlbumin)
        Me.GbBlood.Controls.Add(Me.LblUnitNum)
        Me.GbBlood.Controls.Add(Me.LblAlbumin)
        Me.GbBlood.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GbBlood.Location = New System.Drawing.Point(12, 431)
        Me.GbBlood.Name = "GbBlood"
        Me.GbBlood.Size = New System.Drawing.Size(416, 125)
        Me.GbBlood.TabIndex = 3
        Me.GbBlood.TabStop = False
        Me.GbBlood.Text = "Blood Products"
        '
        'CmbBlood
        '
        Me.CmbBlood.AllowSpinLoop = False
        Me.CmbBlood.BackColor = System.Drawing.Color.White
        Me.CmbBlood.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmbBlood.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.CmbBlood.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.CmbBlood.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbBlood.GapHeight = 0
        Me.CmbBlood.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.CmbBlood.Items.Add("")
        Me.CmbBlood.Items.Add("I")
        Me.CmbBlood.Items.Add("II")
        Me.CmbBlood.Items.Add("III")
        Me.CmbBlood.ItemsDisplayMember = ""
        Me.CmbBlood.ItemsValueMember = ""
        Me.CmbBlood.Location = New System.Drawing.Point(186, 26)
        Me.CmbBlood.Name = "CmbBlood"
        Me.CmbBlood.Size = New System.Drawing.Size(130, 18)
        Me.CmbBlood.TabIndex = 0
        Me.CmbBlood.Tag = Nothing
        Me.CmbBlood.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblBloodProd
        '
        Me.LblBloodProd.BackColor = System.Drawing.Color.Transparent
        Me.LblBloodProd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblBloodProd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBloodProd.ForeColor = System.Drawing.Color.Black
        Me.LblBloodProd.Location = New System.Drawing.Point(101, 29)
        Me.LblBloodProd.Name = "LblBloodProd"
        Me.LblBloodProd.Size = New System.Drawing.Size(84, 13)
        Me.LblBloodProd.TabIndex = 144
        Me.LblBloodProd.Tag = Nothing
        Me.LblBloodProd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblBloodProd.Value = "Blood Product:"
        Me.LblBloodProd.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblBloodProd.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'TxtUnitNum
        '
        Me.TxtUnitNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtUnitNum.BackColor = System.Drawing.Color.White
        Me.TxtUnitNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUnitNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUnitNum.Location = New System.Drawing.Point(186, 61)
        Me.TxtUnitNum.Name = "TxtUnitNum"
        Me.TxtUnitNum.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtUnitNum.Size = New System.Drawing.Size(104, 18)
        Me.TxtUnitNum.TabIndex = 1
        Me.TxtUnitNum.Tag = Nothing
        Me.TxtUnitNum.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblPercAlb
        '
        Me.LblPercAlb.BackColor = System.Drawing.Color.Transparent
        Me.LblPercAlb.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblPercAlb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPercAlb.ForeColor = System.Drawing.Color.Black
        Me.LblPercAlb.Location = New System.Drawing.Point(236, 94)
        Me.LblPercAlb.Name = "LblPercAlb"
        Me.LblPercAlb.Size = New System.Drawing.Size(17, 18)
        Me.LblPercAlb.TabIndex = 141
        Me.LblPercAlb.Tag = Nothing
        Me.LblPercAlb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblPercAlb.Value = "%"
        Me.LblPercAlb.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblPercAlb.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'TxtAlbumin
        '
        Me.TxtAlbumin.BackColor = System.Drawing.Color.White
        Me.TxtAlbumin.DecimalPlaces = 2
        Me.TxtAlbumin.FieldBoundTo = Nothing
        Me.TxtAlbumin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAlbumin.Location = New System.Drawing.Point(186, 95)
        Me.TxtAlbumin.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.TxtAlbumin.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TxtAlbumin.Name = "TxtAlbumin"
        Me.TxtAlbumin.ReadOnly = False
        Me.TxtAlbumin.ShowSpinnerButtons = True
        Me.TxtAlbumin.Size = New System.Drawing.Size(50, 18)
        Me.TxtAlbumin.TabIndex = 2
        Me.TxtAlbumin.Value = resources.GetObject("TxtAlbumin.Value")
        '
        'LblUnitNum
        '
        Me.LblUnitNum.BackColor = System.Drawing.Color.Transparent
        Me.LblUnitNum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblUnitNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUnitNum.ForeColor = System.Drawing.Color.Black
        Me.LblUnitNum.Location = New System.Drawing.Point(114, 64)
        Me.LblUnitNum.Name = "LblUnitNum"
        Me.LblUnitNum.Size = New System.Drawing.Size(71, 13)
        Me.LblUnitNum.TabIndex = 9
        Me.LblUnitNum.Tag = Nothing
        Me.LblUnitNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblUnitNum.Value = "Unit Number:"
        Me.LblUnitNum.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblUnitNum.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblAlbumin
        '
        Me.LblAlbumin.BackColor = System.Drawing.Color.Transparent
        Me.LblAlbumin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblAlbumin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAlbumin.ForeColor = System.Drawing.Color.Black
        Me.LblAlbumin.Location = New System.Drawing.Point(132, 98)
        Me.LblAlbumin.Name = "LblAlbumin"
        Me.LblAlbumin.Size = New System.Drawing.Size(53, 13)
        Me.LblAlbumin.TabIndex = 7
        Me.LblAlbumin.Tag = Nothing
        Me.LblAlbumin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblAlbumin.Value = "Albumin:"
        Me.LblAlbumin.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblAlbumin.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GbLactated
        '
        Me.GbLactated.BackColor = System.Drawing.Color.Transparent
        Me.GbLactated.Controls.Add(Me.ChkLactRing)
        Me.GbLactated.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GbLactated.Location = New System.Drawing.Point(12, 562)
        Me.GbLactated.Name = "GbLactated"
        Me.GbLactated.Size = New System.Drawing.Size(416, 53)
        Me.GbLactated.TabIndex = 4
        Me.GbLactated.TabStop = False
        Me.GbLactated.Text = "Lactated Ringer's Solution"
        '
        'ChkLactRing
        '
        Me.ChkLactRing.AutoSize = True
        Me.ChkLactRing.BackColor = System.Drawing.Color.Transparent
        Me.ChkLactRing.BorderColor = System.Drawing.Color.Transparent
        Me.ChkLactRing.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ChkLactRing.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkLactRing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkLactRing.ForeColor = System.Drawing.Color.Black
        Me.ChkLactRing.Location = New System.Drawing.Point(132, 22)
        Me.ChkLactRing.Name = "ChkLactRing"
        Me.ChkLactRing.Padding = New System.Windows.Forms.Padding(1)
        Me.ChkLactRing.ReadOnly = False
        Me.ChkLactRing.Size = New System.Drawing.Size(152, 19)
        Me.ChkLactRing.TabIndex = 0
        Me.ChkLactRing.Text = "Lactated Ringer's Solution"
        Me.ChkLactRing.UseVisualStyleBackColor = True
        Me.ChkLactRing.Value = Nothing
        Me.ChkLactRing.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.ChkLactRing.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GbSelectMed
        '
        Me.GbSelectMed.BackColor = System.Drawing.Color.Transparent
        Me.GbSelectMed.Controls.Add(Me.grdMeds)
        Me.GbSelectMed.Controls.Add(Me.CmdOrdMed)
        Me.GbSelectMed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GbSelectMed.Location = New System.Drawing.Point(444, 12)
        Me.GbSelectMed.Name = "GbSelectMed"
        Me.GbSelectMed.Size = New System.Drawing.Size(539, 463)
        Me.GbSelectMed.TabIndex = 5
        Me.GbSelectMed.TabStop = False
        Me.GbSelectMed.Text = "Select From Current Medications"
        '
        'grdMeds
        '
        Me.grdMeds.AllowColMove = False
        Me.grdMeds.AllowColSelect = False
        Me.grdMeds.AllowFilter = False
        Me.grdMeds.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdMeds.AllowSort = False
        Me.grdMeds.AllowUpdateOnBlur = False
        Me.grdMeds.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMeds.EmptyRows = True
        Me.grdMeds.ExtendRightColumn = True
        Me.grdMeds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdMeds.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdMeds.Images.Add(CType(resources.GetObject("grdMeds.Images"), System.Drawing.Image))
        Me.grdMeds.Location = New System.Drawing.Point(6, 28)
        Me.grdMeds.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
        Me.grdMeds.Name = "grdMeds"
        Me.grdMeds.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdMeds.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdMeds.PreviewInfo.ZoomFactor = 75.0R
        Me.grdMeds.PrintInfo.PageSettings = CType(resources.GetObject("grdMeds.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdMeds.RecordSelectors = False
        Me.grdMeds.Size = New System.Drawing.Size(527, 371)
        Me.grdMeds.SortStr = ""
        Me.grdMeds.TabIndex = 2
        Me.grdMeds.Text = "C1TrueDBGrid1"
        Me.grdMeds.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdMeds.PropBag = resources.GetString("grdMeds.PropBag")
        '
        'CmdOrdMed
        '
        Me.CmdOrdMed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdOrdMed.Location = New System.Drawing.Point(209, 409)
        Me.CmdOrdMed.Name = "CmdOrdMed"
        Me.CmdOrdMed.Size = New System.Drawing.Size(121, 23)
        Me.CmdOrdMed.TabIndex = 1
        Me.CmdOrdMed.Text = "Ordered Medications"
        Me.CmdOrdMed.UseVisualStyleBackColor = True
        Me.CmdOrdMed.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdOrdMed.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.CmdHelp)
        Me.Panel1.Controls.Add(Me.CmdSaveandClose)
        Me.Panel1.Location = New System.Drawing.Point(450, 562)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(535, 53)
        Me.Panel1.TabIndex = 9
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(270, 15)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(121, 23)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdHelp
        '
        Me.CmdHelp.Location = New System.Drawing.Point(491, 15)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(27, 23)
        Me.CmdHelp.TabIndex = 10
        Me.CmdHelp.Text = "?"
        Me.CmdHelp.UseVisualStyleBackColor = True
        Me.CmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdSaveandClose
        '
        Me.CmdSaveandClose.Location = New System.Drawing.Point(143, 15)
        Me.CmdSaveandClose.Name = "CmdSaveandClose"
        Me.CmdSaveandClose.Size = New System.Drawing.Size(121, 23)
        Me.CmdSaveandClose.TabIndex = 9
        Me.CmdSaveandClose.Text = "Save and Close"
        Me.CmdSaveandClose.UseVisualStyleBackColor = True
        Me.CmdSaveandClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdSaveandClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'FrmNrsIVComponents
        '
        Me.AcceptButton = Me.CmdSaveandClose
        Me.AllowZooming = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(995, 629)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GbSelectMed)
        Me.Controls.Add(Me.GbLactated)
        Me.Controls.Add(Me.GbBlood)
        Me.Controls.Add(Me.GbLipids)
        Me.Controls.Add(Me.GbHyperal)
        Me.Controls.Add(Me.gbSolutions)
        Me.Name = "FrmNrsIVComponents"
        Me.Text = "IV Components for"
        Me.gbSolutions.ResumeLayout(False)
        CType(Me.CmdQuickEntry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtMedConc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbMedConc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblMedConc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtNaAcetate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbNaAcetate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblNaAcetate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtKAcetate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbKAcetate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblKAcetate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtCaGluc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbCaGluc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblCaGluc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblUnitsml, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtKCL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbKCL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblKCL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNaCL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPercent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLHeparin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDextrose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblHeparin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDextrose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNorSaline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblNormalSaline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNaCL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblNaCL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbHyperal.ResumeLayout(False)
        Me.GbHyperal.PerformLayout()
        CType(Me.Lblg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkEarlyHyp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtBagNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPerctHyp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblunitsHyp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtProtein, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblProtein, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtDexHyp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lblml, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtHepHyp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtBagVol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblHepHyp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBagVol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBagNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDexHyp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbLipids.ResumeLayout(False)
        CType(Me.cmbLipids, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdQuickLipids, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblLipids, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbBlood.ResumeLayout(False)
        CType(Me.CmbBlood, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBloodProd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtUnitNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPercAlb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtAlbumin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblUnitNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAlbumin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbLactated.ResumeLayout(False)
        Me.GbLactated.PerformLayout()
        CType(Me.ChkLactRing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbSelectMed.ResumeLayout(False)
        CType(Me.grdMeds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdOrdMed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdSaveandClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents gbSolutions As System.Windows.Forms.GroupBox
    Public WithEvents txtLHeparin As Garvefen.NNM.ISONumericTextBox
    Public WithEvents txtDextrose As Garvefen.NNM.ISONumericTextBox
    Public WithEvents LblHeparin As Garvefen.ISOLabel
    Public WithEvents LblDextrose As Garvefen.ISOLabel
    Public WithEvents cmbNorSaline As Garvefen.NNM.ISOComboBox
    Public WithEvents LblNormalSaline As Garvefen.ISOLabel
    Public WithEvents cmbNaCL As Garvefen.NNM.ISOComboBox
    Public WithEvents LblNaCL As Garvefen.ISOLabel
    Public WithEvents LblPercent As Garvefen.ISOLabel
    Public WithEvents TxtMedConc As Garvefen.NNM.ISONumericTextBox
    Public WithEvents CmbMedConc As Garvefen.NNM.ISOComboBox
    Public WithEvents LblMedConc As Garvefen.ISOLabel
    Public WithEvents TxtNaAcetate As Garvefen.NNM.ISONumericTextBox
    Public WithEvents CmbNaAcetate As Garvefen.NNM.ISOComboBox
    Public WithEvents LblNaAcetate As Garvefen.ISOLabel
    Public WithEvents TxtKAcetate As Garvefen.NNM.ISONumericTextBox
    Public WithEvents CmbKAcetate As Garvefen.NNM.ISOComboBox
    Public WithEvents LblKAcetate As Garvefen.ISOLabel
    Public WithEvents TxtCaGluc As Garvefen.NNM.ISONumericTextBox
    Public WithEvents CmbCaGluc As Garvefen.NNM.ISOComboBox
    Public WithEvents LblCaGluc As Garvefen.ISOLabel
    Public WithEvents LblUnitsml As Garvefen.ISOLabel
    Public WithEvents TxtKCL As Garvefen.NNM.ISONumericTextBox
    Public WithEvents CmbKCL As Garvefen.NNM.ISOComboBox
    Public WithEvents LblKCL As Garvefen.ISOLabel
    Public WithEvents txtNaCL As Garvefen.NNM.ISONumericTextBox
    Public WithEvents CmdQuickEntry As Garvefen.ISOButton
    Public WithEvents TxtDexHyp As Garvefen.NNM.ISONumericTextBox
    Public WithEvents TxtProtein As Garvefen.NNM.ISONumericTextBox
    Public WithEvents GbHyperal As System.Windows.Forms.GroupBox
    Public WithEvents LblPerctHyp As Garvefen.ISOLabel
    Public WithEvents LblunitsHyp As Garvefen.ISOLabel
    Public WithEvents LblProtein As Garvefen.ISOLabel
    Public WithEvents Lblml As Garvefen.ISOLabel
    Public WithEvents TxtHepHyp As Garvefen.NNM.ISONumericTextBox
    Public WithEvents TxtBagVol As Garvefen.NNM.ISONumericTextBox
    Public WithEvents LblHepHyp As Garvefen.ISOLabel
    Public WithEvents LblBagVol As Garvefen.ISOLabel
    Public WithEvents LblBagNum As Garvefen.ISOLabel
    Public WithEvents LblDexHyp As Garvefen.ISOLabel
    Friend WithEvents TxtBagNum As Garvefen.ISOTextBox
    Public WithEvents chkEarlyHyp As Garvefen.ISOCheckbox
    Public WithEvents Lblg As Garvefen.ISOLabel
    Public WithEvents GbLipids As System.Windows.Forms.GroupBox
    Public WithEvents CmdQuickLipids As Garvefen.ISOButton
    Public WithEvents LblLipids As Garvefen.ISOLabel
    Public WithEvents GbBlood As System.Windows.Forms.GroupBox
    Public WithEvents CmbBlood As Garvefen.NNM.ISOComboBox
    Public WithEvents LblBloodProd As Garvefen.ISOLabel
    Friend WithEvents TxtUnitNum As Garvefen.ISOTextBox
    Public WithEvents LblPercAlb As Garvefen.ISOLabel
    Public WithEvents TxtAlbumin As Garvefen.NNM.ISONumericTextBox
    Public WithEvents LblUnitNum As Garvefen.ISOLabel
    Public WithEvents LblAlbumin As Garvefen.ISOLabel
    Public WithEvents GbLactated As System.Windows.Forms.GroupBox
    Public WithEvents ChkLactRing As Garvefen.ISOCheckbox
    Public WithEvents GbSelectMed As System.Windows.Forms.GroupBox
    Public WithEvents CmdOrdMed As Garvefen.ISOButton
    Friend WithEvents grdMeds As Garvefen.ISOGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents cmdCancel As Garvefen.ISOButton
    Public WithEvents CmdHelp As Garvefen.ISOButton
    Public WithEvents CmdSaveandClose As Garvefen.ISOButton
    Public WithEvents cmbLipids As Garvefen.NNM.ISOComboBox
End Class
End Namespace
