Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGridPreview
    Inherits Garvefen.NNM.frmNNMCfgBase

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
        Me.cmbResolution = New Garvefen.NNM.ISOComboBox
        Me.cmdClose = New Garvefen.ISOButton
        Me.C1StatusBar1 = New C1.Win.C1Ribbon.C1StatusBar
        Me.fsDatePicker = New C1.Win.C1Ribbon.RibbonDatePicker
        Me.RibbonMenu1 = New C1.Win.C1Ribbon.RibbonMenu
        Me.ribbonButtonNutritionCalculator = New C1.Win.C1Ribbon.RibbonButton
        Me.ribbonButtonQuickView = New C1.Win.C1Ribbon.RibbonButton
        Me.cmdProcedures = New C1.Win.C1Ribbon.RibbonButton
        Me.cmdPhysicalExam = New C1.Win.C1Ribbon.RibbonButton
        Me.cmdGeneralComments = New C1.Win.C1Ribbon.RibbonButton
        Me.cmdTasks = New C1.Win.C1Ribbon.RibbonButton
        Me.lblCurrentZoom = New C1.Win.C1Ribbon.RibbonLabel
        Me.zoomBar = New C1.Win.C1Ribbon.RibbonTrackBar
        Me.grpGridContainer = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.cmbResolution, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbResolution
        '
        Me.cmbResolution.AllowSpinLoop = False
        Me.cmbResolution.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbResolution.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cmbResolution.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
        Me.cmbResolution.GapHeight = 0
        Me.cmbResolution.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.cmbResolution.ItemsDisplayMember = ""
        Me.cmbResolution.ItemsValueMember = ""
        Me.cmbResolution.Location = New System.Drawing.Point(804, 8)
        Me.cmbResolution.Name = "cmbResolution"
        Me.cmbResolution.Size = New System.Drawing.Size(121, 18)
        Me.cmbResolution.TabIndex = 24
        Me.cmbResolution.Tag = Nothing
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdClose.Location = New System.Drawing.Point(457, 618)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 23)
        Me.cmdClose.TabIndex = 35
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'C1StatusBar1
        '
        Me.C1StatusBar1.LeftPaneItems.Add(Me.fsDatePicker)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.RibbonMenu1)
        Me.C1StatusBar1.Location = New System.Drawing.Point(0, 647)
        Me.C1StatusBar1.Name = "C1StatusBar1"
        Me.C1StatusBar1.RightPaneItems.Add(Me.lblCurrentZoom)
        Me.C1StatusBar1.RightPaneItems.Add(Me.zoomBar)
        Me.C1StatusBar1.Size = New System.Drawing.Size(1000, 22)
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
        Me.fsDatePicker.Visible = False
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
        'grpGridContainer
        '
        Me.grpGridContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGridContainer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpGridContainer.Location = New System.Drawing.Point(9, 49)
        Me.grpGridContainer.Name = "grpGridContainer"
        Me.grpGridContainer.Size = New System.Drawing.Size(985, 563)
        Me.grpGridContainer.TabIndex = 38
        Me.grpGridContainer.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(421, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(159, 13)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Grid (At ""Production"" Size)"
        '
        'frmGridPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 669)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grpGridContainer)
        Me.Controls.Add(Me.C1StatusBar1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmbResolution)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.MinimumSize = New System.Drawing.Size(1016, 620)
        Me.Name = "frmGridPreview"
        Me.Text = "Grid Preview"
        CType(Me.cmbResolution, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1StatusBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbResolution As Garvefen.NNM.ISOComboBox
    Friend WithEvents cmdClose As Garvefen.ISOButton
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
    Friend WithEvents grpGridContainer As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
End Namespace
