Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocationsHistory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocationsHistory))
        Me.grdLocationsHistory = New Garvefen.ISOGrid()
        Me.lblHeader = New Garvefen.ISOLabel()
        Me.cmdDelete = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdAdd = New Garvefen.ISOButton()
        CType(Me.grdLocationsHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdLocationsHistory
        '
        Me.grdLocationsHistory.AllowColMove = False
        Me.grdLocationsHistory.AllowColSelect = False
        Me.grdLocationsHistory.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdLocationsHistory.AllowUpdate = False
        Me.grdLocationsHistory.AllowUpdateOnBlur = False
        Me.grdLocationsHistory.AlternatingRows = True
        Me.grdLocationsHistory.EmptyRows = True
        Me.grdLocationsHistory.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdLocationsHistory.Images.Add(CType(resources.GetObject("grdLocationsHistory.Images"), System.Drawing.Image))
        Me.grdLocationsHistory.Location = New System.Drawing.Point(39, 59)
        Me.grdLocationsHistory.MaintainRowCurrency = True
        Me.grdLocationsHistory.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdLocationsHistory.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdLocationsHistory.Name = "grdLocationsHistory"
        Me.grdLocationsHistory.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdLocationsHistory.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdLocationsHistory.PreviewInfo.ZoomFactor = 75.0R
        Me.grdLocationsHistory.PrintInfo.PageSettings = CType(resources.GetObject("grdLocationsHistory.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdLocationsHistory.Size = New System.Drawing.Size(663, 374)
        Me.grdLocationsHistory.SortStr = ""
        Me.grdLocationsHistory.TabIndex = 15
        Me.grdLocationsHistory.Text = "C1TrueDBGrid1"
        Me.grdLocationsHistory.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdLocationsHistory.PropBag = resources.GetString("grdLocationsHistory.PropBag")
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(271, 18)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(178, 24)
        Me.lblHeader.TabIndex = 16
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.Value = "Location Changes"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(317, 465)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(88, 23)
        Me.cmdDelete.TabIndex = 23
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(653, 465)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 22
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(429, 465)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 23)
        Me.cmdClose.TabIndex = 21
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(204, 465)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(88, 23)
        Me.cmdAdd.TabIndex = 20
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        Me.cmdAdd.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdAdd.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmLocationsHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(747, 516)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.grdLocationsHistory)
        Me.Name = "frmLocationsHistory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.grdLocationsHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdLocationsHistory As ISOGrid
    Friend WithEvents lblHeader As ISOLabel
    Friend WithEvents cmdDelete As ISOButton
    Friend WithEvents cmdHelp As ISOButton
    Friend WithEvents cmdClose As ISOButton
    Friend WithEvents cmdAdd As ISOButton
End Class
End Namespace
