Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDischargeTasksView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDischargeTasksView))
        Me.lblCaption = New Garvefen.ISOLabel()
        Me.Label1 = New Garvefen.ISOLabel()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.IsoLabel3 = New Garvefen.ISOLabel()
        Me.IsoLabel4 = New Garvefen.ISOLabel()
        Me.IsoLabel5 = New Garvefen.ISOLabel()
        Me.IsoLabel6 = New Garvefen.ISOLabel()
        Me.IsoLabel7 = New Garvefen.ISOLabel()
        Me.IsoLabel8 = New Garvefen.ISOLabel()
        Me.lblName = New Garvefen.ISOLabel()
        Me.lblBirthDate = New Garvefen.ISOLabel()
        Me.lblBirthWeight = New Garvefen.ISOLabel()
        Me.lblBirthGA = New Garvefen.ISOLabel()
        Me.lblCGA = New Garvefen.ISOLabel()
        Me.lblMother = New Garvefen.ISOLabel()
        Me.grdDiagnoses = New Garvefen.ISOGrid()
        Me.grdReminders = New Garvefen.ISOGrid()
        Me.grdMinutes = New Garvefen.ISOGrid()
        Me.dtMinutesDate = New Garvefen.NNM.ISODateEdit()
        Me.IsoLabel15 = New Garvefen.ISOLabel()
        Me.dtMinutesTime = New Garvefen.NNM.ISOTimeEdit()
        Me.cmdSaveMinutes = New Garvefen.ISOButton()
        Me.txtMinutes = New Garvefen.ISOTextBox()
        Me.cmdDemog = New Garvefen.ISOButton()
        Me.cmdReferrals = New Garvefen.ISOButton()
        Me.cmdDischargeInfo = New Garvefen.ISOButton()
        Me.cmdSelectMinutes = New Garvefen.ISOButton()
        Me.cmdViewMinutes = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdDiagnoses = New Garvefen.ISOButton()
        Me.cmdShowReminders = New Garvefen.ISOButton()
        Me.cmdAddReminder = New Garvefen.ISOButton()
        Me.cmdEditReminder = New Garvefen.ISOButton()
        Me.cmdDeleteReminder = New Garvefen.ISOButton()
        Me.cmdPerform = New Garvefen.ISOButton()
        Me.cmdViewTask = New Garvefen.ISOButton()
        Me.cmdReport = New Garvefen.ISOButton()
        Me.lblEstDischarge = New Garvefen.ISOLabel()
        Me.cmdHelp = New Garvefen.ISOButton()
        CType(Me.lblCaption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBirthDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBirthWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBirthGA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCGA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMother, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDiagnoses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdReminders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtMinutesDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtMinutesTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSaveMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDemog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReferrals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDischargeInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSelectMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDiagnoses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowReminders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAddReminder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEditReminder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDeleteReminder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPerform, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdViewTask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEstDischarge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblCaption.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.ForeColor = System.Drawing.Color.Black
        Me.lblCaption.Location = New System.Drawing.Point(12, 0)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(992, 24)
        Me.lblCaption.TabIndex = 109
        Me.lblCaption.Tag = Nothing
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCaption.Value = "Discharge Planning"
        Me.lblCaption.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.lblCaption.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(5, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 20)
        Me.Label1.TabIndex = 110
        Me.Label1.Tag = Nothing
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Value = "Patient:"
        Me.Label1.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.Label1.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'IsoLabel2
        '
        Me.IsoLabel2.AutoSize = True
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(334, 40)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(96, 20)
        Me.IsoLabel2.TabIndex = 111
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel2.Value = "Birth Date:"
        Me.IsoLabel2.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel2.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'IsoLabel3
        '
        Me.IsoLabel3.AutoSize = True
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(509, 40)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(113, 20)
        Me.IsoLabel3.TabIndex = 112
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Birth Weight:"
        Me.IsoLabel3.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel3.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'IsoLabel4
        '
        Me.IsoLabel4.AutoSize = True
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(684, 40)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(83, 20)
        Me.IsoLabel4.TabIndex = 113
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Birth GA:"
        Me.IsoLabel4.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel4.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'IsoLabel5
        '
        Me.IsoLabel5.AutoSize = True
        Me.IsoLabel5.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel5.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel5.Location = New System.Drawing.Point(867, 40)
        Me.IsoLabel5.Name = "IsoLabel5"
        Me.IsoLabel5.Size = New System.Drawing.Size(51, 20)
        Me.IsoLabel5.TabIndex = 114
        Me.IsoLabel5.Tag = Nothing
        Me.IsoLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel5.Value = "PMA:"
        Me.IsoLabel5.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel5.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'IsoLabel6
        '
        Me.IsoLabel6.AutoSize = True
        Me.IsoLabel6.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel6.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel6.Location = New System.Drawing.Point(5, 63)
        Me.IsoLabel6.Name = "IsoLabel6"
        Me.IsoLabel6.Size = New System.Drawing.Size(121, 20)
        Me.IsoLabel6.TabIndex = 115
        Me.IsoLabel6.Tag = Nothing
        Me.IsoLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel6.Value = "Mother Name:"
        Me.IsoLabel6.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel6.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'IsoLabel7
        '
        Me.IsoLabel7.AutoSize = True
        Me.IsoLabel7.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel7.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel7.Location = New System.Drawing.Point(5, 86)
        Me.IsoLabel7.Name = "IsoLabel7"
        Me.IsoLabel7.Size = New System.Drawing.Size(225, 20)
        Me.IsoLabel7.TabIndex = 116
        Me.IsoLabel7.Tag = Nothing
        Me.IsoLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel7.Value = "Estimated Discharge Date:"
        Me.IsoLabel7.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel7.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'IsoLabel8
        '
        Me.IsoLabel8.AutoSize = True
        Me.IsoLabel8.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel8.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel8.Location = New System.Drawing.Point(334, 69)
        Me.IsoLabel8.Name = "IsoLabel8"
        Me.IsoLabel8.Size = New System.Drawing.Size(99, 20)
        Me.IsoLabel8.TabIndex = 117
        Me.IsoLabel8.Tag = Nothing
        Me.IsoLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel8.Value = "Diagnoses:"
        Me.IsoLabel8.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel8.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblName
        '
        Me.lblName.AutoEllipsis = True
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblName.Location = New System.Drawing.Point(71, 40)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(257, 20)
        Me.lblName.TabIndex = 118
        Me.lblName.Tag = Nothing
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblName.Value = "13"
        Me.lblName.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblBirthDate
        '
        Me.lblBirthDate.AutoSize = True
        Me.lblBirthDate.BackColor = System.Drawing.Color.Transparent
        Me.lblBirthDate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblBirthDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBirthDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBirthDate.Location = New System.Drawing.Point(423, 40)
        Me.lblBirthDate.Name = "lblBirthDate"
        Me.lblBirthDate.Size = New System.Drawing.Size(29, 20)
        Me.lblBirthDate.TabIndex = 119
        Me.lblBirthDate.Tag = Nothing
        Me.lblBirthDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBirthDate.Value = "01"
        Me.lblBirthDate.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblBirthWeight
        '
        Me.lblBirthWeight.AutoSize = True
        Me.lblBirthWeight.BackColor = System.Drawing.Color.Transparent
        Me.lblBirthWeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblBirthWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBirthWeight.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBirthWeight.Location = New System.Drawing.Point(620, 40)
        Me.lblBirthWeight.Name = "lblBirthWeight"
        Me.lblBirthWeight.Size = New System.Drawing.Size(19, 20)
        Me.lblBirthWeight.TabIndex = 120
        Me.lblBirthWeight.Tag = Nothing
        Me.lblBirthWeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBirthWeight.Value = "4"
        Me.lblBirthWeight.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblBirthGA
        '
        Me.lblBirthGA.AutoSize = True
        Me.lblBirthGA.BackColor = System.Drawing.Color.Transparent
        Me.lblBirthGA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblBirthGA.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBirthGA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBirthGA.Location = New System.Drawing.Point(764, 40)
        Me.lblBirthGA.Name = "lblBirthGA"
        Me.lblBirthGA.Size = New System.Drawing.Size(29, 20)
        Me.lblBirthGA.TabIndex = 121
        Me.lblBirthGA.Tag = Nothing
        Me.lblBirthGA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBirthGA.Value = "31"
        Me.lblBirthGA.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblCGA
        '
        Me.lblCGA.AutoSize = True
        Me.lblCGA.BackColor = System.Drawing.Color.Transparent
        Me.lblCGA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblCGA.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCGA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCGA.Location = New System.Drawing.Point(915, 40)
        Me.lblCGA.Name = "lblCGA"
        Me.lblCGA.Size = New System.Drawing.Size(29, 20)
        Me.lblCGA.TabIndex = 122
        Me.lblCGA.Tag = Nothing
        Me.lblCGA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCGA.Value = "50"
        Me.lblCGA.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblMother
        '
        Me.lblMother.AutoEllipsis = True
        Me.lblMother.BackColor = System.Drawing.Color.Transparent
        Me.lblMother.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMother.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMother.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMother.Location = New System.Drawing.Point(120, 64)
        Me.lblMother.Name = "lblMother"
        Me.lblMother.Size = New System.Drawing.Size(208, 20)
        Me.lblMother.TabIndex = 123
        Me.lblMother.Tag = Nothing
        Me.lblMother.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMother.Value = "13"
        Me.lblMother.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'grdDiagnoses
        '
        Me.grdDiagnoses.AllowColMove = False
        Me.grdDiagnoses.AllowColSelect = False
        Me.grdDiagnoses.AllowFilter = False
        Me.grdDiagnoses.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdDiagnoses.AllowSort = False
        Me.grdDiagnoses.AllowUpdate = False
        Me.grdDiagnoses.AllowUpdateOnBlur = False
        Me.grdDiagnoses.AllowVerticalSplit = True
        Me.grdDiagnoses.AlternatingRows = True
        Me.grdDiagnoses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdDiagnoses.CaptionHeight = 17
        Me.grdDiagnoses.ColumnHeaders = False
        Me.grdDiagnoses.EmptyRows = True
        Me.grdDiagnoses.ExtendRightColumn = True
        Me.grdDiagnoses.FlatStyle = CType(2, C1.Win.C1TrueDBGrid.FlatModeEnum)
        Me.grdDiagnoses.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdDiagnoses.Images.Add(CType(resources.GetObject("grdDiagnoses.Images"), System.Drawing.Image))
        Me.grdDiagnoses.LinesPerRow = 1
        Me.grdDiagnoses.Location = New System.Drawing.Point(432, 74)
        Me.grdDiagnoses.MaintainRowCurrency = True
        Me.grdDiagnoses.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdDiagnoses.Name = "grdDiagnoses"
        Me.grdDiagnoses.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdDiagnoses.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdDiagnoses.PreviewInfo.ZoomFactor = 75.0R
        Me.grdDiagnoses.PrintInfo.PageSettings = CType(resources.GetObject("grdDiagnoses.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdDiagnoses.RowHeight = 18
        Me.grdDiagnoses.Size = New System.Drawing.Size(572, 79)
        Me.grdDiagnoses.SortStr = ""
        Me.grdDiagnoses.TabAction = CType(1, C1.Win.C1TrueDBGrid.TabActionEnum)
        Me.grdDiagnoses.TabIndex = 124
        Me.grdDiagnoses.VisualStyle = CType(5, C1.Win.C1TrueDBGrid.VisualStyle)
        Me.grdDiagnoses.PropBag = resources.GetString("grdDiagnoses.PropBag")
        '
        'grdReminders
        '
        Me.grdReminders.AllowColMove = False
        Me.grdReminders.AllowColSelect = False
        Me.grdReminders.AllowFilter = False
        Me.grdReminders.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdReminders.AllowUpdate = False
        Me.grdReminders.AllowUpdateOnBlur = False
        Me.grdReminders.AllowVerticalSplit = True
        Me.grdReminders.AlternatingRows = True
        Me.grdReminders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdReminders.CaptionHeight = 17
        Me.grdReminders.EmptyRows = True
        Me.grdReminders.ExtendRightColumn = True
        Me.grdReminders.FlatStyle = CType(2, C1.Win.C1TrueDBGrid.FlatModeEnum)
        Me.grdReminders.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdReminders.Images.Add(CType(resources.GetObject("grdReminders.Images"), System.Drawing.Image))
        Me.grdReminders.LinesPerRow = 1
        Me.grdReminders.Location = New System.Drawing.Point(12, 179)
        Me.grdReminders.MaintainRowCurrency = True
        Me.grdReminders.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdReminders.Name = "grdReminders"
        Me.grdReminders.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdReminders.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdReminders.PreviewInfo.ZoomFactor = 75.0R
        Me.grdReminders.PrintInfo.PageSettings = CType(resources.GetObject("grdReminders.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdReminders.RowHeight = 18
        Me.grdReminders.Size = New System.Drawing.Size(992, 276)
        Me.grdReminders.SortStr = ""
        Me.grdReminders.TabAction = CType(1, C1.Win.C1TrueDBGrid.TabActionEnum)
        Me.grdReminders.TabIndex = 125
        Me.grdReminders.VisualStyle = CType(5, C1.Win.C1TrueDBGrid.VisualStyle)
        Me.grdReminders.PropBag = resources.GetString("grdReminders.PropBag")
        '
        'grdMinutes
        '
        Me.grdMinutes.AllowColMove = False
        Me.grdMinutes.AllowColSelect = False
        Me.grdMinutes.AllowFilter = False
        Me.grdMinutes.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdMinutes.AllowSort = False
        Me.grdMinutes.AllowUpdate = False
        Me.grdMinutes.AllowUpdateOnBlur = False
        Me.grdMinutes.AllowVerticalSplit = True
        Me.grdMinutes.AlternatingRows = True
        Me.grdMinutes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdMinutes.CaptionHeight = 17
        Me.grdMinutes.EmptyRows = True
        Me.grdMinutes.ExtendRightColumn = True
        Me.grdMinutes.FlatStyle = CType(2, C1.Win.C1TrueDBGrid.FlatModeEnum)
        Me.grdMinutes.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdMinutes.Images.Add(CType(resources.GetObject("grdMinutes.Images"), System.Drawing.Image))
        Me.grdMinutes.LinesPerRow = 1
        Me.grdMinutes.Location = New System.Drawing.Point(432, 538)
        Me.grdMinutes.MaintainRowCurrency = True
        Me.grdMinutes.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdMinutes.Name = "grdMinutes"
        Me.grdMinutes.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdMinutes.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdMinutes.PreviewInfo.ZoomFactor = 75.0R
        Me.grdMinutes.PrintInfo.PageSettings = CType(resources.GetObject("grdMinutes.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdMinutes.RowHeight = 18
        Me.grdMinutes.Size = New System.Drawing.Size(572, 110)
        Me.grdMinutes.SortStr = ""
        Me.grdMinutes.TabAction = CType(1, C1.Win.C1TrueDBGrid.TabActionEnum)
        Me.grdMinutes.TabIndex = 126
        Me.grdMinutes.VisualStyle = CType(5, C1.Win.C1TrueDBGrid.VisualStyle)
        Me.grdMinutes.PropBag = resources.GetString("grdMinutes.PropBag")
        '
        'dtMinutesDate
        '
        Me.dtMinutesDate.AllowSpinLoop = False
        Me.dtMinutesDate.BackColor = System.Drawing.Color.White
        Me.dtMinutesDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtMinutesDate.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtMinutesDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtMinutesDate.Calendar.ShowClearButton = False
        Me.dtMinutesDate.Calendar.ShowTodayButton = False
        Me.dtMinutesDate.Calendar.ShowTodayCircle = False
        Me.dtMinutesDate.Calendar.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.dtMinutesDate.Calendar.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.dtMinutesDate.CustomFormat = "MM/dd/yy"
        Me.dtMinutesDate.DateTimeInput = False
        Me.dtMinutesDate.DisplayFormat.CustomFormat = "MM/dd/yy"
        Me.dtMinutesDate.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtMinutesDate.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtMinutesDate.DisplayFormat.NullText = "__/__/__"
        Me.dtMinutesDate.EditFormat.CustomFormat = "MM/dd/yy"
        Me.dtMinutesDate.EditFormat.EmptyAsNull = False
        Me.dtMinutesDate.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtMinutesDate.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtMinutesDate.EditFormat.NullText = "__/__/__"
        Me.dtMinutesDate.EditMask = "m#/d#/##"
        Me.dtMinutesDate.EmptyAsNull = True
        Me.dtMinutesDate.ErrorInfo.CanLoseFocus = True
        Me.dtMinutesDate.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtMinutesDate.ErrorInfo.ShowErrorMessage = False
        Me.dtMinutesDate.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtMinutesDate.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtMinutesDate.Location = New System.Drawing.Point(140, 522)
        Me.dtMinutesDate.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
        Me.dtMinutesDate.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
        Me.dtMinutesDate.Name = "dtMinutesDate"
        Me.dtMinutesDate.NullText = "__/__/__"
        Me.dtMinutesDate.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtMinutesDate.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(New Date(1900, 1, 1, 0, 0, 0, 0), New Date(2100, 12, 31, 0, 0, 0, 0), True, True)})
        Me.dtMinutesDate.Size = New System.Drawing.Size(92, 18)
        Me.dtMinutesDate.TabIndex = 127
        Me.dtMinutesDate.Tag = Nothing
        Me.dtMinutesDate.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'IsoLabel15
        '
        Me.IsoLabel15.AutoSize = True
        Me.IsoLabel15.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel15.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel15.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel15.Location = New System.Drawing.Point(21, 524)
        Me.IsoLabel15.Name = "IsoLabel15"
        Me.IsoLabel15.Size = New System.Drawing.Size(119, 13)
        Me.IsoLabel15.TabIndex = 128
        Me.IsoLabel15.Tag = Nothing
        Me.IsoLabel15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel15.Value = "Minutes Date/Time:"
        Me.IsoLabel15.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.IsoLabel15.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'dtMinutesTime
        '
        Me.dtMinutesTime.AllowSpinLoop = False
        Me.dtMinutesTime.BackColor = System.Drawing.Color.White
        Me.dtMinutesTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtMinutesTime.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtMinutesTime.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtMinutesTime.Calendar.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.dtMinutesTime.Calendar.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.dtMinutesTime.CustomFormat = "HH:mm"
        Me.dtMinutesTime.DateTimeInput = False
        Me.dtMinutesTime.DisplayFormat.EmptyAsNull = False
        Me.dtMinutesTime.DisplayFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtMinutesTime.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtMinutesTime.DisplayFormat.NullText = "__:__"
        Me.dtMinutesTime.EditFormat.EmptyAsNull = False
        Me.dtMinutesTime.EditFormat.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtMinutesTime.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtMinutesTime.EditFormat.NullText = "__:__"
        Me.dtMinutesTime.EditMask = "Z0:M0"
        Me.dtMinutesTime.EmptyAsNull = True
        Me.dtMinutesTime.ErrorInfo.CanLoseFocus = True
        Me.dtMinutesTime.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtMinutesTime.ErrorInfo.ShowErrorMessage = False
        Me.dtMinutesTime.FormatType = CType(2, C1.Win.C1Input.FormatTypeEnum)
        Me.dtMinutesTime.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtMinutesTime.Location = New System.Drawing.Point(238, 522)
        Me.dtMinutesTime.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.dtMinutesTime.Name = "dtMinutesTime"
        Me.dtMinutesTime.NullText = "__:__"
        Me.dtMinutesTime.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtMinutesTime.Size = New System.Drawing.Size(56, 18)
        Me.dtMinutesTime.TabIndex = 129
        Me.dtMinutesTime.Tag = Nothing
        Me.dtMinutesTime.VisibleButtons = CType(1, C1.Win.C1Input.DropDownControlButtonFlags)
        Me.dtMinutesTime.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdSaveMinutes
        '
        Me.cmdSaveMinutes.Location = New System.Drawing.Point(144, 683)
        Me.cmdSaveMinutes.Name = "cmdSaveMinutes"
        Me.cmdSaveMinutes.Size = New System.Drawing.Size(127, 16)
        Me.cmdSaveMinutes.TabIndex = 140
        Me.cmdSaveMinutes.Text = "Save Minutes"
        Me.cmdSaveMinutes.UseVisualStyleBackColor = True
        Me.cmdSaveMinutes.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdSaveMinutes.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'txtMinutes
        '
        Me.txtMinutes.BackColor = System.Drawing.Color.White
        Me.txtMinutes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMinutes.Location = New System.Drawing.Point(12, 546)
        Me.txtMinutes.Multiline = True
        Me.txtMinutes.Name = "txtMinutes"
        Me.txtMinutes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMinutes.Size = New System.Drawing.Size(387, 128)
        Me.txtMinutes.TabIndex = 141
        Me.txtMinutes.Tag = Nothing
        Me.txtMinutes.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdDemog
        '
        Me.cmdDemog.Location = New System.Drawing.Point(21, 121)
        Me.cmdDemog.Name = "cmdDemog"
        Me.cmdDemog.Size = New System.Drawing.Size(119, 16)
        Me.cmdDemog.TabIndex = 142
        Me.cmdDemog.Text = "Demographics OBhx"
        Me.cmdDemog.UseVisualStyleBackColor = True
        Me.cmdDemog.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdDemog.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdReferrals
        '
        Me.cmdReferrals.Location = New System.Drawing.Point(153, 121)
        Me.cmdReferrals.Name = "cmdReferrals"
        Me.cmdReferrals.Size = New System.Drawing.Size(119, 16)
        Me.cmdReferrals.TabIndex = 143
        Me.cmdReferrals.Text = "Referrals"
        Me.cmdReferrals.UseVisualStyleBackColor = True
        Me.cmdReferrals.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdReferrals.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdDischargeInfo
        '
        Me.cmdDischargeInfo.Location = New System.Drawing.Point(68, 143)
        Me.cmdDischargeInfo.Name = "cmdDischargeInfo"
        Me.cmdDischargeInfo.Size = New System.Drawing.Size(157, 16)
        Me.cmdDischargeInfo.TabIndex = 144
        Me.cmdDischargeInfo.Text = "Other Discharge Information"
        Me.cmdDischargeInfo.UseVisualStyleBackColor = True
        Me.cmdDischargeInfo.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdDischargeInfo.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdSelectMinutes
        '
        Me.cmdSelectMinutes.Location = New System.Drawing.Point(584, 661)
        Me.cmdSelectMinutes.Name = "cmdSelectMinutes"
        Me.cmdSelectMinutes.Size = New System.Drawing.Size(127, 16)
        Me.cmdSelectMinutes.TabIndex = 145
        Me.cmdSelectMinutes.Text = "Select Minutes"
        Me.cmdSelectMinutes.UseVisualStyleBackColor = True
        Me.cmdSelectMinutes.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdSelectMinutes.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdViewMinutes
        '
        Me.cmdViewMinutes.Location = New System.Drawing.Point(728, 661)
        Me.cmdViewMinutes.Name = "cmdViewMinutes"
        Me.cmdViewMinutes.Size = New System.Drawing.Size(127, 16)
        Me.cmdViewMinutes.TabIndex = 146
        Me.cmdViewMinutes.Text = "View All Minutes"
        Me.cmdViewMinutes.UseVisualStyleBackColor = True
        Me.cmdViewMinutes.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdViewMinutes.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(443, 680)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(104, 23)
        Me.cmdClose.TabIndex = 147
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdClose.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdDiagnoses
        '
        Me.cmdDiagnoses.Location = New System.Drawing.Point(337, 121)
        Me.cmdDiagnoses.Name = "cmdDiagnoses"
        Me.cmdDiagnoses.Size = New System.Drawing.Size(87, 32)
        Me.cmdDiagnoses.TabIndex = 148
        Me.cmdDiagnoses.Text = "Show Active Only"
        Me.cmdDiagnoses.UseVisualStyleBackColor = True
        Me.cmdDiagnoses.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdDiagnoses.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdShowReminders
        '
        Me.cmdShowReminders.Location = New System.Drawing.Point(33, 473)
        Me.cmdShowReminders.Name = "cmdShowReminders"
        Me.cmdShowReminders.Size = New System.Drawing.Size(104, 23)
        Me.cmdShowReminders.TabIndex = 149
        Me.cmdShowReminders.Text = "Show Open Only"
        Me.cmdShowReminders.UseVisualStyleBackColor = True
        Me.cmdShowReminders.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdShowReminders.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdAddReminder
        '
        Me.cmdAddReminder.Location = New System.Drawing.Point(212, 473)
        Me.cmdAddReminder.Name = "cmdAddReminder"
        Me.cmdAddReminder.Size = New System.Drawing.Size(104, 23)
        Me.cmdAddReminder.TabIndex = 150
        Me.cmdAddReminder.Text = "Add Reminder"
        Me.cmdAddReminder.UseVisualStyleBackColor = True
        Me.cmdAddReminder.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdAddReminder.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdEditReminder
        '
        Me.cmdEditReminder.Location = New System.Drawing.Point(322, 473)
        Me.cmdEditReminder.Name = "cmdEditReminder"
        Me.cmdEditReminder.Size = New System.Drawing.Size(104, 23)
        Me.cmdEditReminder.TabIndex = 151
        Me.cmdEditReminder.Text = "Edit Reminder"
        Me.cmdEditReminder.UseVisualStyleBackColor = True
        Me.cmdEditReminder.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdEditReminder.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdDeleteReminder
        '
        Me.cmdDeleteReminder.Location = New System.Drawing.Point(432, 473)
        Me.cmdDeleteReminder.Name = "cmdDeleteReminder"
        Me.cmdDeleteReminder.Size = New System.Drawing.Size(104, 23)
        Me.cmdDeleteReminder.TabIndex = 152
        Me.cmdDeleteReminder.Text = "Delete Reminder"
        Me.cmdDeleteReminder.UseVisualStyleBackColor = True
        Me.cmdDeleteReminder.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdDeleteReminder.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdPerform
        '
        Me.cmdPerform.Location = New System.Drawing.Point(612, 473)
        Me.cmdPerform.Name = "cmdPerform"
        Me.cmdPerform.Size = New System.Drawing.Size(104, 23)
        Me.cmdPerform.TabIndex = 153
        Me.cmdPerform.Text = "Perform Task"
        Me.cmdPerform.UseVisualStyleBackColor = True
        Me.cmdPerform.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdPerform.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdViewTask
        '
        Me.cmdViewTask.Location = New System.Drawing.Point(722, 473)
        Me.cmdViewTask.Name = "cmdViewTask"
        Me.cmdViewTask.Size = New System.Drawing.Size(104, 23)
        Me.cmdViewTask.TabIndex = 154
        Me.cmdViewTask.Text = "View Task"
        Me.cmdViewTask.UseVisualStyleBackColor = True
        Me.cmdViewTask.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdViewTask.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdReport
        '
        Me.cmdReport.Location = New System.Drawing.Point(895, 473)
        Me.cmdReport.Name = "cmdReport"
        Me.cmdReport.Size = New System.Drawing.Size(104, 23)
        Me.cmdReport.TabIndex = 155
        Me.cmdReport.Text = "Print"
        Me.cmdReport.UseVisualStyleBackColor = True
        Me.cmdReport.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdReport.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'lblEstDischarge
        '
        Me.lblEstDischarge.AutoSize = True
        Me.lblEstDischarge.BackColor = System.Drawing.Color.Transparent
        Me.lblEstDischarge.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblEstDischarge.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstDischarge.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblEstDischarge.Location = New System.Drawing.Point(227, 86)
        Me.lblEstDischarge.Name = "lblEstDischarge"
        Me.lblEstDischarge.Size = New System.Drawing.Size(29, 20)
        Me.lblEstDischarge.TabIndex = 156
        Me.lblEstDischarge.Tag = Nothing
        Me.lblEstDischarge.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEstDischarge.Value = "13"
        Me.lblEstDischarge.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(976, 680)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 157
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = CType(5, C1.Win.C1Input.VisualStyle)
        Me.cmdHelp.VisualStyleBaseStyle = CType(5, C1.Win.C1Input.VisualStyle)
        '
        'frmDischargeTasksView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 721)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.lblEstDischarge)
        Me.Controls.Add(Me.cmdReport)
        Me.Controls.Add(Me.cmdViewTask)
        Me.Controls.Add(Me.cmdPerform)
        Me.Controls.Add(Me.cmdDeleteReminder)
        Me.Controls.Add(Me.cmdEditReminder)
        Me.Controls.Add(Me.cmdAddReminder)
        Me.Controls.Add(Me.cmdShowReminders)
        Me.Controls.Add(Me.cmdDiagnoses)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdViewMinutes)
        Me.Controls.Add(Me.cmdSelectMinutes)
        Me.Controls.Add(Me.cmdDischargeInfo)
        Me.Controls.Add(Me.cmdReferrals)
        Me.Controls.Add(Me.cmdDemog)
        Me.Controls.Add(Me.txtMinutes)
        Me.Controls.Add(Me.cmdSaveMinutes)
        Me.Controls.Add(Me.dtMinutesTime)
        Me.Controls.Add(Me.IsoLabel15)
        Me.Controls.Add(Me.dtMinutesDate)
        Me.Controls.Add(Me.grdMinutes)
        Me.Controls.Add(Me.grdReminders)
        Me.Controls.Add(Me.grdDiagnoses)
        Me.Controls.Add(Me.lblMother)
        Me.Controls.Add(Me.lblCGA)
        Me.Controls.Add(Me.lblBirthGA)
        Me.Controls.Add(Me.lblBirthWeight)
        Me.Controls.Add(Me.lblBirthDate)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.IsoLabel8)
        Me.Controls.Add(Me.IsoLabel7)
        Me.Controls.Add(Me.IsoLabel6)
        Me.Controls.Add(Me.IsoLabel5)
        Me.Controls.Add(Me.IsoLabel4)
        Me.Controls.Add(Me.IsoLabel3)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblCaption)
        Me.Name = "frmDischargeTasksView"
        Me.Text = "Discharge Planning"
        CType(Me.lblCaption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBirthDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBirthWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBirthGA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCGA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMother, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDiagnoses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdReminders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtMinutesDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtMinutesTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSaveMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDemog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReferrals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDischargeInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSelectMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdViewMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDiagnoses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdShowReminders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAddReminder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEditReminder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDeleteReminder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPerform, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdViewTask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEstDischarge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblCaption As Garvefen.ISOLabel
    Public WithEvents Label1 As Garvefen.ISOLabel
    Public WithEvents IsoLabel2 As Garvefen.ISOLabel
    Public WithEvents IsoLabel3 As Garvefen.ISOLabel
    Public WithEvents IsoLabel4 As Garvefen.ISOLabel
    Public WithEvents IsoLabel5 As Garvefen.ISOLabel
    Public WithEvents IsoLabel6 As Garvefen.ISOLabel
    Public WithEvents IsoLabel7 As Garvefen.ISOLabel
    Public WithEvents IsoLabel8 As Garvefen.ISOLabel
    Public WithEvents lblName As Garvefen.ISOLabel
    Public WithEvents lblBirthDate As Garvefen.ISOLabel
    Public WithEvents lblBirthWeight As Garvefen.ISOLabel
    Public WithEvents lblBirthGA As Garvefen.ISOLabel
    Public WithEvents lblCGA As Garvefen.ISOLabel
    Public WithEvents lblMother As Garvefen.ISOLabel
    Public WithEvents grdDiagnoses As Garvefen.ISOGrid
    Public WithEvents grdReminders As Garvefen.ISOGrid
    Public WithEvents grdMinutes As Garvefen.ISOGrid
    Public WithEvents dtMinutesDate As Garvefen.NNM.ISODateEdit
    Public WithEvents IsoLabel15 As Garvefen.ISOLabel
    Public WithEvents dtMinutesTime As Garvefen.NNM.ISOTimeEdit
    Public WithEvents cmdSaveMinutes As Garvefen.ISOButton
    Public WithEvents txtMinutes As Garvefen.ISOTextBox
    Public WithEvents cmdDemog As Garvefen.ISOButton
    Public WithEvents cmdReferrals As Garvefen.ISOButton
    Public WithEvents cmdDischargeInfo As Garvefen.ISOButton
    Public WithEvents cmdSelectMinutes As Garvefen.ISOButton
    Public WithEvents cmdViewMinutes As Garvefen.ISOButton
    Public WithEvents cmdClose As Garvefen.ISOButton
    Public WithEvents cmdDiagnoses As Garvefen.ISOButton
    Public WithEvents cmdShowReminders As Garvefen.ISOButton
    Public WithEvents cmdAddReminder As Garvefen.ISOButton
    Public WithEvents cmdEditReminder As Garvefen.ISOButton
    Public WithEvents cmdDeleteReminder As Garvefen.ISOButton
    Public WithEvents cmdPerform As Garvefen.ISOButton
    Public WithEvents cmdViewTask As Garvefen.ISOButton
    Public WithEvents cmdReport As Garvefen.ISOButton
    Public WithEvents lblEstDischarge As Garvefen.ISOLabel
    Protected WithEvents cmdHelp As Garvefen.ISOButton
End Class
End Namespace
