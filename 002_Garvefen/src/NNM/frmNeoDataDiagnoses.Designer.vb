Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNeoDataDiagnoses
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNeoDataDiagnoses))
        Me.grdDiagnoses = New Garvefen.ISOGrid()
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.gbFilters = New System.Windows.Forms.GroupBox()
        Me.chkInactive = New Garvefen.ISOCheckbox()
        Me.chkResolved = New Garvefen.ISOCheckbox()
        Me.chkActive = New Garvefen.ISOCheckbox()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.lblNDName = New Garvefen.ISOLabel()
        CType(Me.grdDiagnoses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFilters.SuspendLayout()
        CType(Me.chkInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkResolved, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblNDName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdDiagnoses
        '
        Me.grdDiagnoses.AllowColMove = False
        Me.grdDiagnoses.AllowColSelect = False
        Me.grdDiagnoses.AllowFilter = False
        Me.grdDiagnoses.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdDiagnoses.AllowUpdate = False
        Me.grdDiagnoses.AllowUpdateOnBlur = False
        Me.grdDiagnoses.AllowVerticalSplit = True
        Me.grdDiagnoses.AlternatingRows = True
        Me.grdDiagnoses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdDiagnoses.CaptionHeight = 17
        Me.grdDiagnoses.EmptyRows = True
        Me.grdDiagnoses.ExtendRightColumn = True
        Me.grdDiagnoses.FlatStyle = C1.Win.C1TrueDBGrid.FlatModeEnum.Popup
        Me.grdDiagnoses.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdDiagnoses.Images.Add(CType(resources.GetObject("grdDiagnoses.Images"), System.Drawing.Image))
        Me.grdDiagnoses.LinesPerRow = 1
        Me.grdDiagnoses.Location = New System.Drawing.Point(12, 69)
        Me.grdDiagnoses.MaintainRowCurrency = True
        Me.grdDiagnoses.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightCell
        Me.grdDiagnoses.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdDiagnoses.Name = "grdDiagnoses"
        Me.grdDiagnoses.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdDiagnoses.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdDiagnoses.PreviewInfo.ZoomFactor = 75.0R
        Me.grdDiagnoses.PrintInfo.PageSettings = CType(resources.GetObject("grdDiagnoses.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdDiagnoses.RowHeight = 18
        Me.grdDiagnoses.Size = New System.Drawing.Size(847, 564)
        Me.grdDiagnoses.TabIndex = 104
        Me.grdDiagnoses.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdDiagnoses.PropBag = resources.GetString("grdDiagnoses.PropBag")
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(12, 9)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(960, 24)
        Me.IsoLabel1.TabIndex = 109
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IsoLabel1.Value = "Physician Diagnoses in NeoData"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(457, 639)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 23)
        Me.cmdClose.TabIndex = 140
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'gbFilters
        '
        Me.gbFilters.BackColor = System.Drawing.Color.Transparent
        Me.gbFilters.Controls.Add(Me.chkInactive)
        Me.gbFilters.Controls.Add(Me.chkResolved)
        Me.gbFilters.Controls.Add(Me.chkActive)
        Me.gbFilters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFilters.Location = New System.Drawing.Point(865, 69)
        Me.gbFilters.Name = "gbFilters"
        Me.gbFilters.Size = New System.Drawing.Size(107, 94)
        Me.gbFilters.TabIndex = 141
        Me.gbFilters.TabStop = False
        Me.gbFilters.Text = "Filters"
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.BackColor = System.Drawing.Color.Transparent
        Me.chkInactive.BorderColor = System.Drawing.Color.Transparent
        Me.chkInactive.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkInactive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInactive.ForeColor = System.Drawing.Color.Black
        Me.chkInactive.Location = New System.Drawing.Point(10, 68)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Padding = New System.Windows.Forms.Padding(1)
        Me.chkInactive.ReadOnly = False
        Me.chkInactive.Size = New System.Drawing.Size(82, 19)
        Me.chkInactive.TabIndex = 142
        Me.chkInactive.Text = "Inactive Dx"
        Me.chkInactive.UseVisualStyleBackColor = True
        Me.chkInactive.Value = Nothing
        Me.chkInactive.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkInactive.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkResolved
        '
        Me.chkResolved.AutoSize = True
        Me.chkResolved.BackColor = System.Drawing.Color.Transparent
        Me.chkResolved.BorderColor = System.Drawing.Color.Transparent
        Me.chkResolved.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkResolved.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResolved.ForeColor = System.Drawing.Color.Black
        Me.chkResolved.Location = New System.Drawing.Point(10, 45)
        Me.chkResolved.Name = "chkResolved"
        Me.chkResolved.Padding = New System.Windows.Forms.Padding(1)
        Me.chkResolved.ReadOnly = False
        Me.chkResolved.Size = New System.Drawing.Size(89, 19)
        Me.chkResolved.TabIndex = 13
        Me.chkResolved.Text = "Resolved Dx"
        Me.chkResolved.UseVisualStyleBackColor = True
        Me.chkResolved.Value = Nothing
        Me.chkResolved.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkResolved.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.BackColor = System.Drawing.Color.Transparent
        Me.chkActive.BorderColor = System.Drawing.Color.Transparent
        Me.chkActive.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chkActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActive.ForeColor = System.Drawing.Color.Black
        Me.chkActive.Location = New System.Drawing.Point(10, 22)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Padding = New System.Windows.Forms.Padding(1)
        Me.chkActive.ReadOnly = False
        Me.chkActive.Size = New System.Drawing.Size(74, 19)
        Me.chkActive.TabIndex = 12
        Me.chkActive.Text = "Active Dx"
        Me.chkActive.UseVisualStyleBackColor = True
        Me.chkActive.Value = Nothing
        Me.chkActive.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.chkActive.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(944, 639)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 142
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblNDName
        '
        Me.lblNDName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNDName.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNDName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblNDName.Location = New System.Drawing.Point(12, 40)
        Me.lblNDName.Name = "lblNDName"
        Me.lblNDName.Size = New System.Drawing.Size(847, 24)
        Me.lblNDName.TabIndex = 145
        Me.lblNDName.Tag = Nothing
        Me.lblNDName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNDName.Value = "Lastname, Firstname"
        '
        'frmNeoDataDiagnoses
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 674)
        Me.Controls.Add(Me.lblNDName)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.gbFilters)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Controls.Add(Me.grdDiagnoses)
        Me.Name = "frmNeoDataDiagnoses"
        Me.Text = "Physician Diagnoses in NeoData"
        CType(Me.grdDiagnoses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFilters.ResumeLayout(False)
        Me.gbFilters.PerformLayout()
        CType(Me.chkInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkResolved, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblNDName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents grdDiagnoses As Garvefen.ISOGrid
    Public WithEvents IsoLabel1 As Garvefen.ISOLabel
    Public WithEvents cmdClose As Garvefen.ISOButton
    Friend WithEvents gbFilters As System.Windows.Forms.GroupBox
    Friend WithEvents chkInactive As Garvefen.ISOCheckbox
    Friend WithEvents chkResolved As Garvefen.ISOCheckbox
    Friend WithEvents chkActive As Garvefen.ISOCheckbox
    Public WithEvents cmdHelp As Garvefen.ISOButton
    Friend WithEvents lblNDName As Garvefen.ISOLabel
End Class
End Namespace
