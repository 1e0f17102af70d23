Namespace NNM.EventFlowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEventFlowsheet
    Inherits frmNNMPtBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEventFlowsheet))
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.cmdHelp = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdCancel = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSave = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdRevise = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNew = New Garvefen.Flowsheet.ISOFSButton()
        Me.Label2 = New ISOLabel()
        Me.lblEventType = New ISOLabel()
        Me.IsoLabel1 = New ISOLabel()
        Me.lblPatientName = New ISOLabel()
        Me.grpEventFlowsheetContainer = New System.Windows.Forms.Panel()
        Me.lblComments = New ISOLabel()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.grdDropDown = New C1.Win.C1TrueDBGrid.C1TrueDBDropdown()
        Me.CmdClose = New ISOButton()
        Me.C1StatusBar1 = New C1.Win.C1Ribbon.C1StatusBar()
        Me.RibbonMenu1 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.ribbonButtonNutritionCalculator = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribbonButtonQuickView = New C1.Win.C1Ribbon.RibbonButton()
        Me.cmdProcedures = New C1.Win.C1Ribbon.RibbonButton()
        Me.cmdPhysicalExam = New C1.Win.C1Ribbon.RibbonButton()
        Me.cmdGeneralComments = New C1.Win.C1Ribbon.RibbonButton()
        Me.cmdTasks = New C1.Win.C1Ribbon.RibbonButton()
        Me.lblCurrentZoom = New C1.Win.C1Ribbon.RibbonLabel()
        Me.zoomBar = New C1.Win.C1Ribbon.RibbonTrackBar()
        Me.cmdEditEvent = New ISOButton()
        Me.lblUpdatedOn = New ISOLabel()
        Me.lblUpdatedBy = New ISOLabel()
        Me.lblUpdatedOnLbl = New ISOLabel()
        Me.lblUpdatedByLbl = New ISOLabel()
        Me.IsoLabel2 = New ISOLabel()
        Me.lblTimeframe = New ISOLabel()
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.cmdhoverbarSave = New C1.Win.C1Command.C1Command()
        Me.cmdhoverbarClearAll = New C1.Win.C1Command.C1Command()
        Me.cmdHBarSave = New C1.Win.C1Command.C1Command()
        Me.cmdHBarCut = New C1.Win.C1Command.C1Command()
        Me.hoverBar = New C1.Win.C1Command.C1ToolBar()
        Me.C1CommandLink4 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink()
        Me.cmdReferences = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdInterface = New Garvefen.Flowsheet.ISOFSButton()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdRevise, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEventType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEventFlowsheetContainer.SuspendLayout()
        CType(Me.lblComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEditEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimeframe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReferences, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdInterface, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.AssociatedGrid = Nothing
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(653, 582)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 7
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.AssociatedGrid = Nothing
        Me.cmdCancel.Enabled = False
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(453, 545)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSave.AssociatedGrid = Nothing
        Me.cmdSave.Enabled = False
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(364, 545)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(81, 25)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        Me.cmdSave.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSave.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdRevise
        '
        Me.cmdRevise.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdRevise.AssociatedGrid = Nothing
        Me.cmdRevise.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRevise.Location = New System.Drawing.Point(275, 545)
        Me.cmdRevise.Name = "cmdRevise"
        Me.cmdRevise.Size = New System.Drawing.Size(81, 25)
        Me.cmdRevise.TabIndex = 4
        Me.cmdRevise.Text = "Revise"
        Me.cmdRevise.UseVisualStyleBackColor = True
        Me.cmdRevise.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdRevise.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNew
        '
        Me.cmdNew.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNew.AssociatedGrid = Nothing
        Me.cmdNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNew.Location = New System.Drawing.Point(186, 545)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(81, 25)
        Me.cmdNew.TabIndex = 3
        Me.cmdNew.Text = "New"
        Me.cmdNew.UseVisualStyleBackColor = True
        Me.cmdNew.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNew.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(14, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 24)
        Me.Label2.TabIndex = 171
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Event Type:"
        '
        'lblEventType
        '
        Me.lblEventType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblEventType.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEventType.ForeColor = System.Drawing.Color.Firebrick
        Me.lblEventType.Location = New System.Drawing.Point(124, 42)
        Me.lblEventType.Name = "lblEventType"
        Me.lblEventType.Size = New System.Drawing.Size(479, 24)
        Me.lblEventType.TabIndex = 170
        Me.lblEventType.Tag = Nothing
        Me.lblEventType.Value = "Task Event for Car Seat Screening"
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(14, 10)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(76, 24)
        Me.IsoLabel1.TabIndex = 169
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.IsoLabel1.Value = "Patient:"
        '
        'lblPatientName
        '
        Me.lblPatientName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPatientName.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatientName.ForeColor = System.Drawing.Color.Blue
        Me.lblPatientName.Location = New System.Drawing.Point(94, 10)
        Me.lblPatientName.Name = "lblPatientName"
        Me.lblPatientName.Size = New System.Drawing.Size(280, 24)
        Me.lblPatientName.TabIndex = 168
        Me.lblPatientName.Tag = Nothing
        Me.lblPatientName.Value = "Smith, Baby Girl"
        '
        'grpEventFlowsheetContainer
        '
        Me.grpEventFlowsheetContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpEventFlowsheetContainer.Controls.Add(Me.lblComments)
        Me.grpEventFlowsheetContainer.Controls.Add(Me.txtComments)
        Me.grpEventFlowsheetContainer.Controls.Add(Me.grdDropDown)
        Me.grpEventFlowsheetContainer.Location = New System.Drawing.Point(12, 114)
        Me.grpEventFlowsheetContainer.Name = "grpEventFlowsheetContainer"
        Me.grpEventFlowsheetContainer.Size = New System.Drawing.Size(697, 403)
        Me.grpEventFlowsheetContainer.TabIndex = 0
        '
        'lblComments
        '
        Me.lblComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblComments.BackColor = System.Drawing.Color.Transparent
        Me.lblComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComments.ForeColor = System.Drawing.Color.Black
        Me.lblComments.Location = New System.Drawing.Point(21, 364)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(137, 13)
        Me.lblComments.TabIndex = 190
        Me.lblComments.Tag = Nothing
        Me.lblComments.Value = "Comments for:"
        Me.lblComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtComments
        '
        Me.txtComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtComments.BackColor = System.Drawing.Color.White
        Me.txtComments.Location = New System.Drawing.Point(21, 380)
        Me.txtComments.MaxLength = 2000
        Me.txtComments.Name = "txtComments"
        Me.txtComments.ReadOnly = True
        Me.txtComments.Size = New System.Drawing.Size(648, 20)
        Me.txtComments.TabIndex = 0
        '
        'grdDropDown
        '
        Me.grdDropDown.AllowColMove = False
        Me.grdDropDown.AllowColSelect = False
        Me.grdDropDown.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.grdDropDown.AllowSort = False
        Me.grdDropDown.AlternatingRows = False
        Me.grdDropDown.CaptionStyle = Style1
        Me.grdDropDown.ColumnCaptionHeight = 17
        Me.grdDropDown.ColumnFooterHeight = 17
        Me.grdDropDown.DisplayMember = "CodeDescription"
        Me.grdDropDown.EmptyRows = True
        Me.grdDropDown.EvenRowStyle = Style2
        Me.grdDropDown.ExtendRightColumn = True
        Me.grdDropDown.FetchRowStyles = False
        Me.grdDropDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDropDown.FooterStyle = Style3
        Me.grdDropDown.HeadingStyle = Style4
        Me.grdDropDown.HighLightRowStyle = Style5
        Me.grdDropDown.Images.Add(CType(resources.GetObject("grdDropDown.Images"), System.Drawing.Image))
        Me.grdDropDown.Location = New System.Drawing.Point(624, 80)
        Me.grdDropDown.Name = "grdDropDown"
        Me.grdDropDown.OddRowStyle = Style6
        Me.grdDropDown.RecordSelectorStyle = Style7
        Me.grdDropDown.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.grdDropDown.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdDropDown.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdDropDown.ScrollTips = False
        Me.grdDropDown.Size = New System.Drawing.Size(266, 184)
        Me.grdDropDown.Style = Style8
        Me.grdDropDown.TabIndex = 188
        Me.grdDropDown.ValueMember = "Code"
        Me.grdDropDown.Visible = False
        Me.grdDropDown.PropBag = resources.GetString("grdDropDown.PropBag")
        '
        'CmdClose
        '
        Me.CmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CmdClose.Location = New System.Drawing.Point(329, 582)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(70, 23)
        Me.CmdClose.TabIndex = 5
        Me.CmdClose.Text = "Close"
        Me.CmdClose.UseVisualStyleBackColor = True
        Me.CmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'C1StatusBar1
        '
        Me.C1StatusBar1.LeftPaneItems.Add(Me.RibbonMenu1)
        Me.C1StatusBar1.Location = New System.Drawing.Point(0, 612)
        Me.C1StatusBar1.Name = "C1StatusBar1"
        Me.C1StatusBar1.RightPaneItems.Add(Me.lblCurrentZoom)
        Me.C1StatusBar1.RightPaneItems.Add(Me.zoomBar)
        Me.C1StatusBar1.Size = New System.Drawing.Size(720, 22)
        Me.C1StatusBar1.ToolTipSettings.Active = False
        Me.C1StatusBar1.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Blue
        '
        'RibbonMenu1
        '
        Me.RibbonMenu1.Items.Add(Me.ribbonButtonNutritionCalculator)
        Me.RibbonMenu1.Items.Add(Me.ribbonButtonQuickView)
        Me.RibbonMenu1.Items.Add(Me.cmdProcedures)
        Me.RibbonMenu1.Items.Add(Me.cmdPhysicalExam)
        Me.RibbonMenu1.Items.Add(Me.cmdGeneralComments)
        Me.RibbonMenu1.Items.Add(Me.cmdTasks)
        Me.RibbonMenu1.Name = "RibbonMenu1"
        Me.RibbonMenu1.Text = "Quick Links"
        Me.RibbonMenu1.Visible = False
        '
        'ribbonButtonNutritionCalculator
        '
        Me.ribbonButtonNutritionCalculator.Name = "ribbonButtonNutritionCalculator"
        Me.ribbonButtonNutritionCalculator.Text = "Nutrition Calculator"
        '
        'ribbonButtonQuickView
        '
        Me.ribbonButtonQuickView.Name = "ribbonButtonQuickView"
        Me.ribbonButtonQuickView.Text = "Quick View"
        '
        'cmdProcedures
        '
        Me.cmdProcedures.Name = "cmdProcedures"
        Me.cmdProcedures.Text = "Procedures"
        '
        'cmdPhysicalExam
        '
        Me.cmdPhysicalExam.Name = "cmdPhysicalExam"
        Me.cmdPhysicalExam.Text = "Physical Exam"
        '
        'cmdGeneralComments
        '
        Me.cmdGeneralComments.Name = "cmdGeneralComments"
        Me.cmdGeneralComments.Text = "General Comments"
        '
        'cmdTasks
        '
        Me.cmdTasks.Name = "cmdTasks"
        Me.cmdTasks.Text = "General Tasks"
        '
        'lblCurrentZoom
        '
        Me.lblCurrentZoom.Name = "lblCurrentZoom"
        Me.lblCurrentZoom.Text = "100%"
        '
        'zoomBar
        '
        Me.zoomBar.ButtonPressDelay = 100
        Me.zoomBar.ButtonPressInterval = 250
        Me.zoomBar.Description = "Zoom"
        Me.zoomBar.Maximum = 200
        Me.zoomBar.Minimum = 100
        Me.zoomBar.Name = "zoomBar"
        Me.zoomBar.Value = 100
        Me.zoomBar.Width = 150
        '
        'cmdEditEvent
        '
        Me.cmdEditEvent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEditEvent.Location = New System.Drawing.Point(609, 24)
        Me.cmdEditEvent.Name = "cmdEditEvent"
        Me.cmdEditEvent.Size = New System.Drawing.Size(99, 40)
        Me.cmdEditEvent.TabIndex = 8
        Me.cmdEditEvent.Text = "Edit Event Details"
        Me.cmdEditEvent.UseVisualStyleBackColor = True
        Me.cmdEditEvent.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEditEvent.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOn
        '
        Me.lblUpdatedOn.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblUpdatedOn.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOn.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedOn.Location = New System.Drawing.Point(395, 520)
        Me.lblUpdatedOn.Name = "lblUpdatedOn"
        Me.lblUpdatedOn.Size = New System.Drawing.Size(147, 13)
        Me.lblUpdatedOn.TabIndex = 183
        Me.lblUpdatedOn.Tag = Nothing
        Me.lblUpdatedOn.Value = "date"
        Me.lblUpdatedOn.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedBy
        '
        Me.lblUpdatedBy.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblUpdatedBy.AutoSize = True
        Me.lblUpdatedBy.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedBy.ForeColor = System.Drawing.Color.Blue
        Me.lblUpdatedBy.Location = New System.Drawing.Point(288, 520)
        Me.lblUpdatedBy.Name = "lblUpdatedBy"
        Me.lblUpdatedBy.Size = New System.Drawing.Size(35, 13)
        Me.lblUpdatedBy.TabIndex = 182
        Me.lblUpdatedBy.Tag = Nothing
        Me.lblUpdatedBy.Value = "userid"
        Me.lblUpdatedBy.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedOnLbl
        '
        Me.lblUpdatedOnLbl.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblUpdatedOnLbl.AutoSize = True
        Me.lblUpdatedOnLbl.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedOnLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedOnLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedOnLbl.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(372, 520)
        Me.lblUpdatedOnLbl.Name = "lblUpdatedOnLbl"
        Me.lblUpdatedOnLbl.Size = New System.Drawing.Size(27, 13)
        Me.lblUpdatedOnLbl.TabIndex = 181
        Me.lblUpdatedOnLbl.Tag = Nothing
        Me.lblUpdatedOnLbl.Value = "On:"
        Me.lblUpdatedOnLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedOnLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUpdatedByLbl
        '
        Me.lblUpdatedByLbl.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblUpdatedByLbl.AutoSize = True
        Me.lblUpdatedByLbl.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdatedByLbl.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUpdatedByLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUpdatedByLbl.ForeColor = System.Drawing.Color.Black
        Me.lblUpdatedByLbl.Location = New System.Drawing.Point(186, 520)
        Me.lblUpdatedByLbl.Name = "lblUpdatedByLbl"
        Me.lblUpdatedByLbl.Size = New System.Drawing.Size(109, 13)
        Me.lblUpdatedByLbl.TabIndex = 180
        Me.lblUpdatedByLbl.Tag = Nothing
        Me.lblUpdatedByLbl.Value = "Last Updated By: "
        Me.lblUpdatedByLbl.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUpdatedByLbl.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(14, 76)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(107, 24)
        Me.IsoLabel2.TabIndex = 186
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.Value = "Timeframe:"
        '
        'lblTimeframe
        '
        Me.lblTimeframe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTimeframe.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeframe.ForeColor = System.Drawing.Color.Firebrick
        Me.lblTimeframe.Location = New System.Drawing.Point(117, 76)
        Me.lblTimeframe.Name = "lblTimeframe"
        Me.lblTimeframe.Size = New System.Drawing.Size(312, 24)
        Me.lblTimeframe.TabIndex = 185
        Me.lblTimeframe.Tag = Nothing
        Me.lblTimeframe.Value = "24 Hours Start on 08/11/14 at 06:30"
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.cmdhoverbarSave)
        Me.C1CommandHolder1.Commands.Add(Me.cmdhoverbarClearAll)
        Me.C1CommandHolder1.Commands.Add(Me.cmdHBarSave)
        Me.C1CommandHolder1.Commands.Add(Me.cmdHBarCut)
        Me.C1CommandHolder1.Owner = Me
        '
        'cmdhoverbarSave
        '
        Me.cmdhoverbarSave.Name = "cmdhoverbarSave"
        Me.cmdhoverbarSave.ShortcutText = ""
        Me.cmdhoverbarSave.Text = "&Save"
        '
        'cmdhoverbarClearAll
        '
        Me.cmdhoverbarClearAll.Name = "cmdhoverbarClearAll"
        Me.cmdhoverbarClearAll.ShortcutText = ""
        Me.cmdhoverbarClearAll.Text = "&Clear Row"
        '
        'cmdHBarSave
        '
        Me.cmdHBarSave.Image = CType(resources.GetObject("cmdHBarSave.Image"), System.Drawing.Image)
        Me.cmdHBarSave.Name = "cmdHBarSave"
        Me.cmdHBarSave.ShortcutText = ""
        Me.cmdHBarSave.Text = "&Save"
        Me.cmdHBarSave.Visible = False
        '
        'cmdHBarCut
        '
        Me.cmdHBarCut.Image = CType(resources.GetObject("cmdHBarCut.Image"), System.Drawing.Image)
        Me.cmdHBarCut.Name = "cmdHBarCut"
        Me.cmdHBarCut.ShortcutText = ""
        Me.cmdHBarCut.Text = "Clear All"
        '
        'hoverBar
        '
        Me.hoverBar.AccessibleName = "Tool Bar"
        Me.hoverBar.CommandHolder = Me.C1CommandHolder1
        Me.hoverBar.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink4, Me.C1CommandLink1})
        Me.hoverBar.Location = New System.Drawing.Point(77, 570)
        Me.hoverBar.Name = "hoverBar"
        Me.hoverBar.Size = New System.Drawing.Size(50, 26)
        Me.hoverBar.Text = "C1ToolBar1"
        Me.hoverBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
        Me.hoverBar.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'C1CommandLink4
        '
        Me.C1CommandLink4.Command = Me.cmdHBarSave
        '
        'C1CommandLink1
        '
        Me.C1CommandLink1.Command = Me.cmdHBarCut
        Me.C1CommandLink1.SortOrder = 1
        '
        'cmdReferences
        '
        Me.cmdReferences.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdReferences.AssociatedGrid = Nothing
        Me.cmdReferences.Location = New System.Drawing.Point(564, 582)
        Me.cmdReferences.Name = "cmdReferences"
        Me.cmdReferences.Size = New System.Drawing.Size(83, 23)
        Me.cmdReferences.TabIndex = 6
        Me.cmdReferences.Text = "References"
        Me.cmdReferences.UseVisualStyleBackColor = True
        Me.cmdReferences.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReferences.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdInterface
        '
        Me.cmdInterface.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdInterface.AssociatedGrid = Nothing
        Me.cmdInterface.Location = New System.Drawing.Point(79, 582)
        Me.cmdInterface.Name = "cmdInterface"
        Me.cmdInterface.Size = New System.Drawing.Size(83, 23)
        Me.cmdInterface.TabIndex = 188
        Me.cmdInterface.Text = "Interface"
        Me.cmdInterface.UseVisualStyleBackColor = True
        Me.cmdInterface.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdInterface.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmEventFlowsheet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(720, 634)
        Me.Controls.Add(Me.cmdInterface)
        Me.Controls.Add(Me.cmdReferences)
        Me.Controls.Add(Me.hoverBar)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.lblTimeframe)
        Me.Controls.Add(Me.lblUpdatedOn)
        Me.Controls.Add(Me.lblUpdatedBy)
        Me.Controls.Add(Me.lblUpdatedOnLbl)
        Me.Controls.Add(Me.lblUpdatedByLbl)
        Me.Controls.Add(Me.cmdEditEvent)
        Me.Controls.Add(Me.C1StatusBar1)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdRevise)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblEventType)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.lblPatientName)
        Me.Controls.Add(Me.grpEventFlowsheetContainer)
        Me.Controls.Add(Me.CmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.MaximizeBox = True
        Me.Name = "frmEventFlowsheet"
        Me.ShowInTaskbar = True
        Me.Text = "Event Flowsheet"
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdRevise, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEventType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEventFlowsheetContainer.ResumeLayout(False)
        Me.grpEventFlowsheetContainer.PerformLayout()
        CType(Me.lblComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEditEvent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedBy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedOnLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUpdatedByLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTimeframe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReferences, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdInterface, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdHelp As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents cmdCancel As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents cmdSave As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents cmdRevise As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents cmdNew As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents Label2 As ISOLabel
    Friend WithEvents lblEventType As ISOLabel
    Friend WithEvents IsoLabel1 As ISOLabel
    Friend WithEvents lblPatientName As ISOLabel
    Friend WithEvents grpEventFlowsheetContainer As System.Windows.Forms.Panel
    Public WithEvents CmdClose As ISOButton
    Friend WithEvents C1StatusBar1 As C1.Win.C1Ribbon.C1StatusBar
    Friend WithEvents ribbonButtonNutritionCalculator As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents ribbonButtonQuickView As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents cmdProcedures As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents cmdPhysicalExam As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents cmdGeneralComments As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents cmdTasks As C1.Win.C1Ribbon.RibbonButton
    Public WithEvents cmdEditEvent As ISOButton
    Public WithEvents lblUpdatedOn As ISOLabel
    Public WithEvents lblUpdatedBy As ISOLabel
    Public WithEvents lblUpdatedOnLbl As ISOLabel
    Public WithEvents lblUpdatedByLbl As ISOLabel
    Friend WithEvents IsoLabel2 As ISOLabel
    Friend WithEvents lblTimeframe As ISOLabel

    Friend WithEvents grdDropDown As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents cmdhoverbarSave As C1.Win.C1Command.C1Command
    Friend WithEvents cmdhoverbarClearAll As C1.Win.C1Command.C1Command
    Friend WithEvents cmdHBarSave As C1.Win.C1Command.C1Command
    Friend WithEvents cmdHBarCut As C1.Win.C1Command.C1Command
    Friend WithEvents hoverBar As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Private WithEvents RibbonMenu1 As C1.Win.C1Ribbon.RibbonMenu
    Private WithEvents lblCurrentZoom As C1.Win.C1Ribbon.RibbonLabel
    Private WithEvents zoomBar As C1.Win.C1Ribbon.RibbonTrackBar
    Friend WithEvents cmdReferences As Garvefen.Flowsheet.ISOFSButton
    Friend WithEvents lblComments As ISOLabel
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents cmdInterface As Garvefen.Flowsheet.ISOFSButton

End Class
End Namespace
