Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmO2Therapy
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmO2Therapy))
        Me.tcMain = New ISOTabControl()
        Me.tpO2Detail = New ISOTabPage()
        Me.lblDataTime = New ISOLabel()
        Me.dtDataTime = New Garvefen.NNM.ISOTimeEdit()
        Me.lblCalcTotalPressure = New ISOLabel()
        Me.lblCalcTidalVolume = New ISOLabel()
        Me.msbNasalAssessment = New ISOMultiSelectBox()
        Me.grpO2Details = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlO2Details = New ExTableLayoutPanel()
        Me.LblNasal = New ISOLabel()
        Me.grpSuctioning = New System.Windows.Forms.GroupBox()
        Me.msbSuctionResult = New ISOMultiSelectBox()
        Me.msbSuctionMethod = New ISOMultiSelectBox()
        Me.msbSuctionLocation = New ISOMultiSelectBox()
        Me.LblResult = New ISOLabel()
        Me.LblMethod = New ISOLabel()
        Me.LblLocation = New ISOLabel()
        Me.lblCurWeight1 = New ISOLabel()
        Me.grpO2Delivery = New System.Windows.Forms.GroupBox()
        Me.txtO2Perc = New NNM.ISONumericTextBox()
        Me.cmbVentBrand = New Garvefen.NNM.ISOComboBox()
        Me.lblVentBrand = New ISOLabel()
        Me.cmbIntubatedReason = New Garvefen.NNM.ISOComboBox()
        Me.lblIntubatedReason = New ISOLabel()
        Me.chkIntubated = New ISOCheckbox()
        Me.cmbDeliveryMode = New Garvefen.NNM.ISOComboBox()
        Me.LblDelMode = New ISOLabel()
        Me.LblO2Perc = New ISOLabel()
        Me.tpRespTherapy = New ISOTabPage()
        Me.grpAssess2 = New System.Windows.Forms.GroupBox()
        Me.lblAssess2UpdatedText = New ISOLabel()
        Me.msbActivityLevel = New ISOMultiSelectBox()
        Me.LblActivity = New ISOLabel()
        Me.grpVitals2 = New System.Windows.Forms.GroupBox()
        Me.msbRespiratoryTreatment = New ISOMultiSelectBox()
        Me.lblRespiratoryTreatment = New ISOLabel()
        Me.txtTcPO2 = New NNM.ISONumericTextBox()
        Me.lblTcPO2 = New ISOLabel()
        Me.lblVitals2UpdatedText = New ISOLabel()
        Me.txtSaO2Post = New NNM.ISONumericTextBox()
        Me.LblSaO2Post = New ISOLabel()
        Me.txtTcCO2 = New NNM.ISONumericTextBox()
        Me.lblTcCO2 = New ISOLabel()
        Me.txtSaO2Pre = New NNM.ISONumericTextBox()
        Me.LblSaO2 = New ISOLabel()
        Me.grpEnvironment = New System.Windows.Forms.GroupBox()
        Me.lblEnvironmentUpdatedText = New ISOLabel()
        Me.txtHumid = New NNM.ISONumericTextBox()
        Me.LblHumid = New ISOLabel()
        Me.grpRT = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlRT = New ExTableLayoutPanel()
        Me.grpAssess1 = New System.Windows.Forms.GroupBox()
        Me.lblAssess1UpdatedText = New ISOLabel()
        Me.msbRetractions = New ISOMultiSelectBox()
        Me.msbSkinColor = New ISOMultiSelectBox()
        Me.LblRetract = New ISOLabel()
        Me.lblSkin = New ISOLabel()
        Me.lblCurrWeight2 = New ISOLabel()
        Me.grpVitals1 = New System.Windows.Forms.GroupBox()
        Me.lblVitals1UpdatedText = New ISOLabel()
        Me.txtRespRate = New NNM.ISONumericTextBox()
        Me.LblRespRate = New ISOLabel()
        Me.txtHR = New NNM.ISONumericTextBox()
        Me.LblHR = New ISOLabel()
        Me.cmdSaveandClose = New ISOButton()
        Me.cmdHelp = New ISOButton()
        Me.cmdBloodGas = New ISOButton()
        Me.cmdCancelAndClose = New ISOButton()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.tpO2Detail.SuspendLayout()
        CType(Me.lblDataTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDataTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCalcTotalPressure, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCalcTidalVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpO2Details.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.LblNasal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSuctioning.SuspendLayout()
        CType(Me.LblResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCurWeight1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpO2Delivery.SuspendLayout()
        CType(Me.txtO2Perc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVentBrand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVentBrand, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbIntubatedReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIntubatedReason, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIntubated, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDeliveryMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDelMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblO2Perc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpRespTherapy.SuspendLayout()
        Me.grpAssess2.SuspendLayout()
        CType(Me.lblAssess2UpdatedText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpVitals2.SuspendLayout()
        CType(Me.lblRespiratoryTreatment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTcPO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTcPO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVitals2UpdatedText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaO2Post, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSaO2Post, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTcCO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTcCO2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSaO2Pre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSaO2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEnvironment.SuspendLayout()
        CType(Me.lblEnvironmentUpdatedText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHumid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblHumid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRT.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grpAssess1.SuspendLayout()
        CType(Me.lblAssess1UpdatedText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblRetract, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSkin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCurrWeight2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpVitals1.SuspendLayout()
        CType(Me.lblVitals1UpdatedText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRespRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblRespRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblHR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveandClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdBloodGas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tcMain
        '
        Me.tcMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tcMain.Controls.Add(Me.tpO2Detail)
        Me.tcMain.Controls.Add(Me.tpRespTherapy)
        Me.tcMain.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcMain.HotTrack = True
        Me.tcMain.Indent = 2
        Me.tcMain.Location = New System.Drawing.Point(12, 12)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.Padding = New System.Drawing.Point(6, 1)
        Me.tcMain.SelectedTabBold = True
        Me.tcMain.Size = New System.Drawing.Size(860, 589)
        Me.tcMain.TabAreaSpacing = 1
        Me.tcMain.TabIndex = 0
        Me.tcMain.TabLook = CType(1, C1.Win.C1Command.ButtonLookFlags)
        Me.tcMain.TabsCanFocus = False
        Me.tcMain.TabsSpacing = 2
        Me.tcMain.TabStyle = CType(1, C1.Win.C1Command.TabStyleEnum)
        Me.tcMain.VisualStyle = CType(13, C1.Win.C1Command.VisualStyle)
        Me.tcMain.VisualStyleBase = CType(13, C1.Win.C1Command.VisualStyle)
        '
        'tpO2Detail
        '
        Me.tpO2Detail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tpO2Detail.Controls.Add(Me.lblDataTime)
        Me.tpO2Detail.Controls.Add(Me.dtDataTime)
        Me.tpO2Detail.Controls.Add(Me.lblCalcTotalPressure)
        Me.tpO2Detail.Controls.Add(Me.lblCalcTidalVolume)
        Me.tpO2Detail.Controls.Add(Me.msbNasalAssessment)
        Me.tpO2Detail.Controls.Add(Me.grpO2Details)
        Me.tpO2Detail.Controls.Add(Me.LblNasal)
        Me.tpO2Detail.Controls.Add(Me.grpSuctioning)
        Me.tpO2Detail.Controls.Add(Me.lblCurWeight1)
        Me.tpO2Detail.Controls.Add(Me.grpO2Delivery)
        Me.tpO2Detail.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpO2Detail.Location = New System.Drawing.Point(2, 23)
        Me.tpO2Detail.Name = "tpO2Detail"
        Me.tpO2Detail.Padding = New System.Windows.Forms.Padding(3)
        Me.tpO2Detail.Size = New System.Drawing.Size(854, 562)
        Me.tpO2Detail.TabIndex = 0
        Me.tpO2Detail.Text = "O2 Detail"
        '
        'lblDataTime
        '
        Me.lblDataTime.BackColor = System.Drawing.Color.Transparent
        Me.lblDataTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDataTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataTime.ForeColor = System.Drawing.Color.Black
        Me.lblDataTime.Location = New System.Drawing.Point(182, 13)
        Me.lblDataTime.Name = "lblDataTime"
        Me.lblDataTime.Size = New System.Drawing.Size(72, 18)
        Me.lblDataTime.TabIndex = 155
        Me.lblDataTime.Tag = Nothing
        Me.lblDataTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDataTime.Value = "Time:"
        Me.lblDataTime.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblDataTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtDataTime
        '
        Me.dtDataTime.AllowSpinLoop = False
        Me.dtDataTime.BackColor = System.Drawing.Color.Cyan
        Me.dtDataTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtDataTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtDataTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtDataTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDataTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDataTime.CustomFormat = "HH:mm"
        Me.dtDataTime.DateTimeInput = False
        Me.dtDataTime.DisplayFormat.EmptyAsNull = False
        Me.dtDataTime.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDataTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDataTime.DisplayFormat.NullText = "__:__"
        Me.dtDataTime.EditFormat.EmptyAsNull = False
        Me.dtDataTime.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDataTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDataTime.EditFormat.NullText = "__:__"
        Me.dtDataTime.EditMask = "Z0:M0"
        Me.dtDataTime.EmptyAsNull = True
        Me.dtDataTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtDataTime.ErrorInfo.ShowErrorMessage = False
        Me.dtDataTime.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDataTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtDataTime.Location = New System.Drawing.Point(260, 12)
        Me.dtDataTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.dtDataTime.Name = "dtDataTime"
        Me.dtDataTime.NullText = "__:__"
        Me.dtDataTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtDataTime.Size = New System.Drawing.Size(56, 21)
        Me.dtDataTime.TabIndex = 154
        Me.dtDataTime.Tag = Nothing
        Me.dtDataTime.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.dtDataTime.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblCalcTotalPressure
        '
        Me.lblCalcTotalPressure.BackColor = System.Drawing.Color.Transparent
        Me.lblCalcTotalPressure.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCalcTotalPressure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalcTotalPressure.ForeColor = System.Drawing.Color.Navy
        Me.lblCalcTotalPressure.Location = New System.Drawing.Point(347, 519)
        Me.lblCalcTotalPressure.Name = "lblCalcTotalPressure"
        Me.lblCalcTotalPressure.Size = New System.Drawing.Size(325, 19)
        Me.lblCalcTotalPressure.TabIndex = 153
        Me.lblCalcTotalPressure.Tag = Nothing
        Me.lblCalcTotalPressure.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCalcTotalPressure.Value = "Calculated Total Pressure:"
        Me.lblCalcTotalPressure.Visible = False
        Me.lblCalcTotalPressure.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblCalcTidalVolume
        '
        Me.lblCalcTidalVolume.BackColor = System.Drawing.Color.Transparent
        Me.lblCalcTidalVolume.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCalcTidalVolume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalcTidalVolume.ForeColor = System.Drawing.Color.Navy
        Me.lblCalcTidalVolume.Location = New System.Drawing.Point(347, 538)
        Me.lblCalcTidalVolume.Name = "lblCalcTidalVolume"
        Me.lblCalcTidalVolume.Size = New System.Drawing.Size(325, 19)
        Me.lblCalcTidalVolume.TabIndex = 152
        Me.lblCalcTidalVolume.Tag = Nothing
        Me.lblCalcTidalVolume.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCalcTidalVolume.Value = "Calculated Tidal Volue:"
        Me.lblCalcTidalVolume.Visible = False
        Me.lblCalcTidalVolume.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'msbNasalAssessment
        '
        Me.msbNasalAssessment.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.msbNasalAssessment.Caption = Nothing
        Me.msbNasalAssessment.Entity = Nothing
        Me.msbNasalAssessment.FlowsheetListCodes = Nothing
        Me.msbNasalAssessment.Infant = Nothing
        Me.msbNasalAssessment.Location = New System.Drawing.Point(83, 401)
        Me.msbNasalAssessment.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.msbNasalAssessment.Name = "msbNasalAssessment"
        Me.msbNasalAssessment.SelectedValues = Nothing
        Me.msbNasalAssessment.Size = New System.Drawing.Size(227, 48)
        Me.msbNasalAssessment.TabIndex = 151
        '
        'grpO2Details
        '
        Me.grpO2Details.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpO2Details.BackColor = System.Drawing.Color.Transparent
        Me.grpO2Details.Controls.Add(Me.Panel1)
        Me.grpO2Details.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpO2Details.Location = New System.Drawing.Point(322, 40)
        Me.grpO2Details.Name = "grpO2Details"
        Me.grpO2Details.Size = New System.Drawing.Size(529, 490)
        Me.grpO2Details.TabIndex = 145
        Me.grpO2Details.TabStop = False
        Me.grpO2Details.Text = "O2 Details"
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.pnlO2Details)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(523, 471)
        Me.Panel1.TabIndex = 146
        '
        'pnlO2Details
        '
        Me.pnlO2Details.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlO2Details.AutoScroll = True
        Me.pnlO2Details.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlO2Details.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.pnlO2Details.ColumnCount = 2
        Me.pnlO2Details.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlO2Details.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlO2Details.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlO2Details.Location = New System.Drawing.Point(3, 3)
        Me.pnlO2Details.Name = "pnlO2Details"
        Me.pnlO2Details.RowCount = 1
        Me.pnlO2Details.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlO2Details.Size = New System.Drawing.Size(517, 31)
        Me.pnlO2Details.TabIndex = 74
        '
        'LblNasal
        '
        Me.LblNasal.BackColor = System.Drawing.Color.Transparent
        Me.LblNasal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblNasal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNasal.ForeColor = System.Drawing.Color.Black
        Me.LblNasal.Location = New System.Drawing.Point(3, 401)
        Me.LblNasal.Name = "LblNasal"
        Me.LblNasal.Size = New System.Drawing.Size(79, 48)
        Me.LblNasal.TabIndex = 140
        Me.LblNasal.Tag = Nothing
        Me.LblNasal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblNasal.Value = "Nasal " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Assessment:"
        Me.LblNasal.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblNasal.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpSuctioning
        '
        Me.grpSuctioning.BackColor = System.Drawing.Color.Transparent
        Me.grpSuctioning.Controls.Add(Me.msbSuctionResult)
        Me.grpSuctioning.Controls.Add(Me.msbSuctionMethod)
        Me.grpSuctioning.Controls.Add(Me.msbSuctionLocation)
        Me.grpSuctioning.Controls.Add(Me.LblResult)
        Me.grpSuctioning.Controls.Add(Me.LblMethod)
        Me.grpSuctioning.Controls.Add(Me.LblLocation)
        Me.grpSuctioning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpSuctioning.Location = New System.Drawing.Point(6, 265)
        Me.grpSuctioning.Name = "grpSuctioning"
        Me.grpSuctioning.Size = New System.Drawing.Size(310, 129)
        Me.grpSuctioning.TabIndex = 1
        Me.grpSuctioning.TabStop = False
        Me.grpSuctioning.Text = "Suctioning"
        '
        'msbSuctionResult
        '
        Me.msbSuctionResult.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.msbSuctionResult.Caption = Nothing
        Me.msbSuctionResult.Entity = Nothing
        Me.msbSuctionResult.FlowsheetListCodes = Nothing
        Me.msbSuctionResult.Infant = Nothing
        Me.msbSuctionResult.Location = New System.Drawing.Point(77, 88)
        Me.msbSuctionResult.Name = "msbSuctionResult"
        Me.msbSuctionResult.SelectedValues = Nothing
        Me.msbSuctionResult.Size = New System.Drawing.Size(227, 18)
        Me.msbSuctionResult.TabIndex = 150
        '
        'msbSuctionMethod
        '
        Me.msbSuctionMethod.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.msbSuctionMethod.Caption = Nothing
        Me.msbSuctionMethod.Entity = Nothing
        Me.msbSuctionMethod.FlowsheetListCodes = Nothing
        Me.msbSuctionMethod.Infant = Nothing
        Me.msbSuctionMethod.Location = New System.Drawing.Point(77, 55)
        Me.msbSuctionMethod.Name = "msbSuctionMethod"
        Me.msbSuctionMethod.SelectedValues = Nothing
        Me.msbSuctionMethod.Size = New System.Drawing.Size(227, 18)
        Me.msbSuctionMethod.TabIndex = 149
        '
        'msbSuctionLocation
        '
        Me.msbSuctionLocation.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.msbSuctionLocation.Caption = Nothing
        Me.msbSuctionLocation.Entity = Nothing
        Me.msbSuctionLocation.FlowsheetListCodes = Nothing
        Me.msbSuctionLocation.Infant = Nothing
        Me.msbSuctionLocation.Location = New System.Drawing.Point(77, 24)
        Me.msbSuctionLocation.Name = "msbSuctionLocation"
        Me.msbSuctionLocation.SelectedValues = Nothing
        Me.msbSuctionLocation.Size = New System.Drawing.Size(227, 18)
        Me.msbSuctionLocation.TabIndex = 148
        '
        'LblResult
        '
        Me.LblResult.BackColor = System.Drawing.Color.Transparent
        Me.LblResult.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblResult.ForeColor = System.Drawing.Color.Black
        Me.LblResult.Location = New System.Drawing.Point(20, 91)
        Me.LblResult.Name = "LblResult"
        Me.LblResult.Size = New System.Drawing.Size(56, 13)
        Me.LblResult.TabIndex = 20
        Me.LblResult.Tag = Nothing
        Me.LblResult.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblResult.Value = "Result:"
        Me.LblResult.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblResult.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblMethod
        '
        Me.LblMethod.BackColor = System.Drawing.Color.Transparent
        Me.LblMethod.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMethod.ForeColor = System.Drawing.Color.Black
        Me.LblMethod.Location = New System.Drawing.Point(20, 58)
        Me.LblMethod.Name = "LblMethod"
        Me.LblMethod.Size = New System.Drawing.Size(56, 13)
        Me.LblMethod.TabIndex = 18
        Me.LblMethod.Tag = Nothing
        Me.LblMethod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblMethod.Value = "Method:"
        Me.LblMethod.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblMethod.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblLocation
        '
        Me.LblLocation.BackColor = System.Drawing.Color.Transparent
        Me.LblLocation.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblLocation.ForeColor = System.Drawing.Color.Black
        Me.LblLocation.Location = New System.Drawing.Point(20, 27)
        Me.LblLocation.Name = "LblLocation"
        Me.LblLocation.Size = New System.Drawing.Size(56, 13)
        Me.LblLocation.TabIndex = 16
        Me.LblLocation.Tag = Nothing
        Me.LblLocation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblLocation.Value = "Location:"
        Me.LblLocation.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblLocation.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblCurWeight1
        '
        Me.lblCurWeight1.BackColor = System.Drawing.Color.Transparent
        Me.lblCurWeight1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCurWeight1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurWeight1.ForeColor = System.Drawing.Color.Navy
        Me.lblCurWeight1.Location = New System.Drawing.Point(333, 16)
        Me.lblCurWeight1.Name = "lblCurWeight1"
        Me.lblCurWeight1.Size = New System.Drawing.Size(325, 21)
        Me.lblCurWeight1.TabIndex = 137
        Me.lblCurWeight1.Tag = Nothing
        Me.lblCurWeight1.Value = "Current Working Weight: N/A"
        Me.lblCurWeight1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpO2Delivery
        '
        Me.grpO2Delivery.BackColor = System.Drawing.Color.Transparent
        Me.grpO2Delivery.Controls.Add(Me.txtO2Perc)
        Me.grpO2Delivery.Controls.Add(Me.cmbVentBrand)
        Me.grpO2Delivery.Controls.Add(Me.lblVentBrand)
        Me.grpO2Delivery.Controls.Add(Me.cmbIntubatedReason)
        Me.grpO2Delivery.Controls.Add(Me.lblIntubatedReason)
        Me.grpO2Delivery.Controls.Add(Me.chkIntubated)
        Me.grpO2Delivery.Controls.Add(Me.cmbDeliveryMode)
        Me.grpO2Delivery.Controls.Add(Me.LblDelMode)
        Me.grpO2Delivery.Controls.Add(Me.LblO2Perc)
        Me.grpO2Delivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpO2Delivery.Location = New System.Drawing.Point(6, 40)
        Me.grpO2Delivery.Name = "grpO2Delivery"
        Me.grpO2Delivery.Size = New System.Drawing.Size(310, 194)
        Me.grpO2Delivery.TabIndex = 0
        Me.grpO2Delivery.TabStop = False
        Me.grpO2Delivery.Text = "O2 Delivery"
        '
        'txtO2Perc
        '
        Me.txtO2Perc.BackColor = System.Drawing.Color.Cyan
        Me.txtO2Perc.DecimalPlaces = 2
        Me.txtO2Perc.FieldBoundTo = Nothing
        Me.txtO2Perc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtO2Perc.Location = New System.Drawing.Point(118, 25)
        Me.txtO2Perc.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtO2Perc.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtO2Perc.Name = "txtO2Perc"
        Me.txtO2Perc.ReadOnly = False
        Me.txtO2Perc.ShowSpinnerButtons = True
        Me.txtO2Perc.Size = New System.Drawing.Size(61, 18)
        Me.txtO2Perc.TabIndex = 143
        Me.txtO2Perc.Value = resources.GetObject("txtO2Perc.Value")
        '
        'cmbVentBrand
        '
        Me.cmbVentBrand.AllowSpinLoop = False
        Me.cmbVentBrand.BackColor = System.Drawing.Color.White
        Me.cmbVentBrand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbVentBrand.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbVentBrand.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbVentBrand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbVentBrand.GapHeight = 0
        Me.cmbVentBrand.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbVentBrand.ItemsDisplayMember = ""
        Me.cmbVentBrand.ItemsValueMember = ""
        Me.cmbVentBrand.Location = New System.Drawing.Point(118, 81)
        Me.cmbVentBrand.Name = "cmbVentBrand"
        Me.cmbVentBrand.Size = New System.Drawing.Size(186, 18)
        Me.cmbVentBrand.TabIndex = 145
        Me.cmbVentBrand.Tag = Nothing
        Me.cmbVentBrand.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblVentBrand
        '
        Me.lblVentBrand.BackColor = System.Drawing.Color.Transparent
        Me.lblVentBrand.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblVentBrand.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVentBrand.ForeColor = System.Drawing.Color.Black
        Me.lblVentBrand.Location = New System.Drawing.Point(26, 84)
        Me.lblVentBrand.Name = "lblVentBrand"
        Me.lblVentBrand.Size = New System.Drawing.Size(91, 13)
        Me.lblVentBrand.TabIndex = 151
        Me.lblVentBrand.Tag = Nothing
        Me.lblVentBrand.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblVentBrand.Value = "Vent Brand:"
        Me.lblVentBrand.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblVentBrand.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbIntubatedReason
        '
        Me.cmbIntubatedReason.AllowSpinLoop = False
        Me.cmbIntubatedReason.BackColor = System.Drawing.Color.White
        Me.cmbIntubatedReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbIntubatedReason.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbIntubatedReason.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbIntubatedReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbIntubatedReason.GapHeight = 0
        Me.cmbIntubatedReason.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbIntubatedReason.Items.Add("")
        Me.cmbIntubatedReason.Items.Add("Normal")
        Me.cmbIntubatedReason.Items.Add("Immature")
        Me.cmbIntubatedReason.Items.Add("0")
        Me.cmbIntubatedReason.Items.Add("I")
        Me.cmbIntubatedReason.Items.Add("II")
        Me.cmbIntubatedReason.Items.Add("III")
        Me.cmbIntubatedReason.Items.Add("IV")
        Me.cmbIntubatedReason.Items.Add("V")
        Me.cmbIntubatedReason.ItemsDisplayMember = ""
        Me.cmbIntubatedReason.ItemsValueMember = ""
        Me.cmbIntubatedReason.Location = New System.Drawing.Point(118, 152)
        Me.cmbIntubatedReason.Name = "cmbIntubatedReason"
        Me.cmbIntubatedReason.Size = New System.Drawing.Size(186, 18)
        Me.cmbIntubatedReason.TabIndex = 147
        Me.cmbIntubatedReason.Tag = Nothing
        Me.cmbIntubatedReason.Visible = False
        Me.cmbIntubatedReason.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblIntubatedReason
        '
        Me.lblIntubatedReason.BackColor = System.Drawing.Color.Transparent
        Me.lblIntubatedReason.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblIntubatedReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIntubatedReason.ForeColor = System.Drawing.Color.Black
        Me.lblIntubatedReason.Location = New System.Drawing.Point(11, 155)
        Me.lblIntubatedReason.Name = "lblIntubatedReason"
        Me.lblIntubatedReason.Size = New System.Drawing.Size(100, 13)
        Me.lblIntubatedReason.TabIndex = 149
        Me.lblIntubatedReason.Tag = Nothing
        Me.lblIntubatedReason.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblIntubatedReason.Value = "Intubated Reason:"
        Me.lblIntubatedReason.Visible = False
        Me.lblIntubatedReason.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblIntubatedReason.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkIntubated
        '
        Me.chkIntubated.AutoSize = True
        Me.chkIntubated.BackColor = System.Drawing.Color.Transparent
        Me.chkIntubated.BorderColor = System.Drawing.Color.Transparent
        Me.chkIntubated.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkIntubated.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIntubated.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIntubated.ForeColor = System.Drawing.Color.Black
        Me.chkIntubated.Location = New System.Drawing.Point(59, 126)
        Me.chkIntubated.Name = "chkIntubated"
        Me.chkIntubated.Padding = New System.Windows.Forms.Padding(1)
        Me.chkIntubated.ReadOnly = False
        Me.chkIntubated.Size = New System.Drawing.Size(76, 19)
        Me.chkIntubated.TabIndex = 146
        Me.chkIntubated.Text = "Intubated:"
        Me.chkIntubated.UseVisualStyleBackColor = True
        Me.chkIntubated.Value = Nothing
        Me.chkIntubated.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkIntubated.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbDeliveryMode
        '
        Me.cmbDeliveryMode.AllowSpinLoop = False
        Me.cmbDeliveryMode.BackColor = System.Drawing.Color.Cyan
        Me.cmbDeliveryMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbDeliveryMode.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbDeliveryMode.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbDeliveryMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDeliveryMode.GapHeight = 0
        Me.cmbDeliveryMode.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbDeliveryMode.ItemsDisplayMember = ""
        Me.cmbDeliveryMode.ItemsValueMember = ""
        Me.cmbDeliveryMode.Location = New System.Drawing.Point(118, 52)
        Me.cmbDeliveryMode.Name = "cmbDeliveryMode"
        Me.cmbDeliveryMode.Size = New System.Drawing.Size(186, 18)
        Me.cmbDeliveryMode.TabIndex = 144
        Me.cmbDeliveryMode.Tag = Nothing
        Me.cmbDeliveryMode.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblDelMode
        '
        Me.LblDelMode.BackColor = System.Drawing.Color.Transparent
        Me.LblDelMode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblDelMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDelMode.ForeColor = System.Drawing.Color.Black
        Me.LblDelMode.Location = New System.Drawing.Point(26, 55)
        Me.LblDelMode.Name = "LblDelMode"
        Me.LblDelMode.Size = New System.Drawing.Size(91, 13)
        Me.LblDelMode.TabIndex = 16
        Me.LblDelMode.Tag = Nothing
        Me.LblDelMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblDelMode.Value = "Delivery Mode:"
        Me.LblDelMode.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblDelMode.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'LblO2Perc
        '
        Me.LblO2Perc.BackColor = System.Drawing.Color.Transparent
        Me.LblO2Perc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblO2Perc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblO2Perc.ForeColor = System.Drawing.Color.Black
        Me.LblO2Perc.Location = New System.Drawing.Point(45, 24)
        Me.LblO2Perc.Name = "LblO2Perc"
        Me.LblO2Perc.Size = New System.Drawing.Size(72, 18)
        Me.LblO2Perc.TabIndex = 11
        Me.LblO2Perc.Tag = Nothing
        Me.LblO2Perc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblO2Perc.Value = "O2 Percent:"
        Me.LblO2Perc.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblO2Perc.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tpRespTherapy
        '
        Me.tpRespTherapy.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tpRespTherapy.Controls.Add(Me.grpAssess2)
        Me.tpRespTherapy.Controls.Add(Me.grpVitals2)
        Me.tpRespTherapy.Controls.Add(Me.grpEnvironment)
        Me.tpRespTherapy.Controls.Add(Me.grpRT)
        Me.tpRespTherapy.Controls.Add(Me.grpAssess1)
        Me.tpRespTherapy.Controls.Add(Me.lblCurrWeight2)
        Me.tpRespTherapy.Controls.Add(Me.grpVitals1)
        Me.tpRespTherapy.Location = New System.Drawing.Point(2, 23)
        Me.tpRespTherapy.Name = "tpRespTherapy"
        Me.tpRespTherapy.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRespTherapy.Size = New System.Drawing.Size(854, 562)
        Me.tpRespTherapy.TabIndex = 1
        Me.tpRespTherapy.Text = "Respiratory Therapy"
        '
        'grpAssess2
        '
        Me.grpAssess2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAssess2.BackColor = System.Drawing.Color.Transparent
        Me.grpAssess2.Controls.Add(Me.lblAssess2UpdatedText)
        Me.grpAssess2.Controls.Add(Me.msbActivityLevel)
        Me.grpAssess2.Controls.Add(Me.LblActivity)
        Me.grpAssess2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAssess2.Location = New System.Drawing.Point(529, 427)
        Me.grpAssess2.Name = "grpAssess2"
        Me.grpAssess2.Size = New System.Drawing.Size(322, 64)
        Me.grpAssess2.TabIndex = 5
        Me.grpAssess2.TabStop = False
        Me.grpAssess2.Text = "Assess 2"
        '
        'lblAssess2UpdatedText
        '
        Me.lblAssess2UpdatedText.BackColor = System.Drawing.Color.Transparent
        Me.lblAssess2UpdatedText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAssess2UpdatedText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssess2UpdatedText.ForeColor = System.Drawing.Color.Navy
        Me.lblAssess2UpdatedText.Location = New System.Drawing.Point(20, 43)
        Me.lblAssess2UpdatedText.Name = "lblAssess2UpdatedText"
        Me.lblAssess2UpdatedText.Size = New System.Drawing.Size(293, 19)
        Me.lblAssess2UpdatedText.TabIndex = 154
        Me.lblAssess2UpdatedText.Tag = Nothing
        Me.lblAssess2UpdatedText.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblAssess2UpdatedText.Value = "Entered by: jsample 08.25.15 14:30"
        Me.lblAssess2UpdatedText.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'msbActivityLevel
        '
        Me.msbActivityLevel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.msbActivityLevel.Caption = Nothing
        Me.msbActivityLevel.Entity = Nothing
        Me.msbActivityLevel.FlowsheetListCodes = Nothing
        Me.msbActivityLevel.Infant = Nothing
        Me.msbActivityLevel.Location = New System.Drawing.Point(96, 19)
        Me.msbActivityLevel.Name = "msbActivityLevel"
        Me.msbActivityLevel.SelectedValues = Nothing
        Me.msbActivityLevel.Size = New System.Drawing.Size(204, 18)
        Me.msbActivityLevel.TabIndex = 151
        '
        'LblActivity
        '
        Me.LblActivity.BackColor = System.Drawing.Color.Transparent
        Me.LblActivity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblActivity.ForeColor = System.Drawing.Color.Black
        Me.LblActivity.Location = New System.Drawing.Point(20, 23)
        Me.LblActivity.Name = "LblActivity"
        Me.LblActivity.Size = New System.Drawing.Size(75, 13)
        Me.LblActivity.TabIndex = 18
        Me.LblActivity.Tag = Nothing
        Me.LblActivity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblActivity.Value = "Activity Level:"
        Me.LblActivity.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblActivity.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpVitals2
        '
        Me.grpVitals2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpVitals2.BackColor = System.Drawing.Color.Transparent
        Me.grpVitals2.Controls.Add(Me.msbRespiratoryTreatment)
        Me.grpVitals2.Controls.Add(Me.lblRespiratoryTreatment)
        Me.grpVitals2.Controls.Add(Me.txtTcPO2)
        Me.grpVitals2.Controls.Add(Me.lblTcPO2)
        Me.grpVitals2.Controls.Add(Me.lblVitals2UpdatedText)
        Me.grpVitals2.Controls.Add(Me.txtSaO2Post)
        Me.grpVitals2.Controls.Add(Me.LblSaO2Post)
        Me.grpVitals2.Controls.Add(Me.txtTcCO2)
        Me.grpVitals2.Controls.Add(Me.lblTcCO2)
        Me.grpVitals2.Controls.Add(Me.txtSaO2Pre)
        Me.grpVitals2.Controls.Add(Me.LblSaO2)
        Me.grpVitals2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpVitals2.Location = New System.Drawing.Point(526, 121)
        Me.grpVitals2.Name = "grpVitals2"
        Me.grpVitals2.Size = New System.Drawing.Size(322, 129)
        Me.grpVitals2.TabIndex = 2
        Me.grpVitals2.TabStop = False
        Me.grpVitals2.Text = "Vitals 2"
        '
        'msbRespiratoryTreatment
        '
        Me.msbRespiratoryTreatment.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.msbRespiratoryTreatment.Caption = Nothing
        Me.msbRespiratoryTreatment.Entity = Nothing
        Me.msbRespiratoryTreatment.FlowsheetListCodes = Nothing
        Me.msbRespiratoryTreatment.Infant = Nothing
        Me.msbRespiratoryTreatment.Location = New System.Drawing.Point(72, 75)
        Me.msbRespiratoryTreatment.Name = "msbRespiratoryTreatment"
        Me.msbRespiratoryTreatment.SelectedValues = Nothing
        Me.msbRespiratoryTreatment.Size = New System.Drawing.Size(231, 18)
        Me.msbRespiratoryTreatment.TabIndex = 6
        '
        'lblRespiratoryTreatment
        '
        Me.lblRespiratoryTreatment.BackColor = System.Drawing.Color.Transparent
        Me.lblRespiratoryTreatment.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblRespiratoryTreatment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRespiratoryTreatment.ForeColor = System.Drawing.Color.Black
        Me.lblRespiratoryTreatment.Location = New System.Drawing.Point(3, 70)
        Me.lblRespiratoryTreatment.Name = "lblRespiratoryTreatment"
        Me.lblRespiratoryTreatment.Size = New System.Drawing.Size(65, 31)
        Me.lblRespiratoryTreatment.TabIndex = 151
        Me.lblRespiratoryTreatment.Tag = Nothing
        Me.lblRespiratoryTreatment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRespiratoryTreatment.Value = "Respiratory Treatment:"
        Me.lblRespiratoryTreatment.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblRespiratoryTreatment.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtTcPO2
        '
        Me.txtTcPO2.BackColor = System.Drawing.Color.White
        Me.txtTcPO2.DecimalPlaces = 1
        Me.txtTcPO2.FieldBoundTo = Nothing
        Me.txtTcPO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTcPO2.Location = New System.Drawing.Point(218, 48)
        Me.txtTcPO2.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtTcPO2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTcPO2.Name = "txtTcPO2"
        Me.txtTcPO2.ReadOnly = False
        Me.txtTcPO2.ShowSpinnerButtons = True
        Me.txtTcPO2.Size = New System.Drawing.Size(60, 18)
        Me.txtTcPO2.TabIndex = 5
        Me.txtTcPO2.Value = resources.GetObject("txtTcPO2.Value")
        '
        'lblTcPO2
        '
        Me.lblTcPO2.BackColor = System.Drawing.Color.Transparent
        Me.lblTcPO2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTcPO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTcPO2.ForeColor = System.Drawing.Color.Black
        Me.lblTcPO2.Location = New System.Drawing.Point(152, 46)
        Me.lblTcPO2.Name = "lblTcPO2"
        Me.lblTcPO2.Size = New System.Drawing.Size(64, 18)
        Me.lblTcPO2.TabIndex = 142
        Me.lblTcPO2.Tag = Nothing
        Me.lblTcPO2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTcPO2.Value = "TcPO2:"
        Me.lblTcPO2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblTcPO2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblVitals2UpdatedText
        '
        Me.lblVitals2UpdatedText.BackColor = System.Drawing.Color.Transparent
        Me.lblVitals2UpdatedText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblVitals2UpdatedText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVitals2UpdatedText.ForeColor = System.Drawing.Color.Navy
        Me.lblVitals2UpdatedText.Location = New System.Drawing.Point(23, 105)
        Me.lblVitals2UpdatedText.Name = "lblVitals2UpdatedText"
        Me.lblVitals2UpdatedText.Size = New System.Drawing.Size(293, 19)
        Me.lblVitals2UpdatedText.TabIndex = 140
        Me.lblVitals2UpdatedText.Tag = Nothing
        Me.lblVitals2UpdatedText.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblVitals2UpdatedText.Value = "Entered by: jsample 08.25.15 14:30"
        Me.lblVitals2UpdatedText.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtSaO2Post
        '
        Me.txtSaO2Post.BackColor = System.Drawing.Color.White
        Me.txtSaO2Post.DecimalPlaces = 2
        Me.txtSaO2Post.FieldBoundTo = Nothing
        Me.txtSaO2Post.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaO2Post.Location = New System.Drawing.Point(218, 19)
        Me.txtSaO2Post.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtSaO2Post.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSaO2Post.Name = "txtSaO2Post"
        Me.txtSaO2Post.ReadOnly = False
        Me.txtSaO2Post.ShowSpinnerButtons = True
        Me.txtSaO2Post.Size = New System.Drawing.Size(60, 18)
        Me.txtSaO2Post.TabIndex = 3
        Me.txtSaO2Post.Value = resources.GetObject("txtSaO2Post.Value")
        '
        'LblSaO2Post
        '
        Me.LblSaO2Post.BackColor = System.Drawing.Color.Transparent
        Me.LblSaO2Post.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblSaO2Post.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSaO2Post.ForeColor = System.Drawing.Color.Black
        Me.LblSaO2Post.Location = New System.Drawing.Point(153, 19)
        Me.LblSaO2Post.Name = "LblSaO2Post"
        Me.LblSaO2Post.Size = New System.Drawing.Size(64, 18)
        Me.LblSaO2Post.TabIndex = 15
        Me.LblSaO2Post.Tag = Nothing
        Me.LblSaO2Post.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSaO2Post.Value = "SaO2 Post:"
        Me.LblSaO2Post.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblSaO2Post.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtTcCO2
        '
        Me.txtTcCO2.BackColor = System.Drawing.Color.White
        Me.txtTcCO2.DecimalPlaces = 1
        Me.txtTcCO2.FieldBoundTo = Nothing
        Me.txtTcCO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTcCO2.Location = New System.Drawing.Point(72, 48)
        Me.txtTcCO2.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtTcCO2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTcCO2.Name = "txtTcCO2"
        Me.txtTcCO2.ReadOnly = False
        Me.txtTcCO2.ShowSpinnerButtons = True
        Me.txtTcCO2.Size = New System.Drawing.Size(60, 18)
        Me.txtTcCO2.TabIndex = 4
        Me.txtTcCO2.Value = resources.GetObject("txtTcCO2.Value")
        '
        'lblTcCO2
        '
        Me.lblTcCO2.BackColor = System.Drawing.Color.Transparent
        Me.lblTcCO2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTcCO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTcCO2.ForeColor = System.Drawing.Color.Black
        Me.lblTcCO2.Location = New System.Drawing.Point(6, 46)
        Me.lblTcCO2.Name = "lblTcCO2"
        Me.lblTcCO2.Size = New System.Drawing.Size(64, 18)
        Me.lblTcCO2.TabIndex = 19
        Me.lblTcCO2.Tag = Nothing
        Me.lblTcCO2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblTcCO2.Value = "TcCO2:"
        Me.lblTcCO2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblTcCO2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtSaO2Pre
        '
        Me.txtSaO2Pre.BackColor = System.Drawing.Color.White
        Me.txtSaO2Pre.DecimalPlaces = 2
        Me.txtSaO2Pre.FieldBoundTo = Nothing
        Me.txtSaO2Pre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSaO2Pre.Location = New System.Drawing.Point(72, 19)
        Me.txtSaO2Pre.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtSaO2Pre.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSaO2Pre.Name = "txtSaO2Pre"
        Me.txtSaO2Pre.ReadOnly = False
        Me.txtSaO2Pre.ShowSpinnerButtons = True
        Me.txtSaO2Pre.Size = New System.Drawing.Size(60, 18)
        Me.txtSaO2Pre.TabIndex = 2
        Me.txtSaO2Pre.Value = resources.GetObject("txtSaO2Pre.Value")
        '
        'LblSaO2
        '
        Me.LblSaO2.BackColor = System.Drawing.Color.Transparent
        Me.LblSaO2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblSaO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSaO2.ForeColor = System.Drawing.Color.Black
        Me.LblSaO2.Location = New System.Drawing.Point(7, 19)
        Me.LblSaO2.Name = "LblSaO2"
        Me.LblSaO2.Size = New System.Drawing.Size(64, 18)
        Me.LblSaO2.TabIndex = 21
        Me.LblSaO2.Tag = Nothing
        Me.LblSaO2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblSaO2.Value = "SaO2 Pre:"
        Me.LblSaO2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblSaO2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpEnvironment
        '
        Me.grpEnvironment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpEnvironment.BackColor = System.Drawing.Color.Transparent
        Me.grpEnvironment.Controls.Add(Me.lblEnvironmentUpdatedText)
        Me.grpEnvironment.Controls.Add(Me.txtHumid)
        Me.grpEnvironment.Controls.Add(Me.LblHumid)
        Me.grpEnvironment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpEnvironment.Location = New System.Drawing.Point(526, 256)
        Me.grpEnvironment.Name = "grpEnvironment"
        Me.grpEnvironment.Size = New System.Drawing.Size(322, 64)
        Me.grpEnvironment.TabIndex = 3
        Me.grpEnvironment.TabStop = False
        Me.grpEnvironment.Text = "Environment"
        '
        'lblEnvironmentUpdatedText
        '
        Me.lblEnvironmentUpdatedText.BackColor = System.Drawing.Color.Transparent
        Me.lblEnvironmentUpdatedText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblEnvironmentUpdatedText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnvironmentUpdatedText.ForeColor = System.Drawing.Color.Navy
        Me.lblEnvironmentUpdatedText.Location = New System.Drawing.Point(23, 43)
        Me.lblEnvironmentUpdatedText.Name = "lblEnvironmentUpdatedText"
        Me.lblEnvironmentUpdatedText.Size = New System.Drawing.Size(293, 19)
        Me.lblEnvironmentUpdatedText.TabIndex = 141
        Me.lblEnvironmentUpdatedText.Tag = Nothing
        Me.lblEnvironmentUpdatedText.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblEnvironmentUpdatedText.Value = "Entered by: jsample 08.25.15 14:30"
        Me.lblEnvironmentUpdatedText.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtHumid
        '
        Me.txtHumid.BackColor = System.Drawing.Color.White
        Me.txtHumid.DecimalPlaces = 2
        Me.txtHumid.FieldBoundTo = Nothing
        Me.txtHumid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHumid.Location = New System.Drawing.Point(218, 19)
        Me.txtHumid.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtHumid.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHumid.Name = "txtHumid"
        Me.txtHumid.ReadOnly = False
        Me.txtHumid.ShowSpinnerButtons = True
        Me.txtHumid.Size = New System.Drawing.Size(60, 18)
        Me.txtHumid.TabIndex = 5
        Me.txtHumid.Value = resources.GetObject("txtHumid.Value")
        '
        'LblHumid
        '
        Me.LblHumid.BackColor = System.Drawing.Color.Transparent
        Me.LblHumid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblHumid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHumid.ForeColor = System.Drawing.Color.Black
        Me.LblHumid.Location = New System.Drawing.Point(28, 19)
        Me.LblHumid.Name = "LblHumid"
        Me.LblHumid.Size = New System.Drawing.Size(184, 18)
        Me.LblHumid.TabIndex = 23
        Me.LblHumid.Tag = Nothing
        Me.LblHumid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblHumid.Value = "Humidifier Temp to Bed:"
        Me.LblHumid.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblHumid.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpRT
        '
        Me.grpRT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRT.BackColor = System.Drawing.Color.Transparent
        Me.grpRT.Controls.Add(Me.Panel2)
        Me.grpRT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRT.Location = New System.Drawing.Point(6, 40)
        Me.grpRT.Name = "grpRT"
        Me.grpRT.Size = New System.Drawing.Size(514, 504)
        Me.grpRT.TabIndex = 0
        Me.grpRT.TabStop = False
        Me.grpRT.Text = "O2 Details"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.pnlRT)
        Me.Panel2.Location = New System.Drawing.Point(3, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(508, 485)
        Me.Panel2.TabIndex = 146
        '
        'pnlRT
        '
        Me.pnlRT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRT.AutoScroll = True
        Me.pnlRT.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.pnlRT.ColumnCount = 2
        Me.pnlRT.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlRT.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.pnlRT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlRT.Location = New System.Drawing.Point(3, 3)
        Me.pnlRT.Name = "pnlRT"
        Me.pnlRT.RowCount = 1
        Me.pnlRT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlRT.Size = New System.Drawing.Size(502, 31)
        Me.pnlRT.TabIndex = 0
        '
        'grpAssess1
        '
        Me.grpAssess1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAssess1.BackColor = System.Drawing.Color.Transparent
        Me.grpAssess1.Controls.Add(Me.lblAssess1UpdatedText)
        Me.grpAssess1.Controls.Add(Me.msbRetractions)
        Me.grpAssess1.Controls.Add(Me.msbSkinColor)
        Me.grpAssess1.Controls.Add(Me.LblRetract)
        Me.grpAssess1.Controls.Add(Me.lblSkin)
        Me.grpAssess1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpAssess1.Location = New System.Drawing.Point(526, 329)
        Me.grpAssess1.Name = "grpAssess1"
        Me.grpAssess1.Size = New System.Drawing.Size(322, 89)
        Me.grpAssess1.TabIndex = 4
        Me.grpAssess1.TabStop = False
        Me.grpAssess1.Text = "Assess 1"
        '
        'lblAssess1UpdatedText
        '
        Me.lblAssess1UpdatedText.BackColor = System.Drawing.Color.Transparent
        Me.lblAssess1UpdatedText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAssess1UpdatedText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssess1UpdatedText.ForeColor = System.Drawing.Color.Navy
        Me.lblAssess1UpdatedText.Location = New System.Drawing.Point(23, 64)
        Me.lblAssess1UpdatedText.Name = "lblAssess1UpdatedText"
        Me.lblAssess1UpdatedText.Size = New System.Drawing.Size(293, 19)
        Me.lblAssess1UpdatedText.TabIndex = 153
        Me.lblAssess1UpdatedText.Tag = Nothing
        Me.lblAssess1UpdatedText.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblAssess1UpdatedText.Value = "Entered by: jsample 08.25.15 14:30"
        Me.lblAssess1UpdatedText.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'msbRetractions
        '
        Me.msbRetractions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.msbRetractions.Caption = Nothing
        Me.msbRetractions.Entity = Nothing
        Me.msbRetractions.FlowsheetListCodes = Nothing
        Me.msbRetractions.Infant = Nothing
        Me.msbRetractions.Location = New System.Drawing.Point(99, 45)
        Me.msbRetractions.Name = "msbRetractions"
        Me.msbRetractions.SelectedValues = Nothing
        Me.msbRetractions.Size = New System.Drawing.Size(204, 18)
        Me.msbRetractions.TabIndex = 152
        '
        'msbSkinColor
        '
        Me.msbSkinColor.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.msbSkinColor.Caption = Nothing
        Me.msbSkinColor.Entity = Nothing
        Me.msbSkinColor.FlowsheetListCodes = Nothing
        Me.msbSkinColor.Infant = Nothing
        Me.msbSkinColor.Location = New System.Drawing.Point(99, 21)
        Me.msbSkinColor.Name = "msbSkinColor"
        Me.msbSkinColor.SelectedValues = Nothing
        Me.msbSkinColor.Size = New System.Drawing.Size(204, 18)
        Me.msbSkinColor.TabIndex = 150
        '
        'LblRetract
        '
        Me.LblRetract.BackColor = System.Drawing.Color.Transparent
        Me.LblRetract.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblRetract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRetract.ForeColor = System.Drawing.Color.Black
        Me.LblRetract.Location = New System.Drawing.Point(33, 47)
        Me.LblRetract.Name = "LblRetract"
        Me.LblRetract.Size = New System.Drawing.Size(65, 13)
        Me.LblRetract.TabIndex = 20
        Me.LblRetract.Tag = Nothing
        Me.LblRetract.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblRetract.Value = "Retractions:"
        Me.LblRetract.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblRetract.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblSkin
        '
        Me.lblSkin.BackColor = System.Drawing.Color.Transparent
        Me.lblSkin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblSkin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSkin.ForeColor = System.Drawing.Color.Black
        Me.lblSkin.Location = New System.Drawing.Point(33, 26)
        Me.lblSkin.Name = "lblSkin"
        Me.lblSkin.Size = New System.Drawing.Size(65, 13)
        Me.lblSkin.TabIndex = 16
        Me.lblSkin.Tag = Nothing
        Me.lblSkin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSkin.Value = "Skin Color:"
        Me.lblSkin.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblSkin.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblCurrWeight2
        '
        Me.lblCurrWeight2.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrWeight2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCurrWeight2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrWeight2.ForeColor = System.Drawing.Color.Navy
        Me.lblCurrWeight2.Location = New System.Drawing.Point(265, 16)
        Me.lblCurrWeight2.Name = "lblCurrWeight2"
        Me.lblCurrWeight2.Size = New System.Drawing.Size(325, 21)
        Me.lblCurrWeight2.TabIndex = 138
        Me.lblCurrWeight2.Tag = Nothing
        Me.lblCurrWeight2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblCurrWeight2.Value = "Current Working Weight: N/A"
        Me.lblCurrWeight2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpVitals1
        '
        Me.grpVitals1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpVitals1.BackColor = System.Drawing.Color.Transparent
        Me.grpVitals1.Controls.Add(Me.lblVitals1UpdatedText)
        Me.grpVitals1.Controls.Add(Me.txtRespRate)
        Me.grpVitals1.Controls.Add(Me.LblRespRate)
        Me.grpVitals1.Controls.Add(Me.txtHR)
        Me.grpVitals1.Controls.Add(Me.LblHR)
        Me.grpVitals1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpVitals1.Location = New System.Drawing.Point(526, 40)
        Me.grpVitals1.Name = "grpVitals1"
        Me.grpVitals1.Size = New System.Drawing.Size(322, 74)
        Me.grpVitals1.TabIndex = 1
        Me.grpVitals1.TabStop = False
        Me.grpVitals1.Text = "Vitals 1"
        '
        'lblVitals1UpdatedText
        '
        Me.lblVitals1UpdatedText.BackColor = System.Drawing.Color.Transparent
        Me.lblVitals1UpdatedText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblVitals1UpdatedText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVitals1UpdatedText.ForeColor = System.Drawing.Color.Navy
        Me.lblVitals1UpdatedText.Location = New System.Drawing.Point(23, 52)
        Me.lblVitals1UpdatedText.Name = "lblVitals1UpdatedText"
        Me.lblVitals1UpdatedText.Size = New System.Drawing.Size(293, 19)
        Me.lblVitals1UpdatedText.TabIndex = 139
        Me.lblVitals1UpdatedText.Tag = Nothing
        Me.lblVitals1UpdatedText.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblVitals1UpdatedText.Value = "Entered by: jsample 08.25.15 14:30"
        Me.lblVitals1UpdatedText.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtRespRate
        '
        Me.txtRespRate.BackColor = System.Drawing.Color.White
        Me.txtRespRate.DecimalPlaces = 1
        Me.txtRespRate.FieldBoundTo = Nothing
        Me.txtRespRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRespRate.Location = New System.Drawing.Point(218, 21)
        Me.txtRespRate.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtRespRate.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRespRate.Name = "txtRespRate"
        Me.txtRespRate.ReadOnly = False
        Me.txtRespRate.ShowSpinnerButtons = True
        Me.txtRespRate.Size = New System.Drawing.Size(60, 18)
        Me.txtRespRate.TabIndex = 1
        Me.txtRespRate.Value = resources.GetObject("txtRespRate.Value")
        '
        'LblRespRate
        '
        Me.LblRespRate.BackColor = System.Drawing.Color.Transparent
        Me.LblRespRate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblRespRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRespRate.ForeColor = System.Drawing.Color.Black
        Me.LblRespRate.Location = New System.Drawing.Point(152, 15)
        Me.LblRespRate.Name = "LblRespRate"
        Me.LblRespRate.Size = New System.Drawing.Size(64, 31)
        Me.LblRespRate.TabIndex = 17
        Me.LblRespRate.Tag = Nothing
        Me.LblRespRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblRespRate.Value = "Respiratory " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Rate:"
        Me.LblRespRate.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblRespRate.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtHR
        '
        Me.txtHR.BackColor = System.Drawing.Color.White
        Me.txtHR.DecimalPlaces = 1
        Me.txtHR.FieldBoundTo = Nothing
        Me.txtHR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHR.Location = New System.Drawing.Point(72, 21)
        Me.txtHR.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtHR.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtHR.Name = "txtHR"
        Me.txtHR.ReadOnly = False
        Me.txtHR.ShowSpinnerButtons = True
        Me.txtHR.Size = New System.Drawing.Size(60, 18)
        Me.txtHR.TabIndex = 0
        Me.txtHR.Value = resources.GetObject("txtHR.Value")
        '
        'LblHR
        '
        Me.LblHR.BackColor = System.Drawing.Color.Transparent
        Me.LblHR.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblHR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHR.ForeColor = System.Drawing.Color.Black
        Me.LblHR.Location = New System.Drawing.Point(7, 21)
        Me.LblHR.Name = "LblHR"
        Me.LblHR.Size = New System.Drawing.Size(64, 18)
        Me.LblHR.TabIndex = 13
        Me.LblHR.Tag = Nothing
        Me.LblHR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblHR.Value = "Heart Rate:"
        Me.LblHR.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.LblHR.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveandClose
        '
        Me.cmdSaveandClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveandClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdSaveandClose.Location = New System.Drawing.Point(324, 622)
        Me.cmdSaveandClose.Name = "cmdSaveandClose"
        Me.cmdSaveandClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveandClose.TabIndex = 1
        Me.cmdSaveandClose.Text = "Save and Close"
        Me.cmdSaveandClose.UseVisualStyleBackColor = True
        Me.cmdSaveandClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveandClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdHelp.Location = New System.Drawing.Point(683, 622)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(27, 23)
        Me.cmdHelp.TabIndex = 3
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdBloodGas
        '
        Me.cmdBloodGas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBloodGas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdBloodGas.Location = New System.Drawing.Point(732, 622)
        Me.cmdBloodGas.Name = "cmdBloodGas"
        Me.cmdBloodGas.Size = New System.Drawing.Size(105, 23)
        Me.cmdBloodGas.TabIndex = 4
        Me.cmdBloodGas.Text = "Blood Gases"
        Me.cmdBloodGas.UseVisualStyleBackColor = True
        Me.cmdBloodGas.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdBloodGas.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancelAndClose
        '
        Me.cmdCancelAndClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelAndClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdCancelAndClose.Location = New System.Drawing.Point(456, 622)
        Me.cmdCancelAndClose.Name = "cmdCancelAndClose"
        Me.cmdCancelAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdCancelAndClose.TabIndex = 5
        Me.cmdCancelAndClose.Text = "Cancel and Close"
        Me.cmdCancelAndClose.UseVisualStyleBackColor = True
        Me.cmdCancelAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmO2Therapy
        '
        Me.AcceptButton = Me.cmdSaveandClose
        Me.AllowZooming = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(884, 661)
        Me.Controls.Add(Me.cmdCancelAndClose)
        Me.Controls.Add(Me.cmdBloodGas)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdSaveandClose)
        Me.Controls.Add(Me.tcMain)
        Me.Name = "frmO2Therapy"
        Me.Text = "O2 Therapy for"
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.tpO2Detail.ResumeLayout(False)
        CType(Me.lblDataTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDataTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCalcTotalPressure, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCalcTidalVolume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpO2Details.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.LblNasal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSuctioning.ResumeLayout(False)
        CType(Me.LblResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblMethod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCurWeight1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpO2Delivery.ResumeLayout(False)
        Me.grpO2Delivery.PerformLayout()
        CType(Me.txtO2Perc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVentBrand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVentBrand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbIntubatedReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIntubatedReason, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIntubated, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDeliveryMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDelMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblO2Perc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpRespTherapy.ResumeLayout(False)
        Me.grpAssess2.ResumeLayout(False)
        CType(Me.lblAssess2UpdatedText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblActivity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVitals2.ResumeLayout(False)
        CType(Me.lblRespiratoryTreatment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTcPO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTcPO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVitals2UpdatedText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaO2Post, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSaO2Post, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTcCO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTcCO2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSaO2Pre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSaO2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEnvironment.ResumeLayout(False)
        CType(Me.lblEnvironmentUpdatedText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHumid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblHumid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRT.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.grpAssess1.ResumeLayout(False)
        CType(Me.lblAssess1UpdatedText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblRetract, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSkin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCurrWeight2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVitals1.ResumeLayout(False)
        CType(Me.lblVitals1UpdatedText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRespRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblRespRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblHR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveandClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdBloodGas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancelAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tcMain As ISOTabControl
    Friend WithEvents tpO2Detail As ISOTabPage
    Friend WithEvents tpRespTherapy As ISOTabPage
    Friend WithEvents grpVitals1 As System.Windows.Forms.GroupBox
    Public WithEvents grpO2Delivery As System.Windows.Forms.GroupBox
    Public WithEvents cmbDeliveryMode As Garvefen.NNM.ISOComboBox
    Public WithEvents LblDelMode As ISOLabel
    Public WithEvents LblO2Perc As ISOLabel
    Public WithEvents lblCurWeight1 As ISOLabel
    Public WithEvents chkIntubated As ISOCheckbox
    Public WithEvents grpSuctioning As System.Windows.Forms.GroupBox
    Public WithEvents LblResult As ISOLabel
    Public WithEvents LblMethod As ISOLabel
    Public WithEvents LblLocation As ISOLabel
    Public WithEvents LblNasal As ISOLabel
    Public WithEvents cmdSaveandClose As ISOButton
    Public WithEvents cmdHelp As ISOButton
    Public WithEvents cmdBloodGas As ISOButton
    Public WithEvents lblCurrWeight2 As ISOLabel
    Public WithEvents txtHumid As NNM.ISONumericTextBox
    Public WithEvents LblHumid As ISOLabel
    Public WithEvents txtSaO2Pre As NNM.ISONumericTextBox
    Public WithEvents LblSaO2 As ISOLabel
    Public WithEvents txtTcCO2 As NNM.ISONumericTextBox
    Public WithEvents lblTcCO2 As ISOLabel
    Public WithEvents txtRespRate As NNM.ISONumericTextBox
    Public WithEvents LblRespRate As ISOLabel
    Public WithEvents txtSaO2Post As NNM.ISONumericTextBox
    Public WithEvents LblSaO2Post As ISOLabel
    Public WithEvents txtHR As NNM.ISONumericTextBox
    Public WithEvents LblHR As ISOLabel
    Public WithEvents grpAssess1 As System.Windows.Forms.GroupBox
    Public WithEvents LblRetract As ISOLabel
    Public WithEvents LblActivity As ISOLabel
    Public WithEvents lblSkin As ISOLabel
    Public WithEvents grpO2Details As System.Windows.Forms.GroupBox
    Friend WithEvents pnlO2Details As ExTableLayoutPanel
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Public WithEvents grpRT As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As Windows.Forms.Panel
    Friend WithEvents pnlRT As ExTableLayoutPanel
    Public WithEvents cmbIntubatedReason As Garvefen.NNM.ISOComboBox
    Public WithEvents lblIntubatedReason As ISOLabel
    Public WithEvents cmbVentBrand As Garvefen.NNM.ISOComboBox
    Public WithEvents lblVentBrand As ISOLabel
    Friend WithEvents msbSuctionLocation As ISOMultiSelectBox
    Friend WithEvents msbSuctionResult As ISOMultiSelectBox
    Friend WithEvents msbSuctionMethod As ISOMultiSelectBox
    Friend WithEvents msbNasalAssessment As ISOMultiSelectBox
    Public WithEvents cmdCancelAndClose As ISOButton
    Friend WithEvents msbSkinColor As ISOMultiSelectBox
    Friend WithEvents msbActivityLevel As ISOMultiSelectBox
    Friend WithEvents msbRetractions As ISOMultiSelectBox
    Friend WithEvents grpVitals2 As Windows.Forms.GroupBox
    Friend WithEvents grpAssess2 As Windows.Forms.GroupBox
    Friend WithEvents grpEnvironment As Windows.Forms.GroupBox
    Public WithEvents lblVitals2UpdatedText As ISOLabel
    Public WithEvents lblVitals1UpdatedText As ISOLabel
    Public WithEvents lblEnvironmentUpdatedText As ISOLabel
    Public WithEvents lblAssess2UpdatedText As ISOLabel
    Public WithEvents lblAssess1UpdatedText As ISOLabel
    Public WithEvents lblCalcTidalVolume As ISOLabel
    Public WithEvents lblCalcTotalPressure As ISOLabel
    Public WithEvents dtDataTime As Garvefen.NNM.ISOTimeEdit
    Public WithEvents lblDataTime As ISOLabel
    Public WithEvents txtO2Perc As NNM.ISONumericTextBox
    Public WithEvents txtTcPO2 As NNM.ISONumericTextBox
    Public WithEvents lblTcPO2 As ISOLabel
    Friend WithEvents msbRespiratoryTreatment As ISOMultiSelectBox
    Public WithEvents lblRespiratoryTreatment As ISOLabel
End Class
End Namespace
