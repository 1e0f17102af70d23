Imports C1.Win.C1TrueDBGrid
Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserReportList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserReportList))
        Me.IsoLabel1 = New Garvefen.ISOLabel()
        Me.grdUserReports = New Garvefen.ISOGrid()
        Me.cmdView = New Garvefen.ISOButton()
        Me.cmdAdd = New Garvefen.ISOButton()
        Me.cmdEdit = New Garvefen.ISOButton()
        Me.cmdDelete = New Garvefen.ISOButton()
        Me.cmdPrint = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdUserReports, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IsoLabel1
        '
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(22, 14)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(500, 24)
        Me.IsoLabel1.TabIndex = 109
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IsoLabel1.Value = "User-Defined Reports"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdUserReports
        '
        Me.grdUserReports.AllowColMove = False
        Me.grdUserReports.AllowColSelect = False
        Me.grdUserReports.AllowFilter = False
        Me.grdUserReports.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdUserReports.AllowSort = False
        Me.grdUserReports.AllowUpdate = False
        Me.grdUserReports.AllowUpdateOnBlur = False
        Me.grdUserReports.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdUserReports.EmptyRows = True
        Me.grdUserReports.ExtendRightColumn = True
        Me.grdUserReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdUserReports.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdUserReports.Images.Add(CType(resources.GetObject("grdUserReports.Images"), System.Drawing.Image))
        Me.grdUserReports.Location = New System.Drawing.Point(12, 52)
        Me.grdUserReports.Name = "grdUserReports"
        Me.grdUserReports.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdUserReports.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdUserReports.PreviewInfo.ZoomFactor = 75
        Me.grdUserReports.PrintInfo.PageSettings = CType(resources.GetObject("grdUserReports.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdUserReports.Size = New System.Drawing.Size(420, 290)
        Me.grdUserReports.SortStr = ""
        Me.grdUserReports.TabIndex = 0
        Me.grdUserReports.Text = "C1TrueDBGrid1"
        Me.grdUserReports.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdUserReports.PropBag = resources.GetString("grdUserReports.PropBag")
        '
        'cmdView
        '
        Me.cmdView.Location = New System.Drawing.Point(455, 158)
        Me.cmdView.Name = "cmdView"
        Me.cmdView.Size = New System.Drawing.Size(56, 54)
        Me.cmdView.TabIndex = 1
        Me.cmdView.Text = "Run Report"
        Me.cmdView.UseVisualStyleBackColor = True
        Me.cmdView.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdView.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(22, 366)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(70, 23)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "New"
        Me.cmdAdd.UseVisualStyleBackColor = True
        Me.cmdAdd.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdAdd.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(104, 366)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(70, 23)
        Me.cmdEdit.TabIndex = 3
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = True
        Me.cmdEdit.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEdit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(186, 366)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(70, 23)
        Me.cmdDelete.TabIndex = 4
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(268, 366)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(70, 23)
        Me.cmdPrint.TabIndex = 5
        Me.cmdPrint.Text = "Print Grid"
        Me.cmdPrint.UseVisualStyleBackColor = True
        Me.cmdPrint.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPrint.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(350, 366)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 23)
        Me.cmdClose.TabIndex = 6
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(483, 366)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 7
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmUserReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 431)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdView)
        Me.Controls.Add(Me.grdUserReports)
        Me.Controls.Add(Me.IsoLabel1)
        Me.Name = "frmUserReports"
        Me.Text = "User Defined Reports"
        CType(Me.IsoLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdUserReports, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents IsoLabel1 As Garvefen.ISOLabel
    Friend WithEvents grdUserReports As Garvefen.ISOGrid
    Public WithEvents cmdView As Garvefen.ISOButton
    Public WithEvents cmdAdd As Garvefen.ISOButton
    Public WithEvents cmdEdit As Garvefen.ISOButton
    Public WithEvents cmdDelete As Garvefen.ISOButton
    Public WithEvents cmdPrint As Garvefen.ISOButton
    Public WithEvents cmdClose As Garvefen.ISOButton
    Protected WithEvents cmdHelp As Garvefen.ISOButton
End Class
End Namespace
