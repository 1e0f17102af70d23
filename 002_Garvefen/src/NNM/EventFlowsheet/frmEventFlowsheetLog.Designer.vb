Imports NHSDC
Imports NHSDC.DB
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1Input

Namespace NNM.EventFlowsheet
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEventFlowsheetLog
    Inherits frmNNMPtBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEventFlowsheetLog))
        Me.lblHeader = New ISOLabel()
        Me.cmdEdit = New ISOButton()
        Me.cmdDelete = New ISOButton()
        Me.cmdClose = New ISOButton()
        Me.cmdNew = New ISOButton()
        Me.grdEvents = New ISOGrid()
        Me.cmdHelp = New ISOButton()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(12, 9)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(569, 24)
        Me.lblHeader.TabIndex = 90
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.TextDetached = True
        Me.lblHeader.Value = "Event Flowsheets"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(223, 522)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(70, 23)
        Me.cmdEdit.TabIndex = 2
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = True
        Me.cmdEdit.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEdit.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(299, 522)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(70, 23)
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        Me.cmdDelete.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(375, 522)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(70, 23)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(147, 522)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(70, 23)
        Me.cmdNew.TabIndex = 1
        Me.cmdNew.Text = "New"
        Me.cmdNew.UseVisualStyleBackColor = True
        Me.cmdNew.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNew.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grdEvents
        '
        Me.grdEvents.AllowColMove = False
        Me.grdEvents.AllowColSelect = False
        Me.grdEvents.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdEvents.AllowUpdate = False
        Me.grdEvents.AllowUpdateOnBlur = False
        Me.grdEvents.AlternatingRows = True
        Me.grdEvents.EmptyRows = True
        Me.grdEvents.ExtendRightColumn = True
        Me.grdEvents.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdEvents.Images.Add(CType(resources.GetObject("grdEvents.Images"), System.Drawing.Image))
        Me.grdEvents.Location = New System.Drawing.Point(12, 49)
        Me.grdEvents.MaintainRowCurrency = True
        Me.grdEvents.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.grdEvents.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdEvents.Name = "grdEvents"
        Me.grdEvents.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdEvents.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdEvents.PreviewInfo.ZoomFactor = 75
        Me.grdEvents.PrintInfo.PageSettings = CType(resources.GetObject("grdEvents.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdEvents.RowHeight = 18
        Me.grdEvents.Size = New System.Drawing.Size(569, 467)
        Me.grdEvents.TabIndex = 0
        Me.grdEvents.Text = "C1TrueDBGrid1"
        Me.grdEvents.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdEvents.PropBag = resources.GetString("grdEvents.PropBag")
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(553, 522)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 5
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmEventFlowsheetLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Garvefen.My.Resources.Resources.Notes_BG_with_Top_Bar
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(593, 557)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.grdEvents)
        Me.Name = "frmEventFlowsheetLog"
        Me.Text = "Event Flowsheets"
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdEvents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdEvents As ISOGrid
    Protected WithEvents lblHeader As ISOLabel
    Protected WithEvents cmdEdit As ISOButton
    Protected WithEvents cmdDelete As ISOButton
    Protected WithEvents cmdClose As ISOButton
    Protected WithEvents cmdNew As ISOButton
    Protected WithEvents cmdHelp As ISOButton
End Class
End Namespace
