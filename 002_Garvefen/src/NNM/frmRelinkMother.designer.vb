Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelinkMother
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRelinkMother))
        Me.lblPregInfo = New Garvefen.ISOLabel()
        Me.frmMotherInfo = New System.Windows.Forms.GroupBox()
        Me.lblMtData = New Garvefen.ISOLabel()
        Me.lblMotherInfo = New Garvefen.ISOLabel()
        Me.frmInfantData = New System.Windows.Forms.GroupBox()
        Me.lblPtData = New Garvefen.ISOLabel()
        Me.lblPatientInfo = New Garvefen.ISOLabel()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.txtPregList = New Garvefen.ISOTextBox()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.cmdPrevious = New Garvefen.ISOButton()
        Me.cmdNext = New Garvefen.ISOButton()
        Me.frmMotherQuestions = New System.Windows.Forms.GroupBox()
        Me.rbCreateNewMother = New Garvefen.ISORadioButton()
        Me.rbShowAllMoms = New Garvefen.ISORadioButton()
        Me.rbBestGuess = New Garvefen.ISORadioButton()
        Me.lblMotherQuestion = New Garvefen.ISOLabel()
        Me.frmSiblingQuestion = New System.Windows.Forms.GroupBox()
        Me.rbNoAdmit = New Garvefen.ISORadioButton()
        Me.rbYesAdmit = New Garvefen.ISORadioButton()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.frmTwinQuestion = New System.Windows.Forms.GroupBox()
        Me.rbSingle = New Garvefen.ISORadioButton()
        Me.rbTwin = New Garvefen.ISORadioButton()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.frmGrid = New System.Windows.Forms.GroupBox()
        Me.cmdShowPreg = New Garvefen.ISOButton()
        Me.cmdSearch = New Garvefen.ISOButton()
        Me.frmFilters = New System.Windows.Forms.GroupBox()
        Me.txtMRN = New Garvefen.ISOTextBox()
        Me.txtMaiden = New Garvefen.ISOTextBox()
        Me.txtName = New Garvefen.ISOTextBox()
        Me.dtDOB = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel9 = New Garvefen.ISOLabel()
        Me.IsoLabel8 = New Garvefen.ISOLabel()
        Me.IsoLabel7 = New Garvefen.ISOLabel()
        Me.IsoLabel5 = New Garvefen.ISOLabel()
        Me.grdMothers = New Garvefen.ISOGrid()
        Me.lblGridHeader = New Garvefen.ISOLabel()
        Me.IsoLabel6 = New Garvefen.ISOLabel()
        Me.lblBreadCrumbs = New Garvefen.ISOLabel()
        Me.cmdProceed = New Garvefen.ISOButton()
        CType(Me.lblPregInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmMotherInfo.SuspendLayout()
        CType(Me.lblMtData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMotherInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmInfantData.SuspendLayout()
        CType(Me.lblPtData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatientInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPregList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrevious, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmMotherQuestions.SuspendLayout()
        CType(Me.lblMotherQuestion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmSiblingQuestion.SuspendLayout()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmTwinQuestion.SuspendLayout()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmGrid.SuspendLayout()
        CType(Me.cmdShowPreg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmFilters.SuspendLayout()
        CType(Me.txtMRN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaiden, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDOB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMothers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGridHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBreadCrumbs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdProceed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPregInfo
        '
        Me.lblPregInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblPregInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPregInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPregInfo.ForeColor = System.Drawing.Color.Black
        Me.lblPregInfo.Location = New System.Drawing.Point(346, 56)
        Me.lblPregInfo.Name = "lblPregInfo"
        Me.lblPregInfo.Size = New System.Drawing.Size(433, 24)
        Me.lblPregInfo.TabIndex = 9009
        Me.lblPregInfo.Tag = Nothing
        Me.lblPregInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPregInfo.Value = "Pregnancy History For Current Mother"
        Me.lblPregInfo.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblPregInfo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmMotherInfo
        '
        Me.frmMotherInfo.BackColor = System.Drawing.Color.Transparent
        Me.frmMotherInfo.Controls.Add(Me.lblMtData)
        Me.frmMotherInfo.Controls.Add(Me.lblMotherInfo)
        Me.frmMotherInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmMotherInfo.Location = New System.Drawing.Point(12, 156)
        Me.frmMotherInfo.Name = "frmMotherInfo"
        Me.frmMotherInfo.Size = New System.Drawing.Size(316, 95)
        Me.frmMotherInfo.TabIndex = 9008
        Me.frmMotherInfo.TabStop = False
        Me.frmMotherInfo.Text = "Current Mother"
        '
        'lblMtData
        '
        Me.lblMtData.BackColor = System.Drawing.Color.Transparent
        Me.lblMtData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMtData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMtData.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblMtData.Location = New System.Drawing.Point(67, 24)
        Me.lblMtData.Name = "lblMtData"
        Me.lblMtData.Size = New System.Drawing.Size(243, 51)
        Me.lblMtData.TabIndex = 9001
        Me.lblMtData.Tag = Nothing
        Me.lblMtData.Value = "weeks"
        Me.lblMtData.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblMotherInfo
        '
        Me.lblMotherInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblMotherInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMotherInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotherInfo.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblMotherInfo.Location = New System.Drawing.Point(13, 24)
        Me.lblMotherInfo.Name = "lblMotherInfo"
        Me.lblMotherInfo.Size = New System.Drawing.Size(57, 70)
        Me.lblMotherInfo.TabIndex = 9000
        Me.lblMotherInfo.Tag = Nothing
        Me.lblMotherInfo.Value = "Name: Maiden:  DOB:  MRN:"
        Me.lblMotherInfo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmInfantData
        '
        Me.frmInfantData.BackColor = System.Drawing.Color.Transparent
        Me.frmInfantData.Controls.Add(Me.lblPtData)
        Me.frmInfantData.Controls.Add(Me.lblPatientInfo)
        Me.frmInfantData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmInfantData.Location = New System.Drawing.Point(12, 56)
        Me.frmInfantData.Name = "frmInfantData"
        Me.frmInfantData.Size = New System.Drawing.Size(314, 91)
        Me.frmInfantData.TabIndex = 9007
        Me.frmInfantData.TabStop = False
        Me.frmInfantData.Text = "Current Infant"
        '
        'lblPtData
        '
        Me.lblPtData.BackColor = System.Drawing.Color.Transparent
        Me.lblPtData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPtData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPtData.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblPtData.Location = New System.Drawing.Point(67, 24)
        Me.lblPtData.Name = "lblPtData"
        Me.lblPtData.Size = New System.Drawing.Size(241, 54)
        Me.lblPtData.TabIndex = 9001
        Me.lblPtData.Tag = Nothing
        Me.lblPtData.Value = "weeks"
        Me.lblPtData.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblPatientInfo
        '
        Me.lblPatientInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblPatientInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPatientInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatientInfo.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblPatientInfo.Location = New System.Drawing.Point(12, 24)
        Me.lblPatientInfo.Name = "lblPatientInfo"
        Me.lblPatientInfo.Size = New System.Drawing.Size(60, 54)
        Me.lblPatientInfo.TabIndex = 9000
        Me.lblPatientInfo.Tag = Nothing
        Me.lblPatientInfo.Value = "Name: Gender:  DOB:  MRN:"
        Me.lblPatientInfo.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(398, 575)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 9005
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(885, 575)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 9006
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtPregList
        '
        Me.txtPregList.BackColor = System.Drawing.Color.White
        Me.txtPregList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPregList.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPregList.Location = New System.Drawing.Point(346, 83)
        Me.txtPregList.Multiline = True
        Me.txtPregList.Name = "txtPregList"
        Me.txtPregList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPregList.Size = New System.Drawing.Size(552, 134)
        Me.txtPregList.TabIndex = 9004
        Me.txtPregList.Tag = Nothing
        Me.txtPregList.TrimEnd = False
        Me.txtPregList.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(256, 9)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(433, 24)
        Me.IsoLabel2.TabIndex = 9010
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IsoLabel2.Value = "Change Mother/Pregnancy Link"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Location = New System.Drawing.Point(256, 575)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(105, 23)
        Me.cmdPrevious.TabIndex = 9011
        Me.cmdPrevious.Text = "<<< Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        Me.cmdPrevious.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrevious.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(528, 575)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(105, 23)
        Me.cmdNext.TabIndex = 9012
        Me.cmdNext.Text = "Next >>>"
        Me.cmdNext.UseVisualStyleBackColor = True
        Me.cmdNext.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNext.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmMotherQuestions
        '
        Me.frmMotherQuestions.BackColor = System.Drawing.Color.Transparent
        Me.frmMotherQuestions.Controls.Add(Me.rbCreateNewMother)
        Me.frmMotherQuestions.Controls.Add(Me.rbShowAllMoms)
        Me.frmMotherQuestions.Controls.Add(Me.rbBestGuess)
        Me.frmMotherQuestions.Controls.Add(Me.lblMotherQuestion)
        Me.frmMotherQuestions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmMotherQuestions.Location = New System.Drawing.Point(919, 361)
        Me.frmMotherQuestions.Name = "frmMotherQuestions"
        Me.frmMotherQuestions.Size = New System.Drawing.Size(420, 175)
        Me.frmMotherQuestions.TabIndex = 9013
        Me.frmMotherQuestions.TabStop = False
        '
        'rbCreateNewMother
        '
        Me.rbCreateNewMother.AutoSize = True
        Me.rbCreateNewMother.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCreateNewMother.ForeColor = System.Drawing.Color.Black
        Me.rbCreateNewMother.Location = New System.Drawing.Point(133, 137)
        Me.rbCreateNewMother.Name = "rbCreateNewMother"
        Me.rbCreateNewMother.Size = New System.Drawing.Size(134, 17)
        Me.rbCreateNewMother.TabIndex = 9003
        Me.rbCreateNewMother.TabStop = True
        Me.rbCreateNewMother.Text = "Create New Mother"
        '
        'rbShowAllMoms
        '
        Me.rbShowAllMoms.AutoSize = True
        Me.rbShowAllMoms.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbShowAllMoms.ForeColor = System.Drawing.Color.Black
        Me.rbShowAllMoms.Location = New System.Drawing.Point(133, 114)
        Me.rbShowAllMoms.Name = "rbShowAllMoms"
        Me.rbShowAllMoms.Size = New System.Drawing.Size(119, 17)
        Me.rbShowAllMoms.TabIndex = 9002
        Me.rbShowAllMoms.TabStop = True
        Me.rbShowAllMoms.Text = "View All Mothers"
        '
        'rbBestGuess
        '
        Me.rbBestGuess.AutoSize = True
        Me.rbBestGuess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbBestGuess.ForeColor = System.Drawing.Color.Black
        Me.rbBestGuess.Location = New System.Drawing.Point(133, 91)
        Me.rbBestGuess.Name = "rbBestGuess"
        Me.rbBestGuess.Size = New System.Drawing.Size(138, 17)
        Me.rbBestGuess.TabIndex = 9001
        Me.rbBestGuess.TabStop = True
        Me.rbBestGuess.Text = "View Likely Mothers"
        '
        'lblMotherQuestion
        '
        Me.lblMotherQuestion.BackColor = System.Drawing.Color.Transparent
        Me.lblMotherQuestion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMotherQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotherQuestion.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblMotherQuestion.Location = New System.Drawing.Point(13, 21)
        Me.lblMotherQuestion.Name = "lblMotherQuestion"
        Me.lblMotherQuestion.Size = New System.Drawing.Size(412, 52)
        Me.lblMotherQuestion.TabIndex = 9000
        Me.lblMotherQuestion.Tag = Nothing
        Me.lblMotherQuestion.Value = "Would you like to view a list of mothers in the database, or would you like to cr" & _
    "eate a new mother?"
        Me.lblMotherQuestion.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmSiblingQuestion
        '
        Me.frmSiblingQuestion.BackColor = System.Drawing.Color.Transparent
        Me.frmSiblingQuestion.Controls.Add(Me.rbNoAdmit)
        Me.frmSiblingQuestion.Controls.Add(Me.rbYesAdmit)
        Me.frmSiblingQuestion.Controls.Add(Me.IsoLabel1)
        Me.frmSiblingQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmSiblingQuestion.Location = New System.Drawing.Point(919, 183)
        Me.frmSiblingQuestion.Name = "frmSiblingQuestion"
        Me.frmSiblingQuestion.Size = New System.Drawing.Size(420, 160)
        Me.frmSiblingQuestion.TabIndex = 9014
        Me.frmSiblingQuestion.TabStop = False
        '
        'rbNoAdmit
        '
        Me.rbNoAdmit.AutoSize = True
        Me.rbNoAdmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbNoAdmit.ForeColor = System.Drawing.Color.Black
        Me.rbNoAdmit.Location = New System.Drawing.Point(133, 95)
        Me.rbNoAdmit.Name = "rbNoAdmit"
        Me.rbNoAdmit.Size = New System.Drawing.Size(41, 17)
        Me.rbNoAdmit.TabIndex = 9002
        Me.rbNoAdmit.TabStop = True
        Me.rbNoAdmit.Text = "No"
        '
        'rbYesAdmit
        '
        Me.rbYesAdmit.AutoSize = True
        Me.rbYesAdmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbYesAdmit.ForeColor = System.Drawing.Color.Black
        Me.rbYesAdmit.Location = New System.Drawing.Point(133, 72)
        Me.rbYesAdmit.Name = "rbYesAdmit"
        Me.rbYesAdmit.Size = New System.Drawing.Size(46, 17)
        Me.rbYesAdmit.TabIndex = 9001
        Me.rbYesAdmit.TabStop = True
        Me.rbYesAdmit.Text = "Yes"
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.IsoLabel1.Location = New System.Drawing.Point(13, 24)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(412, 32)
        Me.IsoLabel1.TabIndex = 9000
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.Value = "Has an infant from the intended pregnancy already been admitted to the NICU?"
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmTwinQuestion
        '
        Me.frmTwinQuestion.BackColor = System.Drawing.Color.Transparent
        Me.frmTwinQuestion.Controls.Add(Me.rbSingle)
        Me.frmTwinQuestion.Controls.Add(Me.rbTwin)
        Me.frmTwinQuestion.Controls.Add(Me.IsoLabel4)
        Me.frmTwinQuestion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmTwinQuestion.Location = New System.Drawing.Point(919, 12)
        Me.frmTwinQuestion.Name = "frmTwinQuestion"
        Me.frmTwinQuestion.Size = New System.Drawing.Size(420, 160)
        Me.frmTwinQuestion.TabIndex = 9015
        Me.frmTwinQuestion.TabStop = False
        '
        'rbSingle
        '
        Me.rbSingle.AutoSize = True
        Me.rbSingle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSingle.ForeColor = System.Drawing.Color.Black
        Me.rbSingle.Location = New System.Drawing.Point(133, 95)
        Me.rbSingle.Name = "rbSingle"
        Me.rbSingle.Size = New System.Drawing.Size(142, 17)
        Me.rbSingle.TabIndex = 9002
        Me.rbSingle.TabStop = True
        Me.rbSingle.Text = "No, not as a multiple"
        '
        'rbTwin
        '
        Me.rbTwin.AutoSize = True
        Me.rbTwin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTwin.ForeColor = System.Drawing.Color.Black
        Me.rbTwin.Location = New System.Drawing.Point(133, 72)
        Me.rbTwin.Name = "rbTwin"
        Me.rbTwin.Size = New System.Drawing.Size(125, 17)
        Me.rbTwin.TabIndex = 9001
        Me.rbTwin.TabStop = True
        Me.rbTwin.Text = "Yes, as a multiple"
        '
        'IsoLabel4
        '
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.IsoLabel4.Location = New System.Drawing.Point(13, 24)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(412, 32)
        Me.IsoLabel4.TabIndex = 9000
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.Value = "Is the intent to admit this infant as a multiple?"
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmGrid
        '
        Me.frmGrid.BackColor = System.Drawing.Color.Transparent
        Me.frmGrid.Controls.Add(Me.cmdShowPreg)
        Me.frmGrid.Controls.Add(Me.cmdSearch)
        Me.frmGrid.Controls.Add(Me.frmFilters)
        Me.frmGrid.Controls.Add(Me.grdMothers)
        Me.frmGrid.Controls.Add(Me.lblGridHeader)
        Me.frmGrid.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmGrid.Location = New System.Drawing.Point(12, 273)
        Me.frmGrid.Name = "frmGrid"
        Me.frmGrid.Size = New System.Drawing.Size(901, 285)
        Me.frmGrid.TabIndex = 9016
        Me.frmGrid.TabStop = False
        '
        'cmdShowPreg
        '
        Me.cmdShowPreg.Location = New System.Drawing.Point(193, 241)
        Me.cmdShowPreg.Name = "cmdShowPreg"
        Me.cmdShowPreg.Size = New System.Drawing.Size(197, 33)
        Me.cmdShowPreg.TabIndex = 9021
        Me.cmdShowPreg.Text = "Show Selected Mother Pregnancies"
        Me.cmdShowPreg.UseVisualStyleBackColor = True
        Me.cmdShowPreg.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowPreg.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(548, 241)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(105, 33)
        Me.cmdSearch.TabIndex = 9020
        Me.cmdSearch.Text = "Search"
        Me.cmdSearch.UseVisualStyleBackColor = True
        Me.cmdSearch.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSearch.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmFilters
        '
        Me.frmFilters.BackColor = System.Drawing.Color.Transparent
        Me.frmFilters.Controls.Add(Me.txtMRN)
        Me.frmFilters.Controls.Add(Me.txtMaiden)
        Me.frmFilters.Controls.Add(Me.txtName)
        Me.frmFilters.Controls.Add(Me.dtDOB)
        Me.frmFilters.Controls.Add(Me.IsoLabel9)
        Me.frmFilters.Controls.Add(Me.IsoLabel8)
        Me.frmFilters.Controls.Add(Me.IsoLabel7)
        Me.frmFilters.Controls.Add(Me.IsoLabel5)
        Me.frmFilters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmFilters.Location = New System.Drawing.Point(13, 30)
        Me.frmFilters.Name = "frmFilters"
        Me.frmFilters.Size = New System.Drawing.Size(873, 46)
        Me.frmFilters.TabIndex = 9019
        Me.frmFilters.TabStop = False
        Me.frmFilters.Text = "Filters"
        '
        'txtMRN
        '
        Me.txtMRN.BackColor = System.Drawing.Color.White
        Me.txtMRN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMRN.EmptyAsNull = True
        Me.txtMRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMRN.Location = New System.Drawing.Point(580, 19)
        Me.txtMRN.Name = "txtMRN"
        Me.txtMRN.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMRN.Size = New System.Drawing.Size(130, 18)
        Me.txtMRN.TabIndex = 9017
        Me.txtMRN.Tag = Nothing
        Me.txtMRN.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtMaiden
        '
        Me.txtMaiden.BackColor = System.Drawing.Color.White
        Me.txtMaiden.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMaiden.EmptyAsNull = True
        Me.txtMaiden.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaiden.Location = New System.Drawing.Point(360, 20)
        Me.txtMaiden.Name = "txtMaiden"
        Me.txtMaiden.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMaiden.Size = New System.Drawing.Size(160, 18)
        Me.txtMaiden.TabIndex = 9016
        Me.txtMaiden.Tag = Nothing
        Me.txtMaiden.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.EmptyAsNull = True
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(88, 19)
        Me.txtName.Name = "txtName"
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtName.Size = New System.Drawing.Size(160, 18)
        Me.txtName.TabIndex = 9015
        Me.txtName.Tag = Nothing
        Me.txtName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtDOB
        '
        Me.dtDOB.AllowSpinLoop = False
        Me.dtDOB.BackColor = System.Drawing.Color.White
        Me.dtDOB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '
        '
        Me.dtDOB.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtDOB.Calendar.DayNamesFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtDOB.Calendar.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtDOB.Calendar.ShowClearButton = False
        Me.dtDOB.Calendar.ShowTodayButton = False
        Me.dtDOB.Calendar.ShowTodayCircle = False
        Me.dtDOB.Calendar.TitleFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.dtDOB.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtDOB.CustomFormat = "MM/dd/yy"
        Me.dtDOB.DateTimeInput = False
        Me.dtDOB.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtDOB.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDOB.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDOB.DisplayFormat.NullText = "__/__/__"
        Me.dtDOB.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtDOB.EditFormat.EmptyAsNull = False
        Me.dtDOB.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDOB.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDOB.EditFormat.NullText = "__/__/__"
        Me.dtDOB.EditMask = "m#/d#/##"
        Me.dtDOB.EmptyAsNull = True
        Me.dtDOB.ErrorInfo.CanLoseFocus = True
        Me.dtDOB.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtDOB.ErrorInfo.ShowErrorMessage = False
        Me.dtDOB.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDOB.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtDOB.Location = New System.Drawing.Point(764, 20)
        Me.dtDOB.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtDOB.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtDOB.Name = "dtDOB"
        Me.dtDOB.NullText = "__/__/__"
        Me.dtDOB.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtDOB.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtDOB.Size = New System.Drawing.Size(99, 18)
        Me.dtDOB.TabIndex = 9014
        Me.dtDOB.Tag = Nothing
        Me.dtDOB.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel9
        '
        Me.IsoLabel9.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel9.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel9.Location = New System.Drawing.Point(716, 15)
        Me.IsoLabel9.Name = "IsoLabel9"
        Me.IsoLabel9.Size = New System.Drawing.Size(43, 24)
        Me.IsoLabel9.TabIndex = 9013
        Me.IsoLabel9.Tag = Nothing
        Me.IsoLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel9.Value = "DOB:"
        Me.IsoLabel9.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel9.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel8
        '
        Me.IsoLabel8.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel8.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel8.Location = New System.Drawing.Point(535, 16)
        Me.IsoLabel8.Name = "IsoLabel8"
        Me.IsoLabel8.Size = New System.Drawing.Size(39, 24)
        Me.IsoLabel8.TabIndex = 9012
        Me.IsoLabel8.Tag = Nothing
        Me.IsoLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel8.Value = "MRN:"
        Me.IsoLabel8.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel8.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel7
        '
        Me.IsoLabel7.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel7.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel7.Location = New System.Drawing.Point(263, 16)
        Me.IsoLabel7.Name = "IsoLabel7"
        Me.IsoLabel7.Size = New System.Drawing.Size(91, 24)
        Me.IsoLabel7.TabIndex = 9011
        Me.IsoLabel7.Tag = Nothing
        Me.IsoLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel7.Value = "Maiden Name:"
        Me.IsoLabel7.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel7.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel5
        '
        Me.IsoLabel5.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel5.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel5.Location = New System.Drawing.Point(15, 15)
        Me.IsoLabel5.Name = "IsoLabel5"
        Me.IsoLabel5.Size = New System.Drawing.Size(71, 24)
        Me.IsoLabel5.TabIndex = 9010
        Me.IsoLabel5.Tag = Nothing
        Me.IsoLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel5.Value = "Last Name:"
        Me.IsoLabel5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdMothers
        '
        Me.grdMothers.AllowColMove = False
        Me.grdMothers.AllowColSelect = False
        Me.grdMothers.AllowDrag = True
        Me.grdMothers.AllowDrop = True
        Me.grdMothers.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdMothers.AllowUpdate = False
        Me.grdMothers.AllowUpdateOnBlur = False
        Me.grdMothers.AlternatingRows = True
        Me.grdMothers.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdMothers.Images.Add(CType(resources.GetObject("grdMothers.Images"), System.Drawing.Image))
        Me.grdMothers.Location = New System.Drawing.Point(14, 88)
        Me.grdMothers.MaintainRowCurrency = True
        Me.grdMothers.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdMothers.Name = "grdMothers"
        Me.grdMothers.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdMothers.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdMothers.PreviewInfo.ZoomFactor = 75.0R
        Me.grdMothers.PrintInfo.PageSettings = CType(resources.GetObject("grdMothers.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdMothers.Size = New System.Drawing.Size(870, 132)
        Me.grdMothers.SortStr = ""
        Me.grdMothers.TabIndex = 9001
        Me.grdMothers.Text = "C1TrueDBGrid1"
        Me.grdMothers.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdMothers.PropBag = resources.GetString("grdMothers.PropBag")
        '
        'lblGridHeader
        '
        Me.lblGridHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblGridHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblGridHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGridHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblGridHeader.Location = New System.Drawing.Point(13, 15)
        Me.lblGridHeader.Name = "lblGridHeader"
        Me.lblGridHeader.Size = New System.Drawing.Size(873, 15)
        Me.lblGridHeader.TabIndex = 9000
        Me.lblGridHeader.Tag = Nothing
        Me.lblGridHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGridHeader.Value = "Header"
        Me.lblGridHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel6
        '
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.IsoLabel6.Location = New System.Drawing.Point(346, 237)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(70, 19)
        Me.IsoLabel6.TabIndex = 9017
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.Value = "Selections:"
        Me.IsoLabel6.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblBreadCrumbs
        '
        Me.lblBreadCrumbs.BackColor = System.Drawing.Color.Transparent
        Me.lblBreadCrumbs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblBreadCrumbs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBreadCrumbs.ForeColor = System.Drawing.Color.Black
        Me.lblBreadCrumbs.Location = New System.Drawing.Point(411, 237)
        Me.lblBreadCrumbs.Name = "lblBreadCrumbs"
        Me.lblBreadCrumbs.Size = New System.Drawing.Size(543, 19)
        Me.lblBreadCrumbs.TabIndex = 9018
        Me.lblBreadCrumbs.Tag = Nothing
        Me.lblBreadCrumbs.Value = "bread crumbs"
        Me.lblBreadCrumbs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdProceed
        '
        Me.cmdProceed.Location = New System.Drawing.Point(722, 575)
        Me.cmdProceed.Name = "cmdProceed"
        Me.cmdProceed.Size = New System.Drawing.Size(105, 23)
        Me.cmdProceed.TabIndex = 9019
        Me.cmdProceed.Text = "Proceed With Link"
        Me.cmdProceed.UseVisualStyleBackColor = True
        Me.cmdProceed.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdProceed.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmRelinkMother
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(931, 610)
        Me.Controls.Add(Me.cmdProceed)
        Me.Controls.Add(Me.lblBreadCrumbs)
        Me.Controls.Add(Me.IsoLabel6)
        Me.Controls.Add(Me.frmGrid)
        Me.Controls.Add(Me.frmTwinQuestion)
        Me.Controls.Add(Me.frmSiblingQuestion)
        Me.Controls.Add(Me.frmMotherQuestions)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.lblPregInfo)
        Me.Controls.Add(Me.frmMotherInfo)
        Me.Controls.Add(Me.frmInfantData)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.txtPregList)
        Me.Name = "frmRelinkMother"
        Me.Text = "Change Pregnancy"
        CType(Me.lblPregInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmMotherInfo.ResumeLayout(False)
        CType(Me.lblMtData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMotherInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmInfantData.ResumeLayout(False)
        CType(Me.lblPtData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatientInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPregList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrevious, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmMotherQuestions.ResumeLayout(False)
        Me.frmMotherQuestions.PerformLayout()
        CType(Me.lblMotherQuestion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmSiblingQuestion.ResumeLayout(False)
        Me.frmSiblingQuestion.PerformLayout()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmTwinQuestion.ResumeLayout(False)
        Me.frmTwinQuestion.PerformLayout()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmGrid.ResumeLayout(False)
        CType(Me.cmdShowPreg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmFilters.ResumeLayout(False)
        CType(Me.txtMRN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaiden, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDOB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMothers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGridHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBreadCrumbs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdProceed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents lblPregInfo As ISOLabel
    Public WithEvents frmMotherInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblMtData As ISOLabel
    Friend WithEvents lblMotherInfo As ISOLabel
    Public WithEvents frmInfantData As System.Windows.Forms.GroupBox
    Friend WithEvents lblPtData As ISOLabel
    Friend WithEvents lblPatientInfo As ISOLabel
    Public WithEvents cmdClose As ISOButton
    Public WithEvents cmdHelp As ISOButton
    Public WithEvents txtPregList As ISOTextBox
    Public WithEvents IsoLabel2 As ISOLabel
    Public WithEvents cmdPrevious As ISOButton
    Public WithEvents cmdNext As ISOButton
    Public WithEvents frmMotherQuestions As System.Windows.Forms.GroupBox
    Friend WithEvents lblMotherQuestion As ISOLabel
    Public WithEvents rbCreateNewMother As ISORadioButton
    Public WithEvents rbShowAllMoms As ISORadioButton
    Public WithEvents rbBestGuess As ISORadioButton
    Public WithEvents frmSiblingQuestion As System.Windows.Forms.GroupBox
    Public WithEvents rbNoAdmit As ISORadioButton
    Public WithEvents rbYesAdmit As ISORadioButton
    Friend WithEvents IsoLabel1 As ISOLabel
    Public WithEvents frmTwinQuestion As System.Windows.Forms.GroupBox
    Public WithEvents rbSingle As ISORadioButton
    Public WithEvents rbTwin As ISORadioButton
    Friend WithEvents IsoLabel4 As ISOLabel
    Public WithEvents frmGrid As System.Windows.Forms.GroupBox
    Friend WithEvents lblGridHeader As ISOLabel
    Friend WithEvents IsoLabel6 As ISOLabel
    Friend WithEvents lblBreadCrumbs As ISOLabel
    Friend WithEvents grdMothers As ISOGrid
    Public WithEvents frmFilters As System.Windows.Forms.GroupBox
    Public WithEvents IsoLabel9 As ISOLabel
    Public WithEvents IsoLabel8 As ISOLabel
    Public WithEvents IsoLabel7 As ISOLabel
    Public WithEvents IsoLabel5 As ISOLabel
    Public WithEvents dtDOB As ISODateEdit
    Public WithEvents txtMRN As ISOTextBox
    Public WithEvents txtMaiden As ISOTextBox
    Public WithEvents txtName As ISOTextBox
    Public WithEvents cmdShowPreg As ISOButton
    Public WithEvents cmdSearch As ISOButton
    Public WithEvents cmdProceed As ISOButton
End Class
End Namespace
