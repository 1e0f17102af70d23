Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmFlowsheetDietSelect
    Inherits Garvefen.NNM.frmNNMPtBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFlowsheetDietSelect))
        Me.cmdOK = New Garvefen.ISOButton()
        Me.cmdCancel = New Garvefen.ISOButton()
        Me.grd = New Garvefen.ISOGrid()
        Me.lblHeader = New Garvefen.ISOLabel()
        Me.CmdHelp = New Garvefen.ISOButton()
        Me.cmdDetails = New Garvefen.ISOButton()
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdOK.Location = New System.Drawing.Point(148, 304)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(103, 23)
        Me.cmdOK.TabIndex = 1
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
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel and Close"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grd
        '
        Me.grd.AllowColMove = False
        Me.grd.AllowColSelect = False
        Me.grd.AllowFilter = False
        Me.grd.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grd.AllowSort = False
        Me.grd.AllowUpdate = False
        Me.grd.AllowUpdateOnBlur = False
        Me.grd.AlternatingRows = True
        Me.grd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grd.EmptyRows = True
        Me.grd.ExtendRightColumn = True
        Me.grd.GroupByCaption = "Drag a column header here to group by that column"
        Me.grd.Images.Add(CType(resources.GetObject("grd.Images"), System.Drawing.Image))
        Me.grd.Location = New System.Drawing.Point(12, 34)
        Me.grd.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grd.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grd.Name = "grd"
        Me.grd.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grd.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grd.PreviewInfo.ZoomFactor = 75.0R
        Me.grd.PrintInfo.PageSettings = CType(resources.GetObject("grd.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grd.RecordSelectors = False
        Me.grd.Size = New System.Drawing.Size(490, 260)
        Me.grd.TabIndex = 0
        Me.grd.Text = "C1TrueDBGrid1"
        Me.grd.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grd.PropBag = resources.GetString("grd.PropBag")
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
        Me.lblHeader.Value = "Select Diet"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'CmdHelp
        '
        Me.CmdHelp.Location = New System.Drawing.Point(475, 304)
        Me.CmdHelp.Name = "CmdHelp"
        Me.CmdHelp.Size = New System.Drawing.Size(27, 23)
        Me.CmdHelp.TabIndex = 4
        Me.CmdHelp.Text = "?"
        Me.CmdHelp.UseVisualStyleBackColor = True
        Me.CmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDetails
        '
        Me.cmdDetails.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdDetails.Location = New System.Drawing.Point(12, 304)
        Me.cmdDetails.Name = "cmdDetails"
        Me.cmdDetails.Size = New System.Drawing.Size(63, 23)
        Me.cmdDetails.TabIndex = 3
        Me.cmdDetails.Text = "Details"
        Me.cmdDetails.UseVisualStyleBackColor = True
        Me.cmdDetails.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDetails.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'FrmFlowsheetDietSelect
        '
        Me.AcceptButton = Me.cmdOK
        Me.AllowZooming = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(514, 335)
        Me.Controls.Add(Me.cmdDetails)
        Me.Controls.Add(Me.CmdHelp)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Name = "FrmFlowsheetDietSelect"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Select Diet"
        CType(Me.cmdOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grd As Garvefen.ISOGrid
    Protected WithEvents lblHeader As Garvefen.ISOLabel
    Friend WithEvents cmdOK As Garvefen.ISOButton
    Friend WithEvents cmdCancel As Garvefen.ISOButton
    Public WithEvents CmdHelp As Garvefen.ISOButton
    Friend WithEvents cmdDetails As Garvefen.ISOButton
End Class
End Namespace
