Namespace NNM
Partial Class frmPhysicalExam
    Inherits Garvefen.NNM.frmNNMStandardExam

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhysicalExam))
        Me.lblPerformedBy = New Garvefen.ISOLabel()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.cmdFind = New Garvefen.ISOButton()
        Me.txtPerformedBy = New Garvefen.ISOTextBox()
        Me.tcPhysicalExam = New Garvefen.ISOTabControl()
        Me.tpHeadandNeck = New Garvefen.ISOTabPage()
        Me.cmdNeck = New Garvefen.ISOButton()
        Me.IsoLabel6 = New Garvefen.ISOLabel()
        Me.cmbNeck = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdOropharynx = New Garvefen.ISOButton()
        Me.IsoLabel5 = New Garvefen.ISOLabel()
        Me.cmbOropharynx = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdNose = New Garvefen.ISOButton()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.cmbNose = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdEars = New Garvefen.ISOButton()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.cmbEars = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdEyes = New Garvefen.ISOButton()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.cmbEyes = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdHead = New Garvefen.ISOButton()
        Me.Label10 = New Garvefen.ISOLabel()
        Me.cmbHead = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.tpChesandAbd = New Garvefen.ISOTabPage()
        Me.cmdAnus = New Garvefen.ISOButton()
        Me.IsoLabel7 = New Garvefen.ISOLabel()
        Me.cmbAnus = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdHips = New Garvefen.ISOButton()
        Me.IsoLabel8 = New Garvefen.ISOLabel()
        Me.cmbHips = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdGenitalia = New Garvefen.ISOButton()
        Me.IsoLabel9 = New Garvefen.ISOLabel()
        Me.cmbGenitalia = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdAbdomen = New Garvefen.ISOButton()
        Me.IsoLabel10 = New Garvefen.ISOLabel()
        Me.cmbAbdomen = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdHeart = New Garvefen.ISOButton()
        Me.IsoLabel11 = New Garvefen.ISOLabel()
        Me.cmbHeart = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdChest = New Garvefen.ISOButton()
        Me.IsoLabel12 = New Garvefen.ISOLabel()
        Me.cmbChest = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.tpExtremities = New Garvefen.ISOTabPage()
        Me.cmdSkin = New Garvefen.ISOButton()
        Me.IsoLabel13 = New Garvefen.ISOLabel()
        Me.cmbSkin = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdExtremities = New Garvefen.ISOButton()
        Me.IsoLabel14 = New Garvefen.ISOLabel()
        Me.cmbExtremities = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.tpNeuro = New Garvefen.ISOTabPage()
        Me.cmdGeneral = New Garvefen.ISOButton()
        Me.IsoLabel15 = New Garvefen.ISOLabel()
        Me.cmbGeneral = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdReflexes = New Garvefen.ISOButton()
        Me.IsoLabel16 = New Garvefen.ISOLabel()
        Me.cmbReflexes = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdSuckSwallow = New Garvefen.ISOButton()
        Me.IsoLabel17 = New Garvefen.ISOLabel()
        Me.cmbSuckSwallow = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdToneActivity = New Garvefen.ISOButton()
        Me.IsoLabel18 = New Garvefen.ISOLabel()
        Me.cmbToneActivity = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.cmdBackSpine = New Garvefen.ISOButton()
        Me.IsoLabel19 = New Garvefen.ISOLabel()
        Me.cmbBackSpine = New Garvefen.NNM.frmPhysicalExam.PhysExamCombo()
        Me.tpComments = New Garvefen.ISOTabPage()
        Me.txtComments = New Garvefen.ISOTextBox()
        Me.cmdCopyToNew = New Garvefen.ISOButton()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrevious, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDiag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReminders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPerformedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdFind, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPerformedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcPhysicalExam, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcPhysicalExam.SuspendLayout()
        Me.tpHeadandNeck.SuspendLayout()
        CType(Me.cmdNeck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNeck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOropharynx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbOropharynx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbNose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEars, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEars, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEyes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbEyes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHead, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHead, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpChesandAbd.SuspendLayout()
        CType(Me.cmdAnus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAnus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHips, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHips, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdGenitalia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbGenitalia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAbdomen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAbdomen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHeart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHeart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdChest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbChest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpExtremities.SuspendLayout()
        CType(Me.cmdSkin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSkin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdExtremities, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbExtremities, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpNeuro.SuspendLayout()
        CType(Me.cmdGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReflexes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbReflexes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSuckSwallow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSuckSwallow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdToneActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbToneActivity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdBackSpine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbBackSpine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpComments.SuspendLayout()
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCopyToNew, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(290, 560)
        Me.cmdEdit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdEdit.TabIndex = 27
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(368, 560)
        Me.cmdDelete.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDelete.TabIndex = 28
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(445, 560)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSave.TabIndex = 29
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(712, 560)
        Me.cmdClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdClose.TabIndex = 31
        Me.cmdClose.Text = "Cancel and Close"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(634, 560)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.TabIndex = 30
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(522, 561)
        Me.cmdSaveAndClose.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdSaveAndClose.TabIndex = 24
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(129, 560)
        Me.cmdNew.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNew.TabIndex = 25
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.Location = New System.Drawing.Point(518, 529)
        Me.lblUpdatedOn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUpdatedOn.Size = New System.Drawing.Size(196, 16)
        '
        'lblUpdatedBy
        '
        Me.lblUpdatedBy.Location = New System.Drawing.Point(411, 529)
        Me.lblUpdatedBy.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        '
        'lblUpdatedOnLbl
        '
        Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(495, 529)
        Me.lblUpdatedOnLbl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        '
        'lblUpdatedByLbl
        '
        Me.lblUpdatedByLbl.Location = New System.Drawing.Point(309, 529)
        Me.lblUpdatedByLbl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(860, 560)
        Me.cmdHelp.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdHelp.TabIndex = 32
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(617, 58)
        Me.cmdPrevious.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdPrevious.TabIndex = 4
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(617, 88)
        Me.cmdNext.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNext.TabIndex = 5
        '
        'tmStartTime
        '
        Me.tmStartTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.tmStartTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tmStartTime.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmStartTime.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.tmStartTime.DisplayFormat.EmptyAsNull = False
        Me.tmStartTime.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.DisplayFormat.NullText = "__:__"
        Me.tmStartTime.EditFormat.EmptyAsNull = False
        Me.tmStartTime.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.tmStartTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tmStartTime.EditFormat.NullText = "__:__"
        Me.tmStartTime.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.RevertValue
        Me.tmStartTime.ErrorInfo.ShowErrorMessage = False
        Me.tmStartTime.Location = New System.Drawing.Point(481, 89)
        Me.tmStartTime.Margin = New System.Windows.Forms.Padding(4)
        Me.tmStartTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False), New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.tmStartTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.tmStartTime.Size = New System.Drawing.Size(56, 20)
        Me.tmStartTime.TabIndex = 1
        '
        'dtDate
        '
        Me.dtDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtDate.Calendar.ShowClearButton = False
        Me.dtDate.Calendar.ShowTodayButton = False
        Me.dtDate.Calendar.ShowTodayCircle = False
        Me.dtDate.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDate.DisplayFormat.NullText = "__/__/__"
        Me.dtDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtDate.EditFormat.EmptyAsNull = False
        Me.dtDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDate.EditFormat.NullText = "__/__/__"
        Me.dtDate.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.RevertValue
        Me.dtDate.ErrorInfo.ShowErrorMessage = False
        Me.dtDate.Location = New System.Drawing.Point(481, 59)
        Me.dtDate.Margin = New System.Windows.Forms.Padding(4)
        Me.dtDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False), New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True), New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True)})
        Me.dtDate.Size = New System.Drawing.Size(92, 20)
        Me.dtDate.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(407, 92)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.Value = "Exam Time:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(407, 62)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Size = New System.Drawing.Size(72, 13)
        Me.Label3.Value = "Exam Date:"
        '
        'lblHeader
        '
        Me.lblHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeader.Size = New System.Drawing.Size(864, 24)
        Me.lblHeader.Value = "Physical Exam"
        '
        'cmdDiag
        '
        Me.cmdDiag.Location = New System.Drawing.Point(252, 71)
        Me.cmdDiag.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDiag.TabIndex = 3
        '
        'cmdReminders
        '
        Me.cmdReminders.Location = New System.Drawing.Point(1063, 186)
        Me.cmdReminders.Margin = New System.Windows.Forms.Padding(4)
        '
        'lblPerformedBy
        '
        Me.lblPerformedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblPerformedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPerformedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerformedBy.ForeColor = System.Drawing.Color.Navy
        Me.lblPerformedBy.Location = New System.Drawing.Point(399, 154)
        Me.lblPerformedBy.Name = "lblPerformedBy"
        Me.lblPerformedBy.Size = New System.Drawing.Size(219, 21)
        Me.lblPerformedBy.TabIndex = 142
        Me.lblPerformedBy.Tag = Nothing
        Me.lblPerformedBy.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblPerformedBy.Value = "Dr. Pat Example"
        Me.lblPerformedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.AutoSize = True
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(365, 134)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(86, 13)
        Me.IsoLabel4.TabIndex = 141
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Performed By:"
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdFind
        '
        Me.cmdFind.Image = CType(resources.GetObject("cmdFind.Image"), System.Drawing.Image)
        Me.cmdFind.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFind.Location = New System.Drawing.Point(565, 129)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(24, 23)
        Me.cmdFind.TabIndex = 3
        Me.cmdFind.UseVisualStyleBackColor = True
        Me.cmdFind.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPerformedBy
        '
        Me.txtPerformedBy.BackColor = System.Drawing.Color.Cyan
        Me.txtPerformedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPerformedBy.EmptyAsNull = True
        Me.txtPerformedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPerformedBy.Location = New System.Drawing.Point(453, 131)
        Me.txtPerformedBy.Name = "txtPerformedBy"
        Me.txtPerformedBy.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPerformedBy.Size = New System.Drawing.Size(110, 18)
        Me.txtPerformedBy.TabIndex = 2
        Me.txtPerformedBy.Tag = Nothing
        Me.txtPerformedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tcPhysicalExam
        '
        Me.tcPhysicalExam.Controls.Add(Me.tpHeadandNeck)
        Me.tcPhysicalExam.Controls.Add(Me.tpChesandAbd)
        Me.tcPhysicalExam.Controls.Add(Me.tpExtremities)
        Me.tcPhysicalExam.Controls.Add(Me.tpNeuro)
        Me.tcPhysicalExam.Controls.Add(Me.tpComments)
        Me.tcPhysicalExam.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcPhysicalExam.HotTrack = True
        Me.tcPhysicalExam.Indent = 2
        Me.tcPhysicalExam.Location = New System.Drawing.Point(12, 201)
        Me.tcPhysicalExam.Name = "tcPhysicalExam"
        Me.tcPhysicalExam.Padding = New System.Drawing.Point(6, 1)
        Me.tcPhysicalExam.SelectedTabBold = True
        Me.tcPhysicalExam.Size = New System.Drawing.Size(984, 316)
        Me.tcPhysicalExam.TabAreaSpacing = 1
        Me.tcPhysicalExam.TabIndex = 143
        Me.tcPhysicalExam.TabLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tcPhysicalExam.TabsCanFocus = False
        Me.tcPhysicalExam.TabsSpacing = 2
        Me.tcPhysicalExam.TabStyle = C1.Win.C1Command.TabStyleEnum.Office
        Me.tcPhysicalExam.VisualStyle = CType(13, C1.Win.C1Command.VisualStyle)
        Me.tcPhysicalExam.VisualStyleBase = CType(13, C1.Win.C1Command.VisualStyle)
        '
        'tpHeadandNeck
        '
        Me.tpHeadandNeck.Controls.Add(Me.cmdNeck)
        Me.tpHeadandNeck.Controls.Add(Me.IsoLabel6)
        Me.tpHeadandNeck.Controls.Add(Me.cmbNeck)
        Me.tpHeadandNeck.Controls.Add(Me.cmdOropharynx)
        Me.tpHeadandNeck.Controls.Add(Me.IsoLabel5)
        Me.tpHeadandNeck.Controls.Add(Me.cmbOropharynx)
        Me.tpHeadandNeck.Controls.Add(Me.cmdNose)
        Me.tpHeadandNeck.Controls.Add(Me.IsoLabel3)
        Me.tpHeadandNeck.Controls.Add(Me.cmbNose)
        Me.tpHeadandNeck.Controls.Add(Me.cmdEars)
        Me.tpHeadandNeck.Controls.Add(Me.IsoLabel2)
        Me.tpHeadandNeck.Controls.Add(Me.cmbEars)
        Me.tpHeadandNeck.Controls.Add(Me.cmdEyes)
        Me.tpHeadandNeck.Controls.Add(Me.IsoLabel1)
        Me.tpHeadandNeck.Controls.Add(Me.cmbEyes)
        Me.tpHeadandNeck.Controls.Add(Me.cmdHead)
        Me.tpHeadandNeck.Controls.Add(Me.Label10)
        Me.tpHeadandNeck.Controls.Add(Me.cmbHead)
        Me.tpHeadandNeck.Location = New System.Drawing.Point(2, 23)
        Me.tpHeadandNeck.Name = "tpHeadandNeck"
        Me.tpHeadandNeck.Padding = New System.Windows.Forms.Padding(3)
        Me.tpHeadandNeck.Size = New System.Drawing.Size(978, 289)
        Me.tpHeadandNeck.TabIndex = 4
        Me.tpHeadandNeck.Text = "Head and Neck"
        '
        'cmdNeck
        '
        Me.cmdNeck.Image = CType(resources.GetObject("cmdNeck.Image"), System.Drawing.Image)
        Me.cmdNeck.Location = New System.Drawing.Point(944, 245)
        Me.cmdNeck.Name = "cmdNeck"
        Me.cmdNeck.Size = New System.Drawing.Size(28, 23)
        Me.cmdNeck.TabIndex = 38
        Me.cmdNeck.UseVisualStyleBackColor = True
        Me.cmdNeck.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNeck.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel6
        '
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(39, 249)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(79, 15)
        Me.IsoLabel6.TabIndex = 154
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel6.Value = "NECK:"
        Me.IsoLabel6.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbNeck
        '
        Me.cmbNeck.AllowSpinLoop = False
        Me.cmbNeck.BackColor = System.Drawing.Color.White
        Me.cmbNeck.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbNeck.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbNeck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNeck.GapHeight = 0
        Me.cmbNeck.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbNeck.ItemsDisplayMember = ""
        Me.cmbNeck.ItemsValueMember = ""
        Me.cmbNeck.Location = New System.Drawing.Point(120, 248)
        Me.cmbNeck.MaxLength = 185
        Me.cmbNeck.Name = "cmbNeck"
        Me.cmbNeck.Size = New System.Drawing.Size(818, 18)
        Me.cmbNeck.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNeck.TabIndex = 9
        Me.cmbNeck.Tag = Nothing
        Me.cmbNeck.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdOropharynx
        '
        Me.cmdOropharynx.Image = CType(resources.GetObject("cmdOropharynx.Image"), System.Drawing.Image)
        Me.cmdOropharynx.Location = New System.Drawing.Point(944, 202)
        Me.cmdOropharynx.Name = "cmdOropharynx"
        Me.cmdOropharynx.Size = New System.Drawing.Size(28, 23)
        Me.cmdOropharynx.TabIndex = 37
        Me.cmdOropharynx.UseVisualStyleBackColor = True
        Me.cmdOropharynx.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdOropharynx.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel5
        '
        Me.IsoLabel5.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel5.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel5.Location = New System.Drawing.Point(20, 206)
        Me.IsoLabel5.Name = "IsoLabel5"
        Me.IsoLabel5.Size = New System.Drawing.Size(98, 15)
        Me.IsoLabel5.TabIndex = 151
        Me.IsoLabel5.Tag = Nothing
        Me.IsoLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel5.Value = "OROPHARYNX:"
        Me.IsoLabel5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbOropharynx
        '
        Me.cmbOropharynx.AllowSpinLoop = False
        Me.cmbOropharynx.BackColor = System.Drawing.Color.White
        Me.cmbOropharynx.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbOropharynx.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbOropharynx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOropharynx.GapHeight = 0
        Me.cmbOropharynx.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbOropharynx.ItemsDisplayMember = ""
        Me.cmbOropharynx.ItemsValueMember = ""
        Me.cmbOropharynx.Location = New System.Drawing.Point(120, 205)
        Me.cmbOropharynx.MaxLength = 185
        Me.cmbOropharynx.Name = "cmbOropharynx"
        Me.cmbOropharynx.Size = New System.Drawing.Size(818, 18)
        Me.cmbOropharynx.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbOropharynx.TabIndex = 8
        Me.cmbOropharynx.Tag = Nothing
        Me.cmbOropharynx.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNose
        '
        Me.cmdNose.Image = CType(resources.GetObject("cmdNose.Image"), System.Drawing.Image)
        Me.cmdNose.Location = New System.Drawing.Point(944, 159)
        Me.cmdNose.Name = "cmdNose"
        Me.cmdNose.Size = New System.Drawing.Size(28, 23)
        Me.cmdNose.TabIndex = 36
        Me.cmdNose.UseVisualStyleBackColor = True
        Me.cmdNose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(39, 163)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(79, 15)
        Me.IsoLabel3.TabIndex = 148
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "NOSE:"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbNose
        '
        Me.cmbNose.AllowSpinLoop = False
        Me.cmbNose.BackColor = System.Drawing.Color.White
        Me.cmbNose.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbNose.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbNose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNose.GapHeight = 0
        Me.cmbNose.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbNose.ItemsDisplayMember = ""
        Me.cmbNose.ItemsValueMember = ""
        Me.cmbNose.Location = New System.Drawing.Point(120, 162)
        Me.cmbNose.MaxLength = 185
        Me.cmbNose.Name = "cmbNose"
        Me.cmbNose.Size = New System.Drawing.Size(818, 18)
        Me.cmbNose.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbNose.TabIndex = 7
        Me.cmbNose.Tag = Nothing
        Me.cmbNose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdEars
        '
        Me.cmdEars.Image = CType(resources.GetObject("cmdEars.Image"), System.Drawing.Image)
        Me.cmdEars.Location = New System.Drawing.Point(944, 116)
        Me.cmdEars.Name = "cmdEars"
        Me.cmdEars.Size = New System.Drawing.Size(28, 23)
        Me.cmdEars.TabIndex = 35
        Me.cmdEars.UseVisualStyleBackColor = True
        Me.cmdEars.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEars.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(39, 120)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(79, 15)
        Me.IsoLabel2.TabIndex = 145
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel2.Value = "EARS:"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbEars
        '
        Me.cmbEars.AllowSpinLoop = False
        Me.cmbEars.BackColor = System.Drawing.Color.White
        Me.cmbEars.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbEars.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbEars.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEars.GapHeight = 0
        Me.cmbEars.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbEars.ItemsDisplayMember = ""
        Me.cmbEars.ItemsValueMember = ""
        Me.cmbEars.Location = New System.Drawing.Point(120, 119)
        Me.cmbEars.MaxLength = 185
        Me.cmbEars.Name = "cmbEars"
        Me.cmbEars.Size = New System.Drawing.Size(818, 18)
        Me.cmbEars.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEars.TabIndex = 6
        Me.cmbEars.Tag = Nothing
        Me.cmbEars.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdEyes
        '
        Me.cmdEyes.Image = CType(resources.GetObject("cmdEyes.Image"), System.Drawing.Image)
        Me.cmdEyes.Location = New System.Drawing.Point(944, 73)
        Me.cmdEyes.Name = "cmdEyes"
        Me.cmdEyes.Size = New System.Drawing.Size(28, 23)
        Me.cmdEyes.TabIndex = 34
        Me.cmdEyes.UseVisualStyleBackColor = True
        Me.cmdEyes.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEyes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(39, 77)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(79, 15)
        Me.IsoLabel1.TabIndex = 142
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "EYES:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbEyes
        '
        Me.cmbEyes.AllowSpinLoop = False
        Me.cmbEyes.BackColor = System.Drawing.Color.White
        Me.cmbEyes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbEyes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbEyes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEyes.GapHeight = 0
        Me.cmbEyes.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbEyes.ItemsDisplayMember = ""
        Me.cmbEyes.ItemsValueMember = ""
        Me.cmbEyes.Location = New System.Drawing.Point(120, 76)
        Me.cmbEyes.MaxLength = 185
        Me.cmbEyes.Name = "cmbEyes"
        Me.cmbEyes.Size = New System.Drawing.Size(818, 18)
        Me.cmbEyes.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbEyes.TabIndex = 5
        Me.cmbEyes.Tag = Nothing
        Me.cmbEyes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHead
        '
        Me.cmdHead.Image = CType(resources.GetObject("cmdHead.Image"), System.Drawing.Image)
        Me.cmdHead.Location = New System.Drawing.Point(944, 30)
        Me.cmdHead.Name = "cmdHead"
        Me.cmdHead.Size = New System.Drawing.Size(28, 23)
        Me.cmdHead.TabIndex = 33
        Me.cmdHead.UseVisualStyleBackColor = True
        Me.cmdHead.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHead.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(39, 34)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 15)
        Me.Label10.TabIndex = 103
        Me.Label10.Tag = Nothing
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Value = "HEAD:"
        Me.Label10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbHead
        '
        Me.cmbHead.AllowSpinLoop = False
        Me.cmbHead.BackColor = System.Drawing.Color.White
        Me.cmbHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbHead.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHead.GapHeight = 0
        Me.cmbHead.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbHead.ItemsDisplayMember = ""
        Me.cmbHead.ItemsValueMember = ""
        Me.cmbHead.Location = New System.Drawing.Point(120, 33)
        Me.cmbHead.MaxLength = 185
        Me.cmbHead.Name = "cmbHead"
        Me.cmbHead.Size = New System.Drawing.Size(818, 18)
        Me.cmbHead.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHead.TabIndex = 4
        Me.cmbHead.Tag = Nothing
        Me.cmbHead.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tpChesandAbd
        '
        Me.tpChesandAbd.Controls.Add(Me.cmdAnus)
        Me.tpChesandAbd.Controls.Add(Me.IsoLabel7)
        Me.tpChesandAbd.Controls.Add(Me.cmbAnus)
        Me.tpChesandAbd.Controls.Add(Me.cmdHips)
        Me.tpChesandAbd.Controls.Add(Me.IsoLabel8)
        Me.tpChesandAbd.Controls.Add(Me.cmbHips)
        Me.tpChesandAbd.Controls.Add(Me.cmdGenitalia)
        Me.tpChesandAbd.Controls.Add(Me.IsoLabel9)
        Me.tpChesandAbd.Controls.Add(Me.cmbGenitalia)
        Me.tpChesandAbd.Controls.Add(Me.cmdAbdomen)
        Me.tpChesandAbd.Controls.Add(Me.IsoLabel10)
        Me.tpChesandAbd.Controls.Add(Me.cmbAbdomen)
        Me.tpChesandAbd.Controls.Add(Me.cmdHeart)
        Me.tpChesandAbd.Controls.Add(Me.IsoLabel11)
        Me.tpChesandAbd.Controls.Add(Me.cmbHeart)
        Me.tpChesandAbd.Controls.Add(Me.cmdChest)
        Me.tpChesandAbd.Controls.Add(Me.IsoLabel12)
        Me.tpChesandAbd.Controls.Add(Me.cmbChest)
        Me.tpChesandAbd.Location = New System.Drawing.Point(2, 23)
        Me.tpChesandAbd.Name = "tpChesandAbd"
        Me.tpChesandAbd.Padding = New System.Windows.Forms.Padding(3)
        Me.tpChesandAbd.Size = New System.Drawing.Size(978, 289)
        Me.tpChesandAbd.TabIndex = 0
        Me.tpChesandAbd.Text = "Chest and Abdomen"
        '
        'cmdAnus
        '
        Me.cmdAnus.Image = CType(resources.GetObject("cmdAnus.Image"), System.Drawing.Image)
        Me.cmdAnus.Location = New System.Drawing.Point(944, 245)
        Me.cmdAnus.Name = "cmdAnus"
        Me.cmdAnus.Size = New System.Drawing.Size(28, 23)
        Me.cmdAnus.TabIndex = 44
        Me.cmdAnus.UseVisualStyleBackColor = True
        Me.cmdAnus.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdAnus.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel7
        '
        Me.IsoLabel7.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel7.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel7.Location = New System.Drawing.Point(41, 249)
        Me.IsoLabel7.Name = "IsoLabel7"
        Me.IsoLabel7.Size = New System.Drawing.Size(79, 15)
        Me.IsoLabel7.TabIndex = 172
        Me.IsoLabel7.Tag = Nothing
        Me.IsoLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel7.Value = "ANUS:"
        Me.IsoLabel7.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel7.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbAnus
        '
        Me.cmbAnus.AllowSpinLoop = False
        Me.cmbAnus.BackColor = System.Drawing.Color.White
        Me.cmbAnus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbAnus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbAnus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAnus.GapHeight = 0
        Me.cmbAnus.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbAnus.ItemsDisplayMember = ""
        Me.cmbAnus.ItemsValueMember = ""
        Me.cmbAnus.Location = New System.Drawing.Point(120, 248)
        Me.cmbAnus.MaxLength = 185
        Me.cmbAnus.Name = "cmbAnus"
        Me.cmbAnus.Size = New System.Drawing.Size(818, 18)
        Me.cmbAnus.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAnus.TabIndex = 15
        Me.cmbAnus.Tag = Nothing
        Me.cmbAnus.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHips
        '
        Me.cmdHips.Image = CType(resources.GetObject("cmdHips.Image"), System.Drawing.Image)
        Me.cmdHips.Location = New System.Drawing.Point(944, 202)
        Me.cmdHips.Name = "cmdHips"
        Me.cmdHips.Size = New System.Drawing.Size(28, 23)
        Me.cmdHips.TabIndex = 43
        Me.cmdHips.UseVisualStyleBackColor = True
        Me.cmdHips.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHips.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel8
        '
        Me.IsoLabel8.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel8.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel8.Location = New System.Drawing.Point(55, 206)
        Me.IsoLabel8.Name = "IsoLabel8"
        Me.IsoLabel8.Size = New System.Drawing.Size(65, 15)
        Me.IsoLabel8.TabIndex = 169
        Me.IsoLabel8.Tag = Nothing
        Me.IsoLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel8.Value = "HIPS:"
        Me.IsoLabel8.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel8.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbHips
        '
        Me.cmbHips.AllowSpinLoop = False
        Me.cmbHips.BackColor = System.Drawing.Color.White
        Me.cmbHips.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbHips.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbHips.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHips.GapHeight = 0
        Me.cmbHips.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbHips.ItemsDisplayMember = ""
        Me.cmbHips.ItemsValueMember = ""
        Me.cmbHips.Location = New System.Drawing.Point(120, 205)
        Me.cmbHips.MaxLength = 185
        Me.cmbHips.Name = "cmbHips"
        Me.cmbHips.Size = New System.Drawing.Size(818, 18)
        Me.cmbHips.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHips.TabIndex = 14
        Me.cmbHips.Tag = Nothing
        Me.cmbHips.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdGenitalia
        '
        Me.cmdGenitalia.Image = CType(resources.GetObject("cmdGenitalia.Image"), System.Drawing.Image)
        Me.cmdGenitalia.Location = New System.Drawing.Point(944, 159)
        Me.cmdGenitalia.Name = "cmdGenitalia"
        Me.cmdGenitalia.Size = New System.Drawing.Size(28, 23)
        Me.cmdGenitalia.TabIndex = 42
        Me.cmdGenitalia.UseVisualStyleBackColor = True
        Me.cmdGenitalia.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdGenitalia.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel9
        '
        Me.IsoLabel9.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel9.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel9.Location = New System.Drawing.Point(41, 163)
        Me.IsoLabel9.Name = "IsoLabel9"
        Me.IsoLabel9.Size = New System.Drawing.Size(79, 15)
        Me.IsoLabel9.TabIndex = 166
        Me.IsoLabel9.Tag = Nothing
        Me.IsoLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel9.Value = "GENITALIA:"
        Me.IsoLabel9.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel9.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbGenitalia
        '
        Me.cmbGenitalia.AllowSpinLoop = False
        Me.cmbGenitalia.BackColor = System.Drawing.Color.White
        Me.cmbGenitalia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbGenitalia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbGenitalia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGenitalia.GapHeight = 0
        Me.cmbGenitalia.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbGenitalia.ItemsDisplayMember = ""
        Me.cmbGenitalia.ItemsValueMember = ""
        Me.cmbGenitalia.Location = New System.Drawing.Point(120, 162)
        Me.cmbGenitalia.MaxLength = 185
        Me.cmbGenitalia.Name = "cmbGenitalia"
        Me.cmbGenitalia.Size = New System.Drawing.Size(818, 18)
        Me.cmbGenitalia.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGenitalia.TabIndex = 13
        Me.cmbGenitalia.Tag = Nothing
        Me.cmbGenitalia.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdAbdomen
        '
        Me.cmdAbdomen.Image = CType(resources.GetObject("cmdAbdomen.Image"), System.Drawing.Image)
        Me.cmdAbdomen.Location = New System.Drawing.Point(944, 116)
        Me.cmdAbdomen.Name = "cmdAbdomen"
        Me.cmdAbdomen.Size = New System.Drawing.Size(28, 23)
        Me.cmdAbdomen.TabIndex = 41
        Me.cmdAbdomen.UseVisualStyleBackColor = True
        Me.cmdAbdomen.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdAbdomen.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel10
        '
        Me.IsoLabel10.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel10.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel10.Location = New System.Drawing.Point(37, 120)
        Me.IsoLabel10.Name = "IsoLabel10"
        Me.IsoLabel10.Size = New System.Drawing.Size(83, 15)
        Me.IsoLabel10.TabIndex = 163
        Me.IsoLabel10.Tag = Nothing
        Me.IsoLabel10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel10.Value = "ABDOMEN:"
        Me.IsoLabel10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbAbdomen
        '
        Me.cmbAbdomen.AllowSpinLoop = False
        Me.cmbAbdomen.BackColor = System.Drawing.Color.White
        Me.cmbAbdomen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbAbdomen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbAbdomen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAbdomen.GapHeight = 0
        Me.cmbAbdomen.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbAbdomen.ItemsDisplayMember = ""
        Me.cmbAbdomen.ItemsValueMember = ""
        Me.cmbAbdomen.Location = New System.Drawing.Point(120, 119)
        Me.cmbAbdomen.MaxLength = 185
        Me.cmbAbdomen.Name = "cmbAbdomen"
        Me.cmbAbdomen.Size = New System.Drawing.Size(818, 18)
        Me.cmbAbdomen.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbAbdomen.TabIndex = 12
        Me.cmbAbdomen.Tag = Nothing
        Me.cmbAbdomen.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHeart
        '
        Me.cmdHeart.Image = CType(resources.GetObject("cmdHeart.Image"), System.Drawing.Image)
        Me.cmdHeart.Location = New System.Drawing.Point(944, 73)
        Me.cmdHeart.Name = "cmdHeart"
        Me.cmdHeart.Size = New System.Drawing.Size(28, 23)
        Me.cmdHeart.TabIndex = 40
        Me.cmdHeart.UseVisualStyleBackColor = True
        Me.cmdHeart.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHeart.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel11
        '
        Me.IsoLabel11.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel11.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel11.Location = New System.Drawing.Point(41, 77)
        Me.IsoLabel11.Name = "IsoLabel11"
        Me.IsoLabel11.Size = New System.Drawing.Size(79, 15)
        Me.IsoLabel11.TabIndex = 160
        Me.IsoLabel11.Tag = Nothing
        Me.IsoLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel11.Value = "HEART:"
        Me.IsoLabel11.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel11.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbHeart
        '
        Me.cmbHeart.AllowSpinLoop = False
        Me.cmbHeart.BackColor = System.Drawing.Color.White
        Me.cmbHeart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbHeart.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbHeart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHeart.GapHeight = 0
        Me.cmbHeart.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbHeart.ItemsDisplayMember = ""
        Me.cmbHeart.ItemsValueMember = ""
        Me.cmbHeart.Location = New System.Drawing.Point(120, 76)
        Me.cmbHeart.MaxLength = 185
        Me.cmbHeart.Name = "cmbHeart"
        Me.cmbHeart.Size = New System.Drawing.Size(818, 18)
        Me.cmbHeart.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbHeart.TabIndex = 11
        Me.cmbHeart.Tag = Nothing
        Me.cmbHeart.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdChest
        '
        Me.cmdChest.Image = CType(resources.GetObject("cmdChest.Image"), System.Drawing.Image)
        Me.cmdChest.Location = New System.Drawing.Point(944, 30)
        Me.cmdChest.Name = "cmdChest"
        Me.cmdChest.Size = New System.Drawing.Size(28, 23)
        Me.cmdChest.TabIndex = 39
        Me.cmdChest.UseVisualStyleBackColor = True
        Me.cmdChest.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdChest.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel12
        '
        Me.IsoLabel12.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel12.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel12.Location = New System.Drawing.Point(41, 34)
        Me.IsoLabel12.Name = "IsoLabel12"
        Me.IsoLabel12.Size = New System.Drawing.Size(79, 15)
        Me.IsoLabel12.TabIndex = 157
        Me.IsoLabel12.Tag = Nothing
        Me.IsoLabel12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel12.Value = "CHEST:"
        Me.IsoLabel12.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel12.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbChest
        '
        Me.cmbChest.AllowSpinLoop = False
        Me.cmbChest.BackColor = System.Drawing.Color.White
        Me.cmbChest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbChest.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbChest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbChest.GapHeight = 0
        Me.cmbChest.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbChest.ItemsDisplayMember = ""
        Me.cmbChest.ItemsValueMember = ""
        Me.cmbChest.Location = New System.Drawing.Point(120, 33)
        Me.cmbChest.MaxLength = 185
        Me.cmbChest.Name = "cmbChest"
        Me.cmbChest.Size = New System.Drawing.Size(818, 18)
        Me.cmbChest.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbChest.TabIndex = 10
        Me.cmbChest.Tag = Nothing
        Me.cmbChest.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tpExtremities
        '
        Me.tpExtremities.Controls.Add(Me.cmdSkin)
        Me.tpExtremities.Controls.Add(Me.IsoLabel13)
        Me.tpExtremities.Controls.Add(Me.cmbSkin)
        Me.tpExtremities.Controls.Add(Me.cmdExtremities)
        Me.tpExtremities.Controls.Add(Me.IsoLabel14)
        Me.tpExtremities.Controls.Add(Me.cmbExtremities)
        Me.tpExtremities.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpExtremities.Location = New System.Drawing.Point(2, 23)
        Me.tpExtremities.Name = "tpExtremities"
        Me.tpExtremities.Padding = New System.Windows.Forms.Padding(3)
        Me.tpExtremities.Size = New System.Drawing.Size(978, 289)
        Me.tpExtremities.TabIndex = 0
        Me.tpExtremities.Text = "Extremities and Skin"
        '
        'cmdSkin
        '
        Me.cmdSkin.Image = CType(resources.GetObject("cmdSkin.Image"), System.Drawing.Image)
        Me.cmdSkin.Location = New System.Drawing.Point(944, 113)
        Me.cmdSkin.Name = "cmdSkin"
        Me.cmdSkin.Size = New System.Drawing.Size(28, 23)
        Me.cmdSkin.TabIndex = 46
        Me.cmdSkin.UseVisualStyleBackColor = True
        Me.cmdSkin.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSkin.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel13
        '
        Me.IsoLabel13.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel13.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel13.Location = New System.Drawing.Point(41, 117)
        Me.IsoLabel13.Name = "IsoLabel13"
        Me.IsoLabel13.Size = New System.Drawing.Size(79, 15)
        Me.IsoLabel13.TabIndex = 166
        Me.IsoLabel13.Tag = Nothing
        Me.IsoLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel13.Value = "SKIN:"
        Me.IsoLabel13.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel13.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbSkin
        '
        Me.cmbSkin.AllowSpinLoop = False
        Me.cmbSkin.BackColor = System.Drawing.Color.White
        Me.cmbSkin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbSkin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbSkin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSkin.GapHeight = 0
        Me.cmbSkin.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbSkin.ItemsDisplayMember = ""
        Me.cmbSkin.ItemsValueMember = ""
        Me.cmbSkin.Location = New System.Drawing.Point(120, 116)
        Me.cmbSkin.MaxLength = 185
        Me.cmbSkin.Name = "cmbSkin"
        Me.cmbSkin.Size = New System.Drawing.Size(818, 18)
        Me.cmbSkin.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSkin.TabIndex = 17
        Me.cmbSkin.Tag = Nothing
        Me.cmbSkin.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdExtremities
        '
        Me.cmdExtremities.Image = CType(resources.GetObject("cmdExtremities.Image"), System.Drawing.Image)
        Me.cmdExtremities.Location = New System.Drawing.Point(944, 70)
        Me.cmdExtremities.Name = "cmdExtremities"
        Me.cmdExtremities.Size = New System.Drawing.Size(28, 23)
        Me.cmdExtremities.TabIndex = 45
        Me.cmdExtremities.UseVisualStyleBackColor = True
        Me.cmdExtremities.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdExtremities.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel14
        '
        Me.IsoLabel14.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel14.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel14.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel14.Location = New System.Drawing.Point(23, 74)
        Me.IsoLabel14.Name = "IsoLabel14"
        Me.IsoLabel14.Size = New System.Drawing.Size(97, 15)
        Me.IsoLabel14.TabIndex = 163
        Me.IsoLabel14.Tag = Nothing
        Me.IsoLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel14.Value = "EXTREMITIES:"
        Me.IsoLabel14.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel14.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbExtremities
        '
        Me.cmbExtremities.AllowSpinLoop = False
        Me.cmbExtremities.BackColor = System.Drawing.Color.White
        Me.cmbExtremities.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbExtremities.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbExtremities.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbExtremities.GapHeight = 0
        Me.cmbExtremities.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbExtremities.ItemsDisplayMember = ""
        Me.cmbExtremities.ItemsValueMember = ""
        Me.cmbExtremities.Location = New System.Drawing.Point(120, 73)
        Me.cmbExtremities.MaxLength = 185
        Me.cmbExtremities.Name = "cmbExtremities"
        Me.cmbExtremities.Size = New System.Drawing.Size(818, 18)
        Me.cmbExtremities.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbExtremities.TabIndex = 16
        Me.cmbExtremities.Tag = Nothing
        Me.cmbExtremities.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tpNeuro
        '
        Me.tpNeuro.Controls.Add(Me.cmdGeneral)
        Me.tpNeuro.Controls.Add(Me.IsoLabel15)
        Me.tpNeuro.Controls.Add(Me.cmbGeneral)
        Me.tpNeuro.Controls.Add(Me.cmdReflexes)
        Me.tpNeuro.Controls.Add(Me.IsoLabel16)
        Me.tpNeuro.Controls.Add(Me.cmbReflexes)
        Me.tpNeuro.Controls.Add(Me.cmdSuckSwallow)
        Me.tpNeuro.Controls.Add(Me.IsoLabel17)
        Me.tpNeuro.Controls.Add(Me.cmbSuckSwallow)
        Me.tpNeuro.Controls.Add(Me.cmdToneActivity)
        Me.tpNeuro.Controls.Add(Me.IsoLabel18)
        Me.tpNeuro.Controls.Add(Me.cmbToneActivity)
        Me.tpNeuro.Controls.Add(Me.cmdBackSpine)
        Me.tpNeuro.Controls.Add(Me.IsoLabel19)
        Me.tpNeuro.Controls.Add(Me.cmbBackSpine)
        Me.tpNeuro.Location = New System.Drawing.Point(2, 23)
        Me.tpNeuro.Name = "tpNeuro"
        Me.tpNeuro.Padding = New System.Windows.Forms.Padding(3)
        Me.tpNeuro.Size = New System.Drawing.Size(978, 289)
        Me.tpNeuro.TabIndex = 0
        Me.tpNeuro.Text = "Neuro"
        '
        'cmdGeneral
        '
        Me.cmdGeneral.Image = CType(resources.GetObject("cmdGeneral.Image"), System.Drawing.Image)
        Me.cmdGeneral.Location = New System.Drawing.Point(944, 212)
        Me.cmdGeneral.Name = "cmdGeneral"
        Me.cmdGeneral.Size = New System.Drawing.Size(28, 23)
        Me.cmdGeneral.TabIndex = 51
        Me.cmdGeneral.UseVisualStyleBackColor = True
        Me.cmdGeneral.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdGeneral.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel15
        '
        Me.IsoLabel15.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel15.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel15.Location = New System.Drawing.Point(41, 216)
        Me.IsoLabel15.Name = "IsoLabel15"
        Me.IsoLabel15.Size = New System.Drawing.Size(78, 15)
        Me.IsoLabel15.TabIndex = 184
        Me.IsoLabel15.Tag = Nothing
        Me.IsoLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel15.Value = "GENERAL:"
        Me.IsoLabel15.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel15.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbGeneral
        '
        Me.cmbGeneral.AllowSpinLoop = False
        Me.cmbGeneral.BackColor = System.Drawing.Color.White
        Me.cmbGeneral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbGeneral.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGeneral.GapHeight = 0
        Me.cmbGeneral.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbGeneral.ItemsDisplayMember = ""
        Me.cmbGeneral.ItemsValueMember = ""
        Me.cmbGeneral.Location = New System.Drawing.Point(120, 215)
        Me.cmbGeneral.MaxLength = 185
        Me.cmbGeneral.Name = "cmbGeneral"
        Me.cmbGeneral.Size = New System.Drawing.Size(818, 18)
        Me.cmbGeneral.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbGeneral.TabIndex = 22
        Me.cmbGeneral.Tag = Nothing
        Me.cmbGeneral.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReflexes
        '
        Me.cmdReflexes.Image = CType(resources.GetObject("cmdReflexes.Image"), System.Drawing.Image)
        Me.cmdReflexes.Location = New System.Drawing.Point(944, 169)
        Me.cmdReflexes.Name = "cmdReflexes"
        Me.cmdReflexes.Size = New System.Drawing.Size(28, 23)
        Me.cmdReflexes.TabIndex = 50
        Me.cmdReflexes.UseVisualStyleBackColor = True
        Me.cmdReflexes.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReflexes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel16
        '
        Me.IsoLabel16.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel16.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel16.Location = New System.Drawing.Point(38, 173)
        Me.IsoLabel16.Name = "IsoLabel16"
        Me.IsoLabel16.Size = New System.Drawing.Size(81, 15)
        Me.IsoLabel16.TabIndex = 181
        Me.IsoLabel16.Tag = Nothing
        Me.IsoLabel16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel16.Value = "REFLEXES:"
        Me.IsoLabel16.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel16.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbReflexes
        '
        Me.cmbReflexes.AllowSpinLoop = False
        Me.cmbReflexes.BackColor = System.Drawing.Color.White
        Me.cmbReflexes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbReflexes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbReflexes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReflexes.GapHeight = 0
        Me.cmbReflexes.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbReflexes.ItemsDisplayMember = ""
        Me.cmbReflexes.ItemsValueMember = ""
        Me.cmbReflexes.Location = New System.Drawing.Point(120, 172)
        Me.cmbReflexes.MaxLength = 185
        Me.cmbReflexes.Name = "cmbReflexes"
        Me.cmbReflexes.Size = New System.Drawing.Size(818, 18)
        Me.cmbReflexes.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReflexes.TabIndex = 21
        Me.cmbReflexes.Tag = Nothing
        Me.cmbReflexes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSuckSwallow
        '
        Me.cmdSuckSwallow.Image = CType(resources.GetObject("cmdSuckSwallow.Image"), System.Drawing.Image)
        Me.cmdSuckSwallow.Location = New System.Drawing.Point(944, 126)
        Me.cmdSuckSwallow.Name = "cmdSuckSwallow"
        Me.cmdSuckSwallow.Size = New System.Drawing.Size(28, 23)
        Me.cmdSuckSwallow.TabIndex = 49
        Me.cmdSuckSwallow.UseVisualStyleBackColor = True
        Me.cmdSuckSwallow.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSuckSwallow.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel17
        '
        Me.IsoLabel17.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel17.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel17.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel17.Location = New System.Drawing.Point(3, 130)
        Me.IsoLabel17.Name = "IsoLabel17"
        Me.IsoLabel17.Size = New System.Drawing.Size(116, 15)
        Me.IsoLabel17.TabIndex = 178
        Me.IsoLabel17.Tag = Nothing
        Me.IsoLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel17.Value = "SUCK/SWALLOW:"
        Me.IsoLabel17.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel17.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbSuckSwallow
        '
        Me.cmbSuckSwallow.AllowSpinLoop = False
        Me.cmbSuckSwallow.BackColor = System.Drawing.Color.White
        Me.cmbSuckSwallow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbSuckSwallow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbSuckSwallow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSuckSwallow.GapHeight = 0
        Me.cmbSuckSwallow.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbSuckSwallow.ItemsDisplayMember = ""
        Me.cmbSuckSwallow.ItemsValueMember = ""
        Me.cmbSuckSwallow.Location = New System.Drawing.Point(120, 129)
        Me.cmbSuckSwallow.MaxLength = 185
        Me.cmbSuckSwallow.Name = "cmbSuckSwallow"
        Me.cmbSuckSwallow.Size = New System.Drawing.Size(818, 18)
        Me.cmbSuckSwallow.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSuckSwallow.TabIndex = 20
        Me.cmbSuckSwallow.Tag = Nothing
        Me.cmbSuckSwallow.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdToneActivity
        '
        Me.cmdToneActivity.Image = CType(resources.GetObject("cmdToneActivity.Image"), System.Drawing.Image)
        Me.cmdToneActivity.Location = New System.Drawing.Point(944, 83)
        Me.cmdToneActivity.Name = "cmdToneActivity"
        Me.cmdToneActivity.Size = New System.Drawing.Size(28, 23)
        Me.cmdToneActivity.TabIndex = 48
        Me.cmdToneActivity.UseVisualStyleBackColor = True
        Me.cmdToneActivity.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdToneActivity.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel18
        '
        Me.IsoLabel18.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel18.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel18.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel18.Location = New System.Drawing.Point(12, 87)
        Me.IsoLabel18.Name = "IsoLabel18"
        Me.IsoLabel18.Size = New System.Drawing.Size(107, 15)
        Me.IsoLabel18.TabIndex = 175
        Me.IsoLabel18.Tag = Nothing
        Me.IsoLabel18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel18.Value = "TONE/ACTIVITY:"
        Me.IsoLabel18.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel18.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbToneActivity
        '
        Me.cmbToneActivity.AllowSpinLoop = False
        Me.cmbToneActivity.BackColor = System.Drawing.Color.White
        Me.cmbToneActivity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbToneActivity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbToneActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbToneActivity.GapHeight = 0
        Me.cmbToneActivity.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbToneActivity.ItemsDisplayMember = ""
        Me.cmbToneActivity.ItemsValueMember = ""
        Me.cmbToneActivity.Location = New System.Drawing.Point(120, 86)
        Me.cmbToneActivity.MaxLength = 185
        Me.cmbToneActivity.Name = "cmbToneActivity"
        Me.cmbToneActivity.Size = New System.Drawing.Size(818, 18)
        Me.cmbToneActivity.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbToneActivity.TabIndex = 19
        Me.cmbToneActivity.Tag = Nothing
        Me.cmbToneActivity.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdBackSpine
        '
        Me.cmdBackSpine.Image = CType(resources.GetObject("cmdBackSpine.Image"), System.Drawing.Image)
        Me.cmdBackSpine.Location = New System.Drawing.Point(944, 40)
        Me.cmdBackSpine.Name = "cmdBackSpine"
        Me.cmdBackSpine.Size = New System.Drawing.Size(28, 23)
        Me.cmdBackSpine.TabIndex = 47
        Me.cmdBackSpine.UseVisualStyleBackColor = True
        Me.cmdBackSpine.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdBackSpine.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel19
        '
        Me.IsoLabel19.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel19.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel19.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel19.Location = New System.Drawing.Point(26, 44)
        Me.IsoLabel19.Name = "IsoLabel19"
        Me.IsoLabel19.Size = New System.Drawing.Size(93, 15)
        Me.IsoLabel19.TabIndex = 172
        Me.IsoLabel19.Tag = Nothing
        Me.IsoLabel19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel19.Value = "BACK/SPINE:"
        Me.IsoLabel19.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel19.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmbBackSpine
        '
        Me.cmbBackSpine.AllowSpinLoop = False
        Me.cmbBackSpine.BackColor = System.Drawing.Color.White
        Me.cmbBackSpine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbBackSpine.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cmbBackSpine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBackSpine.GapHeight = 0
        Me.cmbBackSpine.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbBackSpine.ItemsDisplayMember = ""
        Me.cmbBackSpine.ItemsValueMember = ""
        Me.cmbBackSpine.Location = New System.Drawing.Point(120, 43)
        Me.cmbBackSpine.MaxLength = 185
        Me.cmbBackSpine.Name = "cmbBackSpine"
        Me.cmbBackSpine.Size = New System.Drawing.Size(818, 18)
        Me.cmbBackSpine.Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBackSpine.TabIndex = 18
        Me.cmbBackSpine.Tag = Nothing
        Me.cmbBackSpine.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tpComments
        '
        Me.tpComments.Controls.Add(Me.txtComments)
        Me.tpComments.Location = New System.Drawing.Point(2, 23)
        Me.tpComments.Name = "tpComments"
        Me.tpComments.Padding = New System.Windows.Forms.Padding(3)
        Me.tpComments.Size = New System.Drawing.Size(978, 289)
        Me.tpComments.TabIndex = 2
        Me.tpComments.Text = "Comments"
        '
        'txtComments
        '
        Me.txtComments.BackColor = System.Drawing.Color.White
        Me.txtComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComments.Location = New System.Drawing.Point(20, 16)
        Me.txtComments.Multiline = True
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtComments.Size = New System.Drawing.Size(937, 256)
        Me.txtComments.TabIndex = 23
        Me.txtComments.Tag = Nothing
        Me.txtComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCopyToNew
        '
        Me.cmdCopyToNew.Location = New System.Drawing.Point(206, 561)
        Me.cmdCopyToNew.Name = "cmdCopyToNew"
        Me.cmdCopyToNew.Size = New System.Drawing.Size(78, 23)
        Me.cmdCopyToNew.TabIndex = 26
        Me.cmdCopyToNew.Text = "Copy to New"
        Me.cmdCopyToNew.UseVisualStyleBackColor = True
        Me.cmdCopyToNew.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCopyToNew.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmPhysicalExam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.BackgroundImage = My.Resources.Resources.Notes_BG_with_Top_Bar
        Me.ClientSize = New System.Drawing.Size(1008, 595)
        Me.Controls.Add(Me.cmdCopyToNew)
        Me.Controls.Add(Me.tcPhysicalExam)
        Me.Controls.Add(Me.lblPerformedBy)
        Me.Controls.Add(Me.IsoLabel4)
        Me.Controls.Add(Me.cmdFind)
        Me.Controls.Add(Me.txtPerformedBy)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "frmPhysicalExam"
        Me.Text = "Physical Exam"
        Me.Controls.SetChildIndex(Me.txtPerformedBy, 0)
        Me.Controls.SetChildIndex(Me.cmdFind, 0)
        Me.Controls.SetChildIndex(Me.IsoLabel4, 0)
        Me.Controls.SetChildIndex(Me.lblPerformedBy, 0)
        Me.Controls.SetChildIndex(Me.tcPhysicalExam, 0)
        Me.Controls.SetChildIndex(Me.cmdHelp, 0)
        Me.Controls.SetChildIndex(Me.lblUpdatedByLbl, 0)
        Me.Controls.SetChildIndex(Me.lblUpdatedOnLbl, 0)
        Me.Controls.SetChildIndex(Me.lblUpdatedBy, 0)
        Me.Controls.SetChildIndex(Me.lblUpdatedOn, 0)
        Me.Controls.SetChildIndex(Me.cmdNew, 0)
        Me.Controls.SetChildIndex(Me.cmdSaveAndClose, 0)
        Me.Controls.SetChildIndex(Me.cmdCancel, 0)
        Me.Controls.SetChildIndex(Me.cmdClose, 0)
        Me.Controls.SetChildIndex(Me.cmdSave, 0)
        Me.Controls.SetChildIndex(Me.cmdDelete, 0)
        Me.Controls.SetChildIndex(Me.cmdEdit, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.dtDate, 0)
        Me.Controls.SetChildIndex(Me.tmStartTime, 0)
        Me.Controls.SetChildIndex(Me.cmdNext, 0)
        Me.Controls.SetChildIndex(Me.cmdPrevious, 0)
        Me.Controls.SetChildIndex(Me.lblHeader, 0)
        Me.Controls.SetChildIndex(Me.cmdReminders, 0)
        Me.Controls.SetChildIndex(Me.cmdDiag, 0)
        Me.Controls.SetChildIndex(Me.cmdCopyToNew, 0)
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrevious, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDiag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReminders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPerformedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdFind, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPerformedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcPhysicalExam, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcPhysicalExam.ResumeLayout(False)
        Me.tpHeadandNeck.ResumeLayout(False)
        CType(Me.cmdNeck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNeck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOropharynx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbOropharynx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbNose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEars, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEars, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEyes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbEyes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHead, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHead, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpChesandAbd.ResumeLayout(False)
        CType(Me.cmdAnus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAnus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHips, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHips, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdGenitalia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbGenitalia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAbdomen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAbdomen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHeart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHeart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdChest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbChest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpExtremities.ResumeLayout(False)
        CType(Me.cmdSkin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSkin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdExtremities, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbExtremities, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpNeuro.ResumeLayout(False)
        CType(Me.cmdGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReflexes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbReflexes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSuckSwallow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSuckSwallow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdToneActivity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbToneActivity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdBackSpine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbBackSpine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpComments.ResumeLayout(False)
        CType(Me.txtComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCopyToNew, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
