Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompareTabs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompareTabs))
        Me.grdComments = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.IsoLabel5 = New Garvefen.ISOLabel()
        Me.cmdProceed = New Garvefen.ISOButton()
        Me.txtChangeReport = New Garvefen.ISOTextBox()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.Label8 = New Garvefen.ISOLabel()
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdProceed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChangeReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdComments
        '
        Me.grdComments.AllowColMove = False
        Me.grdComments.AllowFilter = False
        Me.grdComments.AllowSort = False
        Me.grdComments.AllowUpdate = False
        Me.grdComments.AlternatingRows = True
        Me.grdComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdComments.CaptionHeight = 17
        Me.grdComments.EmptyRows = True
        Me.grdComments.FetchRowStyles = True
        Me.grdComments.FlatStyle = C1.Win.C1TrueDBGrid.FlatModeEnum.Popup
        Me.grdComments.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdComments.Images.Add(CType(resources.GetObject("grdComments.Images"), System.Drawing.Image))
        Me.grdComments.LinesPerRow = 1
        Me.grdComments.Location = New System.Drawing.Point(12, 45)
        Me.grdComments.Name = "grdComments"
        Me.grdComments.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdComments.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdComments.PreviewInfo.ZoomFactor = 75.0R
        Me.grdComments.PrintInfo.PageSettings = CType(resources.GetObject("grdComments.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdComments.RowHeight = 18
        Me.grdComments.Size = New System.Drawing.Size(885, 415)
        Me.grdComments.TabIndex = 70
        Me.grdComments.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdComments.PropBag = resources.GetString("grdComments.PropBag")
        '
        'IsoLabel5
        '
        Me.IsoLabel5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.IsoLabel5.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel5.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel5.Location = New System.Drawing.Point(306, 9)
        Me.IsoLabel5.Name = "IsoLabel5"
        Me.IsoLabel5.Size = New System.Drawing.Size(286, 24)
        Me.IsoLabel5.TabIndex = 113
        Me.IsoLabel5.Tag = Nothing
        Me.IsoLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.IsoLabel5.Value = "Changes To be Made"
        Me.IsoLabel5.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel5.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdProceed
        '
        Me.cmdProceed.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdProceed.Location = New System.Drawing.Point(352, 598)
        Me.cmdProceed.Name = "cmdProceed"
        Me.cmdProceed.Size = New System.Drawing.Size(94, 23)
        Me.cmdProceed.TabIndex = 142
        Me.cmdProceed.Text = "Proceed"
        Me.cmdProceed.UseVisualStyleBackColor = True
        Me.cmdProceed.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdProceed.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtChangeReport
        '
        Me.txtChangeReport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChangeReport.Location = New System.Drawing.Point(12, 479)
        Me.txtChangeReport.Multiline = True
        Me.txtChangeReport.Name = "txtChangeReport"
        Me.txtChangeReport.ReadOnly = True
        Me.txtChangeReport.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChangeReport.Size = New System.Drawing.Size(885, 103)
        Me.txtChangeReport.TabIndex = 143
        Me.txtChangeReport.Tag = Nothing
        Me.txtChangeReport.Value = "(none)"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.Location = New System.Drawing.Point(452, 598)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(94, 23)
        Me.cmdCancel.TabIndex = 144
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(12, 463)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(112, 13)
        Me.Label8.TabIndex = 145
        Me.Label8.Tag = Nothing
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.Value = "Additional Notes:"
        Me.Label8.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label8.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmCompareTabs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(899, 633)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtChangeReport)
        Me.Controls.Add(Me.cmdProceed)
        Me.Controls.Add(Me.IsoLabel5)
        Me.Controls.Add(Me.grdComments)
        Me.Name = "frmCompareTabs"
        Me.Text = "Difference Report"
        CType(Me.grdComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IsoLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdProceed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChangeReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdComments As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Public WithEvents IsoLabel5 As Garvefen.ISOLabel
    Public WithEvents cmdProceed As Garvefen.ISOButton
    Friend WithEvents txtChangeReport As Garvefen.ISOTextBox
    Public WithEvents cmdCancel As Garvefen.ISOButton
    Friend WithEvents Label8 As Garvefen.ISOLabel
End Class
End Namespace
