Namespace NNM.ChecklistTool
Partial Class FrmTask
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTask))
        Dim Override1 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override()
        Dim Override2 As Infragistics.Win.UltraWinTree.Override = New Infragistics.Win.UltraWinTree.Override()
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.PnlScoreTree = New System.Windows.Forms.Panel()
        Me.cmdCollapseScore = New Garvefen.ISOButton()
        Me.cmdExpandScore = New Garvefen.ISOButton()
        Me.tvScore = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.Label16 = New Garvefen.ISOLabel()
        Me.txtTaskCommentsScore = New Garvefen.ISOTextBox()
        Me.PnlChecklistTree = New System.Windows.Forms.Panel()
        Me.cmdCheckMoveUp = New Garvefen.ISOButton()
        Me.cmdCheckMoveDown = New Garvefen.ISOButton()
        Me.cmdCheckFindStaffID = New Garvefen.ISOButton()
        Me.cmdDeleteAction = New Garvefen.ISOButton()
        Me.cmdCreateAction = New Garvefen.ISOButton()
        Me.cmdCollapseCheck = New Garvefen.ISOButton()
        Me.cmdExpandCheck = New Garvefen.ISOButton()
        Me.tvChecklist = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.lblCheckUserName = New Garvefen.ISOLabel()
        Me.dtCheckDate = New Garvefen.NNM.ISODateEdit()
        Me.txtCheckTime = New Garvefen.ISOTextBox()
        Me.Label6 = New Garvefen.ISOLabel()
        Me.txtCheckUserID = New Garvefen.ISOTextBox()
        Me.Label5 = New Garvefen.ISOLabel()
        Me.Label4 = New Garvefen.ISOLabel()
        Me.Label3 = New Garvefen.ISOLabel()
        Me.txtCheckComments = New Garvefen.ISOTextBox()
        Me.PnlStart = New System.Windows.Forms.Panel()
        Me.dtStartDate = New Garvefen.NNM.ISODateEdit()
        Me.Label2 = New Garvefen.ISOLabel()
        Me.txtStartTime = New Garvefen.ISOTextBox()
        Me.Label1 = New Garvefen.ISOLabel()
        Me.PnlCompletionDate = New System.Windows.Forms.Panel()
        Me.cmdNow = New Garvefen.ISOButton()
        Me.dtDoneDate = New Garvefen.NNM.ISODateEdit()
        Me.Label8 = New Garvefen.ISOLabel()
        Me.Label7 = New Garvefen.ISOLabel()
        Me.txtCompletionTime = New Garvefen.ISOTextBox()
        Me.PnlPerformedBy = New System.Windows.Forms.Panel()
        Me.cmdFindStaffID = New Garvefen.ISOButton()
        Me.lblPerformedByName = New Garvefen.ISOLabel()
        Me.Label11 = New Garvefen.ISOLabel()
        Me.txtCompletedUserID = New Garvefen.ISOTextBox()
        Me.PnlSingleTask = New System.Windows.Forms.Panel()
        Me.txtTaskComments = New Garvefen.ISOTextBox()
        Me.Label13 = New Garvefen.ISOLabel()
        Me.chkResults = New System.Windows.Forms.CheckedListBox()
        Me.Label12 = New Garvefen.ISOLabel()
        Me.FormToolTip = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.txtTaskName = New Garvefen.ISOTextBox()
        Me.cmdCopyToFlowsheet = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.lblUpdatedOn = New Garvefen.ISOLabel()
        Me.lblUpdatedBy = New Garvefen.ISOLabel()
        Me.lblUpdatedOnLbl = New Garvefen.ISOLabel()
        Me.lblUpdatedByLbl = New Garvefen.ISOLabel()
        Me.lblEntryExpected = New Garvefen.ISOLabel()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdSaveAndClose = New Garvefen.ISOButton()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.cmdDelete = New Garvefen.ISOButton()
        Me.cmdEdit = New Garvefen.ISOButton()
        Me.cmdNew = New Garvefen.ISOButton()
        Me.cmdSave = New Garvefen.ISOButton()
        Me.Label10 = New Garvefen.ISOLabel()
        Me.cmbTaskName = New Garvefen.NNM.ISOComboBox()
        Me.cmdPrevious = New Garvefen.ISOButton()
        Me.cmdNext = New Garvefen.ISOButton()
        Me.lblHeader = New Garvefen.ISOLabel()
        Me.cmdEventFlowsheet = New Garvefen.ISOButton()
        Me.PnlScoreTree.SuspendLayout()
        CType(Me.cmdCollapseScore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdExpandScore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tvScore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaskCommentsScore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlChecklistTree.SuspendLayout()
        CType(Me.cmdCheckMoveUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCheckMoveDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCheckFindStaffID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDeleteAction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCreateAction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCollapseCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdExpandCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tvChecklist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCheckUserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtCheckDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCheckTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCheckUserID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCheckComments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlStart.SuspendLayout()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStartTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlCompletionDate.SuspendLayout()
        CType(Me.cmdNow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDoneDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompletionTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlPerformedBy.SuspendLayout()
        CType(Me.cmdFindStaffID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPerformedByName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCompletedUserID, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlSingleTask.SuspendLayout()
        CType(Me.txtTaskComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTaskName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCopyToFlowsheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEntryExpected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTaskName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrevious, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEventFlowsheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.TransparentColor = System.Drawing.Color.Transparent
        Me.imgList.Images.SetKeyName(0, "checkbox.png")
        Me.imgList.Images.SetKeyName(1, "checked.png")
        Me.imgList.Images.SetKeyName(2, "NA.png")
        Me.imgList.Images.SetKeyName(3, "empty.png")
        Me.imgList.Images.SetKeyName(4, "MBox3.png")
        '
        'PnlScoreTree
        '
        Me.PnlScoreTree.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PnlScoreTree.BackColor = System.Drawing.Color.Transparent
        Me.PnlScoreTree.Controls.Add(Me.cmdCollapseScore)
        Me.PnlScoreTree.Controls.Add(Me.cmdExpandScore)
        Me.PnlScoreTree.Controls.Add(Me.tvScore)
        Me.PnlScoreTree.Controls.Add(Me.Label16)
        Me.PnlScoreTree.Controls.Add(Me.txtTaskCommentsScore)
        Me.PnlScoreTree.Location = New System.Drawing.Point(1104, 95)
        Me.PnlScoreTree.Name = "PnlScoreTree"
        Me.PnlScoreTree.Size = New System.Drawing.Size(203, 382)
        Me.PnlScoreTree.TabIndex = 9
        Me.PnlScoreTree.Visible = False
        '
        'cmdCollapseScore
        '
        Me.cmdCollapseScore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCollapseScore.Location = New System.Drawing.Point(99, 281)
        Me.cmdCollapseScore.Name = "cmdCollapseScore"
        Me.cmdCollapseScore.Size = New System.Drawing.Size(75, 23)
        Me.cmdCollapseScore.TabIndex = 20
        Me.cmdCollapseScore.Text = "Collapse All"
        Me.cmdCollapseScore.UseVisualStyleBackColor = True
        Me.cmdCollapseScore.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdCollapseScore.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdExpandScore
        '
        Me.cmdExpandScore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdExpandScore.Location = New System.Drawing.Point(18, 281)
        Me.cmdExpandScore.Name = "cmdExpandScore"
        Me.cmdExpandScore.Size = New System.Drawing.Size(75, 23)
        Me.cmdExpandScore.TabIndex = 19
        Me.cmdExpandScore.Text = "Expand All"
        Me.cmdExpandScore.UseVisualStyleBackColor = True
        Me.cmdExpandScore.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdExpandScore.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'tvScore
        '
        Me.tvScore.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvScore.HideSelection = False
        Me.tvScore.ImageList = Me.imgList
        Me.tvScore.Location = New System.Drawing.Point(3, 6)
        Me.tvScore.Name = "tvScore"
        Override1.MaxLabelWidth = 100
        Override1.Multiline = Infragistics.Win.DefaultableBoolean.[True]
        Me.tvScore.Override = Override1
        Me.tvScore.Size = New System.Drawing.Size(197, 268)
        Me.tvScore.TabIndex = 18
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(3, 317)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(68, 13)
        Me.Label16.TabIndex = 16
        Me.Label16.Tag = Nothing
        Me.Label16.Value = "Comments:"
        Me.Label16.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.Label16.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'txtTaskCommentsScore
        '
        Me.txtTaskCommentsScore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskCommentsScore.BackColor = System.Drawing.Color.White
        Me.txtTaskCommentsScore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaskCommentsScore.Location = New System.Drawing.Point(3, 336)
        Me.txtTaskCommentsScore.MaxLength = 255
        Me.txtTaskCommentsScore.Multiline = True
        Me.txtTaskCommentsScore.Name = "txtTaskCommentsScore"
        Me.txtTaskCommentsScore.ReadOnly = True
        Me.txtTaskCommentsScore.Size = New System.Drawing.Size(197, 42)
        Me.txtTaskCommentsScore.TabIndex = 17
        Me.txtTaskCommentsScore.Tag = Nothing
        Me.txtTaskCommentsScore.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'PnlChecklistTree
        '
        Me.PnlChecklistTree.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PnlChecklistTree.BackColor = System.Drawing.Color.Transparent
        Me.PnlChecklistTree.Controls.Add(Me.cmdCheckMoveUp)
        Me.PnlChecklistTree.Controls.Add(Me.cmdCheckMoveDown)
        Me.PnlChecklistTree.Controls.Add(Me.cmdCheckFindStaffID)
        Me.PnlChecklistTree.Controls.Add(Me.cmdDeleteAction)
        Me.PnlChecklistTree.Controls.Add(Me.cmdCreateAction)
        Me.PnlChecklistTree.Controls.Add(Me.cmdCollapseCheck)
        Me.PnlChecklistTree.Controls.Add(Me.cmdExpandCheck)
        Me.PnlChecklistTree.Controls.Add(Me.tvChecklist)
        Me.PnlChecklistTree.Controls.Add(Me.lblCheckUserName)
        Me.PnlChecklistTree.Controls.Add(Me.dtCheckDate)
        Me.PnlChecklistTree.Controls.Add(Me.txtCheckTime)
        Me.PnlChecklistTree.Controls.Add(Me.Label6)
        Me.PnlChecklistTree.Controls.Add(Me.txtCheckUserID)
        Me.PnlChecklistTree.Controls.Add(Me.Label5)
        Me.PnlChecklistTree.Controls.Add(Me.Label4)
        Me.PnlChecklistTree.Controls.Add(Me.Label3)
        Me.PnlChecklistTree.Controls.Add(Me.txtCheckComments)
        Me.PnlChecklistTree.Location = New System.Drawing.Point(118, 182)
        Me.PnlChecklistTree.Name = "PnlChecklistTree"
        Me.PnlChecklistTree.Size = New System.Drawing.Size(402, 279)
        Me.PnlChecklistTree.TabIndex = 8
        Me.PnlChecklistTree.Visible = False
        '
        'cmdCheckMoveUp
        '
        Me.cmdCheckMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCheckMoveUp.Enabled = False
        Me.cmdCheckMoveUp.Location = New System.Drawing.Point(243, 253)
        Me.cmdCheckMoveUp.Name = "cmdCheckMoveUp"
        Me.cmdCheckMoveUp.Size = New System.Drawing.Size(75, 23)
        Me.cmdCheckMoveUp.TabIndex = 96
        Me.cmdCheckMoveUp.Text = "Move Up"
        Me.cmdCheckMoveUp.UseVisualStyleBackColor = True
        Me.cmdCheckMoveUp.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdCheckMoveUp.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdCheckMoveDown
        '
        Me.cmdCheckMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCheckMoveDown.Enabled = False
        Me.cmdCheckMoveDown.Location = New System.Drawing.Point(324, 253)
        Me.cmdCheckMoveDown.Name = "cmdCheckMoveDown"
        Me.cmdCheckMoveDown.Size = New System.Drawing.Size(75, 23)
        Me.cmdCheckMoveDown.TabIndex = 95
        Me.cmdCheckMoveDown.Text = "Move Down"
        Me.cmdCheckMoveDown.UseVisualStyleBackColor = True
        Me.cmdCheckMoveDown.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdCheckMoveDown.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdCheckFindStaffID
        '
        Me.cmdCheckFindStaffID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCheckFindStaffID.Enabled = False
        Me.cmdCheckFindStaffID.Image = My.Resources.Resources.Find_VS
        Me.cmdCheckFindStaffID.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCheckFindStaffID.Location = New System.Drawing.Point(319, 59)
        Me.cmdCheckFindStaffID.Name = "cmdCheckFindStaffID"
        Me.cmdCheckFindStaffID.Size = New System.Drawing.Size(24, 23)
        Me.cmdCheckFindStaffID.TabIndex = 94
        Me.FormToolTip.SetToolTip(Me.cmdCheckFindStaffID, "Search for Medical Staff ID")
        Me.cmdCheckFindStaffID.UseVisualStyleBackColor = True
        Me.cmdCheckFindStaffID.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdDeleteAction
        '
        Me.cmdDeleteAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDeleteAction.Location = New System.Drawing.Point(175, 103)
        Me.cmdDeleteAction.Name = "cmdDeleteAction"
        Me.cmdDeleteAction.Size = New System.Drawing.Size(95, 23)
        Me.cmdDeleteAction.TabIndex = 14
        Me.cmdDeleteAction.Text = "Delete Action"
        Me.cmdDeleteAction.UseVisualStyleBackColor = True
        Me.cmdDeleteAction.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdDeleteAction.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdCreateAction
        '
        Me.cmdCreateAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCreateAction.Location = New System.Drawing.Point(302, 103)
        Me.cmdCreateAction.Name = "cmdCreateAction"
        Me.cmdCreateAction.Size = New System.Drawing.Size(97, 23)
        Me.cmdCreateAction.TabIndex = 15
        Me.cmdCreateAction.Text = "Create Action"
        Me.cmdCreateAction.UseVisualStyleBackColor = True
        Me.cmdCreateAction.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdCreateAction.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdCollapseCheck
        '
        Me.cmdCollapseCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCollapseCheck.Location = New System.Drawing.Point(84, 253)
        Me.cmdCollapseCheck.Name = "cmdCollapseCheck"
        Me.cmdCollapseCheck.Size = New System.Drawing.Size(75, 23)
        Me.cmdCollapseCheck.TabIndex = 40
        Me.cmdCollapseCheck.Text = "Collapse All"
        Me.cmdCollapseCheck.UseVisualStyleBackColor = True
        Me.cmdCollapseCheck.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdCollapseCheck.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdExpandCheck
        '
        Me.cmdExpandCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdExpandCheck.Location = New System.Drawing.Point(3, 253)
        Me.cmdExpandCheck.Name = "cmdExpandCheck"
        Me.cmdExpandCheck.Size = New System.Drawing.Size(75, 23)
        Me.cmdExpandCheck.TabIndex = 39
        Me.cmdExpandCheck.Text = "Expand All"
        Me.cmdExpandCheck.UseVisualStyleBackColor = True
        Me.cmdExpandCheck.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdExpandCheck.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'tvChecklist
        '
        Me.tvChecklist.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvChecklist.HideSelection = False
        Me.tvChecklist.ImageList = Me.imgList
        Me.tvChecklist.Location = New System.Drawing.Point(3, 5)
        Me.tvChecklist.Name = "tvChecklist"
        Override2.MaxLabelWidth = 100
        Override2.Multiline = Infragistics.Win.DefaultableBoolean.[True]
        Override2.NodeDoubleClickAction = CType(3, Infragistics.Win.UltraWinTree.NodeDoubleClickAction)
        Me.tvChecklist.Override = Override2
        Me.tvChecklist.Size = New System.Drawing.Size(147, 242)
        Me.tvChecklist.TabIndex = 38
        '
        'lblCheckUserName
        '
        Me.lblCheckUserName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCheckUserName.AutoSize = True
        Me.lblCheckUserName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCheckUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheckUserName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCheckUserName.Location = New System.Drawing.Point(246, 85)
        Me.lblCheckUserName.Name = "lblCheckUserName"
        Me.lblCheckUserName.Size = New System.Drawing.Size(61, 13)
        Me.lblCheckUserName.TabIndex = 37
        Me.lblCheckUserName.Tag = Nothing
        Me.lblCheckUserName.Value = "username"
        '
        'dtCheckDate
        '
        Me.dtCheckDate.AllowSpinLoop = False
        Me.dtCheckDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtCheckDate.BackColor = System.Drawing.Color.White
        Me.dtCheckDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtCheckDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtCheckDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtCheckDate.Calendar.ShowClearButton = False
        Me.dtCheckDate.Calendar.ShowTodayButton = False
        Me.dtCheckDate.Calendar.ShowTodayCircle = False
        Me.dtCheckDate.Calendar.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.dtCheckDate.Calendar.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.dtCheckDate.CustomFormat = "MM/dd/yy"
        Me.dtCheckDate.DateTimeInput = False
        Me.dtCheckDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtCheckDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtCheckDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtCheckDate.DisplayFormat.NullText = "__/__/__"
        Me.dtCheckDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtCheckDate.EditFormat.EmptyAsNull = False
        Me.dtCheckDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtCheckDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtCheckDate.EditFormat.NullText = "__/__/__"
        Me.dtCheckDate.EditMask = "m#/d#/##"
        Me.dtCheckDate.EmptyAsNull = True
        Me.dtCheckDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtCheckDate.ErrorInfo.ShowErrorMessage = False
        Me.dtCheckDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtCheckDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtCheckDate.Location = New System.Drawing.Point(240, 10)
        Me.dtCheckDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtCheckDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtCheckDate.Name = "dtCheckDate"
        Me.dtCheckDate.NullText = "__/__/__"
        Me.dtCheckDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtCheckDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True)})
        Me.dtCheckDate.ReadOnly = True
        Me.dtCheckDate.Size = New System.Drawing.Size(107, 18)
        Me.dtCheckDate.TabIndex = 11
        Me.dtCheckDate.Tag = Nothing
        Me.dtCheckDate.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'txtCheckTime
        '
        Me.txtCheckTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCheckTime.BackColor = System.Drawing.Color.White
        Me.txtCheckTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCheckTime.ErrorInfo.ShowErrorMessage = False
        Me.txtCheckTime.Location = New System.Drawing.Point(240, 36)
        Me.txtCheckTime.Name = "txtCheckTime"
        Me.txtCheckTime.ReadOnly = True
        Me.txtCheckTime.Size = New System.Drawing.Size(54, 18)
        Me.txtCheckTime.TabIndex = 12
        Me.txtCheckTime.Tag = Nothing
        Me.txtCheckTime.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(184, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Tag = Nothing
        Me.Label6.Value = "User ID:"
        '
        'txtCheckUserID
        '
        Me.txtCheckUserID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCheckUserID.BackColor = System.Drawing.Color.White
        Me.txtCheckUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCheckUserID.Location = New System.Drawing.Point(240, 62)
        Me.txtCheckUserID.Name = "txtCheckUserID"
        Me.txtCheckUserID.ReadOnly = True
        Me.txtCheckUserID.Size = New System.Drawing.Size(73, 18)
        Me.txtCheckUserID.TabIndex = 13
        Me.txtCheckUserID.Tag = Nothing
        Me.txtCheckUserID.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(200, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Tag = Nothing
        Me.Label5.Value = "Time:"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(200, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Tag = Nothing
        Me.Label4.Value = "Date:"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(162, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Tag = Nothing
        Me.Label3.Value = "Comments:"
        '
        'txtCheckComments
        '
        Me.txtCheckComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCheckComments.BackColor = System.Drawing.Color.White
        Me.txtCheckComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCheckComments.Location = New System.Drawing.Point(162, 104)
        Me.txtCheckComments.MaxLength = 255
        Me.txtCheckComments.Multiline = True
        Me.txtCheckComments.Name = "txtCheckComments"
        Me.txtCheckComments.ReadOnly = True
        Me.txtCheckComments.Size = New System.Drawing.Size(237, 105)
        Me.txtCheckComments.TabIndex = 16
        Me.txtCheckComments.Tag = Nothing
        Me.txtCheckComments.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'PnlStart
        '
        Me.PnlStart.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PnlStart.BackColor = System.Drawing.Color.Transparent
        Me.PnlStart.Controls.Add(Me.dtStartDate)
        Me.PnlStart.Controls.Add(Me.Label2)
        Me.PnlStart.Controls.Add(Me.txtStartTime)
        Me.PnlStart.Controls.Add(Me.Label1)
        Me.PnlStart.Location = New System.Drawing.Point(420, 53)
        Me.PnlStart.Name = "PnlStart"
        Me.PnlStart.Size = New System.Drawing.Size(189, 54)
        Me.PnlStart.TabIndex = 0
        Me.PnlStart.Visible = False
        '
        'dtStartDate
        '
        Me.dtStartDate.AllowSpinLoop = False
        Me.dtStartDate.BackColor = System.Drawing.Color.Cyan
        Me.dtStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtStartDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtStartDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtStartDate.Calendar.ShowClearButton = False
        Me.dtStartDate.Calendar.ShowTodayButton = False
        Me.dtStartDate.Calendar.ShowTodayCircle = False
        Me.dtStartDate.Calendar.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.dtStartDate.Calendar.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.dtStartDate.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.DateTimeInput = False
        Me.dtStartDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartDate.DisplayFormat.NullText = "__/__/__"
        Me.dtStartDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtStartDate.EditFormat.EmptyAsNull = False
        Me.dtStartDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartDate.EditFormat.NullText = "__/__/__"
        Me.dtStartDate.EditMask = "m#/d#/##"
        Me.dtStartDate.EmptyAsNull = True
        Me.dtStartDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtStartDate.ErrorInfo.ShowErrorMessage = False
        Me.dtStartDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtStartDate.Location = New System.Drawing.Point(81, 3)
        Me.dtStartDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtStartDate.Name = "dtStartDate"
        Me.dtStartDate.NullText = "__/__/__"
        Me.dtStartDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True)})
        Me.dtStartDate.PreValidation.Validation = CType(1, C1.Win.C1Input.PreValidationTypeEnum)
        Me.dtStartDate.ReadOnly = True
        Me.dtStartDate.Size = New System.Drawing.Size(103, 18)
        Me.dtStartDate.TabIndex = 0
        Me.dtStartDate.Tag = Nothing
        Me.dtStartDate.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(10, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Start Time:"
        Me.Label2.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.Label2.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'txtStartTime
        '
        Me.txtStartTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStartTime.BackColor = System.Drawing.Color.Cyan
        Me.txtStartTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStartTime.ErrorInfo.ShowErrorMessage = False
        Me.txtStartTime.Location = New System.Drawing.Point(81, 29)
        Me.txtStartTime.Name = "txtStartTime"
        Me.txtStartTime.ReadOnly = True
        Me.txtStartTime.Size = New System.Drawing.Size(54, 18)
        Me.txtStartTime.TabIndex = 1
        Me.txtStartTime.Tag = Nothing
        Me.txtStartTime.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(10, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Tag = Nothing
        Me.Label1.Value = "Start Date:"
        Me.Label1.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.Label1.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'PnlCompletionDate
        '
        Me.PnlCompletionDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PnlCompletionDate.BackColor = System.Drawing.Color.Transparent
        Me.PnlCompletionDate.Controls.Add(Me.cmdNow)
        Me.PnlCompletionDate.Controls.Add(Me.dtDoneDate)
        Me.PnlCompletionDate.Controls.Add(Me.Label8)
        Me.PnlCompletionDate.Controls.Add(Me.Label7)
        Me.PnlCompletionDate.Controls.Add(Me.txtCompletionTime)
        Me.PnlCompletionDate.Location = New System.Drawing.Point(618, 53)
        Me.PnlCompletionDate.Name = "PnlCompletionDate"
        Me.PnlCompletionDate.Size = New System.Drawing.Size(232, 53)
        Me.PnlCompletionDate.TabIndex = 1
        '
        'cmdNow
        '
        Me.cmdNow.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdNow.Enabled = False
        Me.cmdNow.Location = New System.Drawing.Point(181, 29)
        Me.cmdNow.Name = "cmdNow"
        Me.cmdNow.Size = New System.Drawing.Size(48, 19)
        Me.cmdNow.TabIndex = 4
        Me.cmdNow.Text = "Now"
        Me.cmdNow.UseVisualStyleBackColor = True
        Me.cmdNow.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdNow.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'dtDoneDate
        '
        Me.dtDoneDate.AllowSpinLoop = False
        Me.dtDoneDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtDoneDate.BackColor = System.Drawing.Color.Cyan
        Me.dtDoneDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtDoneDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtDoneDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtDoneDate.Calendar.ShowClearButton = False
        Me.dtDoneDate.Calendar.ShowTodayButton = False
        Me.dtDoneDate.Calendar.ShowTodayCircle = False
        Me.dtDoneDate.Calendar.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.dtDoneDate.Calendar.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.dtDoneDate.CustomFormat = "MM/dd/yy"
        Me.dtDoneDate.DateTimeInput = False
        Me.dtDoneDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtDoneDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDoneDate.DisplayFormat.Inherit = CType(216, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDoneDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtDoneDate.EditFormat.EmptyAsNull = False
        Me.dtDoneDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDoneDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDoneDate.EditFormat.NullText = "__/__/__"
        Me.dtDoneDate.EditMask = "m#/d#/##"
        Me.dtDoneDate.EmptyAsNull = True
        Me.dtDoneDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtDoneDate.ErrorInfo.ShowErrorMessage = False
        Me.dtDoneDate.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDoneDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtDoneDate.Location = New System.Drawing.Point(121, 3)
        Me.dtDoneDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtDoneDate.Name = "dtDoneDate"
        Me.dtDoneDate.NullText = "__/__/__"
        Me.dtDoneDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True)})
        Me.dtDoneDate.ReadOnly = True
        Me.dtDoneDate.Size = New System.Drawing.Size(108, 18)
        Me.dtDoneDate.TabIndex = 2
        Me.dtDoneDate.Tag = Nothing
        Me.dtDoneDate.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(15, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Tag = Nothing
        Me.Label8.Value = "Completion Time:"
        Me.Label8.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.Label8.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(15, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(104, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Tag = Nothing
        Me.Label7.Value = "Completion Date:"
        Me.Label7.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.Label7.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'txtCompletionTime
        '
        Me.txtCompletionTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCompletionTime.BackColor = System.Drawing.Color.Cyan
        Me.txtCompletionTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompletionTime.ErrorInfo.ShowErrorMessage = False
        Me.txtCompletionTime.Location = New System.Drawing.Point(121, 29)
        Me.txtCompletionTime.Name = "txtCompletionTime"
        Me.txtCompletionTime.ReadOnly = True
        Me.txtCompletionTime.Size = New System.Drawing.Size(54, 18)
        Me.txtCompletionTime.TabIndex = 3
        Me.txtCompletionTime.Tag = Nothing
        Me.txtCompletionTime.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'PnlPerformedBy
        '
        Me.PnlPerformedBy.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PnlPerformedBy.BackColor = System.Drawing.Color.Transparent
        Me.PnlPerformedBy.Controls.Add(Me.cmdFindStaffID)
        Me.PnlPerformedBy.Controls.Add(Me.lblPerformedByName)
        Me.PnlPerformedBy.Controls.Add(Me.Label11)
        Me.PnlPerformedBy.Controls.Add(Me.txtCompletedUserID)
        Me.PnlPerformedBy.Location = New System.Drawing.Point(462, 156)
        Me.PnlPerformedBy.Name = "PnlPerformedBy"
        Me.PnlPerformedBy.Size = New System.Drawing.Size(265, 44)
        Me.PnlPerformedBy.TabIndex = 6
        Me.PnlPerformedBy.Visible = False
        '
        'cmdFindStaffID
        '
        Me.cmdFindStaffID.Enabled = False
        Me.cmdFindStaffID.Image = My.Resources.Resources.Find_VS
        Me.cmdFindStaffID.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFindStaffID.Location = New System.Drawing.Point(214, 0)
        Me.cmdFindStaffID.Name = "cmdFindStaffID"
        Me.cmdFindStaffID.Size = New System.Drawing.Size(24, 23)
        Me.cmdFindStaffID.TabIndex = 95
        Me.FormToolTip.SetToolTip(Me.cmdFindStaffID, "Search for Medical Staff ID")
        Me.cmdFindStaffID.UseVisualStyleBackColor = True
        Me.cmdFindStaffID.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblPerformedByName
        '
        Me.lblPerformedByName.AutoSize = True
        Me.lblPerformedByName.BackColor = System.Drawing.Color.Transparent
        Me.lblPerformedByName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPerformedByName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPerformedByName.ForeColor = System.Drawing.Color.Navy
        Me.lblPerformedByName.Location = New System.Drawing.Point(116, 26)
        Me.lblPerformedByName.Name = "lblPerformedByName"
        Me.lblPerformedByName.Size = New System.Drawing.Size(61, 13)
        Me.lblPerformedByName.TabIndex = 36
        Me.lblPerformedByName.Tag = Nothing
        Me.lblPerformedByName.Value = "username"
        Me.lblPerformedByName.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(10, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 13)
        Me.Label11.TabIndex = 12
        Me.Label11.Tag = Nothing
        Me.Label11.Value = "Performed By:"
        Me.Label11.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.Label11.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'txtCompletedUserID
        '
        Me.txtCompletedUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompletedUserID.Location = New System.Drawing.Point(98, 3)
        Me.txtCompletedUserID.Name = "txtCompletedUserID"
        Me.txtCompletedUserID.ReadOnly = True
        Me.txtCompletedUserID.Size = New System.Drawing.Size(110, 18)
        Me.txtCompletedUserID.TabIndex = 5
        Me.txtCompletedUserID.Tag = Nothing
        Me.txtCompletedUserID.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.txtCompletedUserID.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'PnlSingleTask
        '
        Me.PnlSingleTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.PnlSingleTask.BackColor = System.Drawing.Color.Transparent
        Me.PnlSingleTask.Controls.Add(Me.txtTaskComments)
        Me.PnlSingleTask.Controls.Add(Me.Label13)
        Me.PnlSingleTask.Controls.Add(Me.chkResults)
        Me.PnlSingleTask.Controls.Add(Me.Label12)
        Me.PnlSingleTask.Location = New System.Drawing.Point(270, 205)
        Me.PnlSingleTask.Name = "PnlSingleTask"
        Me.PnlSingleTask.Size = New System.Drawing.Size(816, 367)
        Me.PnlSingleTask.TabIndex = 7
        Me.PnlSingleTask.Visible = False
        '
        'txtTaskComments
        '
        Me.txtTaskComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTaskComments.BackColor = System.Drawing.Color.White
        Me.txtTaskComments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaskComments.Location = New System.Drawing.Point(490, 21)
        Me.txtTaskComments.MaxLength = 255
        Me.txtTaskComments.Multiline = True
        Me.txtTaskComments.Name = "txtTaskComments"
        Me.txtTaskComments.ReadOnly = True
        Me.txtTaskComments.Size = New System.Drawing.Size(316, 335)
        Me.txtTaskComments.TabIndex = 3
        Me.txtTaskComments.Tag = Nothing
        Me.txtTaskComments.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(499, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 13)
        Me.Label13.TabIndex = 2
        Me.Label13.Tag = Nothing
        Me.Label13.Value = "Comments:"
        Me.Label13.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.Label13.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'chkResults
        '
        Me.chkResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkResults.CheckOnClick = True
        Me.chkResults.HorizontalScrollbar = True
        Me.chkResults.Location = New System.Drawing.Point(5, 21)
        Me.chkResults.Name = "chkResults"
        Me.chkResults.Size = New System.Drawing.Size(438, 319)
        Me.chkResults.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(14, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Tag = Nothing
        Me.Label12.Value = "Results:"
        Me.Label12.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.Label12.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'FormToolTip
        '
        Me.FormToolTip.Font = New System.Drawing.Font("Tahoma", 8.0!)
        '
        'txtTaskName
        '
        Me.txtTaskName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskName.BackColor = System.Drawing.Color.Cyan
        Me.txtTaskName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTaskName.EmptyAsNull = True
        Me.txtTaskName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskName.Location = New System.Drawing.Point(772, 160)
        Me.txtTaskName.Name = "txtTaskName"
        Me.txtTaskName.ReadOnly = True
        Me.txtTaskName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTaskName.Size = New System.Drawing.Size(65, 18)
        Me.txtTaskName.TabIndex = 109
        Me.txtTaskName.Tag = Nothing
        Me.txtTaskName.Visible = False
        Me.txtTaskName.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdCopyToFlowsheet
        '
        Me.cmdCopyToFlowsheet.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCopyToFlowsheet.Location = New System.Drawing.Point(257, 637)
        Me.cmdCopyToFlowsheet.Name = "cmdCopyToFlowsheet"
        Me.cmdCopyToFlowsheet.Size = New System.Drawing.Size(113, 23)
        Me.cmdCopyToFlowsheet.TabIndex = 10
        Me.cmdCopyToFlowsheet.Text = "Copy To Flowsheet"
        Me.cmdCopyToFlowsheet.UseVisualStyleBackColor = True
        Me.cmdCopyToFlowsheet.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdCopyToFlowsheet.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdHelp.Location = New System.Drawing.Point(1014, 637)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 18
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdHelp.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(699, 612)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(186, 13)
        Me.lblUpdatedOn.TabIndex = 36
        Me.lblUpdatedOn.Tag = Nothing
        Me.lblUpdatedOn.Value = "date"
        Me.lblUpdatedOn.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblUpdatedBy
        '
        Me.lblUpdatedBy.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblUpdatedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedBy.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedBy.Location = New System.Drawing.Point(584, 612)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(78, 13)
        Me.lblUpdatedBy.TabIndex = 35
        Me.lblUpdatedBy.Tag = Nothing
        Me.lblUpdatedBy.Value = "userid"
        Me.lblUpdatedBy.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblUpdatedOnLbl
        '
        Me.lblUpdatedOnLbl.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblUpdatedOnLbl.AutoSize = True
        Me.lblUpdatedOnLbl.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOnLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOnLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOnLbl.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(668, 612)
        Me.lblUpdatedOnLbl.Name = "lblUpdatedOnLbl"
        Me.lblUpdatedOnLbl.Size = New System.Drawing.Size(27, 13)
        Me.lblUpdatedOnLbl.TabIndex = 34
        Me.lblUpdatedOnLbl.Tag = Nothing
        Me.lblUpdatedOnLbl.Value = "On:"
        Me.lblUpdatedOnLbl.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.lblUpdatedOnLbl.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblUpdatedByLbl
        '
        Me.lblUpdatedByLbl.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblUpdatedByLbl.AutoSize = True
        Me.lblUpdatedByLbl.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedByLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedByLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedByLbl.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedByLbl.Location = New System.Drawing.Point(482, 612)
        Me.lblUpdatedByLbl.Name = "lblUpdatedByLbl"
        Me.lblUpdatedByLbl.Size = New System.Drawing.Size(109, 13)
        Me.lblUpdatedByLbl.TabIndex = 33
        Me.lblUpdatedByLbl.Tag = Nothing
        Me.lblUpdatedByLbl.Value = "Last Updated By: "
        Me.lblUpdatedByLbl.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.lblUpdatedByLbl.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblEntryExpected
        '
        Me.lblEntryExpected.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblEntryExpected.AutoSize = True
        Me.lblEntryExpected.BackColor = System.Drawing.Color.Transparent
        Me.lblEntryExpected.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblEntryExpected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntryExpected.ForeColor = System.Drawing.Color.DarkRed
        Me.lblEntryExpected.Location = New System.Drawing.Point(570, 589)
        Me.lblEntryExpected.Name = "lblEntryExpected"
        Me.lblEntryExpected.Size = New System.Drawing.Size(118, 13)
        Me.lblEntryExpected.TabIndex = 16
        Me.lblEntryExpected.Tag = Nothing
        Me.lblEntryExpected.Value = "ENTRY EXPECTED"
        Me.lblEntryExpected.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdClose.Location = New System.Drawing.Point(831, 637)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(112, 23)
        Me.cmdClose.TabIndex = 17
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdClose.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdSaveAndClose
        '
        Me.cmdSaveAndClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveAndClose.Enabled = False
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(640, 637)
        Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
        Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdSaveAndClose.TabIndex = 15
        Me.cmdSaveAndClose.Text = "Save and Close"
        Me.cmdSaveAndClose.UseVisualStyleBackColor = True
        Me.cmdSaveAndClose.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdSaveAndClose.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.Enabled = False
        Me.cmdCancel.Location = New System.Drawing.Point(750, 637)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdCancel.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdDelete.Enabled = False
        Me.cmdDelete.Location = New System.Drawing.Point(508, 637)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(58, 23)
        Me.cmdDelete.TabIndex = 13
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdDelete.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdEdit
        '
        Me.cmdEdit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdEdit.Enabled = False
        Me.cmdEdit.Location = New System.Drawing.Point(441, 637)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(61, 23)
        Me.cmdEdit.TabIndex = 12
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = True
        Me.cmdEdit.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdEdit.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdNew
        '
        Me.cmdNew.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNew.Location = New System.Drawing.Point(376, 637)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(59, 23)
        Me.cmdNew.TabIndex = 11
        Me.cmdNew.Text = "New"
        Me.cmdNew.UseVisualStyleBackColor = True
        Me.cmdNew.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdNew.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSave.Enabled = False
        Me.cmdSave.Location = New System.Drawing.Point(572, 637)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(62, 23)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        Me.cmdSave.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdSave.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(479, 132)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Tag = Nothing
        Me.Label10.Value = "Task Name:"
        Me.Label10.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.Label10.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmbTaskName
        '
        Me.cmbTaskName.AllowSpinLoop = False
        Me.cmbTaskName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmbTaskName.BackColor = System.Drawing.Color.Cyan
        Me.cmbTaskName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbTaskName.GapHeight = 0
        Me.cmbTaskName.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbTaskName.ItemsDisplayMember = ""
        Me.cmbTaskName.ItemsValueMember = ""
        Me.cmbTaskName.Location = New System.Drawing.Point(556, 129)
        Me.cmbTaskName.Name = "cmbTaskName"
        Me.cmbTaskName.Size = New System.Drawing.Size(329, 18)
        Me.cmbTaskName.TabIndex = 4
        Me.cmbTaskName.Tag = Nothing
        Me.cmbTaskName.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdPrevious.Enabled = False
        Me.cmdPrevious.Location = New System.Drawing.Point(868, 53)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(75, 19)
        Me.cmdPrevious.TabIndex = 2
        Me.cmdPrevious.Text = "<< Previous"
        Me.cmdPrevious.UseVisualStyleBackColor = True
        Me.cmdPrevious.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdPrevious.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdNext.Enabled = False
        Me.cmdNext.Location = New System.Drawing.Point(868, 83)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 19)
        Me.cmdNext.TabIndex = 3
        Me.cmdNext.Text = "Next >>"
        Me.cmdNext.UseVisualStyleBackColor = True
        Me.cmdNext.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdNext.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(603, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(144, 24)
        Me.lblHeader.TabIndex = 7
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.Value = "General Tasks"
        Me.lblHeader.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.lblHeader.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdEventFlowsheet
        '
        Me.cmdEventFlowsheet.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdEventFlowsheet.Location = New System.Drawing.Point(898, 129)
        Me.cmdEventFlowsheet.Name = "cmdEventFlowsheet"
        Me.cmdEventFlowsheet.Size = New System.Drawing.Size(113, 19)
        Me.cmdEventFlowsheet.TabIndex = 6
        Me.cmdEventFlowsheet.Text = "Event Flowsheet"
        Me.cmdEventFlowsheet.UseVisualStyleBackColor = True
        Me.cmdEventFlowsheet.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdEventFlowsheet.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'FrmTask
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Notes_BG_with_Bars
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1305, 672)
        Me.Controls.Add(Me.cmdEventFlowsheet)
        Me.Controls.Add(Me.PnlSingleTask)
        Me.Controls.Add(Me.PnlChecklistTree)
        Me.Controls.Add(Me.txtTaskName)
        Me.Controls.Add(Me.cmdCopyToFlowsheet)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.lblUpdatedOnLbl)
        Me.Controls.Add(Me.lblUpdatedByLbl)
        Me.Controls.Add(Me.lblEntryExpected)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveAndClose)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.PnlPerformedBy)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmbTaskName)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.PnlCompletionDate)
        Me.Controls.Add(Me.PnlStart)
        Me.Controls.Add(Me.PnlScoreTree)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmTask"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "General Tasks"
        Me.PnlScoreTree.ResumeLayout(False)
        Me.PnlScoreTree.PerformLayout()
        CType(Me.cmdCollapseScore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdExpandScore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tvScore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaskCommentsScore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlChecklistTree.ResumeLayout(False)
        Me.PnlChecklistTree.PerformLayout()
        CType(Me.cmdCheckMoveUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCheckMoveDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCheckFindStaffID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDeleteAction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCreateAction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCollapseCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdExpandCheck, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tvChecklist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCheckUserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtCheckDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCheckTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCheckUserID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCheckComments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlStart.ResumeLayout(False)
        Me.PnlStart.PerformLayout()
        CType(Me.dtStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStartTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlCompletionDate.ResumeLayout(False)
        Me.PnlCompletionDate.PerformLayout()
        CType(Me.cmdNow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDoneDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompletionTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlPerformedBy.ResumeLayout(False)
        Me.PnlPerformedBy.PerformLayout()
        CType(Me.cmdFindStaffID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPerformedByName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCompletedUserID, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlSingleTask.ResumeLayout(False)
        Me.PnlSingleTask.PerformLayout()
        CType(Me.txtTaskComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTaskName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCopyToFlowsheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEntryExpected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTaskName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrevious, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEventFlowsheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
