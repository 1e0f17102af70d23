Imports Garvefen.Flowsheet.modFlowsheetEnums

Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRespiratoryTherapy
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
        Me.CmdClose = New Garvefen.ISOButton()
        Me.grpRespiratoryTherapy = New System.Windows.Forms.Panel()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.lblPatientName = New Garvefen.ISOLabel()
        Me.Label2 = New Garvefen.ISOLabel()
        Me.lblTimeframe = New Garvefen.ISOLabel()
        Me.cmdCancel = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdSave = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdRevise = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNew = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdShowRevised = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdHelp = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdPreviousDay = New Garvefen.Flowsheet.ISOFSButton()
        Me.cmdNextDay = New Garvefen.Flowsheet.ISOFSButton()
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
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimeframe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdRevise, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdShowRevised, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPreviousDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNextDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdClose
        '
        Me.CmdClose.Location = New System.Drawing.Point(347, 578)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(70, 23)
        Me.CmdClose.TabIndex = 142
        Me.CmdClose.Text = "Close"
        Me.CmdClose.UseVisualStyleBackColor = True
        Me.CmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpRespiratoryTherapy
        '
        Me.grpRespiratoryTherapy.Location = New System.Drawing.Point(10, 83)
        Me.grpRespiratoryTherapy.Name = "grpRespiratoryTherapy"
        Me.grpRespiratoryTherapy.Size = New System.Drawing.Size(697, 448)
        Me.grpRespiratoryTherapy.TabIndex = 153
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(12, 9)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(76, 24)
        Me.IsoLabel1.TabIndex = 155
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.IsoLabel1.Value = "Patient:"
        '
        'lblPatientName
        '
        Me.lblPatientName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPatientName.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatientName.ForeColor = System.Drawing.Color.Blue
        Me.lblPatientName.Location = New System.Drawing.Point(92, 9)
        Me.lblPatientName.Name = "lblPatientName"
        Me.lblPatientName.Size = New System.Drawing.Size(280, 24)
        Me.lblPatientName.TabIndex = 154
        Me.lblPatientName.Tag = Nothing
        Me.lblPatientName.Value = "Smith, Baby Girl"
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 24)
        Me.Label2.TabIndex = 157
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Timeframe:"
        '
        'lblTimeframe
        '
        Me.lblTimeframe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTimeframe.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeframe.ForeColor = System.Drawing.Color.Firebrick
        Me.lblTimeframe.Location = New System.Drawing.Point(115, 43)
        Me.lblTimeframe.Name = "lblTimeframe"
        Me.lblTimeframe.Size = New System.Drawing.Size(312, 24)
        Me.lblTimeframe.TabIndex = 156
        Me.lblTimeframe.Tag = Nothing
        Me.lblTimeframe.Value = "24 Hours Start on 08/11/14 at 06:30"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.AssociatedGrid = Nothing
        Me.cmdCancel.Enabled = False
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(409, 541)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 162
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
        Me.cmdSave.Location = New System.Drawing.Point(320, 541)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(81, 25)
        Me.cmdSave.TabIndex = 161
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
        Me.cmdRevise.Location = New System.Drawing.Point(231, 541)
        Me.cmdRevise.Name = "cmdRevise"
        Me.cmdRevise.Size = New System.Drawing.Size(81, 25)
        Me.cmdRevise.TabIndex = 160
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
        Me.cmdNew.Location = New System.Drawing.Point(142, 541)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(81, 25)
        Me.cmdNew.TabIndex = 159
        Me.cmdNew.Text = "New"
        Me.cmdNew.UseVisualStyleBackColor = True
        Me.cmdNew.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNew.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevised
        '
        Me.cmdShowRevised.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevised.AssociatedGrid = Nothing
        Me.cmdShowRevised.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevised.Location = New System.Drawing.Point(216, 578)
        Me.cmdShowRevised.Name = "cmdShowRevised"
        Me.cmdShowRevised.Size = New System.Drawing.Size(99, 25)
        Me.cmdShowRevised.TabIndex = 158
        Me.cmdShowRevised.Text = "Show Revised"
        Me.cmdShowRevised.UseVisualStyleBackColor = True
        Me.cmdShowRevised.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevised.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdHelp.AssociatedGrid = Nothing
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(634, 542)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 163
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPreviousDay
        '
        Me.cmdPreviousDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPreviousDay.AssociatedGrid = Nothing
        Me.cmdPreviousDay.Location = New System.Drawing.Point(12, 578)
        Me.cmdPreviousDay.Name = "cmdPreviousDay"
        Me.cmdPreviousDay.Size = New System.Drawing.Size(107, 23)
        Me.cmdPreviousDay.TabIndex = 164
        Me.cmdPreviousDay.Text = "<<< Previous Day"
        Me.cmdPreviousDay.UseVisualStyleBackColor = True
        Me.cmdPreviousDay.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPreviousDay.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNextDay
        '
        Me.cmdNextDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNextDay.AssociatedGrid = Nothing
        Me.cmdNextDay.Location = New System.Drawing.Point(557, 578)
        Me.cmdNextDay.Name = "cmdNextDay"
        Me.cmdNextDay.Size = New System.Drawing.Size(107, 23)
        Me.cmdNextDay.TabIndex = 165
        Me.cmdNextDay.Text = "Next Day >>>"
        Me.cmdNextDay.UseVisualStyleBackColor = True
        Me.cmdNextDay.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNextDay.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'C1StatusBar1
        '
        Me.C1StatusBar1.LeftPaneItems.Add(Me.fsDatePicker)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.RibbonMenu1)
        Me.C1StatusBar1.Location = New System.Drawing.Point(0, 612)
        Me.C1StatusBar1.Name = "C1StatusBar1"
        Me.C1StatusBar1.RightPaneItems.Add(Me.lblCurrentZoom)
        Me.C1StatusBar1.RightPaneItems.Add(Me.zoomBar)
        Me.C1StatusBar1.Size = New System.Drawing.Size(720, 22)
        Me.C1StatusBar1.ToolTipSettings.Active = False
        Me.C1StatusBar1.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Blue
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
        'frmRespiratoryTherapy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(720, 634)
        Me.Controls.Add(Me.C1StatusBar1)
        Me.Controls.Add(Me.cmdNextDay)
        Me.Controls.Add(Me.cmdPreviousDay)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdRevise)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdShowRevised)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblTimeframe)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.lblPatientName)
        Me.Controls.Add(Me.grpRespiratoryTherapy)
        Me.Controls.Add(Me.CmdClose)
        Me.Name = "frmRespiratoryTherapy"
        Me.Text = "Respiratory Therapy"
        CType(Me.CmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPatientName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTimeframe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdRevise, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdShowRevised, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPreviousDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNextDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents CmdClose As ISOButton
    Friend WithEvents grpRespiratoryTherapy As System.Windows.Forms.Panel
    Friend WithEvents IsoLabel1 As ISOLabel
    Friend WithEvents lblPatientName As ISOLabel
    Friend WithEvents Label2 As ISOLabel
    Friend WithEvents lblTimeframe As ISOLabel
    Friend WithEvents cmdCancel As ISOFSButton
    Friend WithEvents cmdSave As ISOFSButton
    Friend WithEvents cmdRevise As ISOFSButton
    Friend WithEvents cmdNew As ISOFSButton
    Friend WithEvents cmdShowRevised As ISOFSButton
    Friend WithEvents cmdHelp As ISOFSButton
    Friend WithEvents cmdPreviousDay As ISOFSButton
    Friend WithEvents cmdNextDay As ISOFSButton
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
End Class
End Namespace
