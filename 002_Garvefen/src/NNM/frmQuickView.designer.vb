Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuickView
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
        Me.lblPatientName = New Garvefen.ISOLabel()
        Me.IsoLabel2 = New Garvefen.ISOLabel()
        Me.lblMRN = New Garvefen.ISOLabel()
        Me.lblTimeframe = New Garvefen.ISOLabel()
        Me.IsoLabel5 = New Garvefen.ISOLabel()
        Me.lblWeight = New Garvefen.ISOLabel()
        Me.cmdPrevDay = New Garvefen.ISOButton()
        Me.CmdClose = New Garvefen.ISOButton()
        Me.CmdHelp = New Garvefen.ISOButton()
        Me.CmdNextDay = New Garvefen.ISOButton()
        Me.CmdNutrCalc = New Garvefen.ISOButton()
        Me.CmdMedOrder = New Garvefen.ISOButton()
        Me.CmdScorSum = New Garvefen.ISOButton()
        Me.CmdFSComments = New Garvefen.ISOButton()
        Me.gbInputOutput = New System.Windows.Forms.GroupBox()
        Me.cmdDiag = New Garvefen.ISOButton()
        Me.txtEnv = New Garvefen.ISOTextBox()
        Me.lblEnvAsOf = New Garvefen.ISOLabel()
        Me.lblTargetL2 = New Garvefen.ISOLabel()
        Me.lblPOpercent = New Garvefen.ISOLabel()
        Me.LblTargetL1 = New Garvefen.ISOLabel()
        Me.LblOutputAsOf = New Garvefen.ISOLabel()
        Me.LblEnv = New Garvefen.ISOLabel()
        Me.TxtTtlHour = New Garvefen.ISOTextBox()
        Me.LblTtlhour = New Garvefen.ISOLabel()
        Me.TxtTotal = New Garvefen.ISOTextBox()
        Me.LblTotal = New Garvefen.ISOLabel()
        Me.TxtUrineHour = New Garvefen.ISOTextBox()
        Me.LblUrineHour = New Garvefen.ISOLabel()
        Me.TxtUrinemlkg = New Garvefen.ISOTextBox()
        Me.TxtEnteral = New Garvefen.ISOTextBox()
        Me.LblUrinemlkg = New Garvefen.ISOLabel()
        Me.LblEnteral = New Garvefen.ISOLabel()
        Me.TxtUrine = New Garvefen.ISOTextBox()
        Me.LblUrine = New Garvefen.ISOLabel()
        Me.LblOutput = New Garvefen.ISOLabel()
        Me.LblIV = New Garvefen.ISOLabel()
        Me.TxtIV = New Garvefen.ISOTextBox()
        Me.LblInput = New Garvefen.ISOLabel()
        Me.grpQuickView = New System.Windows.Forms.Panel()
        Me.lblDOB = New Garvefen.ISOLabel()
        Me.lblDOLPMA = New Garvefen.ISOLabel()
        Me.lblWorkingWeight = New Garvefen.ISOLabel()
        Me.C1StatusBar1 = New C1.Win.C1Ribbon.C1StatusBar()
        Me.fsDatePicker = New C1.Win.C1Ribbon.RibbonDatePicker()
        Me.RibbonMenu1 = New C1.Win.C1Ribbon.RibbonMenu()
        Me.ribbonButtonNutritionCalculator = New C1.Win.C1Ribbon.RibbonButton()
        Me.ribbonButtonQuickView = New C1.Win.C1Ribbon.RibbonButton()
        Me.cmdProcedures = New C1.Win.C1Ribbon.RibbonButton()
        Me.cmdPhysicalExam = New C1.Win.C1Ribbon.RibbonButton()
        Me.cmdGeneralComments = New C1.Win.C1Ribbon.RibbonButton()
        Me.cmdTasks = New C1.Win.C1Ribbon.RibbonButton()
        Me.lblCurrentZoom = New C1.Win.C1Ribbon.RibbonLabel()
        Me.zoomBar = New C1.Win.C1Ribbon.RibbonTrackBar()
        Me.cmdlines = New Garvefen.ISOButton()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMRN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimeframe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrevDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdNextDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdNutrCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdMedOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdScorSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdFSComments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbInputOutput.SuspendLayout()
        CType(Me.cmdDiag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEnv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEnvAsOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTargetL2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPOpercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblTargetL1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblOutputAsOf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblEnv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtTtlHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblTtlhour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtUrineHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblUrineHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtUrinemlkg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtEnteral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblUrinemlkg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblEnteral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtUrine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblUrine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblIV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtIV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDOB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDOLPMA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWorkingWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdlines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPatientName
        '
        Me.lblPatientName.BackColor = System.Drawing.Color.Transparent
        Me.lblPatientName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPatientName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatientName.ForeColor = System.Drawing.Color.Blue
        Me.lblPatientName.Location = New System.Drawing.Point(2, 9)
        Me.lblPatientName.Name = "lblPatientName"
        Me.lblPatientName.Size = New System.Drawing.Size(260, 24)
        Me.lblPatientName.TabIndex = 109
        Me.lblPatientName.Tag = Nothing
        Me.lblPatientName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPatientName.Value = "LastName, FirstName MI"
        Me.lblPatientName.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'IsoLabel2
        '
        Me.IsoLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(301, 9)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(69, 24)
        Me.IsoLabel2.TabIndex = 110
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IsoLabel2.Value = "MRN:"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblMRN
        '
        Me.lblMRN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMRN.BackColor = System.Drawing.Color.Transparent
        Me.lblMRN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMRN.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRN.ForeColor = System.Drawing.Color.Red
        Me.lblMRN.Location = New System.Drawing.Point(364, 9)
        Me.lblMRN.Name = "lblMRN"
        Me.lblMRN.Size = New System.Drawing.Size(174, 24)
        Me.lblMRN.TabIndex = 111
        Me.lblMRN.Tag = Nothing
        Me.lblMRN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMRN.Value = "xxxxxxxxxxxxxxxxx"
        Me.lblMRN.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblTimeframe
        '
        Me.lblTimeframe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTimeframe.BackColor = System.Drawing.Color.Transparent
        Me.lblTimeframe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTimeframe.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeframe.ForeColor = System.Drawing.Color.Red
        Me.lblTimeframe.Location = New System.Drawing.Point(653, 9)
        Me.lblTimeframe.Name = "lblTimeframe"
        Me.lblTimeframe.Size = New System.Drawing.Size(341, 24)
        Me.lblTimeframe.TabIndex = 113
        Me.lblTimeframe.Tag = Nothing
        Me.lblTimeframe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTimeframe.Value = "24 Hours Start on xx/xx/xx at xx:xx"
        Me.lblTimeframe.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'IsoLabel5
        '
        Me.IsoLabel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel5.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel5.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel5.Location = New System.Drawing.Point(541, 9)
        Me.IsoLabel5.Name = "IsoLabel5"
        Me.IsoLabel5.Size = New System.Drawing.Size(116, 24)
        Me.IsoLabel5.TabIndex = 112
        Me.IsoLabel5.Tag = Nothing
        Me.IsoLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IsoLabel5.Value = "Timeframe:"
        Me.IsoLabel5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.IsoLabel5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblWeight
        '
        Me.lblWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWeight.BackColor = System.Drawing.Color.Transparent
        Me.lblWeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeight.ForeColor = System.Drawing.Color.Black
        Me.lblWeight.Location = New System.Drawing.Point(373, 38)
        Me.lblWeight.Name = "lblWeight"
        Me.lblWeight.Size = New System.Drawing.Size(483, 19)
        Me.lblWeight.TabIndex = 114
        Me.lblWeight.Tag = Nothing
        Me.lblWeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWeight.Value = "Weight as of xx/xx/xx hh:mm xxxx up xxx from xx/xx/xx"
        Me.lblWeight.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.lblWeight.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'cmdPrevDay
        '
        Me.cmdPrevDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPrevDay.Location = New System.Drawing.Point(8, 648)
        Me.cmdPrevDay.Name = "cmdPrevDay"
        Me.cmdPrevDay.Size = New System.Drawing.Size(107, 23)
        Me.cmdPrevDay.TabIndex = 140
        Me.cmdPrevDay.Text = "<<< Previous Day"
        Me.cmdPrevDay.UseVisualStyleBackColor = True
        Me.cmdPrevDay.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.cmdPrevDay.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'CmdClose
        '
        Me.CmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CmdClose.Location = New System.Drawing.Point(468, 648)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(70, 23)
        Me.CmdClose.TabIndex = 141
        Me.CmdClose.Text = "Close"
        Me.CmdClose.UseVisualStyleBackColor = True
        Me.CmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.CmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'CmdHelp
        '
        Me.CmdHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CmdHelp.Location = New System.Drawing.Point(580, 648)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(31, 23)
        Me.CmdHelp.TabIndex = 142
        Me.CmdHelp.Text = "?"
        Me.CmdHelp.UseVisualStyleBackColor = True
        Me.CmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.CmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'CmdNextDay
        '
        Me.CmdNextDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdNextDay.Location = New System.Drawing.Point(890, 648)
        Me.CmdNextDay.Name = "CmdNextDay"
        Me.CmdNextDay.Size = New System.Drawing.Size(107, 23)
        Me.CmdNextDay.TabIndex = 143
        Me.CmdNextDay.Text = "Next Day >>>"
        Me.CmdNextDay.UseVisualStyleBackColor = True
        Me.CmdNextDay.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.CmdNextDay.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'CmdNutrCalc
        '
        Me.CmdNutrCalc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdNutrCalc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdNutrCalc.Location = New System.Drawing.Point(708, 44)
        Me.CmdNutrCalc.Name = "CmdNutrCalc"
        Me.CmdNutrCalc.Size = New System.Drawing.Size(64, 37)
        Me.CmdNutrCalc.TabIndex = 121
        Me.CmdNutrCalc.Text = "Nutrition Calculator"
        Me.CmdNutrCalc.UseVisualStyleBackColor = True
        Me.CmdNutrCalc.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.CmdNutrCalc.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'CmdMedOrder
        '
        Me.CmdMedOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdMedOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdMedOrder.Location = New System.Drawing.Point(779, 51)
        Me.CmdMedOrder.Name = "CmdMedOrder"
        Me.CmdMedOrder.Size = New System.Drawing.Size(105, 23)
        Me.CmdMedOrder.TabIndex = 122
        Me.CmdMedOrder.Text = "Medication Orders"
        Me.CmdMedOrder.UseVisualStyleBackColor = True
        Me.CmdMedOrder.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.CmdMedOrder.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'CmdScorSum
        '
        Me.CmdScorSum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdScorSum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdScorSum.Location = New System.Drawing.Point(708, 87)
        Me.CmdScorSum.Name = "CmdScorSum"
        Me.CmdScorSum.Size = New System.Drawing.Size(105, 23)
        Me.CmdScorSum.TabIndex = 124
        Me.CmdScorSum.Text = "Scoring Summary"
        Me.CmdScorSum.UseVisualStyleBackColor = True
        Me.CmdScorSum.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.CmdScorSum.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'CmdFSComments
        '
        Me.CmdFSComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdFSComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdFSComments.Location = New System.Drawing.Point(819, 87)
        Me.CmdFSComments.Name = "CmdFSComments"
        Me.CmdFSComments.Size = New System.Drawing.Size(176, 23)
        Me.CmdFSComments.TabIndex = 125
        Me.CmdFSComments.Text = "Nursing Flowsheet Comments"
        Me.CmdFSComments.UseVisualStyleBackColor = True
        Me.CmdFSComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.CmdFSComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'gbInputOutput
        '
        Me.gbInputOutput.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.gbInputOutput.BackColor = System.Drawing.Color.Transparent
        Me.gbInputOutput.Controls.Add(Me.cmdlines)
        Me.gbInputOutput.Controls.Add(Me.cmdDiag)
        Me.gbInputOutput.Controls.Add(Me.txtEnv)
        Me.gbInputOutput.Controls.Add(Me.lblEnvAsOf)
        Me.gbInputOutput.Controls.Add(Me.lblTargetL2)
        Me.gbInputOutput.Controls.Add(Me.lblPOpercent)
        Me.gbInputOutput.Controls.Add(Me.LblTargetL1)
        Me.gbInputOutput.Controls.Add(Me.LblOutputAsOf)
        Me.gbInputOutput.Controls.Add(Me.LblEnv)
        Me.gbInputOutput.Controls.Add(Me.TxtTtlHour)
        Me.gbInputOutput.Controls.Add(Me.LblTtlhour)
        Me.gbInputOutput.Controls.Add(Me.TxtTotal)
        Me.gbInputOutput.Controls.Add(Me.LblTotal)
        Me.gbInputOutput.Controls.Add(Me.TxtUrineHour)
        Me.gbInputOutput.Controls.Add(Me.LblUrineHour)
        Me.gbInputOutput.Controls.Add(Me.TxtUrinemlkg)
        Me.gbInputOutput.Controls.Add(Me.TxtEnteral)
        Me.gbInputOutput.Controls.Add(Me.LblUrinemlkg)
        Me.gbInputOutput.Controls.Add(Me.LblEnteral)
        Me.gbInputOutput.Controls.Add(Me.TxtUrine)
        Me.gbInputOutput.Controls.Add(Me.LblUrine)
        Me.gbInputOutput.Controls.Add(Me.LblOutput)
        Me.gbInputOutput.Controls.Add(Me.LblIV)
        Me.gbInputOutput.Controls.Add(Me.TxtIV)
        Me.gbInputOutput.Controls.Add(Me.CmdNutrCalc)
        Me.gbInputOutput.Controls.Add(Me.CmdMedOrder)
        Me.gbInputOutput.Controls.Add(Me.CmdScorSum)
        Me.gbInputOutput.Controls.Add(Me.CmdFSComments)
        Me.gbInputOutput.Controls.Add(Me.LblInput)
        Me.gbInputOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbInputOutput.Location = New System.Drawing.Point(2, 521)
        Me.gbInputOutput.Name = "gbInputOutput"
        Me.gbInputOutput.Size = New System.Drawing.Size(1002, 120)
        Me.gbInputOutput.TabIndex = 149
        Me.gbInputOutput.TabStop = False
        Me.gbInputOutput.Text = "Input/Output so far Today (ml)"
        '
        'cmdDiag
        '
        Me.cmdDiag.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDiag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDiag.Location = New System.Drawing.Point(890, 51)
        Me.cmdDiag.Name = "cmdDiag"
        Me.cmdDiag.Size = New System.Drawing.Size(102, 23)
        Me.cmdDiag.TabIndex = 123
        Me.cmdDiag.Text = "Diagnoses"
        Me.cmdDiag.UseVisualStyleBackColor = True
        Me.cmdDiag.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.cmdDiag.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'txtEnv
        '
        Me.txtEnv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEnv.BackColor = System.Drawing.Color.White
        Me.txtEnv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtEnv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnv.Location = New System.Drawing.Point(769, 20)
        Me.txtEnv.Name = "txtEnv"
        Me.txtEnv.ReadOnly = True
        Me.txtEnv.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEnv.Size = New System.Drawing.Size(103, 18)
        Me.txtEnv.TabIndex = 120
        Me.txtEnv.Tag = Nothing
        Me.txtEnv.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblEnvAsOf
        '
        Me.lblEnvAsOf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEnvAsOf.AutoSize = True
        Me.lblEnvAsOf.BackColor = System.Drawing.Color.Transparent
        Me.lblEnvAsOf.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblEnvAsOf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnvAsOf.ForeColor = System.Drawing.Color.Navy
        Me.lblEnvAsOf.Location = New System.Drawing.Point(869, 21)
        Me.lblEnvAsOf.Name = "lblEnvAsOf"
        Me.lblEnvAsOf.Size = New System.Drawing.Size(117, 13)
        Me.lblEnvAsOf.TabIndex = 169
        Me.lblEnvAsOf.Tag = Nothing
        Me.lblEnvAsOf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEnvAsOf.Value = " as of mm/dd/yy  13:40"
        Me.lblEnvAsOf.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblTargetL2
        '
        Me.lblTargetL2.AutoSize = True
        Me.lblTargetL2.BackColor = System.Drawing.Color.Transparent
        Me.lblTargetL2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTargetL2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTargetL2.ForeColor = System.Drawing.Color.Navy
        Me.lblTargetL2.Location = New System.Drawing.Point(562, 38)
        Me.lblTargetL2.Name = "lblTargetL2"
        Me.lblTargetL2.Size = New System.Drawing.Size(117, 13)
        Me.lblTargetL2.TabIndex = 168
        Me.lblTargetL2.Tag = Nothing
        Me.lblTargetL2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTargetL2.Value = " as of mm/dd/yy  13:40"
        Me.lblTargetL2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblPOpercent
        '
        Me.lblPOpercent.BackColor = System.Drawing.Color.Transparent
        Me.lblPOpercent.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPOpercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPOpercent.ForeColor = System.Drawing.Color.Black
        Me.lblPOpercent.Location = New System.Drawing.Point(262, 31)
        Me.lblPOpercent.Name = "lblPOpercent"
        Me.lblPOpercent.Size = New System.Drawing.Size(84, 14)
        Me.lblPOpercent.TabIndex = 167
        Me.lblPOpercent.Tag = Nothing
        Me.lblPOpercent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPOpercent.Value = "(xx% PO)"
        Me.lblPOpercent.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.lblPOpercent.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'LblTargetL1
        '
        Me.LblTargetL1.AutoSize = True
        Me.LblTargetL1.BackColor = System.Drawing.Color.Transparent
        Me.LblTargetL1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblTargetL1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTargetL1.ForeColor = System.Drawing.Color.Navy
        Me.LblTargetL1.Location = New System.Drawing.Point(555, 25)
        Me.LblTargetL1.Name = "LblTargetL1"
        Me.LblTargetL1.Size = New System.Drawing.Size(115, 13)
        Me.LblTargetL1.TabIndex = 166
        Me.LblTargetL1.Tag = Nothing
        Me.LblTargetL1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LblTargetL1.Value = "Target: xx ml/kg/24hrs"
        Me.LblTargetL1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'LblOutputAsOf
        '
        Me.LblOutputAsOf.AutoSize = True
        Me.LblOutputAsOf.BackColor = System.Drawing.Color.Transparent
        Me.LblOutputAsOf.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblOutputAsOf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblOutputAsOf.ForeColor = System.Drawing.Color.Black
        Me.LblOutputAsOf.Location = New System.Drawing.Point(374, 70)
        Me.LblOutputAsOf.Name = "LblOutputAsOf"
        Me.LblOutputAsOf.Size = New System.Drawing.Size(160, 13)
        Me.LblOutputAsOf.TabIndex = 165
        Me.LblOutputAsOf.Tag = Nothing
        Me.LblOutputAsOf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblOutputAsOf.Value = "No output entries for time period."
        Me.LblOutputAsOf.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.LblOutputAsOf.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'LblEnv
        '
        Me.LblEnv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblEnv.AutoEllipsis = True
        Me.LblEnv.BackColor = System.Drawing.Color.Transparent
        Me.LblEnv.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblEnv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblEnv.ForeColor = System.Drawing.Color.Black
        Me.LblEnv.Location = New System.Drawing.Point(690, 20)
        Me.LblEnv.Name = "LblEnv"
        Me.LblEnv.Size = New System.Drawing.Size(80, 14)
        Me.LblEnv.TabIndex = 163
        Me.LblEnv.Tag = Nothing
        Me.LblEnv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblEnv.Value = "Environment:"
        Me.LblEnv.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.LblEnv.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'TxtTtlHour
        '
        Me.TxtTtlHour.BackColor = System.Drawing.Color.White
        Me.TxtTtlHour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTtlHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTtlHour.Location = New System.Drawing.Point(500, 29)
        Me.TxtTtlHour.Name = "TxtTtlHour"
        Me.TxtTtlHour.ReadOnly = True
        Me.TxtTtlHour.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtTtlHour.Size = New System.Drawing.Size(52, 18)
        Me.TxtTtlHour.TabIndex = 103
        Me.TxtTtlHour.Tag = Nothing
        Me.TxtTtlHour.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtTtlHour.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'LblTtlhour
        '
        Me.LblTtlhour.BackColor = System.Drawing.Color.Transparent
        Me.LblTtlhour.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblTtlhour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTtlhour.ForeColor = System.Drawing.Color.Black
        Me.LblTtlhour.Location = New System.Drawing.Point(441, 20)
        Me.LblTtlhour.Name = "LblTtlhour"
        Me.LblTtlhour.Size = New System.Drawing.Size(60, 30)
        Me.LblTtlhour.TabIndex = 161
        Me.LblTtlhour.Tag = Nothing
        Me.LblTtlhour.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblTtlhour.Value = "Total " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ml/kg/24°:"
        Me.LblTtlhour.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.LblTtlhour.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'TxtTotal
        '
        Me.TxtTotal.BackColor = System.Drawing.Color.White
        Me.TxtTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotal.Location = New System.Drawing.Point(378, 29)
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtTotal.Size = New System.Drawing.Size(52, 18)
        Me.TxtTotal.TabIndex = 102
        Me.TxtTotal.Tag = Nothing
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtTotal.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'LblTotal
        '
        Me.LblTotal.BackColor = System.Drawing.Color.Transparent
        Me.LblTotal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotal.ForeColor = System.Drawing.Color.Black
        Me.LblTotal.Location = New System.Drawing.Point(329, 31)
        Me.LblTotal.Name = "LblTotal"
        Me.LblTotal.Size = New System.Drawing.Size(50, 14)
        Me.LblTotal.TabIndex = 159
        Me.LblTotal.Tag = Nothing
        Me.LblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblTotal.Value = "Total:"
        Me.LblTotal.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.LblTotal.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'TxtUrineHour
        '
        Me.TxtUrineHour.BackColor = System.Drawing.Color.White
        Me.TxtUrineHour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUrineHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUrineHour.Location = New System.Drawing.Point(317, 67)
        Me.TxtUrineHour.Name = "TxtUrineHour"
        Me.TxtUrineHour.ReadOnly = True
        Me.TxtUrineHour.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtUrineHour.Size = New System.Drawing.Size(52, 18)
        Me.TxtUrineHour.TabIndex = 112
        Me.TxtUrineHour.Tag = Nothing
        Me.TxtUrineHour.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtUrineHour.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'LblUrineHour
        '
        Me.LblUrineHour.BackColor = System.Drawing.Color.Transparent
        Me.LblUrineHour.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblUrineHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUrineHour.ForeColor = System.Drawing.Color.Black
        Me.LblUrineHour.Location = New System.Drawing.Point(264, 55)
        Me.LblUrineHour.Name = "LblUrineHour"
        Me.LblUrineHour.Size = New System.Drawing.Size(54, 30)
        Me.LblUrineHour.TabIndex = 157
        Me.LblUrineHour.Tag = Nothing
        Me.LblUrineHour.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblUrineHour.Value = "Urine " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ml/kg/hr:"
        Me.LblUrineHour.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.LblUrineHour.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'TxtUrinemlkg
        '
        Me.TxtUrinemlkg.BackColor = System.Drawing.Color.White
        Me.TxtUrinemlkg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUrinemlkg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUrinemlkg.Location = New System.Drawing.Point(208, 65)
        Me.TxtUrinemlkg.Name = "TxtUrinemlkg"
        Me.TxtUrinemlkg.ReadOnly = True
        Me.TxtUrinemlkg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtUrinemlkg.Size = New System.Drawing.Size(52, 18)
        Me.TxtUrinemlkg.TabIndex = 111
        Me.TxtUrinemlkg.Tag = Nothing
        Me.TxtUrinemlkg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtUrinemlkg.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'TxtEnteral
        '
        Me.TxtEnteral.BackColor = System.Drawing.Color.White
        Me.TxtEnteral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtEnteral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtEnteral.Location = New System.Drawing.Point(208, 29)
        Me.TxtEnteral.Name = "TxtEnteral"
        Me.TxtEnteral.ReadOnly = True
        Me.TxtEnteral.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtEnteral.Size = New System.Drawing.Size(52, 18)
        Me.TxtEnteral.TabIndex = 101
        Me.TxtEnteral.Tag = Nothing
        Me.TxtEnteral.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtEnteral.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'LblUrinemlkg
        '
        Me.LblUrinemlkg.BackColor = System.Drawing.Color.Transparent
        Me.LblUrinemlkg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblUrinemlkg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUrinemlkg.ForeColor = System.Drawing.Color.Black
        Me.LblUrinemlkg.Location = New System.Drawing.Point(149, 53)
        Me.LblUrinemlkg.Name = "LblUrinemlkg"
        Me.LblUrinemlkg.Size = New System.Drawing.Size(60, 30)
        Me.LblUrinemlkg.TabIndex = 154
        Me.LblUrinemlkg.Tag = Nothing
        Me.LblUrinemlkg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblUrinemlkg.Value = "Urine " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ml/kg/24°:"
        Me.LblUrinemlkg.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.LblUrinemlkg.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'LblEnteral
        '
        Me.LblEnteral.BackColor = System.Drawing.Color.Transparent
        Me.LblEnteral.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblEnteral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblEnteral.ForeColor = System.Drawing.Color.Black
        Me.LblEnteral.Location = New System.Drawing.Point(159, 31)
        Me.LblEnteral.Name = "LblEnteral"
        Me.LblEnteral.Size = New System.Drawing.Size(50, 14)
        Me.LblEnteral.TabIndex = 153
        Me.LblEnteral.Tag = Nothing
        Me.LblEnteral.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblEnteral.Value = "Enteral:"
        Me.LblEnteral.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.LblEnteral.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'TxtUrine
        '
        Me.TxtUrine.BackColor = System.Drawing.Color.White
        Me.TxtUrine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUrine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUrine.Location = New System.Drawing.Point(95, 65)
        Me.TxtUrine.Name = "TxtUrine"
        Me.TxtUrine.ReadOnly = True
        Me.TxtUrine.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtUrine.Size = New System.Drawing.Size(52, 18)
        Me.TxtUrine.TabIndex = 110
        Me.TxtUrine.Tag = Nothing
        Me.TxtUrine.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtUrine.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'LblUrine
        '
        Me.LblUrine.BackColor = System.Drawing.Color.Transparent
        Me.LblUrine.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblUrine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUrine.ForeColor = System.Drawing.Color.Black
        Me.LblUrine.Location = New System.Drawing.Point(52, 67)
        Me.LblUrine.Name = "LblUrine"
        Me.LblUrine.Size = New System.Drawing.Size(42, 14)
        Me.LblUrine.TabIndex = 151
        Me.LblUrine.Tag = Nothing
        Me.LblUrine.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblUrine.Value = "Urine:"
        Me.LblUrine.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.LblUrine.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'LblOutput
        '
        Me.LblOutput.BackColor = System.Drawing.Color.Transparent
        Me.LblOutput.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblOutput.ForeColor = System.Drawing.Color.Black
        Me.LblOutput.Location = New System.Drawing.Point(6, 67)
        Me.LblOutput.Name = "LblOutput"
        Me.LblOutput.Size = New System.Drawing.Size(49, 14)
        Me.LblOutput.TabIndex = 150
        Me.LblOutput.Tag = Nothing
        Me.LblOutput.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblOutput.Value = "Output:"
        Me.LblOutput.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.LblOutput.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'LblIV
        '
        Me.LblIV.BackColor = System.Drawing.Color.Transparent
        Me.LblIV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblIV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIV.ForeColor = System.Drawing.Color.Black
        Me.LblIV.Location = New System.Drawing.Point(60, 31)
        Me.LblIV.Name = "LblIV"
        Me.LblIV.Size = New System.Drawing.Size(32, 14)
        Me.LblIV.TabIndex = 149
        Me.LblIV.Tag = Nothing
        Me.LblIV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblIV.Value = "IVs:"
        Me.LblIV.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.LblIV.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'TxtIV
        '
        Me.TxtIV.BackColor = System.Drawing.Color.White
        Me.TxtIV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtIV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtIV.Location = New System.Drawing.Point(95, 29)
        Me.TxtIV.Name = "TxtIV"
        Me.TxtIV.ReadOnly = True
        Me.TxtIV.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtIV.Size = New System.Drawing.Size(52, 18)
        Me.TxtIV.TabIndex = 100
        Me.TxtIV.Tag = Nothing
        Me.TxtIV.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TxtIV.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'LblInput
        '
        Me.LblInput.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblInput.BackColor = System.Drawing.Color.Transparent
        Me.LblInput.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LblInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblInput.ForeColor = System.Drawing.Color.Black
        Me.LblInput.Location = New System.Drawing.Point(15, 31)
        Me.LblInput.Name = "LblInput"
        Me.LblInput.Size = New System.Drawing.Size(40, 14)
        Me.LblInput.TabIndex = 109
        Me.LblInput.Tag = Nothing
        Me.LblInput.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LblInput.Value = "Input:"
        Me.LblInput.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.LblInput.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'grpQuickView
        '
        Me.grpQuickView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpQuickView.Location = New System.Drawing.Point(2, 79)
        Me.grpQuickView.Name = "grpQuickView"
        Me.grpQuickView.Size = New System.Drawing.Size(996, 438)
        Me.grpQuickView.TabIndex = 0
        '
        'lblDOB
        '
        Me.lblDOB.BackColor = System.Drawing.Color.Transparent
        Me.lblDOB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDOB.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDOB.ForeColor = System.Drawing.Color.Black
        Me.lblDOB.Location = New System.Drawing.Point(27, 38)
        Me.lblDOB.Name = "lblDOB"
        Me.lblDOB.Size = New System.Drawing.Size(308, 19)
        Me.lblDOB.TabIndex = 153
        Me.lblDOB.Tag = Nothing
        Me.lblDOB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDOB.Value = "Born:"
        Me.lblDOB.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.lblDOB.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblDOLPMA
        '
        Me.lblDOLPMA.BackColor = System.Drawing.Color.Transparent
        Me.lblDOLPMA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDOLPMA.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDOLPMA.ForeColor = System.Drawing.Color.Black
        Me.lblDOLPMA.Location = New System.Drawing.Point(27, 57)
        Me.lblDOLPMA.Name = "lblDOLPMA"
        Me.lblDOLPMA.Size = New System.Drawing.Size(340, 19)
        Me.lblDOLPMA.TabIndex = 154
        Me.lblDOLPMA.Tag = Nothing
        Me.lblDOLPMA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDOLPMA.Value = "PMA as of:"
        Me.lblDOLPMA.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.lblDOLPMA.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'lblWorkingWeight
        '
        Me.lblWorkingWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWorkingWeight.BackColor = System.Drawing.Color.Transparent
        Me.lblWorkingWeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblWorkingWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWorkingWeight.ForeColor = System.Drawing.Color.Black
        Me.lblWorkingWeight.Location = New System.Drawing.Point(373, 57)
        Me.lblWorkingWeight.Name = "lblWorkingWeight"
        Me.lblWorkingWeight.Size = New System.Drawing.Size(597, 19)
        Me.lblWorkingWeight.TabIndex = 155
        Me.lblWorkingWeight.Tag = Nothing
        Me.lblWorkingWeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWorkingWeight.Value = "Working weight as of xx/xx/xx hh:mm: xxxx "
        Me.lblWorkingWeight.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.lblWorkingWeight.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'C1StatusBar1
        '
        Me.C1StatusBar1.LeftPaneItems.Add(Me.fsDatePicker)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.RibbonMenu1)
        Me.C1StatusBar1.Location = New System.Drawing.Point(0, 678)
        Me.C1StatusBar1.Name = "C1StatusBar1"
        Me.C1StatusBar1.RightPaneItems.Add(Me.lblCurrentZoom)
        Me.C1StatusBar1.RightPaneItems.Add(Me.zoomBar)
        Me.C1StatusBar1.Size = New System.Drawing.Size(1000, 22)
        Me.C1StatusBar1.ToolTipSettings.Active = False
        Me.C1StatusBar1.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Black
        '
        'fsDatePicker
        '
        Me.fsDatePicker.Format = "M/d/yy"
        Me.fsDatePicker.Label = "Jump to Date:"
        Me.fsDatePicker.Name = "fsDatePicker"
        Me.fsDatePicker.TextAreaWidth = 50
        Me.fsDatePicker.Value = New Date(2015, 2, 13, 0, 0, 0, 0)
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
        'cmdlines
        '
        Me.cmdlines.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdlines.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdlines.Location = New System.Drawing.Point(597, 87)
        Me.cmdlines.Name = "cmdlines"
        Me.cmdlines.Size = New System.Drawing.Size(105, 23)
        Me.cmdlines.TabIndex = 124
        Me.cmdlines.Text = "Lines"
        Me.cmdlines.UseVisualStyleBackColor = True
        Me.cmdlines.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.cmdlines.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'frmQuickView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.C1StatusBar1)
        Me.Controls.Add(Me.lblWorkingWeight)
        Me.Controls.Add(Me.lblDOLPMA)
        Me.Controls.Add(Me.lblDOB)
        Me.Controls.Add(Me.grpQuickView)
        Me.Controls.Add(Me.gbInputOutput)
        Me.Controls.Add(Me.CmdNextDay)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.cmdPrevDay)
        Me.Controls.Add(Me.lblWeight)
        Me.Controls.Add(Me.lblTimeframe)
        Me.Controls.Add(Me.IsoLabel5)
        Me.Controls.Add(Me.lblMRN)
        Me.Controls.Add(Me.IsoLabel2)
        Me.Controls.Add(Me.lblPatientName)
        Me.DoubleBuffered = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1016, 738)
        Me.Name = "frmQuickView"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Quick View for"
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMRN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTimeframe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrevDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdNextDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdNutrCalc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdMedOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdScorSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdFSComments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbInputOutput.ResumeLayout(False)
        Me.gbInputOutput.PerformLayout()
        CType(Me.cmdDiag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEnv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEnvAsOf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTargetL2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPOpercent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblTargetL1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblOutputAsOf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblEnv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtTtlHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblTtlhour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtUrineHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblUrineHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtUrinemlkg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtEnteral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblUrinemlkg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblEnteral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtUrine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblUrine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblOutput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblIV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtIV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblInput, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDOB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDOLPMA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWorkingWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdlines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblPatientName As Garvefen.ISOLabel
    Public WithEvents IsoLabel2 As Garvefen.ISOLabel
    Public WithEvents lblMRN As Garvefen.ISOLabel
    Public WithEvents lblTimeframe As Garvefen.ISOLabel
    Public WithEvents IsoLabel5 As Garvefen.ISOLabel
    Public WithEvents lblWeight As Garvefen.ISOLabel
    Public WithEvents cmdPrevDay As Garvefen.ISOButton
    Public WithEvents CmdClose As Garvefen.ISOButton
	Public WithEvents CmdHelp As Garvefen.ISOButton
    Public WithEvents CmdNextDay As Garvefen.ISOButton
    Public WithEvents CmdNutrCalc As Garvefen.ISOButton
	Public WithEvents CmdMedOrder As Garvefen.ISOButton
	Public WithEvents CmdScorSum As Garvefen.ISOButton
    Public WithEvents CmdFSComments As Garvefen.ISOButton
    Public WithEvents gbInputOutput As System.Windows.Forms.GroupBox
    Friend WithEvents LblEnv As Garvefen.ISOLabel
    Friend WithEvents TxtTtlHour As Garvefen.ISOTextBox
    Friend WithEvents LblTtlhour As Garvefen.ISOLabel
    Friend WithEvents TxtTotal As Garvefen.ISOTextBox
    Friend WithEvents LblTotal As Garvefen.ISOLabel
    Friend WithEvents TxtUrineHour As Garvefen.ISOTextBox
    Friend WithEvents LblUrineHour As Garvefen.ISOLabel
    Friend WithEvents TxtUrinemlkg As Garvefen.ISOTextBox
    Friend WithEvents TxtEnteral As ISOTextBox
    Friend WithEvents LblUrinemlkg As Garvefen.ISOLabel
    Friend WithEvents LblEnteral As Garvefen.ISOLabel
    Friend WithEvents TxtUrine As ISOTextBox
    Friend WithEvents LblUrine As Garvefen.ISOLabel
    Friend WithEvents LblOutput As Garvefen.ISOLabel
    Friend WithEvents LblIV As Garvefen.ISOLabel
    Friend WithEvents LblInput As Garvefen.ISOLabel
    Public WithEvents LblTargetL1 As Garvefen.ISOLabel
    Public WithEvents LblOutputAsOf As Garvefen.ISOLabel
    Friend WithEvents TxtIV As Garvefen.ISOTextBox
    Friend WithEvents grpQuickView As System.Windows.Forms.Panel
    Public WithEvents lblDOB As Garvefen.ISOLabel
    Public WithEvents lblDOLPMA As Garvefen.ISOLabel
	Public WithEvents lblWorkingWeight As Garvefen.ISOLabel
    Friend WithEvents lblPOpercent As Garvefen.ISOLabel
    Public WithEvents lblTargetL2 As Garvefen.ISOLabel
    Public WithEvents lblEnvAsOf As Garvefen.ISOLabel
    Friend WithEvents txtEnv As ISOTextBox
	Friend WithEvents C1StatusBar1 As C1.Win.C1Ribbon.C1StatusBar
	Friend WithEvents fsDatePicker As C1.Win.C1Ribbon.RibbonDatePicker
	Friend WithEvents RibbonMenu1 As C1.Win.C1Ribbon.RibbonMenu
	Friend WithEvents ribbonButtonNutritionCalculator As C1.Win.C1Ribbon.RibbonButton
	Friend WithEvents ribbonButtonQuickView As C1.Win.C1Ribbon.RibbonButton
	Friend WithEvents cmdProcedures As C1.Win.C1Ribbon.RibbonButton
	Friend WithEvents cmdPhysicalExam As C1.Win.C1Ribbon.RibbonButton
	Friend WithEvents cmdGeneralComments As C1.Win.C1Ribbon.RibbonButton
	Friend WithEvents cmdTasks As C1.Win.C1Ribbon.RibbonButton
	Friend WithEvents lblCurrentZoom As C1.Win.C1Ribbon.RibbonLabel
	Friend WithEvents zoomBar As C1.Win.C1Ribbon.RibbonTrackBar
    Public WithEvents cmdDiag As Garvefen.ISOButton
    Public WithEvents cmdlines As Garvefen.ISOButton
End Class
End Namespace
