Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoteLineCodes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNoteLineCodes))
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdApply = New Garvefen.ISOButton()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.cmdOK = New Garvefen.ISOButton()
        Me.lblUpdatedOn = New Garvefen.ISOLabel()
        Me.lblUpdatedBy = New Garvefen.ISOLabel()
        Me.lblUpdatedOnPrompt = New Garvefen.ISOLabel()
        Me.lblUpdatedByPrompt = New Garvefen.ISOLabel()
        Me.cmdDelete = New Garvefen.ISOButton()
        Me.cmdAddNew = New Garvefen.ISOButton()
        Me.tcMain = New Garvefen.ISOTabControl()
        Me.tpBasic = New Garvefen.ISOTabPage()
        Me.cmdViewHelpText = New Garvefen.ISOButton()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.chkPrintProblemNumber = New Garvefen.ISOCheckbox()
        Me.txtNoteLineDescription = New Garvefen.ISOTextBox()
        Me.Label5 = New Garvefen.ISOLabel()
        Me.txtNoteLineCodeID = New Garvefen.ISOTextBox()
        Me.Label2 = New Garvefen.ISOLabel()
        Me.txtSortSeq = New Garvefen.NNM.ISONumericTextBox()
        Me.tpOtherClassifications = New Garvefen.ISOTabPage()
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
        Me.tpJobCatAuth = New Garvefen.ISOTabPage()
        Me.cmdDeselectAll = New Garvefen.ISOButton()
        Me.cmdSelectAll = New Garvefen.ISOButton()
        Me.grdJobCategories = New Garvefen.ISOGrid()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdApply, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOnPrompt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedByPrompt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAddNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.tpBasic.SuspendLayout()
        CType(Me.cmdViewHelpText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrintProblemNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoteLineDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNoteLineCodeID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSortSeq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOtherClassifications.SuspendLayout()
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
        Me.tpJobCatAuth.SuspendLayout()
        CType(Me.cmdDeselectAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSelectAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdJobCategories, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(608, 446)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 108
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(165, 446)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(70, 23)
        Me.cmdApply.TabIndex = 106
        Me.cmdApply.Text = "Save"
        Me.cmdApply.UseVisualStyleBackColor = True
        Me.cmdApply.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdApply.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(428, 446)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(105, 23)
        Me.cmdCancel.TabIndex = 107
        Me.cmdCancel.Text = "Cancel And Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(317, 446)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(105, 23)
        Me.cmdOK.TabIndex = 105
        Me.cmdOK.Text = "Save and Close"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdOK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(358, 415)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
        Me.lblUpdatedOn.TabIndex = 112
        Me.lblUpdatedOn.Tag = Nothing
        Me.lblUpdatedOn.Value = "date"
        Me.lblUpdatedOn.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedBy
        '
        Me.lblUpdatedBy.AutoSize = True
        Me.lblUpdatedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedBy.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedBy.Location = New System.Drawing.Point(251, 415)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
        Me.lblUpdatedBy.TabIndex = 111
        Me.lblUpdatedBy.Tag = Nothing
        Me.lblUpdatedBy.Value = "userid"
        Me.lblUpdatedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOnPrompt
        '
        Me.lblUpdatedOnPrompt.AutoSize = True
        Me.lblUpdatedOnPrompt.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOnPrompt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOnPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOnPrompt.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedOnPrompt.Location = New System.Drawing.Point(335, 415)
        Me.lblUpdatedOnPrompt.Name = "lblUpdatedOnPrompt"
        Me.lblUpdatedOnPrompt.Size = New System.Drawing.Size(25, 13)
        Me.lblUpdatedOnPrompt.TabIndex = 110
        Me.lblUpdatedOnPrompt.Tag = Nothing
        Me.lblUpdatedOnPrompt.Value = "on:"
        Me.lblUpdatedOnPrompt.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedOnPrompt.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedByPrompt
        '
        Me.lblUpdatedByPrompt.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedByPrompt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedByPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedByPrompt.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedByPrompt.Location = New System.Drawing.Point(57, 415)
        Me.lblUpdatedByPrompt.Name = "lblUpdatedByPrompt"
        Me.lblUpdatedByPrompt.Size = New System.Drawing.Size(195, 13)
        Me.lblUpdatedByPrompt.TabIndex = 109
        Me.lblUpdatedByPrompt.Tag = Nothing
        Me.lblUpdatedByPrompt.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblUpdatedByPrompt.Value = "Last Updated By: "
        Me.lblUpdatedByPrompt.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedByPrompt.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(241, 446)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(70, 23)
        Me.cmdDelete.TabIndex = 113
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdAddNew
        '
        Me.cmdAddNew.Location = New System.Drawing.Point(89, 446)
        Me.cmdAddNew.Name = "cmdAddNew"
        Me.cmdAddNew.Size = New System.Drawing.Size(70, 23)
        Me.cmdAddNew.TabIndex = 114
        Me.cmdAddNew.Text = "New"
        Me.cmdAddNew.UseVisualStyleBackColor = True
        Me.cmdAddNew.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdAddNew.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpBasic)
        Me.tcMain.Controls.Add(Me.tpOtherClassifications)
        Me.tcMain.Controls.Add(Me.tpJobCatAuth)
        Me.tcMain.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tcMain.HotTrack = True
        Me.tcMain.Indent = 2
        Me.tcMain.Location = New System.Drawing.Point(12, 12)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.Padding = New System.Drawing.Point(6, 1)
        Me.tcMain.SelectedTabBold = True
        Me.tcMain.Size = New System.Drawing.Size(617, 382)
        Me.tcMain.TabAreaSpacing = 1
        Me.tcMain.TabIndex = 115
        Me.tcMain.TabLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.tcMain.TabsCanFocus = False
        Me.tcMain.TabsSpacing = 2
        Me.tcMain.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2007
        Me.tcMain.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
        Me.tcMain.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
        '
        'tpBasic
        '
        Me.tpBasic.Controls.Add(Me.cmdViewHelpText)
        Me.tpBasic.Controls.Add(Me.IsoLabel1)
        Me.tpBasic.Controls.Add(Me.chkPrintProblemNumber)
        Me.tpBasic.Controls.Add(Me.txtNoteLineDescription)
        Me.tpBasic.Controls.Add(Me.Label5)
        Me.tpBasic.Controls.Add(Me.txtNoteLineCodeID)
        Me.tpBasic.Controls.Add(Me.Label2)
        Me.tpBasic.Controls.Add(Me.txtSortSeq)
        Me.tpBasic.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tpBasic.Location = New System.Drawing.Point(2, 23)
        Me.tpBasic.Name = "tpBasic"
        Me.tpBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBasic.Size = New System.Drawing.Size(611, 355)
        Me.tpBasic.TabIndex = 0
        Me.tpBasic.Text = "Basic"
        '
        'cmdViewHelpText
        '
        Me.cmdViewHelpText.Location = New System.Drawing.Point(227, 266)
        Me.cmdViewHelpText.Name = "cmdViewHelpText"
        Me.cmdViewHelpText.Size = New System.Drawing.Size(105, 23)
        Me.cmdViewHelpText.TabIndex = 108
        Me.cmdViewHelpText.Text = "View Help Text"
        Me.cmdViewHelpText.UseVisualStyleBackColor = True
        Me.cmdViewHelpText.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewHelpText.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.AutoSize = True
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(126, 205)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(95, 13)
        Me.IsoLabel1.TabIndex = 104
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "Sort Sequence:"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkPrintProblemNumber
        '
        Me.chkPrintProblemNumber.BackColor = System.Drawing.Color.Transparent
        Me.chkPrintProblemNumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkPrintProblemNumber.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrintProblemNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPrintProblemNumber.Location = New System.Drawing.Point(75, 163)
        Me.chkPrintProblemNumber.Name = "chkPrintProblemNumber"
        Me.chkPrintProblemNumber.ReadOnly = False
        Me.chkPrintProblemNumber.Size = New System.Drawing.Size(163, 24)
        Me.chkPrintProblemNumber.TabIndex = 103
        Me.chkPrintProblemNumber.Text = "Print Problem Number"
        Me.chkPrintProblemNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrintProblemNumber.UseVisualStyleBackColor = False
        Me.chkPrintProblemNumber.Value = Nothing
        '
        'txtNoteLineDescription
        '
        Me.txtNoteLineDescription.BackColor = System.Drawing.Color.Cyan
        Me.txtNoteLineDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNoteLineDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoteLineDescription.Location = New System.Drawing.Point(227, 130)
        Me.txtNoteLineDescription.Name = "txtNoteLineDescription"
        Me.txtNoteLineDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNoteLineDescription.Size = New System.Drawing.Size(332, 18)
        Me.txtNoteLineDescription.TabIndex = 100
        Me.txtNoteLineDescription.Tag = Nothing
        Me.txtNoteLineDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(35, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(186, 13)
        Me.Label5.TabIndex = 102
        Me.Label5.Tag = Nothing
        Me.Label5.Value = "Note Outline Topic Description:"
        Me.Label5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtNoteLineCodeID
        '
        Me.txtNoteLineCodeID.BackColor = System.Drawing.Color.Cyan
        Me.txtNoteLineCodeID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNoteLineCodeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoteLineCodeID.Location = New System.Drawing.Point(227, 94)
        Me.txtNoteLineCodeID.Name = "txtNoteLineCodeID"
        Me.txtNoteLineCodeID.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNoteLineCodeID.Size = New System.Drawing.Size(117, 18)
        Me.txtNoteLineCodeID.TabIndex = 99
        Me.txtNoteLineCodeID.Tag = Nothing
        Me.txtNoteLineCodeID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(86, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 13)
        Me.Label2.TabIndex = 101
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Note Outline Topic ID:"
        Me.Label2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtSortSeq
        '
        Me.txtSortSeq.BackColor = System.Drawing.Color.White
        Me.txtSortSeq.DecimalPlaces = 2
        Me.txtSortSeq.FieldBoundTo = Nothing
        Me.txtSortSeq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSortSeq.Location = New System.Drawing.Point(227, 203)
        Me.txtSortSeq.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtSortSeq.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSortSeq.Name = "txtSortSeq"
        Me.txtSortSeq.ReadOnly = False
        Me.txtSortSeq.ShowSpinnerButtons = True
        Me.txtSortSeq.Size = New System.Drawing.Size(84, 18)
        Me.txtSortSeq.TabIndex = 1
        Me.txtSortSeq.Value = resources.GetObject("txtSortSeq.Value")
        '
        'tpOtherClassifications
        '
        Me.tpOtherClassifications.Controls.Add(Me.gbClinicalCategories)
        Me.tpOtherClassifications.Location = New System.Drawing.Point(2, 23)
        Me.tpOtherClassifications.Name = "tpOtherClassifications"
        Me.tpOtherClassifications.Padding = New System.Windows.Forms.Padding(3)
        Me.tpOtherClassifications.Size = New System.Drawing.Size(611, 355)
        Me.tpOtherClassifications.TabIndex = 2
        Me.tpOtherClassifications.Text = "Clinical Categories"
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
        Me.gbClinicalCategories.Location = New System.Drawing.Point(43, 49)
        Me.gbClinicalCategories.Name = "gbClinicalCategories"
        Me.gbClinicalCategories.Size = New System.Drawing.Size(490, 273)
        Me.gbClinicalCategories.TabIndex = 1
        Me.gbClinicalCategories.TabStop = False
        Me.gbClinicalCategories.Text = "Clinical Categories"
        '
        'chkSurgery
        '
        Me.chkSurgery.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkSurgery.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSurgery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSurgery.Location = New System.Drawing.Point(334, 193)
        Me.chkSurgery.Name = "chkSurgery"
        Me.chkSurgery.ReadOnly = False
        Me.chkSurgery.Size = New System.Drawing.Size(130, 24)
        Me.chkSurgery.TabIndex = 19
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
        Me.chkStudies.Location = New System.Drawing.Point(334, 163)
        Me.chkStudies.Name = "chkStudies"
        Me.chkStudies.ReadOnly = False
        Me.chkStudies.Size = New System.Drawing.Size(130, 24)
        Me.chkStudies.TabIndex = 18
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
        Me.chkSocial.Location = New System.Drawing.Point(334, 133)
        Me.chkSocial.Name = "chkSocial"
        Me.chkSocial.ReadOnly = False
        Me.chkSocial.Size = New System.Drawing.Size(130, 24)
        Me.chkSocial.TabIndex = 17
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
        Me.chkRespiratory.Location = New System.Drawing.Point(334, 103)
        Me.chkRespiratory.Name = "chkRespiratory"
        Me.chkRespiratory.ReadOnly = False
        Me.chkRespiratory.Size = New System.Drawing.Size(130, 24)
        Me.chkRespiratory.TabIndex = 16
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
        Me.chkPerinatal.Location = New System.Drawing.Point(334, 73)
        Me.chkPerinatal.Name = "chkPerinatal"
        Me.chkPerinatal.ReadOnly = False
        Me.chkPerinatal.Size = New System.Drawing.Size(130, 24)
        Me.chkPerinatal.TabIndex = 15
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
        Me.chkPainSedation.Location = New System.Drawing.Point(334, 43)
        Me.chkPainSedation.Name = "chkPainSedation"
        Me.chkPainSedation.ReadOnly = False
        Me.chkPainSedation.Size = New System.Drawing.Size(130, 24)
        Me.chkPainSedation.TabIndex = 14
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
        Me.chkOpthamology.Location = New System.Drawing.Point(173, 223)
        Me.chkOpthamology.Name = "chkOpthamology"
        Me.chkOpthamology.ReadOnly = False
        Me.chkOpthamology.Size = New System.Drawing.Size(130, 24)
        Me.chkOpthamology.TabIndex = 13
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
        Me.chkNeurologic.Location = New System.Drawing.Point(173, 193)
        Me.chkNeurologic.Name = "chkNeurologic"
        Me.chkNeurologic.ReadOnly = False
        Me.chkNeurologic.Size = New System.Drawing.Size(130, 24)
        Me.chkNeurologic.TabIndex = 12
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
        Me.chkMusculoSkeletal.Location = New System.Drawing.Point(173, 163)
        Me.chkMusculoSkeletal.Name = "chkMusculoSkeletal"
        Me.chkMusculoSkeletal.ReadOnly = False
        Me.chkMusculoSkeletal.Size = New System.Drawing.Size(130, 24)
        Me.chkMusculoSkeletal.TabIndex = 11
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
        Me.chkMetabolic.Location = New System.Drawing.Point(173, 133)
        Me.chkMetabolic.Name = "chkMetabolic"
        Me.chkMetabolic.ReadOnly = False
        Me.chkMetabolic.Size = New System.Drawing.Size(130, 24)
        Me.chkMetabolic.TabIndex = 10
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
        Me.chkInfection.Location = New System.Drawing.Point(173, 103)
        Me.chkInfection.Name = "chkInfection"
        Me.chkInfection.ReadOnly = False
        Me.chkInfection.Size = New System.Drawing.Size(130, 24)
        Me.chkInfection.TabIndex = 9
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
        Me.chkHematologic.Location = New System.Drawing.Point(173, 73)
        Me.chkHematologic.Name = "chkHematologic"
        Me.chkHematologic.ReadOnly = False
        Me.chkHematologic.Size = New System.Drawing.Size(130, 24)
        Me.chkHematologic.TabIndex = 8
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
        Me.chkGenitoUrinary.Location = New System.Drawing.Point(173, 43)
        Me.chkGenitoUrinary.Name = "chkGenitoUrinary"
        Me.chkGenitoUrinary.ReadOnly = False
        Me.chkGenitoUrinary.Size = New System.Drawing.Size(130, 24)
        Me.chkGenitoUrinary.TabIndex = 7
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
        Me.chkGenetics.Location = New System.Drawing.Point(6, 223)
        Me.chkGenetics.Name = "chkGenetics"
        Me.chkGenetics.ReadOnly = False
        Me.chkGenetics.Size = New System.Drawing.Size(130, 24)
        Me.chkGenetics.TabIndex = 6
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
        Me.chkGeneralHealth.Location = New System.Drawing.Point(6, 193)
        Me.chkGeneralHealth.Name = "chkGeneralHealth"
        Me.chkGeneralHealth.ReadOnly = False
        Me.chkGeneralHealth.Size = New System.Drawing.Size(130, 24)
        Me.chkGeneralHealth.TabIndex = 5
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
        Me.chkGastrointestinal.Location = New System.Drawing.Point(6, 163)
        Me.chkGastrointestinal.Name = "chkGastrointestinal"
        Me.chkGastrointestinal.ReadOnly = False
        Me.chkGastrointestinal.Size = New System.Drawing.Size(130, 24)
        Me.chkGastrointestinal.TabIndex = 4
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
        Me.chkFluidNutrition.Location = New System.Drawing.Point(6, 133)
        Me.chkFluidNutrition.Name = "chkFluidNutrition"
        Me.chkFluidNutrition.ReadOnly = False
        Me.chkFluidNutrition.Size = New System.Drawing.Size(130, 24)
        Me.chkFluidNutrition.TabIndex = 3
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
        Me.chkDischargePlanning.Location = New System.Drawing.Point(6, 103)
        Me.chkDischargePlanning.Name = "chkDischargePlanning"
        Me.chkDischargePlanning.ReadOnly = False
        Me.chkDischargePlanning.Size = New System.Drawing.Size(130, 24)
        Me.chkDischargePlanning.TabIndex = 2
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
        Me.chkDermatologic.Location = New System.Drawing.Point(6, 73)
        Me.chkDermatologic.Name = "chkDermatologic"
        Me.chkDermatologic.ReadOnly = False
        Me.chkDermatologic.Size = New System.Drawing.Size(130, 24)
        Me.chkDermatologic.TabIndex = 1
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
        Me.chkCardiovascular.Location = New System.Drawing.Point(6, 43)
        Me.chkCardiovascular.Name = "chkCardiovascular"
        Me.chkCardiovascular.ReadOnly = False
        Me.chkCardiovascular.Size = New System.Drawing.Size(130, 24)
        Me.chkCardiovascular.TabIndex = 0
        Me.chkCardiovascular.Text = "Cardiovascular"
        Me.chkCardiovascular.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCardiovascular.UseVisualStyleBackColor = False
        Me.chkCardiovascular.Value = Nothing
        '
        'tpJobCatAuth
        '
        Me.tpJobCatAuth.Controls.Add(Me.cmdDeselectAll)
        Me.tpJobCatAuth.Controls.Add(Me.cmdSelectAll)
        Me.tpJobCatAuth.Controls.Add(Me.grdJobCategories)
        Me.tpJobCatAuth.Location = New System.Drawing.Point(2, 23)
        Me.tpJobCatAuth.Name = "tpJobCatAuth"
        Me.tpJobCatAuth.Size = New System.Drawing.Size(611, 355)
        Me.tpJobCatAuth.TabIndex = 3
        Me.tpJobCatAuth.Text = "Job Category Authorizations"
        '
        'cmdDeselectAll
        '
        Me.cmdDeselectAll.Location = New System.Drawing.Point(482, 145)
        Me.cmdDeselectAll.Name = "cmdDeselectAll"
        Me.cmdDeselectAll.Size = New System.Drawing.Size(78, 23)
        Me.cmdDeselectAll.TabIndex = 119
        Me.cmdDeselectAll.Text = "Deselect All"
        Me.cmdDeselectAll.UseVisualStyleBackColor = True
        Me.cmdDeselectAll.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDeselectAll.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(482, 105)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(78, 23)
        Me.cmdSelectAll.TabIndex = 118
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        Me.cmdSelectAll.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSelectAll.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdJobCategories
        '
        Me.grdJobCategories.AllowColMove = False
        Me.grdJobCategories.AllowColSelect = False
        Me.grdJobCategories.AllowFilter = False
        Me.grdJobCategories.AllowRowSelect = False
        Me.grdJobCategories.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdJobCategories.AllowSort = False
        Me.grdJobCategories.AllowUpdateOnBlur = False
        Me.grdJobCategories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdJobCategories.EmptyRows = True
        Me.grdJobCategories.ExtendRightColumn = True
        Me.grdJobCategories.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdJobCategories.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdJobCategories.Images.Add(CType(resources.GetObject("grdJobCategories.Images"), System.Drawing.Image))
        Me.grdJobCategories.Location = New System.Drawing.Point(118, 9)
        Me.grdJobCategories.Name = "grdJobCategories"
        Me.grdJobCategories.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdJobCategories.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdJobCategories.PreviewInfo.ZoomFactor = 75.0R
        Me.grdJobCategories.PrintInfo.PageSettings = CType(resources.GetObject("grdJobCategories.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdJobCategories.RecordSelectors = False
        Me.grdJobCategories.Size = New System.Drawing.Size(322, 343)
        Me.grdJobCategories.SortStr = ""
        Me.grdJobCategories.TabAction = C1.Win.C1TrueDBGrid.TabActionEnum.ColumnNavigation
        Me.grdJobCategories.TabIndex = 117
        Me.grdJobCategories.Text = "C1TrueDBGrid1"
        Me.grdJobCategories.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdJobCategories.PropBag = resources.GetString("grdJobCategories.PropBag")
        '
        'frmNoteLineCodes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(657, 492)
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(Me.cmdAddNew)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.lblUpdatedOnPrompt)
        Me.Controls.Add(Me.lblUpdatedByPrompt)
        Me.Name = "frmNoteLineCodes"
        Me.Text = "Note Outline Topic"
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdApply, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOnPrompt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedByPrompt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAddNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.tpBasic.ResumeLayout(False)
        Me.tpBasic.PerformLayout()
        CType(Me.cmdViewHelpText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrintProblemNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoteLineDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNoteLineCodeID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSortSeq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOtherClassifications.ResumeLayout(False)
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
        Me.tpJobCatAuth.ResumeLayout(False)
        CType(Me.cmdDeselectAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSelectAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdJobCategories, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents cmdHelp As ISOButton
    Protected WithEvents cmdApply As ISOButton
    Protected WithEvents cmdCancel As ISOButton
    Protected WithEvents cmdOK As ISOButton
    Protected WithEvents lblUpdatedOn As ISOLabel
    Protected WithEvents lblUpdatedBy As ISOLabel
    Protected WithEvents lblUpdatedOnPrompt As ISOLabel
    Protected WithEvents lblUpdatedByPrompt As ISOLabel
    Protected WithEvents cmdDelete As ISOButton
    Protected WithEvents cmdAddNew As ISOButton
    Friend WithEvents tcMain As ISOTabControl
    Friend WithEvents tpBasic As ISOTabPage
    Friend WithEvents tpOtherClassifications As ISOTabPage
    Friend WithEvents tpJobCatAuth As ISOTabPage
    Protected WithEvents cmdDeselectAll As ISOButton
    Protected WithEvents cmdSelectAll As ISOButton
    Friend WithEvents grdJobCategories As ISOGrid
    Public WithEvents gbClinicalCategories As System.Windows.Forms.GroupBox
    Friend WithEvents chkCardiovascular As ISOCheckbox
    Friend WithEvents chkDermatologic As ISOCheckbox
    Friend WithEvents chkDischargePlanning As ISOCheckbox
    Friend WithEvents chkFluidNutrition As ISOCheckbox
    Friend WithEvents chkGenetics As ISOCheckbox
    Friend WithEvents chkGeneralHealth As ISOCheckbox
    Friend WithEvents chkGastrointestinal As ISOCheckbox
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
    Public WithEvents txtSortSeq As ISONumericTextBox
    Friend WithEvents txtNoteLineDescription As ISOTextBox
    Protected WithEvents Label5 As ISOLabel
    Friend WithEvents txtNoteLineCodeID As ISOTextBox
    Protected WithEvents Label2 As ISOLabel
    Friend WithEvents chkPrintProblemNumber As ISOCheckbox
    Protected WithEvents IsoLabel1 As ISOLabel
    Protected WithEvents cmdViewHelpText As ISOButton
End Class
End Namespace
