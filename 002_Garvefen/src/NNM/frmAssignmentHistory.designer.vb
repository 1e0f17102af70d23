Imports System.Data.SqlClient

Imports C1.Win.C1TrueDBGrid
Imports System.ComponentModel
Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Runtime.InteropServices.ComVisible(False)> _
Partial Public Class frmAssignmentHistory
    Inherits frmNNMPtBase

    Friend WithEvents grdADFD As ISOGrid

    Friend WithEvents lblHeader As ISOLabel
    Friend WithEvents cmdClose As ISOButton
    Friend WithEvents cmdEdit As ISOButton

    Friend WithEvents cmdHelp As ISOButton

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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmAssignmentHistory))
        Me.cmdHelp = New Garvefen.ISOButton
        Me.cmdClose = New Garvefen.ISOButton
        Me.cmdEdit = New Garvefen.ISOButton
        Me.grdADFD = New Garvefen.ISOGrid
        Me.lblHeader = New Garvefen.ISOLabel
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdADFD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdHelp
        '
        Me.cmdHelp.Location = New System.Drawing.Point(517, 450)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 12
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdClose.Location = New System.Drawing.Point(329, 450)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 23)
        Me.cmdClose.TabIndex = 11
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdEdit
        '
        Me.cmdEdit.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdEdit.Location = New System.Drawing.Point(218, 450)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(88, 23)
        Me.cmdEdit.TabIndex = 9
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = True
        Me.cmdEdit.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEdit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdADFD
        '
        Me.grdADFD.AllowColMove = False
        Me.grdADFD.AllowColSelect = False
        Me.grdADFD.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdADFD.AllowUpdate = False
        Me.grdADFD.AllowUpdateOnBlur = False
        Me.grdADFD.AlternatingRows = True
        Me.grdADFD.EmptyRows = True
        Me.grdADFD.ExtendRightColumn = True
        Me.grdADFD.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdADFD.Images.Add(CType(resources.GetObject("grdADFD.Images"), System.Drawing.Image))
        Me.grdADFD.Location = New System.Drawing.Point(23, 54)
        Me.grdADFD.MaintainRowCurrency = True
        Me.grdADFD.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdADFD.Name = "grdADFD"
        Me.grdADFD.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdADFD.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdADFD.PreviewInfo.ZoomFactor = 75
        Me.grdADFD.PrintInfo.PageSettings = CType(resources.GetObject("grdADFD.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdADFD.Size = New System.Drawing.Size(588, 374)
        Me.grdADFD.SortStr = ""
        Me.grdADFD.TabIndex = 8
        Me.grdADFD.Text = "C1TrueDBGrid1"
        Me.grdADFD.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdADFD.PropBag = resources.GetString("grdADFD.PropBag")
        '
        'lblHeader
        '
        Me.lblHeader.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblHeader.AutoSize = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(223, 13)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(189, 24)
        Me.lblHeader.TabIndex = 7
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.Value = "Assignment History"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmAssignmentHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(635, 501)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.grdADFD)
        Me.Controls.Add(Me.lblHeader)
        Me.Name = "frmAssignmentHistory"
        Me.Text = "Assignment History"
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdADFD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
