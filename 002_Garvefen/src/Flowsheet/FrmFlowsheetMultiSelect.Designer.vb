Imports Garvefen.NNM

Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFlowsheetMultiSelect
    Inherits NNM.frmNNMPtBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFlowsheetMultiSelect))
        Me.cmdOK = New Garvefen.ISOButton()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.GrdMultiSelect = New Garvefen.ISOGrid()
        Me.lblHeader = New Garvefen.ISOLabel()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GrdMultiSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdOK.Location = New System.Drawing.Point(148, 304)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(103, 23)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "Save and Close"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdOK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(263, 304)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(103, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'GrdMultiSelect
        '
        Me.GrdMultiSelect.AllowColMove = False
        Me.GrdMultiSelect.AllowColSelect = False
        Me.GrdMultiSelect.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.GrdMultiSelect.AllowSort = False
        Me.GrdMultiSelect.AlternatingRows = True
        Me.GrdMultiSelect.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdMultiSelect.EmptyRows = True
        Me.GrdMultiSelect.ExtendRightColumn = True
        Me.GrdMultiSelect.GroupByCaption = "Drag a column header here to group by that column"
        Me.GrdMultiSelect.Images.Add(CType(resources.GetObject("GrdMultiSelect.Images"), System.Drawing.Image))
        Me.GrdMultiSelect.Location = New System.Drawing.Point(12, 34)
        Me.GrdMultiSelect.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.GrdMultiSelect.Name = "GrdMultiSelect"
        Me.GrdMultiSelect.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.GrdMultiSelect.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.GrdMultiSelect.PreviewInfo.ZoomFactor = 75
        Me.GrdMultiSelect.PrintInfo.PageSettings = CType(resources.GetObject("GrdMultiSelect.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.GrdMultiSelect.Size = New System.Drawing.Size(490, 260)
        Me.GrdMultiSelect.TabIndex = 2
        Me.GrdMultiSelect.Text = "C1TrueDBGrid1"
        Me.GrdMultiSelect.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.GrdMultiSelect.PropBag = resources.GetString("GrdMultiSelect.PropBag")
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(12, 7)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(490, 24)
        Me.lblHeader.TabIndex = 118
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Select Codes"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'FrmFlowsheetMultiSelect
        '
        Me.AcceptButton = Me.cmdOK
        Me.AllowZooming = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(514, 335)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.GrdMultiSelect)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "FrmFlowsheetMultiSelect"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GrdMultiSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrdMultiSelect As ISOGrid
    Protected WithEvents lblHeader As ISOLabel
    Friend WithEvents cmdOK As ISOButton
    Friend WithEvents cmdCancel As ISOButton
End Class
End Namespace
