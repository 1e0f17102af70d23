Namespace Flowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMonitorInterfaceTranslateTable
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMonitorInterfaceTranslateTable))
        Me.grdTranslations = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.cmdDelete = New Garvefen.ISOButton()
        Me.cmdAdd = New Garvefen.ISOButton()
        Me.cmdEdit = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        CType(Me.grdTranslations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdTranslations
        '
        Me.grdTranslations.AllowColMove = False
        Me.grdTranslations.AllowColSelect = False
        Me.grdTranslations.AllowFilter = False
        Me.grdTranslations.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdTranslations.AllowSort = False
        Me.grdTranslations.AllowUpdate = False
        Me.grdTranslations.AllowUpdateOnBlur = False
        Me.grdTranslations.AlternatingRows = True
        Me.grdTranslations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdTranslations.CaptionHeight = 17
        Me.grdTranslations.EmptyRows = True
        Me.grdTranslations.ExtendRightColumn = True
        Me.grdTranslations.FlatStyle = C1.Win.C1TrueDBGrid.FlatModeEnum.Flat
        Me.grdTranslations.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdTranslations.Images.Add(CType(resources.GetObject("grdTranslations.Images"), System.Drawing.Image))
        Me.grdTranslations.LinesPerRow = 1
        Me.grdTranslations.Location = New System.Drawing.Point(12, 20)
        Me.grdTranslations.MaintainRowCurrency = True
        Me.grdTranslations.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.DottedCellBorder
        Me.grdTranslations.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdTranslations.Name = "grdTranslations"
        Me.grdTranslations.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdTranslations.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdTranslations.PreviewInfo.ZoomFactor = 75.0R
        Me.grdTranslations.PrintInfo.PageSettings = CType(resources.GetObject("grdTranslations.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdTranslations.RowHeight = 18
        Me.grdTranslations.Size = New System.Drawing.Size(789, 501)
        Me.grdTranslations.TabIndex = 76
        Me.grdTranslations.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdTranslations.PropBag = resources.GetString("grdTranslations.PropBag")
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdDelete.Location = New System.Drawing.Point(405, 527)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(90, 23)
        Me.cmdDelete.TabIndex = 79
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdAdd.Location = New System.Drawing.Point(309, 527)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(90, 23)
        Me.cmdAdd.TabIndex = 78
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        Me.cmdAdd.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdAdd.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdEdit
        '
        Me.cmdEdit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdEdit.Location = New System.Drawing.Point(213, 527)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(90, 23)
        Me.cmdEdit.TabIndex = 77
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = True
        Me.cmdEdit.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEdit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(733, 527)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 75
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdClose.Location = New System.Drawing.Point(501, 527)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 23)
        Me.cmdClose.TabIndex = 74
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmMonitorInterfaceTranslateTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(813, 562)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.grdTranslations)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Name = "frmMonitorInterfaceTranslateTable"
        Me.Text = "Monitors Interface Translate Table"
        CType(Me.grdTranslations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Protected WithEvents cmdHelp As ISOButton
    Friend WithEvents cmdClose As ISOButton
    Friend WithEvents grdTranslations As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents cmdDelete As Garvefen.ISOButton
    Friend WithEvents cmdAdd As Garvefen.ISOButton
    Friend WithEvents cmdEdit As Garvefen.ISOButton
End Class
End Namespace
