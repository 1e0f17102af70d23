Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSQLProcessor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSQLProcessor))
        Me.grdTable = New Garvefen.ISOGrid()
        Me.cmdCancelAndClose = New Garvefen.ISOButton()
        Me.cmdCommit = New Garvefen.ISOButton()
        Me.txtSQL = New Garvefen.ISOTextBox()
        Me.cmdRun = New Garvefen.ISOButton()
        Me.Label10 = New Garvefen.ISOLabel()
        Me.cmdEdit = New Garvefen.ISOButton()
        Me.lblDescription = New Garvefen.ISOLabel()
        Me.cmdAdd = New Garvefen.ISOButton()
        Me.cmdDelete = New Garvefen.ISOButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.grdTable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancelAndClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCommit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSQL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdRun, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdTable
        '
        Me.grdTable.AllowColMove = False
        Me.grdTable.AllowColSelect = False
        Me.grdTable.AllowFilter = False
        Me.grdTable.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdTable.AllowSort = False
        Me.grdTable.AllowUpdate = False
        Me.grdTable.AllowUpdateOnBlur = False
        Me.grdTable.AllowVerticalSplit = True
        Me.grdTable.AlternatingRows = True
        Me.grdTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.grdTable.CaptionHeight = 17
        Me.grdTable.ExtendRightColumn = True
        Me.grdTable.FlatStyle = C1.Win.C1TrueDBGrid.FlatModeEnum.Popup
        Me.grdTable.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdTable.Images.Add(CType(resources.GetObject("grdTable.Images"), System.Drawing.Image))
        Me.grdTable.LinesPerRow = 1
        Me.grdTable.Location = New System.Drawing.Point(12, 176)
        Me.grdTable.MaintainRowCurrency = True
        Me.grdTable.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdTable.Name = "grdTable"
        Me.grdTable.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdTable.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdTable.PreviewInfo.ZoomFactor = 75.0R
        Me.grdTable.PrintInfo.PageSettings = CType(resources.GetObject("grdTable.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdTable.RowHeight = 18
        Me.grdTable.Size = New System.Drawing.Size(960, 344)
        Me.grdTable.SortStr = ""
        Me.grdTable.TabIndex = 2
        Me.grdTable.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2007Blue
        Me.grdTable.PropBag = resources.GetString("grdTable.PropBag")
        '
        'cmdCancelAndClose
        '
        Me.cmdCancelAndClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelAndClose.Location = New System.Drawing.Point(601, 526)
        Me.cmdCancelAndClose.Name = "cmdCancelAndClose"
        Me.cmdCancelAndClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdCancelAndClose.TabIndex = 4
        Me.cmdCancelAndClose.Text = "Cancel And Close"
        Me.cmdCancelAndClose.UseVisualStyleBackColor = True
        Me.cmdCancelAndClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.cmdCancelAndClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'cmdCommit
        '
        Me.cmdCommit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCommit.Enabled = False
        Me.cmdCommit.Location = New System.Drawing.Point(516, 526)
        Me.cmdCommit.Name = "cmdCommit"
        Me.cmdCommit.Size = New System.Drawing.Size(68, 23)
        Me.cmdCommit.TabIndex = 3
        Me.cmdCommit.Text = "Save"
        Me.cmdCommit.UseVisualStyleBackColor = True
        Me.cmdCommit.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.cmdCommit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'txtSQL
        '
        Me.txtSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSQL.BackColor = System.Drawing.Color.White
        Me.txtSQL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSQL.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSQL.Location = New System.Drawing.Point(12, 27)
        Me.txtSQL.Multiline = True
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSQL.Size = New System.Drawing.Size(960, 114)
        Me.txtSQL.TabIndex = 0
        Me.txtSQL.Tag = Nothing
        Me.txtSQL.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'cmdRun
        '
        Me.cmdRun.Location = New System.Drawing.Point(24, 147)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(59, 23)
        Me.cmdRun.TabIndex = 1
        Me.cmdRun.Text = "Run"
        Me.cmdRun.UseVisualStyleBackColor = True
        Me.cmdRun.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.cmdRun.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(12, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 15)
        Me.Label10.TabIndex = 144
        Me.Label10.Tag = Nothing
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label10.Value = "SQL Query:"
        Me.Label10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.Label10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'cmdEdit
        '
        Me.cmdEdit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdEdit.Enabled = False
        Me.cmdEdit.Location = New System.Drawing.Point(440, 526)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(68, 23)
        Me.cmdEdit.TabIndex = 145
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = True
        Me.cmdEdit.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.cmdEdit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblDescription.Location = New System.Drawing.Point(104, 147)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(777, 23)
        Me.lblDescription.TabIndex = 146
        Me.lblDescription.Tag = Nothing
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDescription.Value = ""
        Me.lblDescription.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdAdd.Enabled = False
        Me.cmdAdd.Location = New System.Drawing.Point(279, 526)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(68, 23)
        Me.cmdAdd.TabIndex = 147
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        Me.cmdAdd.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.cmdAdd.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdDelete.Enabled = False
        Me.cmdDelete.Location = New System.Drawing.Point(355, 526)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(68, 23)
        Me.cmdDelete.TabIndex = 148
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(431, 527)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1, 23)
        Me.Label1.TabIndex = 149
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(592, 526)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1, 23)
        Me.Label2.TabIndex = 150
        '
        'frmSQLProcessor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmdRun)
        Me.Controls.Add(Me.txtSQL)
        Me.Controls.Add(Me.cmdCancelAndClose)
        Me.Controls.Add(Me.cmdCommit)
        Me.Controls.Add(Me.grdTable)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.MaximizeBox = True
        Me.Name = "frmSQLProcessor"
        Me.ShowInTaskbar = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SQL Processor"
        CType(Me.grdTable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancelAndClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCommit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSQL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdRun, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents grdTable As ISOGrid
    Public WithEvents cmdCancelAndClose As ISOButton
    Public WithEvents cmdCommit As ISOButton
    Public WithEvents txtSQL As ISOTextBox
    Public WithEvents cmdRun As ISOButton
    Public WithEvents Label10 As ISOLabel
    Public WithEvents cmdEdit As ISOButton
    Public WithEvents lblDescription As ISOLabel
    Public WithEvents cmdAdd As ISOButton
    Public WithEvents cmdDelete As ISOButton
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label

End Class
End Namespace
