Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmO2DeliveryModeEditFields
	Inherits NNM.frmNNMCfgBase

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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmO2DeliveryModeEditFields))
		Me.lblHeader = New Garvefen.ISOLabel()
		Me.tcMain = New Garvefen.ISOTabControl()
		Me.tpO2 = New Garvefen.ISOTabPage()
		Me.cmdDelete = New Garvefen.ISOButton()
		Me.cmdO2AddField = New Garvefen.ISOButton()
		Me.cmdO2EditField = New Garvefen.ISOButton()
		Me.cmdO2MoveDown = New Garvefen.ISOButton()
		Me.cmdO2MoveUp = New Garvefen.ISOButton()
		Me.cmdRemoveO2Field = New Garvefen.ISOButton()
		Me.cmdAddO2Field = New Garvefen.ISOButton()
		Me.grdO2Assigned = New Garvefen.ISOGrid()
		Me.grdO2Available = New Garvefen.ISOGrid()
		Me.tpRT = New Garvefen.ISOTabPage()
		Me.cmdDeleteRT = New Garvefen.ISOButton()
		Me.cmdRTAddField = New Garvefen.ISOButton()
		Me.cmdRTEditField = New Garvefen.ISOButton()
		Me.cmdRTMoveDown = New Garvefen.ISOButton()
		Me.cmdRTMoveUp = New Garvefen.ISOButton()
		Me.cmdRemoveRtField = New Garvefen.ISOButton()
		Me.cmdAddRTField = New Garvefen.ISOButton()
		Me.grdRTAssigned = New Garvefen.ISOGrid()
		Me.grdRTAvailable = New Garvefen.ISOGrid()
		Me.cmdHelp = New Garvefen.ISOButton()
		Me.cmdClose = New Garvefen.ISOButton()
		Me.cmdSaveAndClose = New Garvefen.ISOButton()
		Me.lblO2DeliveryModeID = New Garvefen.ISOLabel()
		Me.label = New Garvefen.ISOLabel()
		Me.lblDescription = New Garvefen.ISOLabel()
		Me.IsoLabel2 = New Garvefen.ISOLabel()
		CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.tcMain, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tcMain.SuspendLayout()
		Me.tpO2.SuspendLayout()
		CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdO2AddField, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdO2EditField, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdO2MoveDown, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdO2MoveUp, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdRemoveO2Field, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdAddO2Field, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdO2Assigned, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdO2Available, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tpRT.SuspendLayout()
		CType(Me.cmdDeleteRT, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdRTAddField, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdRTEditField, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdRTMoveDown, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdRTMoveUp, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdRemoveRtField, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdAddRTField, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdRTAssigned, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdRTAvailable, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblO2DeliveryModeID, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.label, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'lblHeader
		'
		Me.lblHeader.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.lblHeader.AutoSize = True
		Me.lblHeader.BackColor = System.Drawing.Color.Transparent
		Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHeader.ForeColor = System.Drawing.Color.Black
		Me.lblHeader.Location = New System.Drawing.Point(262, 9)
		Me.lblHeader.Name = "lblHeader"
		Me.lblHeader.Size = New System.Drawing.Size(305, 24)
		Me.lblHeader.TabIndex = 9
		Me.lblHeader.Tag = Nothing
		Me.lblHeader.Value = "O2 Delivery Modes - Edit Fields"
		Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'tcMain
		'
		Me.tcMain.Controls.Add(Me.tpO2)
		Me.tcMain.Controls.Add(Me.tpRT)
		Me.tcMain.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tcMain.HotTrack = True
		Me.tcMain.Indent = 2
		Me.tcMain.Location = New System.Drawing.Point(12, 86)
		Me.tcMain.Name = "tcMain"
		Me.tcMain.Padding = New System.Drawing.Point(6, 1)
		Me.tcMain.SelectedTabBold = True
		Me.tcMain.Size = New System.Drawing.Size(804, 525)
		Me.tcMain.TabAreaSpacing = 1
		Me.tcMain.TabIndex = 0
		Me.tcMain.TabLook = C1.Win.C1Command.ButtonLookFlags.Text
		Me.tcMain.TabsCanFocus = False
		Me.tcMain.TabsSpacing = 2
		Me.tcMain.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2007
		Me.tcMain.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Black
		Me.tcMain.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Black
		'
		'tpO2
		'
		Me.tpO2.Controls.Add(Me.cmdDelete)
		Me.tpO2.Controls.Add(Me.cmdO2AddField)
		Me.tpO2.Controls.Add(Me.cmdO2EditField)
		Me.tpO2.Controls.Add(Me.cmdO2MoveDown)
		Me.tpO2.Controls.Add(Me.cmdO2MoveUp)
		Me.tpO2.Controls.Add(Me.cmdRemoveO2Field)
		Me.tpO2.Controls.Add(Me.cmdAddO2Field)
		Me.tpO2.Controls.Add(Me.grdO2Assigned)
		Me.tpO2.Controls.Add(Me.grdO2Available)
		Me.tpO2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tpO2.Location = New System.Drawing.Point(2, 23)
		Me.tpO2.Name = "tpO2"
		Me.tpO2.Padding = New System.Windows.Forms.Padding(3)
		Me.tpO2.Size = New System.Drawing.Size(798, 498)
		Me.tpO2.TabIndex = 0
		Me.tpO2.Text = "O2"
		'
		'cmdDelete
		'
		Me.cmdDelete.Location = New System.Drawing.Point(229, 469)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.Size = New System.Drawing.Size(90, 23)
		Me.cmdDelete.TabIndex = 121
		Me.cmdDelete.Text = "Delete Field"
		Me.cmdDelete.UseVisualStyleBackColor = True
		Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdO2AddField
		'
		Me.cmdO2AddField.Location = New System.Drawing.Point(37, 469)
		Me.cmdO2AddField.Name = "cmdO2AddField"
		Me.cmdO2AddField.Size = New System.Drawing.Size(90, 23)
		Me.cmdO2AddField.TabIndex = 120
		Me.cmdO2AddField.Text = "Add Field"
		Me.cmdO2AddField.UseVisualStyleBackColor = True
		Me.cmdO2AddField.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdO2AddField.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdO2EditField
		'
		Me.cmdO2EditField.Location = New System.Drawing.Point(133, 469)
		Me.cmdO2EditField.Name = "cmdO2EditField"
		Me.cmdO2EditField.Size = New System.Drawing.Size(90, 23)
		Me.cmdO2EditField.TabIndex = 119
		Me.cmdO2EditField.Text = "Edit Field"
		Me.cmdO2EditField.UseVisualStyleBackColor = True
		Me.cmdO2EditField.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdO2EditField.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdO2MoveDown
		'
		Me.cmdO2MoveDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdO2MoveDown.Location = New System.Drawing.Point(360, 71)
		Me.cmdO2MoveDown.Name = "cmdO2MoveDown"
		Me.cmdO2MoveDown.Size = New System.Drawing.Size(79, 25)
		Me.cmdO2MoveDown.TabIndex = 4
		Me.cmdO2MoveDown.Text = "Move Down"
		Me.cmdO2MoveDown.UseVisualStyleBackColor = True
		Me.cmdO2MoveDown.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdO2MoveDown.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdO2MoveUp
		'
		Me.cmdO2MoveUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdO2MoveUp.Location = New System.Drawing.Point(360, 40)
		Me.cmdO2MoveUp.Name = "cmdO2MoveUp"
		Me.cmdO2MoveUp.Size = New System.Drawing.Size(79, 25)
		Me.cmdO2MoveUp.TabIndex = 3
		Me.cmdO2MoveUp.Text = "Move Up"
		Me.cmdO2MoveUp.UseVisualStyleBackColor = True
		Me.cmdO2MoveUp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdO2MoveUp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdRemoveO2Field
		'
		Me.cmdRemoveO2Field.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRemoveO2Field.Location = New System.Drawing.Point(360, 252)
		Me.cmdRemoveO2Field.Name = "cmdRemoveO2Field"
		Me.cmdRemoveO2Field.Size = New System.Drawing.Size(79, 25)
		Me.cmdRemoveO2Field.TabIndex = 2
		Me.cmdRemoveO2Field.Text = "<<  Remove"
		Me.cmdRemoveO2Field.UseVisualStyleBackColor = True
		Me.cmdRemoveO2Field.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdRemoveO2Field.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdAddO2Field
		'
		Me.cmdAddO2Field.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddO2Field.Location = New System.Drawing.Point(360, 221)
		Me.cmdAddO2Field.Name = "cmdAddO2Field"
		Me.cmdAddO2Field.Size = New System.Drawing.Size(79, 25)
		Me.cmdAddO2Field.TabIndex = 1
		Me.cmdAddO2Field.Text = "Add  >>"
		Me.cmdAddO2Field.UseVisualStyleBackColor = True
		Me.cmdAddO2Field.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdAddO2Field.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'grdO2Assigned
		'
		Me.grdO2Assigned.AllowColMove = False
		Me.grdO2Assigned.AllowColSelect = False
		Me.grdO2Assigned.AllowFilter = False
		Me.grdO2Assigned.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
		Me.grdO2Assigned.AllowSort = False
		Me.grdO2Assigned.AllowUpdate = False
		Me.grdO2Assigned.AllowUpdateOnBlur = False
		Me.grdO2Assigned.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Top, System.Windows.Forms.AnchorStyles)
		Me.grdO2Assigned.ColumnHeaders = False
		Me.grdO2Assigned.EmptyRows = True
		Me.grdO2Assigned.ExtendRightColumn = True
		Me.grdO2Assigned.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grdO2Assigned.GroupByCaption = "Drag a column header here to group by that column"
		Me.grdO2Assigned.Images.Add(CType(resources.GetObject("grdO2Assigned.Images"), System.Drawing.Image))
		Me.grdO2Assigned.Location = New System.Drawing.Point(462, 8)
		Me.grdO2Assigned.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
		Me.grdO2Assigned.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
		Me.grdO2Assigned.Name = "grdO2Assigned"
		Me.grdO2Assigned.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.grdO2Assigned.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.grdO2Assigned.PreviewInfo.ZoomFactor = 75.0R
		Me.grdO2Assigned.PrintInfo.PageSettings = CType(resources.GetObject("grdO2Assigned.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.grdO2Assigned.RecordSelectors = False
		Me.grdO2Assigned.Size = New System.Drawing.Size(330, 453)
		Me.grdO2Assigned.TabIndex = 5
		Me.grdO2Assigned.Text = "C1TrueDBGrid1"
		Me.grdO2Assigned.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Black
		Me.grdO2Assigned.PropBag = resources.GetString("grdO2Assigned.PropBag")
		'
		'grdO2Available
		'
		Me.grdO2Available.AllowColMove = False
		Me.grdO2Available.AllowColSelect = False
		Me.grdO2Available.AllowFilter = False
		Me.grdO2Available.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
		Me.grdO2Available.AllowSort = False
		Me.grdO2Available.AllowUpdate = False
		Me.grdO2Available.AllowUpdateOnBlur = False
		Me.grdO2Available.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Top, System.Windows.Forms.AnchorStyles)
		Me.grdO2Available.ColumnHeaders = False
		Me.grdO2Available.EmptyRows = True
		Me.grdO2Available.ExtendRightColumn = True
		Me.grdO2Available.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grdO2Available.GroupByCaption = "Drag a column header here to group by that column"
		Me.grdO2Available.Images.Add(CType(resources.GetObject("grdO2Available.Images"), System.Drawing.Image))
		Me.grdO2Available.Location = New System.Drawing.Point(7, 8)
		Me.grdO2Available.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
		Me.grdO2Available.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
		Me.grdO2Available.Name = "grdO2Available"
		Me.grdO2Available.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.grdO2Available.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.grdO2Available.PreviewInfo.ZoomFactor = 75.0R
		Me.grdO2Available.PrintInfo.PageSettings = CType(resources.GetObject("grdO2Available.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.grdO2Available.RecordSelectors = False
		Me.grdO2Available.Size = New System.Drawing.Size(330, 453)
		Me.grdO2Available.TabIndex = 0
		Me.grdO2Available.Text = "C1TrueDBGrid1"
		Me.grdO2Available.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Black
		Me.grdO2Available.PropBag = resources.GetString("grdO2Available.PropBag")
		'
		'tpRT
		'
		Me.tpRT.Controls.Add(Me.cmdDeleteRT)
		Me.tpRT.Controls.Add(Me.cmdRTAddField)
		Me.tpRT.Controls.Add(Me.cmdRTEditField)
		Me.tpRT.Controls.Add(Me.cmdRTMoveDown)
		Me.tpRT.Controls.Add(Me.cmdRTMoveUp)
		Me.tpRT.Controls.Add(Me.cmdRemoveRtField)
		Me.tpRT.Controls.Add(Me.cmdAddRTField)
		Me.tpRT.Controls.Add(Me.grdRTAssigned)
		Me.tpRT.Controls.Add(Me.grdRTAvailable)
		Me.tpRT.Location = New System.Drawing.Point(2, 23)
		Me.tpRT.Name = "tpRT"
		Me.tpRT.Padding = New System.Windows.Forms.Padding(3)
		Me.tpRT.Size = New System.Drawing.Size(798, 498)
		Me.tpRT.TabIndex = 2
		Me.tpRT.Text = "RT"
		'
		'cmdDeleteRT
		'
		Me.cmdDeleteRT.Location = New System.Drawing.Point(229, 467)
		Me.cmdDeleteRT.Name = "cmdDeleteRT"
		Me.cmdDeleteRT.Size = New System.Drawing.Size(90, 23)
		Me.cmdDeleteRT.TabIndex = 122
		Me.cmdDeleteRT.Text = "Delete Field"
		Me.cmdDeleteRT.UseVisualStyleBackColor = True
		Me.cmdDeleteRT.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdDeleteRT.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdRTAddField
		'
		Me.cmdRTAddField.Location = New System.Drawing.Point(37, 467)
		Me.cmdRTAddField.Name = "cmdRTAddField"
		Me.cmdRTAddField.Size = New System.Drawing.Size(90, 23)
		Me.cmdRTAddField.TabIndex = 118
		Me.cmdRTAddField.Text = "Add Field"
		Me.cmdRTAddField.UseVisualStyleBackColor = True
		Me.cmdRTAddField.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdRTAddField.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdRTEditField
		'
		Me.cmdRTEditField.Location = New System.Drawing.Point(133, 467)
		Me.cmdRTEditField.Name = "cmdRTEditField"
		Me.cmdRTEditField.Size = New System.Drawing.Size(90, 23)
		Me.cmdRTEditField.TabIndex = 117
		Me.cmdRTEditField.Text = "Edit Field"
		Me.cmdRTEditField.UseVisualStyleBackColor = True
		Me.cmdRTEditField.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdRTEditField.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdRTMoveDown
		'
		Me.cmdRTMoveDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRTMoveDown.Location = New System.Drawing.Point(360, 71)
		Me.cmdRTMoveDown.Name = "cmdRTMoveDown"
		Me.cmdRTMoveDown.Size = New System.Drawing.Size(79, 25)
		Me.cmdRTMoveDown.TabIndex = 4
		Me.cmdRTMoveDown.Text = "Move Down"
		Me.cmdRTMoveDown.UseVisualStyleBackColor = True
		Me.cmdRTMoveDown.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdRTMoveDown.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdRTMoveUp
		'
		Me.cmdRTMoveUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRTMoveUp.Location = New System.Drawing.Point(360, 40)
		Me.cmdRTMoveUp.Name = "cmdRTMoveUp"
		Me.cmdRTMoveUp.Size = New System.Drawing.Size(79, 25)
		Me.cmdRTMoveUp.TabIndex = 3
		Me.cmdRTMoveUp.Text = "Move Up"
		Me.cmdRTMoveUp.UseVisualStyleBackColor = True
		Me.cmdRTMoveUp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdRTMoveUp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdRemoveRtField
		'
		Me.cmdRemoveRtField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRemoveRtField.Location = New System.Drawing.Point(360, 252)
		Me.cmdRemoveRtField.Name = "cmdRemoveRtField"
		Me.cmdRemoveRtField.Size = New System.Drawing.Size(79, 25)
		Me.cmdRemoveRtField.TabIndex = 2
		Me.cmdRemoveRtField.Text = "<<  Remove"
		Me.cmdRemoveRtField.UseVisualStyleBackColor = True
		Me.cmdRemoveRtField.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdRemoveRtField.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdAddRTField
		'
		Me.cmdAddRTField.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddRTField.Location = New System.Drawing.Point(360, 221)
		Me.cmdAddRTField.Name = "cmdAddRTField"
		Me.cmdAddRTField.Size = New System.Drawing.Size(79, 25)
		Me.cmdAddRTField.TabIndex = 1
		Me.cmdAddRTField.Text = "Add  >>"
		Me.cmdAddRTField.UseVisualStyleBackColor = True
		Me.cmdAddRTField.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdAddRTField.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'grdRTAssigned
		'
		Me.grdRTAssigned.AllowColMove = False
		Me.grdRTAssigned.AllowColSelect = False
		Me.grdRTAssigned.AllowFilter = False
		Me.grdRTAssigned.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
		Me.grdRTAssigned.AllowSort = False
		Me.grdRTAssigned.AllowUpdate = False
		Me.grdRTAssigned.AllowUpdateOnBlur = False
		Me.grdRTAssigned.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Top, System.Windows.Forms.AnchorStyles)
		Me.grdRTAssigned.ColumnHeaders = False
		Me.grdRTAssigned.EmptyRows = True
		Me.grdRTAssigned.ExtendRightColumn = True
		Me.grdRTAssigned.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grdRTAssigned.GroupByCaption = "Drag a column header here to group by that column"
		Me.grdRTAssigned.Images.Add(CType(resources.GetObject("grdRTAssigned.Images"), System.Drawing.Image))
		Me.grdRTAssigned.Location = New System.Drawing.Point(462, 8)
		Me.grdRTAssigned.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
		Me.grdRTAssigned.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
		Me.grdRTAssigned.Name = "grdRTAssigned"
		Me.grdRTAssigned.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.grdRTAssigned.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.grdRTAssigned.PreviewInfo.ZoomFactor = 75.0R
		Me.grdRTAssigned.PrintInfo.PageSettings = CType(resources.GetObject("grdRTAssigned.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.grdRTAssigned.RecordSelectors = False
		Me.grdRTAssigned.Size = New System.Drawing.Size(330, 453)
		Me.grdRTAssigned.TabIndex = 5
		Me.grdRTAssigned.Text = "C1TrueDBGrid1"
		Me.grdRTAssigned.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Black
		Me.grdRTAssigned.PropBag = resources.GetString("grdRTAssigned.PropBag")
		'
		'grdRTAvailable
		'
		Me.grdRTAvailable.AllowColMove = False
		Me.grdRTAvailable.AllowColSelect = False
		Me.grdRTAvailable.AllowFilter = False
		Me.grdRTAvailable.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
		Me.grdRTAvailable.AllowSort = False
		Me.grdRTAvailable.AllowUpdate = False
		Me.grdRTAvailable.AllowUpdateOnBlur = False
		Me.grdRTAvailable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Top, System.Windows.Forms.AnchorStyles)
		Me.grdRTAvailable.ColumnHeaders = False
		Me.grdRTAvailable.EmptyRows = True
		Me.grdRTAvailable.ExtendRightColumn = True
		Me.grdRTAvailable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grdRTAvailable.GroupByCaption = "Drag a column header here to group by that column"
		Me.grdRTAvailable.Images.Add(CType(resources.GetObject("grdRTAvailable.Images"), System.Drawing.Image))
		Me.grdRTAvailable.Location = New System.Drawing.Point(7, 8)
		Me.grdRTAvailable.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRowRaiseCell
		Me.grdRTAvailable.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
		Me.grdRTAvailable.Name = "grdRTAvailable"
		Me.grdRTAvailable.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.grdRTAvailable.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.grdRTAvailable.PreviewInfo.ZoomFactor = 75.0R
		Me.grdRTAvailable.PrintInfo.PageSettings = CType(resources.GetObject("grdRTAvailable.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.grdRTAvailable.RecordSelectors = False
		Me.grdRTAvailable.Size = New System.Drawing.Size(330, 453)
		Me.grdRTAvailable.TabIndex = 0
		Me.grdRTAvailable.Text = "C1TrueDBGrid1"
		Me.grdRTAvailable.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Black
		Me.grdRTAvailable.PropBag = resources.GetString("grdRTAvailable.PropBag")
		'
		'cmdHelp
		'
		Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdHelp.Location = New System.Drawing.Point(788, 627)
		Me.cmdHelp.Name = "cmdHelp"
		Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
		Me.cmdHelp.TabIndex = 3
		Me.cmdHelp.Text = "?"
		Me.cmdHelp.UseVisualStyleBackColor = True
		Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdClose
		'
		Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdClose.Location = New System.Drawing.Point(417, 627)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(105, 23)
		Me.cmdClose.TabIndex = 2
		Me.cmdClose.Text = "Cancel And Close"
		Me.cmdClose.UseVisualStyleBackColor = True
		Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'cmdSaveAndClose
		'
		Me.cmdSaveAndClose.Location = New System.Drawing.Point(306, 627)
		Me.cmdSaveAndClose.Name = "cmdSaveAndClose"
		Me.cmdSaveAndClose.Size = New System.Drawing.Size(105, 23)
		Me.cmdSaveAndClose.TabIndex = 1
		Me.cmdSaveAndClose.Text = "Save and Close"
		Me.cmdSaveAndClose.UseVisualStyleBackColor = True
		Me.cmdSaveAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.cmdSaveAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'lblO2DeliveryModeID
		'
		Me.lblO2DeliveryModeID.BackColor = System.Drawing.Color.Transparent
		Me.lblO2DeliveryModeID.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblO2DeliveryModeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblO2DeliveryModeID.ForeColor = System.Drawing.Color.Blue
		Me.lblO2DeliveryModeID.Location = New System.Drawing.Point(139, 45)
		Me.lblO2DeliveryModeID.Name = "lblO2DeliveryModeID"
		Me.lblO2DeliveryModeID.Size = New System.Drawing.Size(200, 13)
		Me.lblO2DeliveryModeID.TabIndex = 113
		Me.lblO2DeliveryModeID.Tag = Nothing
		Me.lblO2DeliveryModeID.Value = "O2DELIVERYMODEID"
		Me.lblO2DeliveryModeID.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'label
		'
		Me.label.AutoSize = True
		Me.label.BackColor = System.Drawing.Color.Transparent
		Me.label.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.label.ForeColor = System.Drawing.Color.Black
		Me.label.Location = New System.Drawing.Point(12, 45)
		Me.label.Name = "label"
		Me.label.Size = New System.Drawing.Size(129, 13)
		Me.label.TabIndex = 111
		Me.label.Tag = Nothing
		Me.label.Value = "O2 Delivery Mode ID:"
		Me.label.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.label.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'lblDescription
		'
		Me.lblDescription.BackColor = System.Drawing.Color.Transparent
		Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDescription.ForeColor = System.Drawing.Color.Blue
		Me.lblDescription.Location = New System.Drawing.Point(139, 64)
		Me.lblDescription.Name = "lblDescription"
		Me.lblDescription.Size = New System.Drawing.Size(677, 13)
		Me.lblDescription.TabIndex = 115
		Me.lblDescription.Tag = Nothing
		Me.lblDescription.Value = "O2DELIVERYMODEID"
		Me.lblDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'IsoLabel2
		'
		Me.IsoLabel2.AutoSize = True
		Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
		Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
		Me.IsoLabel2.Location = New System.Drawing.Point(66, 64)
		Me.IsoLabel2.Name = "IsoLabel2"
		Me.IsoLabel2.Size = New System.Drawing.Size(75, 13)
		Me.IsoLabel2.TabIndex = 114
		Me.IsoLabel2.Tag = Nothing
		Me.IsoLabel2.Value = "Description:"
		Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Black
		'
		'frmO2DeliveryModeEditFields
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(828, 662)
		Me.Controls.Add(Me.lblDescription)
		Me.Controls.Add(Me.IsoLabel2)
		Me.Controls.Add(Me.lblO2DeliveryModeID)
		Me.Controls.Add(Me.label)
		Me.Controls.Add(Me.cmdHelp)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdSaveAndClose)
		Me.Controls.Add(Me.tcMain)
		Me.Controls.Add(Me.lblHeader)
		Me.Name = "frmO2DeliveryModeEditFields"
		Me.Text = "O2 Delivery Modes - Field List"
		CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.tcMain, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tcMain.ResumeLayout(False)
		Me.tpO2.ResumeLayout(False)
		CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdO2AddField, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdO2EditField, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdO2MoveDown, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdO2MoveUp, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdRemoveO2Field, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdAddO2Field, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdO2Assigned, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdO2Available, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tpRT.ResumeLayout(False)
		CType(Me.cmdDeleteRT, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdRTAddField, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdRTEditField, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdRTMoveDown, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdRTMoveUp, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdRemoveRtField, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdAddRTField, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdRTAssigned, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdRTAvailable, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.cmdSaveAndClose, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblO2DeliveryModeID, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.label, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents lblHeader As ISOLabel
	Friend WithEvents tcMain As ISOTabControl
	Friend WithEvents tpO2 As ISOTabPage
	Friend WithEvents tpRT As ISOTabPage
    Friend WithEvents grdRTAvailable As ISOGrid
    Protected WithEvents cmdHelp As ISOButton
    Protected WithEvents cmdClose As ISOButton
    Protected WithEvents cmdSaveAndClose As ISOButton
    Friend WithEvents grdRTAssigned As ISOGrid
    Protected WithEvents cmdRemoveO2Field As ISOButton
    Protected WithEvents cmdAddO2Field As ISOButton
    Friend WithEvents grdO2Assigned As ISOGrid
    Friend WithEvents grdO2Available As ISOGrid
    Protected WithEvents lblO2DeliveryModeID As ISOLabel
    Protected WithEvents label As ISOLabel
    Protected WithEvents lblDescription As ISOLabel
    Protected WithEvents IsoLabel2 As ISOLabel
    Protected WithEvents cmdO2MoveDown As ISOButton
    Protected WithEvents cmdO2MoveUp As ISOButton
    Protected WithEvents cmdRTMoveDown As ISOButton
    Protected WithEvents cmdRTMoveUp As ISOButton
    Protected WithEvents cmdRemoveRtField As ISOButton
    Protected WithEvents cmdAddRTField As ISOButton
    Protected WithEvents cmdRTAddField As ISOButton
    Protected WithEvents cmdRTEditField As ISOButton
    Protected WithEvents cmdO2AddField As ISOButton
    Protected WithEvents cmdO2EditField As ISOButton
    Protected WithEvents cmdDelete As ISOButton
    Protected WithEvents cmdDeleteRT As ISOButton
End Class
End Namespace
