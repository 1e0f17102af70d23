Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNNMDiagnosis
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNNMDiagnosis))
        Me.tpClinicalCategories = New Garvefen.ISOTabPage()
        Me.gbClinicalCategories = New System.Windows.Forms.GroupBox()
        Me.chkSurgery = New ISOCheckbox()
        Me.chkHealth = New ISOCheckbox()
        Me.chkStudies = New ISOCheckbox()
        Me.chkSocial = New ISOCheckbox()
        Me.chkResp = New ISOCheckbox()
        Me.chkPerinatal = New ISOCheckbox()
        Me.chkPain = New ISOCheckbox()
        Me.chkOptha = New ISOCheckbox()
        Me.chkNeuro = New ISOCheckbox()
        Me.chkMusc = New ISOCheckbox()
        Me.chkMeta = New ISOCheckbox()
        Me.chkInfect = New ISOCheckbox()
        Me.chkHema = New ISOCheckbox()
        Me.chkGenito = New ISOCheckbox()
        Me.chkGenetics = New ISOCheckbox()
        Me.chkGast = New ISOCheckbox()
        Me.chkFluid = New ISOCheckbox()
        Me.chkDisch = New ISOCheckbox()
        Me.chkDerm = New ISOCheckbox()
        Me.chkCard = New ISOCheckbox()
        Me.cmdSave = New ISOButton()
        Me.cmdDelete = New ISOButton()
        Me.cmdClose = New ISOButton()
        Me.cmdSaveAndClose = New ISOButton()
        Me.cmdNew = New ISOButton()
        Me.cmdHelp = New ISOButton()
        Me.lblUpdatedOn = New ISOLabel()
        Me.lblHeader = New ISOLabel()
        Me.lblUpdatedBy = New ISOLabel()
        Me.label999 = New ISOLabel()
        Me.label = New ISOLabel()
        Me.tpOtherClassifications = New Garvefen.ISOTabPage()
        Me.grdClassifications = New Garvefen.ISOGrid()
        Me.chkActive = New ISOCheckbox()
        Me.txtICD9Code = New Garvefen.ISOTextBox()
        Me.Label5 = New ISOLabel()
        Me.chkNICUShortList = New ISOCheckbox()
        Me.tpBasic = New Garvefen.ISOTabPage()
        Me.IsoLabel8 = New ISOLabel()
        Me.IsoLabel7 = New ISOLabel()
        Me.IsoLabel5 = New ISOLabel()
        Me.txtAgeUpperLimit = New Garvefen.NNM.ISONumericTextBox()
        Me.IsoLabel4 = New ISOLabel()
        Me.txtAgeLowerLimit = New Garvefen.NNM.ISONumericTextBox()
        Me.IsoLabel6 = New ISOLabel()
        Me.txtStageGrade = New Garvefen.NNM.ISONumericTextBox()
        Me.txtVONCongenInfCode = New Garvefen.ISOTextBox()
        Me.IsoLabel3 = New ISOLabel()
        Me.txtSNOMED = New Garvefen.ISOTextBox()
        Me.IsoLabel2 = New ISOLabel()
        Me.txtICD10Code = New Garvefen.ISOTextBox()
        Me.IsoLabel1 = New ISOLabel()
        Me.txtVonBirthDefectCode = New Garvefen.ISOTextBox()
        Me.Label4 = New ISOLabel()
        Me.txtDescription = New Garvefen.ISOTextBox()
        Me.Label3 = New ISOLabel()
        Me.txtProblemCodeID = New Garvefen.ISOTextBox()
        Me.Label2 = New ISOLabel()
        Me.tcMain = New ISOTabControl()
        Me.tpClinicalCategories.SuspendLayout()
        Me.gbClinicalCategories.SuspendLayout()
        CType(Me.chkSurgery, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHealth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkStudies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSocial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkResp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPerinatal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkOptha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNeuro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMusc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMeta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInfect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHema, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGenito, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGenetics, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFluid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDisch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDerm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkCard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label999, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.label, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOtherClassifications.SuspendLayout()
        CType(Me.grdClassifications, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtICD9Code, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNICUShortList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpBasic.SuspendLayout()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAgeUpperLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAgeLowerLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStageGrade, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVONCongenInfCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSNOMED, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtICD10Code, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtVonBirthDefectCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtProblemCodeID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tpClinicalCategories
        '
        Me.tpClinicalCategories.Controls.Add(Me.gbClinicalCategories)
        Me.tpClinicalCategories.Location = New System.Drawing.Point(2, 23)
        Me.tpClinicalCategories.Name = "tpClinicalCategories"
        Me.tpClinicalCategories.Padding = New System.Windows.Forms.Padding(3)
        Me.tpClinicalCategories.Size = New System.Drawing.Size(720, 311)
        Me.tpClinicalCategories.TabIndex = 1
        Me.tpClinicalCategories.Text = "Clinical Categories"
        '
        'gbClinicalCategories
        '
        Me.gbClinicalCategories.BackColor = System.Drawing.Color.Transparent
        Me.gbClinicalCategories.Controls.Add(Me.chkSurgery)
        Me.gbClinicalCategories.Controls.Add(Me.chkHealth)
        Me.gbClinicalCategories.Controls.Add(Me.chkStudies)
        Me.gbClinicalCategories.Controls.Add(Me.chkSocial)
        Me.gbClinicalCategories.Controls.Add(Me.chkResp)
        Me.gbClinicalCategories.Controls.Add(Me.chkPerinatal)
        Me.gbClinicalCategories.Controls.Add(Me.chkPain)
        Me.gbClinicalCategories.Controls.Add(Me.chkOptha)
        Me.gbClinicalCategories.Controls.Add(Me.chkNeuro)
        Me.gbClinicalCategories.Controls.Add(Me.chkMusc)
        Me.gbClinicalCategories.Controls.Add(Me.chkMeta)
        Me.gbClinicalCategories.Controls.Add(Me.chkInfect)
        Me.gbClinicalCategories.Controls.Add(Me.chkHema)
        Me.gbClinicalCategories.Controls.Add(Me.chkGenito)
        Me.gbClinicalCategories.Controls.Add(Me.chkGenetics)
        Me.gbClinicalCategories.Controls.Add(Me.chkGast)
        Me.gbClinicalCategories.Controls.Add(Me.chkFluid)
        Me.gbClinicalCategories.Controls.Add(Me.chkDisch)
        Me.gbClinicalCategories.Controls.Add(Me.chkDerm)
        Me.gbClinicalCategories.Controls.Add(Me.chkCard)
        Me.gbClinicalCategories.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbClinicalCategories.Location = New System.Drawing.Point(42, 11)
        Me.gbClinicalCategories.Name = "gbClinicalCategories"
        Me.gbClinicalCategories.Size = New System.Drawing.Size(542, 294)
        Me.gbClinicalCategories.TabIndex = 106
        Me.gbClinicalCategories.TabStop = False
        Me.gbClinicalCategories.Text = "Clinical Categories/Uses"
        '
        'chkSurgery
        '
        Me.chkSurgery.BackColor = System.Drawing.Color.Transparent
        Me.chkSurgery.BorderColor = System.Drawing.Color.Transparent
        Me.chkSurgery.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkSurgery.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSurgery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSurgery.ForeColor = System.Drawing.Color.Black
        Me.chkSurgery.Location = New System.Drawing.Point(386, 219)
        Me.chkSurgery.Name = "chkSurgery"
        Me.chkSurgery.Padding = New System.Windows.Forms.Padding(1)
        Me.chkSurgery.ReadOnly = False
        Me.chkSurgery.Size = New System.Drawing.Size(130, 19)
        Me.chkSurgery.TabIndex = 20
        Me.chkSurgery.Text = "Surgery"
        Me.chkSurgery.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSurgery.UseVisualStyleBackColor = True
        Me.chkSurgery.Value = Nothing
        '
        'chkHealth
        '
        Me.chkHealth.BackColor = System.Drawing.Color.Transparent
        Me.chkHealth.BorderColor = System.Drawing.Color.Transparent
        Me.chkHealth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkHealth.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkHealth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHealth.ForeColor = System.Drawing.Color.Black
        Me.chkHealth.Location = New System.Drawing.Point(19, 219)
        Me.chkHealth.Name = "chkHealth"
        Me.chkHealth.Padding = New System.Windows.Forms.Padding(1)
        Me.chkHealth.ReadOnly = False
        Me.chkHealth.Size = New System.Drawing.Size(130, 19)
        Me.chkHealth.TabIndex = 6
        Me.chkHealth.Text = "Healthcare Maint."
        Me.chkHealth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkHealth.UseVisualStyleBackColor = True
        Me.chkHealth.Value = Nothing
        '
        'chkStudies
        '
        Me.chkStudies.BackColor = System.Drawing.Color.Transparent
        Me.chkStudies.BorderColor = System.Drawing.Color.Transparent
        Me.chkStudies.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkStudies.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStudies.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStudies.ForeColor = System.Drawing.Color.Black
        Me.chkStudies.Location = New System.Drawing.Point(386, 181)
        Me.chkStudies.Name = "chkStudies"
        Me.chkStudies.Padding = New System.Windows.Forms.Padding(1)
        Me.chkStudies.ReadOnly = False
        Me.chkStudies.Size = New System.Drawing.Size(130, 19)
        Me.chkStudies.TabIndex = 19
        Me.chkStudies.Text = "Studies"
        Me.chkStudies.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStudies.UseVisualStyleBackColor = True
        Me.chkStudies.Value = Nothing
        '
        'chkSocial
        '
        Me.chkSocial.BackColor = System.Drawing.Color.Transparent
        Me.chkSocial.BorderColor = System.Drawing.Color.Transparent
        Me.chkSocial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkSocial.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSocial.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSocial.ForeColor = System.Drawing.Color.Black
        Me.chkSocial.Location = New System.Drawing.Point(386, 143)
        Me.chkSocial.Name = "chkSocial"
        Me.chkSocial.Padding = New System.Windows.Forms.Padding(1)
        Me.chkSocial.ReadOnly = False
        Me.chkSocial.Size = New System.Drawing.Size(130, 19)
        Me.chkSocial.TabIndex = 18
        Me.chkSocial.Text = "Social"
        Me.chkSocial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSocial.UseVisualStyleBackColor = True
        Me.chkSocial.Value = Nothing
        '
        'chkResp
        '
        Me.chkResp.BackColor = System.Drawing.Color.Transparent
        Me.chkResp.BorderColor = System.Drawing.Color.Transparent
        Me.chkResp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkResp.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkResp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResp.ForeColor = System.Drawing.Color.Black
        Me.chkResp.Location = New System.Drawing.Point(386, 105)
        Me.chkResp.Name = "chkResp"
        Me.chkResp.Padding = New System.Windows.Forms.Padding(1)
        Me.chkResp.ReadOnly = False
        Me.chkResp.Size = New System.Drawing.Size(130, 19)
        Me.chkResp.TabIndex = 17
        Me.chkResp.Text = "Respiratory"
        Me.chkResp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkResp.UseVisualStyleBackColor = True
        Me.chkResp.Value = Nothing
        '
        'chkPerinatal
        '
        Me.chkPerinatal.BackColor = System.Drawing.Color.Transparent
        Me.chkPerinatal.BorderColor = System.Drawing.Color.Transparent
        Me.chkPerinatal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkPerinatal.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPerinatal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPerinatal.ForeColor = System.Drawing.Color.Black
        Me.chkPerinatal.Location = New System.Drawing.Point(386, 67)
        Me.chkPerinatal.Name = "chkPerinatal"
        Me.chkPerinatal.Padding = New System.Windows.Forms.Padding(1)
        Me.chkPerinatal.ReadOnly = False
        Me.chkPerinatal.Size = New System.Drawing.Size(130, 19)
        Me.chkPerinatal.TabIndex = 16
        Me.chkPerinatal.Text = "Perinatal/Peripartum"
        Me.chkPerinatal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPerinatal.UseVisualStyleBackColor = True
        Me.chkPerinatal.Value = Nothing
        '
        'chkPain
        '
        Me.chkPain.BackColor = System.Drawing.Color.Transparent
        Me.chkPain.BorderColor = System.Drawing.Color.Transparent
        Me.chkPain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkPain.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPain.ForeColor = System.Drawing.Color.Black
        Me.chkPain.Location = New System.Drawing.Point(386, 29)
        Me.chkPain.Name = "chkPain"
        Me.chkPain.Padding = New System.Windows.Forms.Padding(1)
        Me.chkPain.ReadOnly = False
        Me.chkPain.Size = New System.Drawing.Size(130, 19)
        Me.chkPain.TabIndex = 15
        Me.chkPain.Text = "Pain/Sedation"
        Me.chkPain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPain.UseVisualStyleBackColor = True
        Me.chkPain.Value = Nothing
        '
        'chkOptha
        '
        Me.chkOptha.BackColor = System.Drawing.Color.Transparent
        Me.chkOptha.BorderColor = System.Drawing.Color.Transparent
        Me.chkOptha.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkOptha.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOptha.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOptha.ForeColor = System.Drawing.Color.Black
        Me.chkOptha.Location = New System.Drawing.Point(207, 257)
        Me.chkOptha.Name = "chkOptha"
        Me.chkOptha.Padding = New System.Windows.Forms.Padding(1)
        Me.chkOptha.ReadOnly = False
        Me.chkOptha.Size = New System.Drawing.Size(130, 19)
        Me.chkOptha.TabIndex = 14
        Me.chkOptha.Text = "Opthalmology"
        Me.chkOptha.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.chkOptha.UseVisualStyleBackColor = True
        Me.chkOptha.Value = Nothing
        '
        'chkNeuro
        '
        Me.chkNeuro.BackColor = System.Drawing.Color.Transparent
        Me.chkNeuro.BorderColor = System.Drawing.Color.Transparent
        Me.chkNeuro.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkNeuro.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNeuro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNeuro.ForeColor = System.Drawing.Color.Black
        Me.chkNeuro.Location = New System.Drawing.Point(207, 219)
        Me.chkNeuro.Name = "chkNeuro"
        Me.chkNeuro.Padding = New System.Windows.Forms.Padding(1)
        Me.chkNeuro.ReadOnly = False
        Me.chkNeuro.Size = New System.Drawing.Size(130, 19)
        Me.chkNeuro.TabIndex = 13
        Me.chkNeuro.Text = "Neurologic"
        Me.chkNeuro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNeuro.UseVisualStyleBackColor = True
        Me.chkNeuro.Value = Nothing
        '
        'chkMusc
        '
        Me.chkMusc.BackColor = System.Drawing.Color.Transparent
        Me.chkMusc.BorderColor = System.Drawing.Color.Transparent
        Me.chkMusc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkMusc.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMusc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMusc.ForeColor = System.Drawing.Color.Black
        Me.chkMusc.Location = New System.Drawing.Point(207, 181)
        Me.chkMusc.Name = "chkMusc"
        Me.chkMusc.Padding = New System.Windows.Forms.Padding(1)
        Me.chkMusc.ReadOnly = False
        Me.chkMusc.Size = New System.Drawing.Size(130, 19)
        Me.chkMusc.TabIndex = 12
        Me.chkMusc.Text = "Musculo/Skeletal"
        Me.chkMusc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMusc.UseVisualStyleBackColor = True
        Me.chkMusc.Value = Nothing
        '
        'chkMeta
        '
        Me.chkMeta.BackColor = System.Drawing.Color.Transparent
        Me.chkMeta.BorderColor = System.Drawing.Color.Transparent
        Me.chkMeta.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkMeta.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMeta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMeta.ForeColor = System.Drawing.Color.Black
        Me.chkMeta.Location = New System.Drawing.Point(207, 143)
        Me.chkMeta.Name = "chkMeta"
        Me.chkMeta.Padding = New System.Windows.Forms.Padding(1)
        Me.chkMeta.ReadOnly = False
        Me.chkMeta.Size = New System.Drawing.Size(130, 19)
        Me.chkMeta.TabIndex = 11
        Me.chkMeta.Text = "Metabolic/Endocrine"
        Me.chkMeta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMeta.UseVisualStyleBackColor = True
        Me.chkMeta.Value = Nothing
        '
        'chkInfect
        '
        Me.chkInfect.BackColor = System.Drawing.Color.Transparent
        Me.chkInfect.BorderColor = System.Drawing.Color.Transparent
        Me.chkInfect.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkInfect.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInfect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInfect.ForeColor = System.Drawing.Color.Black
        Me.chkInfect.Location = New System.Drawing.Point(207, 105)
        Me.chkInfect.Name = "chkInfect"
        Me.chkInfect.Padding = New System.Windows.Forms.Padding(1)
        Me.chkInfect.ReadOnly = False
        Me.chkInfect.Size = New System.Drawing.Size(130, 19)
        Me.chkInfect.TabIndex = 10
        Me.chkInfect.Text = "Infection"
        Me.chkInfect.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInfect.UseVisualStyleBackColor = True
        Me.chkInfect.Value = Nothing
        '
        'chkHema
        '
        Me.chkHema.BackColor = System.Drawing.Color.Transparent
        Me.chkHema.BorderColor = System.Drawing.Color.Transparent
        Me.chkHema.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkHema.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkHema.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHema.ForeColor = System.Drawing.Color.Black
        Me.chkHema.Location = New System.Drawing.Point(207, 67)
        Me.chkHema.Name = "chkHema"
        Me.chkHema.Padding = New System.Windows.Forms.Padding(1)
        Me.chkHema.ReadOnly = False
        Me.chkHema.Size = New System.Drawing.Size(130, 19)
        Me.chkHema.TabIndex = 9
        Me.chkHema.Text = "Hematologic"
        Me.chkHema.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkHema.UseVisualStyleBackColor = True
        Me.chkHema.Value = Nothing
        '
        'chkGenito
        '
        Me.chkGenito.BackColor = System.Drawing.Color.Transparent
        Me.chkGenito.BorderColor = System.Drawing.Color.Transparent
        Me.chkGenito.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkGenito.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGenito.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGenito.ForeColor = System.Drawing.Color.Black
        Me.chkGenito.Location = New System.Drawing.Point(207, 29)
        Me.chkGenito.Name = "chkGenito"
        Me.chkGenito.Padding = New System.Windows.Forms.Padding(1)
        Me.chkGenito.ReadOnly = False
        Me.chkGenito.Size = New System.Drawing.Size(130, 19)
        Me.chkGenito.TabIndex = 8
        Me.chkGenito.Text = "Genito-Urinary"
        Me.chkGenito.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGenito.UseVisualStyleBackColor = True
        Me.chkGenito.Value = Nothing
        '
        'chkGenetics
        '
        Me.chkGenetics.BackColor = System.Drawing.Color.Transparent
        Me.chkGenetics.BorderColor = System.Drawing.Color.Transparent
        Me.chkGenetics.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkGenetics.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGenetics.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGenetics.ForeColor = System.Drawing.Color.Black
        Me.chkGenetics.Location = New System.Drawing.Point(19, 257)
        Me.chkGenetics.Name = "chkGenetics"
        Me.chkGenetics.Padding = New System.Windows.Forms.Padding(1)
        Me.chkGenetics.ReadOnly = False
        Me.chkGenetics.Size = New System.Drawing.Size(130, 19)
        Me.chkGenetics.TabIndex = 7
        Me.chkGenetics.Text = "Genetics"
        Me.chkGenetics.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGenetics.UseVisualStyleBackColor = True
        Me.chkGenetics.Value = Nothing
        '
        'chkGast
        '
        Me.chkGast.BackColor = System.Drawing.Color.Transparent
        Me.chkGast.BorderColor = System.Drawing.Color.Transparent
        Me.chkGast.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkGast.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGast.ForeColor = System.Drawing.Color.Black
        Me.chkGast.Location = New System.Drawing.Point(19, 181)
        Me.chkGast.Name = "chkGast"
        Me.chkGast.Padding = New System.Windows.Forms.Padding(1)
        Me.chkGast.ReadOnly = False
        Me.chkGast.Size = New System.Drawing.Size(130, 19)
        Me.chkGast.TabIndex = 5
        Me.chkGast.Text = "Gastrointestinal"
        Me.chkGast.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGast.UseVisualStyleBackColor = True
        Me.chkGast.Value = Nothing
        '
        'chkFluid
        '
        Me.chkFluid.BackColor = System.Drawing.Color.Transparent
        Me.chkFluid.BorderColor = System.Drawing.Color.Transparent
        Me.chkFluid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkFluid.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFluid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFluid.ForeColor = System.Drawing.Color.Black
        Me.chkFluid.Location = New System.Drawing.Point(19, 143)
        Me.chkFluid.Name = "chkFluid"
        Me.chkFluid.Padding = New System.Windows.Forms.Padding(1)
        Me.chkFluid.ReadOnly = False
        Me.chkFluid.Size = New System.Drawing.Size(130, 19)
        Me.chkFluid.TabIndex = 4
        Me.chkFluid.Text = "Fluid Nutrition"
        Me.chkFluid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFluid.UseVisualStyleBackColor = True
        Me.chkFluid.Value = Nothing
        '
        'chkDisch
        '
        Me.chkDisch.BackColor = System.Drawing.Color.Transparent
        Me.chkDisch.BorderColor = System.Drawing.Color.Transparent
        Me.chkDisch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkDisch.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDisch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisch.ForeColor = System.Drawing.Color.Black
        Me.chkDisch.Location = New System.Drawing.Point(19, 105)
        Me.chkDisch.Name = "chkDisch"
        Me.chkDisch.Padding = New System.Windows.Forms.Padding(1)
        Me.chkDisch.ReadOnly = False
        Me.chkDisch.Size = New System.Drawing.Size(130, 19)
        Me.chkDisch.TabIndex = 3
        Me.chkDisch.Text = "Discharge Planning"
        Me.chkDisch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDisch.UseVisualStyleBackColor = True
        Me.chkDisch.Value = Nothing
        '
        'chkDerm
        '
        Me.chkDerm.BackColor = System.Drawing.Color.Transparent
        Me.chkDerm.BorderColor = System.Drawing.Color.Transparent
        Me.chkDerm.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkDerm.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDerm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDerm.ForeColor = System.Drawing.Color.Black
        Me.chkDerm.Location = New System.Drawing.Point(19, 67)
        Me.chkDerm.Name = "chkDerm"
        Me.chkDerm.Padding = New System.Windows.Forms.Padding(1)
        Me.chkDerm.ReadOnly = False
        Me.chkDerm.Size = New System.Drawing.Size(130, 19)
        Me.chkDerm.TabIndex = 2
        Me.chkDerm.Text = "Dermatologic"
        Me.chkDerm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDerm.UseVisualStyleBackColor = True
        Me.chkDerm.Value = Nothing
        '
        'chkCard
        '
        Me.chkCard.BackColor = System.Drawing.Color.Transparent
        Me.chkCard.BorderColor = System.Drawing.Color.Transparent
        Me.chkCard.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkCard.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCard.ForeColor = System.Drawing.Color.Black
        Me.chkCard.Location = New System.Drawing.Point(19, 29)
        Me.chkCard.Name = "chkCard"
        Me.chkCard.Padding = New System.Windows.Forms.Padding(1)
        Me.chkCard.ReadOnly = False
        Me.chkCard.Size = New System.Drawing.Size(130, 19)
        Me.chkCard.TabIndex = 1
        Me.chkCard.Text = "Cardiovascular"
        Me.chkCard.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCard.UseVisualStyleBackColor = True
        Me.chkCard.Value = Nothing
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(245, 451)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(70, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        Me.cmdSave.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSave.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(331, 451)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(70, 23)
        Me.cmdDelete.TabIndex = 99
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(538, 451)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 100
        Me.cmdClose.Text = "Cancel And Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(417, 451)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 2
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(159, 451)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(70, 23)
        Me.cmdNew.TabIndex = 98
        Me.cmdNew.Text = "New"
        Me.cmdNew.UseVisualStyleBackColor = True
        Me.cmdNew.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNew.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(731, 451)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 101
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(429, 414)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
        Me.lblUpdatedOn.TabIndex = 106
        Me.lblUpdatedOn.Tag = Nothing
        Me.lblUpdatedOn.Value = "date"
        Me.lblUpdatedOn.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(33, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(737, 24)
        Me.lblHeader.TabIndex = 102
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Diagnosis Codes"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedBy
        '
        Me.lblUpdatedBy.AutoSize = True
        Me.lblUpdatedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedBy.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedBy.Location = New System.Drawing.Point(322, 414)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
        Me.lblUpdatedBy.TabIndex = 105
        Me.lblUpdatedBy.Tag = Nothing
        Me.lblUpdatedBy.Value = "userid"
        Me.lblUpdatedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'label999
        '
        Me.label999.AutoSize = True
        Me.label999.BackColor = System.Drawing.Color.Transparent
        Me.label999.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.label999.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label999.ForeColor = System.Drawing.Color.Black
        Me.label999.Location = New System.Drawing.Point(406, 414)
        Me.label999.Name = "label999"
        Me.label999.Size = New System.Drawing.Size(25, 13)
        Me.label999.TabIndex = 104
        Me.label999.Tag = Nothing
        Me.label999.Value = "on:"
        Me.label999.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.label999.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'label
        '
        Me.label.AutoSize = True
        Me.label.BackColor = System.Drawing.Color.Transparent
        Me.label.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label.ForeColor = System.Drawing.Color.Black
        Me.label.Location = New System.Drawing.Point(220, 414)
        Me.label.Name = "label"
        Me.label.Size = New System.Drawing.Size(109, 13)
        Me.label.TabIndex = 103
        Me.label.Tag = Nothing
        Me.label.Value = "Last Updated By: "
        Me.label.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.label.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tpOtherClassifications
        '
        Me.tpOtherClassifications.Controls.Add(Me.grdClassifications)
        Me.tpOtherClassifications.Location = New System.Drawing.Point(2, 23)
        Me.tpOtherClassifications.Name = "tpOtherClassifications"
        Me.tpOtherClassifications.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOtherClassifications.Size = New System.Drawing.Size(720, 311)
        Me.tpOtherClassifications.TabIndex = 2
        Me.tpOtherClassifications.Text = "Other Classifications"
        '
        'grdClassifications
        '
        Me.grdClassifications.AllowColMove = False
        Me.grdClassifications.AllowColSelect = False
        Me.grdClassifications.AllowFilter = False
        Me.grdClassifications.AllowRowSelect = False
        Me.grdClassifications.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdClassifications.AllowSort = False
        Me.grdClassifications.AllowUpdate = False
        Me.grdClassifications.AllowUpdateOnBlur = False
        Me.grdClassifications.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdClassifications.EmptyRows = True
        Me.grdClassifications.ExtendRightColumn = True
        Me.grdClassifications.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdClassifications.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdClassifications.Images.Add(CType(resources.GetObject("grdClassifications.Images"), System.Drawing.Image))
        Me.grdClassifications.Location = New System.Drawing.Point(0, 0)
        Me.grdClassifications.Name = "grdClassifications"
        Me.grdClassifications.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdClassifications.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdClassifications.PreviewInfo.ZoomFactor = 75.0R
        Me.grdClassifications.PrintInfo.PageSettings = CType(resources.GetObject("grdClassifications.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdClassifications.RecordSelectors = False
        Me.grdClassifications.Size = New System.Drawing.Size(720, 315)
        Me.grdClassifications.SortStr = ""
        Me.grdClassifications.TabIndex = 0
        Me.grdClassifications.Text = "C1TrueDBGrid1"
        Me.grdClassifications.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdClassifications.PropBag = resources.GetString("grdClassifications.PropBag")
        '
        'chkActive
        '
        Me.chkActive.BackColor = System.Drawing.Color.Transparent
        Me.chkActive.BorderColor = System.Drawing.Color.Transparent
        Me.chkActive.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActive.ForeColor = System.Drawing.Color.Black
        Me.chkActive.Location = New System.Drawing.Point(284, 41)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Padding = New System.Windows.Forms.Padding(1)
        Me.chkActive.ReadOnly = False
        Me.chkActive.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkActive.Size = New System.Drawing.Size(96, 21)
        Me.chkActive.TabIndex = 1
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        Me.chkActive.Value = Nothing
        '
        'txtICD9Code
        '
        Me.txtICD9Code.BackColor = System.Drawing.Color.Cyan
        Me.txtICD9Code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtICD9Code.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtICD9Code.Location = New System.Drawing.Point(156, 77)
        Me.txtICD9Code.Name = "txtICD9Code"
        Me.txtICD9Code.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtICD9Code.Size = New System.Drawing.Size(117, 18)
        Me.txtICD9Code.TabIndex = 3
        Me.txtICD9Code.Tag = Nothing
        Me.txtICD9Code.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(77, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 98
        Me.Label5.Tag = Nothing
        Me.Label5.Value = "ICD-9 Code:"
        Me.Label5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkNICUShortList
        '
        Me.chkNICUShortList.BackColor = System.Drawing.Color.Transparent
        Me.chkNICUShortList.BorderColor = System.Drawing.Color.Transparent
        Me.chkNICUShortList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkNICUShortList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNICUShortList.ForeColor = System.Drawing.Color.Black
        Me.chkNICUShortList.Location = New System.Drawing.Point(408, 41)
        Me.chkNICUShortList.Name = "chkNICUShortList"
        Me.chkNICUShortList.Padding = New System.Windows.Forms.Padding(1)
        Me.chkNICUShortList.ReadOnly = False
        Me.chkNICUShortList.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkNICUShortList.Size = New System.Drawing.Size(136, 18)
        Me.chkNICUShortList.TabIndex = 2
        Me.chkNICUShortList.Text = "NICU Short List"
        Me.chkNICUShortList.UseVisualStyleBackColor = True
        Me.chkNICUShortList.Value = Nothing
        '
        'tpBasic
        '
        Me.tpBasic.Controls.Add(Me.IsoLabel8)
        Me.tpBasic.Controls.Add(Me.IsoLabel7)
        Me.tpBasic.Controls.Add(Me.IsoLabel5)
        Me.tpBasic.Controls.Add(Me.txtAgeUpperLimit)
        Me.tpBasic.Controls.Add(Me.IsoLabel4)
        Me.tpBasic.Controls.Add(Me.txtAgeLowerLimit)
        Me.tpBasic.Controls.Add(Me.IsoLabel6)
        Me.tpBasic.Controls.Add(Me.txtStageGrade)
        Me.tpBasic.Controls.Add(Me.txtVONCongenInfCode)
        Me.tpBasic.Controls.Add(Me.IsoLabel3)
        Me.tpBasic.Controls.Add(Me.txtSNOMED)
        Me.tpBasic.Controls.Add(Me.IsoLabel2)
        Me.tpBasic.Controls.Add(Me.txtICD10Code)
        Me.tpBasic.Controls.Add(Me.IsoLabel1)
        Me.tpBasic.Controls.Add(Me.chkNICUShortList)
        Me.tpBasic.Controls.Add(Me.chkActive)
        Me.tpBasic.Controls.Add(Me.txtICD9Code)
        Me.tpBasic.Controls.Add(Me.Label5)
        Me.tpBasic.Controls.Add(Me.txtVonBirthDefectCode)
        Me.tpBasic.Controls.Add(Me.Label4)
        Me.tpBasic.Controls.Add(Me.txtDescription)
        Me.tpBasic.Controls.Add(Me.Label3)
        Me.tpBasic.Controls.Add(Me.txtProblemCodeID)
        Me.tpBasic.Controls.Add(Me.Label2)
        Me.tpBasic.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpBasic.Location = New System.Drawing.Point(2, 23)
        Me.tpBasic.Name = "tpBasic"
        Me.tpBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBasic.Size = New System.Drawing.Size(720, 311)
        Me.tpBasic.TabIndex = 0
        Me.tpBasic.Text = "Basic"
        '
        'IsoLabel8
        '
        Me.IsoLabel8.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel8.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel8.Location = New System.Drawing.Point(581, 169)
        Me.IsoLabel8.Name = "IsoLabel8"
        Me.IsoLabel8.Size = New System.Drawing.Size(116, 17)
        Me.IsoLabel8.TabIndex = 235
        Me.IsoLabel8.Tag = Nothing
        Me.IsoLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel8.Value = "days (inclusive)"
        Me.IsoLabel8.Visible = False
        Me.IsoLabel8.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel8.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel7
        '
        Me.IsoLabel7.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel7.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel7.Location = New System.Drawing.Point(581, 202)
        Me.IsoLabel7.Name = "IsoLabel7"
        Me.IsoLabel7.Size = New System.Drawing.Size(116, 17)
        Me.IsoLabel7.TabIndex = 234
        Me.IsoLabel7.Tag = Nothing
        Me.IsoLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.IsoLabel7.Value = "days (inclusive)"
        Me.IsoLabel7.Visible = False
        Me.IsoLabel7.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel7.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel5
        '
        Me.IsoLabel5.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel5.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel5.Location = New System.Drawing.Point(380, 204)
        Me.IsoLabel5.Name = "IsoLabel5"
        Me.IsoLabel5.Size = New System.Drawing.Size(116, 17)
        Me.IsoLabel5.TabIndex = 233
        Me.IsoLabel5.Tag = Nothing
        Me.IsoLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel5.Value = "Age Upper Limit:"
        Me.IsoLabel5.Visible = False
        Me.IsoLabel5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAgeUpperLimit
        '
        Me.txtAgeUpperLimit.BackColor = System.Drawing.Color.White
        Me.txtAgeUpperLimit.DecimalPlaces = 1
        Me.txtAgeUpperLimit.FieldBoundTo = Nothing
        Me.txtAgeUpperLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgeUpperLimit.Location = New System.Drawing.Point(500, 202)
        Me.txtAgeUpperLimit.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtAgeUpperLimit.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAgeUpperLimit.Name = "txtAgeUpperLimit"
        Me.txtAgeUpperLimit.ReadOnly = False
        Me.txtAgeUpperLimit.ShowSpinnerButtons = True
        Me.txtAgeUpperLimit.Size = New System.Drawing.Size(75, 18)
        Me.txtAgeUpperLimit.TabIndex = 11
        Me.txtAgeUpperLimit.Value = resources.GetObject("txtAgeUpperLimit.Value")
        Me.txtAgeUpperLimit.Visible = False
        '
        'IsoLabel4
        '
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(380, 169)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(116, 17)
        Me.IsoLabel4.TabIndex = 231
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Age Lower Limit:"
        Me.IsoLabel4.Visible = False
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtAgeLowerLimit
        '
        Me.txtAgeLowerLimit.BackColor = System.Drawing.Color.White
        Me.txtAgeLowerLimit.DecimalPlaces = 1
        Me.txtAgeLowerLimit.FieldBoundTo = Nothing
        Me.txtAgeLowerLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgeLowerLimit.Location = New System.Drawing.Point(500, 168)
        Me.txtAgeLowerLimit.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtAgeLowerLimit.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAgeLowerLimit.Name = "txtAgeLowerLimit"
        Me.txtAgeLowerLimit.ReadOnly = False
        Me.txtAgeLowerLimit.ShowSpinnerButtons = True
        Me.txtAgeLowerLimit.Size = New System.Drawing.Size(75, 18)
        Me.txtAgeLowerLimit.TabIndex = 10
        Me.txtAgeLowerLimit.Value = resources.GetObject("txtAgeLowerLimit.Value")
        Me.txtAgeLowerLimit.Visible = False
        '
        'IsoLabel6
        '
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(92, 169)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(124, 16)
        Me.IsoLabel6.TabIndex = 229
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel6.Value = "Stage or Grade:"
        Me.IsoLabel6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtStageGrade
        '
        Me.txtStageGrade.BackColor = System.Drawing.Color.White
        Me.txtStageGrade.DecimalPlaces = 1
        Me.txtStageGrade.FieldBoundTo = Nothing
        Me.txtStageGrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStageGrade.Location = New System.Drawing.Point(219, 168)
        Me.txtStageGrade.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtStageGrade.MinValue = New Decimal(New Integer() {1, 0, 0, Integer.MinValue})
        Me.txtStageGrade.Name = "txtStageGrade"
        Me.txtStageGrade.ReadOnly = False
        Me.txtStageGrade.ShowSpinnerButtons = True
        Me.txtStageGrade.Size = New System.Drawing.Size(75, 18)
        Me.txtStageGrade.TabIndex = 7
        Me.txtStageGrade.Value = resources.GetObject("txtStageGrade.Value")
        '
        'txtVONCongenInfCode
        '
        Me.txtVONCongenInfCode.BackColor = System.Drawing.Color.White
        Me.txtVONCongenInfCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVONCongenInfCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVONCongenInfCode.Location = New System.Drawing.Point(222, 237)
        Me.txtVONCongenInfCode.Name = "txtVONCongenInfCode"
        Me.txtVONCongenInfCode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtVONCongenInfCode.Size = New System.Drawing.Size(112, 18)
        Me.txtVONCongenInfCode.TabIndex = 9
        Me.txtVONCongenInfCode.Tag = Nothing
        Me.txtVONCongenInfCode.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(34, 241)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(188, 13)
        Me.IsoLabel3.TabIndex = 104
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.Value = "VON Congenital Infection Code:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtSNOMED
        '
        Me.txtSNOMED.BackColor = System.Drawing.Color.White
        Me.txtSNOMED.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSNOMED.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSNOMED.Location = New System.Drawing.Point(577, 77)
        Me.txtSNOMED.Name = "txtSNOMED"
        Me.txtSNOMED.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSNOMED.Size = New System.Drawing.Size(117, 18)
        Me.txtSNOMED.TabIndex = 5
        Me.txtSNOMED.Tag = Nothing
        Me.txtSNOMED.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.AutoSize = True
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(510, 80)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(64, 13)
        Me.IsoLabel2.TabIndex = 102
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.UserCultureOverride = False
        Me.IsoLabel2.Value = "SNOMED:"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtICD10Code
        '
        Me.txtICD10Code.BackColor = System.Drawing.Color.White
        Me.txtICD10Code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtICD10Code.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtICD10Code.Location = New System.Drawing.Point(369, 77)
        Me.txtICD10Code.Name = "txtICD10Code"
        Me.txtICD10Code.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtICD10Code.Size = New System.Drawing.Size(117, 18)
        Me.txtICD10Code.TabIndex = 4
        Me.txtICD10Code.Tag = Nothing
        Me.txtICD10Code.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(287, 80)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(83, 13)
        Me.IsoLabel1.TabIndex = 100
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "ICD-10 Code:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtVonBirthDefectCode
        '
        Me.txtVonBirthDefectCode.BackColor = System.Drawing.Color.White
        Me.txtVonBirthDefectCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVonBirthDefectCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVonBirthDefectCode.Location = New System.Drawing.Point(222, 203)
        Me.txtVonBirthDefectCode.Name = "txtVonBirthDefectCode"
        Me.txtVonBirthDefectCode.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtVonBirthDefectCode.Size = New System.Drawing.Size(112, 18)
        Me.txtVonBirthDefectCode.TabIndex = 8
        Me.txtVonBirthDefectCode.Tag = Nothing
        Me.txtVonBirthDefectCode.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(36, 206)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(185, 13)
        Me.Label4.TabIndex = 94
        Me.Label4.Tag = Nothing
        Me.Label4.Value = "VON Congenital Anomaly Code:"
        Me.Label4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtDescription
        '
        Me.txtDescription.BackColor = System.Drawing.Color.Cyan
        Me.txtDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(105, 113)
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(587, 18)
        Me.txtDescription.TabIndex = 6
        Me.txtDescription.Tag = Nothing
        Me.txtDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(26, 116)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 92
        Me.Label3.Tag = Nothing
        Me.Label3.Value = "Description:"
        Me.Label3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtProblemCodeID
        '
        Me.txtProblemCodeID.BackColor = System.Drawing.Color.Cyan
        Me.txtProblemCodeID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProblemCodeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProblemCodeID.Location = New System.Drawing.Point(156, 41)
        Me.txtProblemCodeID.Name = "txtProblemCodeID"
        Me.txtProblemCodeID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProblemCodeID.Size = New System.Drawing.Size(117, 18)
        Me.txtProblemCodeID.TabIndex = 0
        Me.txtProblemCodeID.Tag = Nothing
        Me.txtProblemCodeID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(34, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 13)
        Me.Label2.TabIndex = 88
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Diagnosis Code ID:"
        Me.Label2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpBasic)
        Me.tcMain.Controls.Add(Me.tpClinicalCategories)
        Me.tcMain.Controls.Add(Me.tpOtherClassifications)
        Me.tcMain.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcMain.HotTrack = True
        Me.tcMain.Indent = 2
        Me.tcMain.Location = New System.Drawing.Point(35, 54)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.Padding = New System.Drawing.Point(6, 1)
        Me.tcMain.SelectedTabBold = True
        Me.tcMain.Size = New System.Drawing.Size(726, 338)
        Me.tcMain.TabAreaSpacing = 1
        Me.tcMain.TabIndex = 95
        Me.tcMain.TabLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tcMain.TabsCanFocus = False
        Me.tcMain.TabsSpacing = 2
        Me.tcMain.TabStyle = C1.Win.C1Command.TabStyleEnum.VisualStudio
        Me.tcMain.VisualStyle = C1.Win.C1Command.VisualStyle.VS2013DarkBlue
        Me.tcMain.VisualStyleBase = C1.Win.C1Command.VisualStyle.VS2013DarkBlue
        '
        'frmNNMDiagnosis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(793, 502)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.label999)
        Me.Controls.Add(Me.label)
        Me.Controls.Add(Me.tcMain)
        Me.Name = "frmNNMDiagnosis"
        Me.Text = "Maintain Diagnosis Codes"
        Me.tpClinicalCategories.ResumeLayout(False)
        Me.gbClinicalCategories.ResumeLayout(False)
        CType(Me.chkSurgery, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHealth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkStudies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSocial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkResp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPerinatal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkOptha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNeuro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMusc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMeta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInfect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHema, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGenito, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGenetics, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFluid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDisch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDerm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkCard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label999, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.label, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOtherClassifications.ResumeLayout(False)
        CType(Me.grdClassifications, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtICD9Code, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNICUShortList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBasic.ResumeLayout(False)
        Me.tpBasic.PerformLayout()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAgeUpperLimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAgeLowerLimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStageGrade, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVONCongenInfCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSNOMED, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtICD10Code, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtVonBirthDefectCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtProblemCodeID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tpClinicalCategories As ISOTabPage
    Friend WithEvents gbClinicalCategories As System.Windows.Forms.GroupBox
    Friend WithEvents chkSurgery As ISOCheckbox
    Friend WithEvents chkHealth As ISOCheckbox
    Friend WithEvents chkStudies As ISOCheckbox
    Friend WithEvents chkSocial As ISOCheckbox
    Friend WithEvents chkResp As ISOCheckbox
    Friend WithEvents chkPerinatal As ISOCheckbox
    Friend WithEvents chkPain As ISOCheckbox
    Friend WithEvents chkOptha As ISOCheckbox
    Friend WithEvents chkNeuro As ISOCheckbox
    Friend WithEvents chkMusc As ISOCheckbox
    Friend WithEvents chkMeta As ISOCheckbox
    Friend WithEvents chkInfect As ISOCheckbox
    Friend WithEvents chkHema As ISOCheckbox
    Friend WithEvents chkGenito As ISOCheckbox
    Friend WithEvents chkGenetics As ISOCheckbox
    Friend WithEvents chkGast As ISOCheckbox
    Friend WithEvents chkFluid As ISOCheckbox
    Friend WithEvents chkDisch As ISOCheckbox
    Friend WithEvents chkDerm As ISOCheckbox
    Friend WithEvents chkCard As ISOCheckbox
    Protected WithEvents cmdSave As ISOButton
    Protected WithEvents cmdDelete As ISOButton
    Protected WithEvents cmdClose As ISOButton
    Protected WithEvents cmdSaveAndClose As ISOButton
    Protected WithEvents cmdNew As ISOButton
    Protected WithEvents cmdHelp As ISOButton
    Protected WithEvents lblUpdatedOn As ISOLabel
    Protected WithEvents lblHeader As ISOLabel
    Protected WithEvents lblUpdatedBy As ISOLabel
    Protected WithEvents label999 As ISOLabel
    Protected WithEvents label As ISOLabel
    Friend WithEvents tpOtherClassifications As ISOTabPage
    Friend WithEvents grdClassifications As ISOGrid
    Friend WithEvents chkActive As ISOCheckbox
    Friend WithEvents txtICD9Code As ISOTextBox
    Protected WithEvents Label5 As ISOLabel
    Friend WithEvents chkNICUShortList As ISOCheckbox
    Friend WithEvents tpBasic As ISOTabPage
    Friend WithEvents txtSNOMED As ISOTextBox
    Protected WithEvents IsoLabel2 As ISOLabel
    Friend WithEvents txtICD10Code As ISOTextBox
    Protected WithEvents IsoLabel1 As ISOLabel
    Friend WithEvents txtVonBirthDefectCode As ISOTextBox
    Protected WithEvents Label4 As ISOLabel
    Friend WithEvents txtDescription As ISOTextBox
    Protected WithEvents Label3 As ISOLabel
    Friend WithEvents txtProblemCodeID As ISOTextBox
    Protected WithEvents Label2 As ISOLabel
    Friend WithEvents tcMain As ISOTabControl
    Friend WithEvents txtVONCongenInfCode As ISOTextBox
    Protected WithEvents IsoLabel3 As ISOLabel
    Friend WithEvents IsoLabel5 As ISOLabel
    Public WithEvents txtAgeUpperLimit As ISONumericTextBox
    Friend WithEvents IsoLabel4 As ISOLabel
    Public WithEvents txtAgeLowerLimit As ISONumericTextBox
    Friend WithEvents IsoLabel6 As ISOLabel
    Public WithEvents txtStageGrade As ISONumericTextBox
    Friend WithEvents IsoLabel8 As ISOLabel
    Friend WithEvents IsoLabel7 As ISOLabel
End Class
End Namespace
