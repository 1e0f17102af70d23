Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmnrsBP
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
        Me.cmbCuff = New Garvefen.NNM.ISOComboBox()
        Me.CmbArtLine = New Garvefen.NNM.ISOComboBox()
        Me.CmbBPObs = New Garvefen.NNM.ISOComboBox()
        Me.LblCuff = New ISOLabel()
        Me.LblArtLine = New ISOLabel()
        Me.LblBPObs = New ISOLabel()
        Me.LblSite = New ISOLabel()
        Me.LblSyst = New ISOLabel()
        Me.LblDias = New ISOLabel()
        Me.LblMean = New ISOLabel()
        Me.LblCalibrated = New ISOLabel()
        Me.txtCuffSyst = New NNM.ISONumericTextBox()
        Me.txtArtSyst = New NNM.ISONumericTextBox()
        Me.txtCuffDias = New NNM.ISONumericTextBox()
        Me.txtArtDias = New NNM.ISONumericTextBox()
        Me.txtCuffMean = New NNM.ISONumericTextBox()
        Me.txtArtMean = New NNM.ISONumericTextBox()
        Me.txtUACSyst = New NNM.ISONumericTextBox()
        Me.txtUACDias = New NNM.ISONumericTextBox()
        Me.txtUACMean = New NNM.ISONumericTextBox()
        Me.LblUAC = New ISOLabel()
        Me.chkArtLine = New ISOCheckbox()
        Me.ChkUAC = New ISOCheckbox()
        Me.CmdSaveandClose = New ISOButton()
        Me.CmdClose = New ISOButton()
        CType(Me.cmbCuff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbArtLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmbBPObs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblCuff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblArtLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBPObs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSyst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDias, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblMean, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblCalibrated, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCuffSyst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtArtSyst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCuffDias, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtArtDias, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCuffMean, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtArtMean, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUACSyst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUACDias, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUACMean, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblUAC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkArtLine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChkUAC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdSaveandClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbCuff
        '
        Me.cmbCuff.AllowSpinLoop = False
        Me.cmbCuff.BackColor = System.Drawing.Color.White
        Me.cmbCuff.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbCuff.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbCuff.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbCuff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCuff.GapHeight = 0
        Me.cmbCuff.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbCuff.Items.Add("")
        Me.cmbCuff.Items.Add("I")
        Me.cmbCuff.Items.Add("II")
        Me.cmbCuff.Items.Add("III")
        Me.cmbCuff.ItemsDisplayMember = ""
        Me.cmbCuff.ItemsValueMember = ""
        Me.cmbCuff.Location = New System.Drawing.Point(120, 51)
        Me.cmbCuff.Name = "cmbCuff"
        Me.cmbCuff.Size = New System.Drawing.Size(90, 18)
        Me.cmbCuff.TabIndex = 0
        Me.cmbCuff.Tag = Nothing
        Me.cmbCuff.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmbArtLine
        '
        Me.CmbArtLine.AllowSpinLoop = False
        Me.CmbArtLine.BackColor = System.Drawing.Color.White
        Me.CmbArtLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmbArtLine.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.CmbArtLine.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.CmbArtLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbArtLine.GapHeight = 0
        Me.CmbArtLine.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.CmbArtLine.Items.Add("")
        Me.CmbArtLine.Items.Add("I")
        Me.CmbArtLine.Items.Add("II")
        Me.CmbArtLine.Items.Add("III")
        Me.CmbArtLine.ItemsDisplayMember = ""
        Me.CmbArtLine.ItemsValueMember = ""
        Me.CmbArtLine.Location = New System.Drawing.Point(120, 82)
        Me.CmbArtLine.Name = "CmbArtLine"
        Me.CmbArtLine.Size = New System.Drawing.Size(90, 18)
        Me.CmbArtLine.TabIndex = 4
        Me.CmbArtLine.Tag = Nothing
        Me.CmbArtLine.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmbBPObs
        '
        Me.CmbBPObs.AllowSpinLoop = False
        Me.CmbBPObs.BackColor = System.Drawing.Color.White
        Me.CmbBPObs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CmbBPObs.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.CmbBPObs.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.CmbBPObs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbBPObs.GapHeight = 0
        Me.CmbBPObs.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.CmbBPObs.Items.Add("")
        Me.CmbBPObs.Items.Add("I")
        Me.CmbBPObs.Items.Add("II")
        Me.CmbBPObs.Items.Add("III")
        Me.CmbBPObs.ItemsDisplayMember = ""
        Me.CmbBPObs.ItemsValueMember = ""
        Me.CmbBPObs.Location = New System.Drawing.Point(181, 164)
        Me.CmbBPObs.Name = "CmbBPObs"
        Me.CmbBPObs.Size = New System.Drawing.Size(252, 18)
        Me.CmbBPObs.TabIndex = 13
        Me.CmbBPObs.Tag = Nothing
        Me.CmbBPObs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblCuff
        '
        Me.LblCuff.AutoSize = True
        Me.LblCuff.BackColor = System.Drawing.Color.Transparent
        Me.LblCuff.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblCuff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCuff.ForeColor = System.Drawing.Color.Black
        Me.LblCuff.Location = New System.Drawing.Point(83, 54)
        Me.LblCuff.Name = "LblCuff"
        Me.LblCuff.Size = New System.Drawing.Size(34, 13)
        Me.LblCuff.TabIndex = 98
        Me.LblCuff.Tag = Nothing
        Me.LblCuff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCuff.Value = "Cuff:"
        Me.LblCuff.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblCuff.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblArtLine
        '
        Me.LblArtLine.AutoSize = True
        Me.LblArtLine.BackColor = System.Drawing.Color.Transparent
        Me.LblArtLine.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblArtLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblArtLine.ForeColor = System.Drawing.Color.Black
        Me.LblArtLine.Location = New System.Drawing.Point(38, 85)
        Me.LblArtLine.Name = "LblArtLine"
        Me.LblArtLine.Size = New System.Drawing.Size(79, 13)
        Me.LblArtLine.TabIndex = 99
        Me.LblArtLine.Tag = Nothing
        Me.LblArtLine.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblArtLine.Value = "Arterial Line:"
        Me.LblArtLine.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblArtLine.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblBPObs
        '
        Me.LblBPObs.AutoSize = True
        Me.LblBPObs.BackColor = System.Drawing.Color.Transparent
        Me.LblBPObs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblBPObs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBPObs.ForeColor = System.Drawing.Color.Black
        Me.LblBPObs.Location = New System.Drawing.Point(80, 166)
        Me.LblBPObs.Name = "LblBPObs"
        Me.LblBPObs.Size = New System.Drawing.Size(99, 13)
        Me.LblBPObs.TabIndex = 100
        Me.LblBPObs.Tag = Nothing
        Me.LblBPObs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblBPObs.Value = "BP Observation:"
        Me.LblBPObs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblBPObs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblSite
        '
        Me.LblSite.AutoSize = True
        Me.LblSite.BackColor = System.Drawing.Color.Transparent
        Me.LblSite.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSite.ForeColor = System.Drawing.Color.Black
        Me.LblSite.Location = New System.Drawing.Point(142, 26)
        Me.LblSite.Name = "LblSite"
        Me.LblSite.Size = New System.Drawing.Size(29, 13)
        Me.LblSite.TabIndex = 101
        Me.LblSite.Tag = Nothing
        Me.LblSite.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSite.Value = "Site"
        Me.LblSite.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblSite.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblSyst
        '
        Me.LblSyst.AutoSize = True
        Me.LblSyst.BackColor = System.Drawing.Color.Transparent
        Me.LblSyst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblSyst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSyst.ForeColor = System.Drawing.Color.Black
        Me.LblSyst.Location = New System.Drawing.Point(228, 26)
        Me.LblSyst.Name = "LblSyst"
        Me.LblSyst.Size = New System.Drawing.Size(31, 13)
        Me.LblSyst.TabIndex = 102
        Me.LblSyst.Tag = Nothing
        Me.LblSyst.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSyst.Value = "Syst"
        Me.LblSyst.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblSyst.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblDias
        '
        Me.LblDias.AutoSize = True
        Me.LblDias.BackColor = System.Drawing.Color.Transparent
        Me.LblDias.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblDias.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDias.ForeColor = System.Drawing.Color.Black
        Me.LblDias.Location = New System.Drawing.Point(299, 26)
        Me.LblDias.Name = "LblDias"
        Me.LblDias.Size = New System.Drawing.Size(32, 13)
        Me.LblDias.TabIndex = 103
        Me.LblDias.Tag = Nothing
        Me.LblDias.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblDias.Value = "Dias"
        Me.LblDias.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblDias.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblMean
        '
        Me.LblMean.AutoSize = True
        Me.LblMean.BackColor = System.Drawing.Color.Transparent
        Me.LblMean.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblMean.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMean.ForeColor = System.Drawing.Color.Black
        Me.LblMean.Location = New System.Drawing.Point(363, 26)
        Me.LblMean.Name = "LblMean"
        Me.LblMean.Size = New System.Drawing.Size(38, 13)
        Me.LblMean.TabIndex = 104
        Me.LblMean.Tag = Nothing
        Me.LblMean.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMean.Value = "Mean"
        Me.LblMean.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblMean.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblCalibrated
        '
        Me.LblCalibrated.AutoSize = True
        Me.LblCalibrated.BackColor = System.Drawing.Color.Transparent
        Me.LblCalibrated.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblCalibrated.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCalibrated.ForeColor = System.Drawing.Color.Black
        Me.LblCalibrated.Location = New System.Drawing.Point(425, 26)
        Me.LblCalibrated.Name = "LblCalibrated"
        Me.LblCalibrated.Size = New System.Drawing.Size(64, 13)
        Me.LblCalibrated.TabIndex = 105
        Me.LblCalibrated.Tag = Nothing
        Me.LblCalibrated.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblCalibrated.Value = "Calibrated"
        Me.LblCalibrated.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblCalibrated.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCuffSyst
        '
        Me.txtCuffSyst.BackColor = System.Drawing.Color.White
        Me.txtCuffSyst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCuffSyst.Location = New System.Drawing.Point(221, 51)
        Me.txtCuffSyst.MaxValue = New Decimal(New Integer() {300, 0, 0, 0})
        Me.txtCuffSyst.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCuffSyst.Name = "txtCuffSyst"
        Me.txtCuffSyst.Size = New System.Drawing.Size(56, 18)
        Me.txtCuffSyst.TabIndex = 1
        Me.txtCuffSyst.Tag = Nothing
        '
        'txtArtSyst
        '
        Me.txtArtSyst.BackColor = System.Drawing.Color.White
        Me.txtArtSyst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArtSyst.Location = New System.Drawing.Point(221, 82)
        Me.txtArtSyst.MaxValue = New Decimal(New Integer() {300, 0, 0, 0})
        Me.txtArtSyst.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtArtSyst.Name = "txtArtSyst"
        Me.txtArtSyst.Size = New System.Drawing.Size(56, 18)
        Me.txtArtSyst.TabIndex = 5
        Me.txtArtSyst.Tag = Nothing
        '
        'txtCuffDias
        '
        Me.txtCuffDias.BackColor = System.Drawing.Color.White
        Me.txtCuffDias.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCuffDias.Location = New System.Drawing.Point(291, 51)
        Me.txtCuffDias.MaxValue = New Decimal(New Integer() {300, 0, 0, 0})
        Me.txtCuffDias.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCuffDias.Name = "txtCuffDias"
        Me.txtCuffDias.Size = New System.Drawing.Size(56, 18)
        Me.txtCuffDias.TabIndex = 2
        Me.txtCuffDias.Tag = Nothing
        '
        'txtArtDias
        '
        Me.txtArtDias.BackColor = System.Drawing.Color.White
        Me.txtArtDias.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArtDias.Location = New System.Drawing.Point(291, 82)
        Me.txtArtDias.MaxValue = New Decimal(New Integer() {300, 0, 0, 0})
        Me.txtArtDias.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtArtDias.Name = "txtArtDias"
        Me.txtArtDias.Size = New System.Drawing.Size(56, 18)
        Me.txtArtDias.TabIndex = 6
        Me.txtArtDias.Tag = Nothing
        '
        'txtCuffMean
        '
        Me.txtCuffMean.BackColor = System.Drawing.Color.White
        Me.txtCuffMean.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCuffMean.Location = New System.Drawing.Point(361, 51)
        Me.txtCuffMean.MaxValue = New Decimal(New Integer() {300, 0, 0, 0})
        Me.txtCuffMean.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCuffMean.Name = "txtCuffMean"
        Me.txtCuffMean.Size = New System.Drawing.Size(56, 18)
        Me.txtCuffMean.TabIndex = 3
        Me.txtCuffMean.Tag = Nothing
        '
        'txtArtMean
        '
        Me.txtArtMean.BackColor = System.Drawing.Color.White
        Me.txtArtMean.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtArtMean.Location = New System.Drawing.Point(361, 82)
        Me.txtArtMean.MaxValue = New Decimal(New Integer() {300, 0, 0, 0})
        Me.txtArtMean.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtArtMean.Name = "txtArtMean"
        Me.txtArtMean.Size = New System.Drawing.Size(56, 18)
        Me.txtArtMean.TabIndex = 7
        Me.txtArtMean.Tag = Nothing
        '
        'txtUACSyst
        '
        Me.txtUACSyst.BackColor = System.Drawing.Color.White
        Me.txtUACSyst.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUACSyst.Location = New System.Drawing.Point(221, 113)
        Me.txtUACSyst.MaxValue = New Decimal(New Integer() {300, 0, 0, 0})
        Me.txtUACSyst.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUACSyst.Name = "txtUACSyst"
        Me.txtUACSyst.Size = New System.Drawing.Size(56, 18)
        Me.txtUACSyst.TabIndex = 9
        Me.txtUACSyst.Tag = Nothing
        '
        'txtUACDias
        '
        Me.txtUACDias.BackColor = System.Drawing.Color.White
        Me.txtUACDias.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUACDias.Location = New System.Drawing.Point(291, 113)
        Me.txtUACDias.MaxValue = New Decimal(New Integer() {300, 0, 0, 0})
        Me.txtUACDias.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUACDias.Name = "txtUACDias"
        Me.txtUACDias.Size = New System.Drawing.Size(56, 18)
        Me.txtUACDias.TabIndex = 10
        Me.txtUACDias.Tag = Nothing
        '
        'txtUACMean
        '
        Me.txtUACMean.BackColor = System.Drawing.Color.White
        Me.txtUACMean.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUACMean.Location = New System.Drawing.Point(361, 113)
        Me.txtUACMean.MaxValue = New Decimal(New Integer() {300, 0, 0, 0})
        Me.txtUACMean.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUACMean.Name = "txtUACMean"
        Me.txtUACMean.Size = New System.Drawing.Size(56, 18)
        Me.txtUACMean.TabIndex = 11
        Me.txtUACMean.Tag = Nothing
        '
        'LblUAC
        '
        Me.LblUAC.AutoSize = True
        Me.LblUAC.BackColor = System.Drawing.Color.Transparent
        Me.LblUAC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblUAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUAC.ForeColor = System.Drawing.Color.Black
        Me.LblUAC.Location = New System.Drawing.Point(183, 116)
        Me.LblUAC.Name = "LblUAC"
        Me.LblUAC.Size = New System.Drawing.Size(36, 13)
        Me.LblUAC.TabIndex = 115
        Me.LblUAC.Tag = Nothing
        Me.LblUAC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblUAC.Value = "UAC:"
        Me.LblUAC.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblUAC.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkArtLine
        '
        Me.chkArtLine.AutoSize = True
        Me.chkArtLine.BackColor = System.Drawing.Color.Transparent
        Me.chkArtLine.BorderColor = System.Drawing.Color.Transparent
        Me.chkArtLine.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkArtLine.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkArtLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkArtLine.ForeColor = System.Drawing.Color.Black
        Me.chkArtLine.Location = New System.Drawing.Point(450, 82)
        Me.chkArtLine.Name = "chkArtLine"
        Me.chkArtLine.Padding = New System.Windows.Forms.Padding(1)
        Me.chkArtLine.Size = New System.Drawing.Size(17, 16)
        Me.chkArtLine.TabIndex = 8
        Me.chkArtLine.UseVisualStyleBackColor = True
        Me.chkArtLine.Value = Nothing
        Me.chkArtLine.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkArtLine.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'ChkUAC
        '
        Me.ChkUAC.AutoSize = True
        Me.ChkUAC.BackColor = System.Drawing.Color.Transparent
        Me.ChkUAC.BorderColor = System.Drawing.Color.Transparent
        Me.ChkUAC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ChkUAC.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkUAC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkUAC.ForeColor = System.Drawing.Color.Black
        Me.ChkUAC.Location = New System.Drawing.Point(450, 113)
        Me.ChkUAC.Name = "ChkUAC"
        Me.ChkUAC.Padding = New System.Windows.Forms.Padding(1)
        Me.ChkUAC.Size = New System.Drawing.Size(17, 16)
        Me.ChkUAC.TabIndex = 12
        Me.ChkUAC.UseVisualStyleBackColor = True
        Me.ChkUAC.Value = Nothing
        Me.ChkUAC.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.ChkUAC.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdSaveandClose
        '
        Me.CmdSaveandClose.Location = New System.Drawing.Point(143, 216)
        Me.CmdSaveandClose.Name = "CmdSaveandClose"
        Me.CmdSaveandClose.Size = New System.Drawing.Size(107, 23)
        Me.CmdSaveandClose.TabIndex = 14
        Me.CmdSaveandClose.Text = "Save and Close"
        Me.CmdSaveandClose.UseVisualStyleBackColor = True
        Me.CmdSaveandClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdSaveandClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdClose
        '
        Me.CmdClose.Location = New System.Drawing.Point(263, 216)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(107, 23)
        Me.CmdClose.TabIndex = 15
        Me.CmdClose.Text = "Cancel and Close"
        Me.CmdClose.UseVisualStyleBackColor = True
        Me.CmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmnrsBP
        '
        Me.AcceptButton = Me.CmdSaveandClose
        Me.AllowZooming = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(513, 266)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdSaveandClose)
        Me.Controls.Add(Me.ChkUAC)
        Me.Controls.Add(Me.chkArtLine)
        Me.Controls.Add(Me.LblUAC)
        Me.Controls.Add(Me.txtUACMean)
        Me.Controls.Add(Me.txtUACDias)
        Me.Controls.Add(Me.txtUACSyst)
        Me.Controls.Add(Me.txtArtMean)
        Me.Controls.Add(Me.txtCuffMean)
        Me.Controls.Add(Me.txtArtDias)
        Me.Controls.Add(Me.txtCuffDias)
        Me.Controls.Add(Me.txtArtSyst)
        Me.Controls.Add(Me.txtCuffSyst)
        Me.Controls.Add(Me.LblCalibrated)
        Me.Controls.Add(Me.LblMean)
        Me.Controls.Add(Me.LblDias)
        Me.Controls.Add(Me.LblSyst)
        Me.Controls.Add(Me.LblSite)
        Me.Controls.Add(Me.LblBPObs)
        Me.Controls.Add(Me.LblArtLine)
        Me.Controls.Add(Me.LblCuff)
        Me.Controls.Add(Me.CmbBPObs)
        Me.Controls.Add(Me.CmbArtLine)
        Me.Controls.Add(Me.cmbCuff)
        Me.Name = "frmnrsBP"
        Me.Text = "BP Readings"
        CType(Me.cmbCuff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbArtLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmbBPObs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblCuff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblArtLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBPObs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSyst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDias, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblMean, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblCalibrated, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCuffSyst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtArtSyst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCuffDias, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtArtDias, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCuffMean, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtArtMean, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUACSyst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUACDias, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUACMean, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblUAC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkArtLine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChkUAC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdSaveandClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents cmbCuff As Garvefen.NNM.ISOComboBox
    Public WithEvents CmbArtLine As Garvefen.NNM.ISOComboBox
    Public WithEvents CmbBPObs As Garvefen.NNM.ISOComboBox
    Public WithEvents LblCuff As ISOLabel
    Public WithEvents LblArtLine As ISOLabel
    Public WithEvents LblBPObs As ISOLabel
    Public WithEvents LblSite As ISOLabel
    Public WithEvents LblSyst As ISOLabel
    Public WithEvents LblDias As ISOLabel
    Public WithEvents LblMean As ISOLabel
    Public WithEvents LblCalibrated As ISOLabel
    Public WithEvents txtCuffSyst As NNM.ISONumericTextBox
    Public WithEvents txtArtSyst As NNM.ISONumericTextBox
    Public WithEvents txtCuffDias As NNM.ISONumericTextBox
    Public WithEvents txtArtDias As NNM.ISONumericTextBox
    Public WithEvents txtCuffMean As NNM.ISONumericTextBox
    Public WithEvents txtArtMean As NNM.ISONumericTextBox
    Public WithEvents txtUACSyst As NNM.ISONumericTextBox
    Public WithEvents txtUACDias As NNM.ISONumericTextBox
    Public WithEvents txtUACMean As NNM.ISONumericTextBox
    Public WithEvents LblUAC As ISOLabel
    Public WithEvents chkArtLine As ISOCheckbox
    Public WithEvents ChkUAC As ISOCheckbox
    Public WithEvents CmdSaveandClose As ISOButton
    Public WithEvents CmdClose As ISOButton
End Class
End Namespace
