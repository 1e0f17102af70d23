Namespace NNM
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfantReferrals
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfantReferrals))
        Me.grdInfantReferrals = New Garvefen.ISOGrid()
        Me.grdLongTermProviders = New Garvefen.ISOGrid()
        Me.grdMedStaff = New Garvefen.ISOGrid()
        Me.cmdReferralDelete = New Garvefen.ISOButton()
        Me.cmdContact = New Garvefen.ISOButton()
        Me.cmdClose = New Garvefen.ISOButton()
        Me.cmdHelp = New Garvefen.ISOButton()
        Me.lblHeader = New Garvefen.ISOLabel()
        Me.cmdEditReferral = New Garvefen.ISOButton()
        CType(Me.grdInfantReferrals, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdLongTermProviders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMedStaff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdReferralDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEditReferral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdInfantReferrals
        '
        Me.grdInfantReferrals.AllowColMove = False
        Me.grdInfantReferrals.AllowColSelect = False
        Me.grdInfantReferrals.AllowDrag = True
        Me.grdInfantReferrals.AllowDrop = True
        Me.grdInfantReferrals.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdInfantReferrals.AllowSort = False
        Me.grdInfantReferrals.AllowUpdate = False
        Me.grdInfantReferrals.AllowUpdateOnBlur = False
        Me.grdInfantReferrals.AlternatingRows = True
        Me.grdInfantReferrals.ExtendRightColumn = True
        Me.grdInfantReferrals.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdInfantReferrals.Images.Add(CType(resources.GetObject("grdInfantReferrals.Images"), System.Drawing.Image))
        Me.grdInfantReferrals.Location = New System.Drawing.Point(174, 71)
        Me.grdInfantReferrals.MaintainRowCurrency = True
        Me.grdInfantReferrals.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdInfantReferrals.Name = "grdInfantReferrals"
        Me.grdInfantReferrals.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdInfantReferrals.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdInfantReferrals.PreviewInfo.ZoomFactor = 75.0R
        Me.grdInfantReferrals.PrintInfo.PageSettings = CType(resources.GetObject("grdInfantReferrals.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdInfantReferrals.Size = New System.Drawing.Size(788, 296)
        Me.grdInfantReferrals.SortStr = ""
        Me.grdInfantReferrals.TabIndex = 14
        Me.grdInfantReferrals.Text = "C1TrueDBGrid1"
        Me.grdInfantReferrals.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdInfantReferrals.PropBag = resources.GetString("grdInfantReferrals.PropBag")
        '
        'grdLongTermProviders
        '
        Me.grdLongTermProviders.AllowColMove = False
        Me.grdLongTermProviders.AllowColSelect = False
        Me.grdLongTermProviders.AllowDrag = True
        Me.grdLongTermProviders.AllowFilter = False
        Me.grdLongTermProviders.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdLongTermProviders.AllowSort = False
        Me.grdLongTermProviders.AllowUpdate = False
        Me.grdLongTermProviders.AllowUpdateOnBlur = False
        Me.grdLongTermProviders.AlternatingRows = True
        Me.grdLongTermProviders.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.grdLongTermProviders.CaptionHeight = 17
        Me.grdLongTermProviders.EmptyRows = True
        Me.grdLongTermProviders.ExtendRightColumn = True
        Me.grdLongTermProviders.FlatStyle = C1.Win.C1TrueDBGrid.FlatModeEnum.Popup
        Me.grdLongTermProviders.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdLongTermProviders.Images.Add(CType(resources.GetObject("grdLongTermProviders.Images"), System.Drawing.Image))
        Me.grdLongTermProviders.LinesPerRow = 1
        Me.grdLongTermProviders.Location = New System.Drawing.Point(579, 400)
        Me.grdLongTermProviders.MaintainRowCurrency = True
        Me.grdLongTermProviders.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdLongTermProviders.Name = "grdLongTermProviders"
        Me.grdLongTermProviders.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdLongTermProviders.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdLongTermProviders.PreviewInfo.ZoomFactor = 75.0R
        Me.grdLongTermProviders.PrintInfo.PageSettings = CType(resources.GetObject("grdLongTermProviders.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdLongTermProviders.RowHeight = 18
        Me.grdLongTermProviders.Size = New System.Drawing.Size(473, 168)
        Me.grdLongTermProviders.SortStr = ""
        Me.grdLongTermProviders.TabIndex = 146
        Me.grdLongTermProviders.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdLongTermProviders.PropBag = resources.GetString("grdLongTermProviders.PropBag")
        '
        'grdMedStaff
        '
        Me.grdMedStaff.AllowColMove = False
        Me.grdMedStaff.AllowColSelect = False
        Me.grdMedStaff.AllowDrag = True
        Me.grdMedStaff.AllowFilter = False
        Me.grdMedStaff.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.grdMedStaff.AllowSort = False
        Me.grdMedStaff.AllowUpdate = False
        Me.grdMedStaff.AllowUpdateOnBlur = False
        Me.grdMedStaff.AlternatingRows = True
        Me.grdMedStaff.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.grdMedStaff.CaptionHeight = 17
        Me.grdMedStaff.EmptyRows = True
        Me.grdMedStaff.ExtendRightColumn = True
        Me.grdMedStaff.FlatStyle = C1.Win.C1TrueDBGrid.FlatModeEnum.Popup
        Me.grdMedStaff.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdMedStaff.Images.Add(CType(resources.GetObject("grdMedStaff.Images"), System.Drawing.Image))
        Me.grdMedStaff.LinesPerRow = 1
        Me.grdMedStaff.Location = New System.Drawing.Point(63, 400)
        Me.grdMedStaff.MaintainRowCurrency = True
        Me.grdMedStaff.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.SolidCellBorder
        Me.grdMedStaff.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.grdMedStaff.Name = "grdMedStaff"
        Me.grdMedStaff.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdMedStaff.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdMedStaff.PreviewInfo.ZoomFactor = 75.0R
        Me.grdMedStaff.PrintInfo.PageSettings = CType(resources.GetObject("grdMedStaff.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdMedStaff.RowHeight = 18
        Me.grdMedStaff.Size = New System.Drawing.Size(473, 168)
        Me.grdMedStaff.SortStr = ""
        Me.grdMedStaff.TabIndex = 147
        Me.grdMedStaff.VisualStyle = C1.Win.C1TrueDBGrid.VisualStyle.Office2010Blue
        Me.grdMedStaff.PropBag = resources.GetString("grdMedStaff.PropBag")
        '
        'cmdReferralDelete
        '
        Me.cmdReferralDelete.AllowDrop = True
        Me.cmdReferralDelete.Image = My.Resources.Resources.TrashCan
        Me.cmdReferralDelete.Location = New System.Drawing.Point(95, 298)
        Me.cmdReferralDelete.Name = "cmdReferralDelete"
        Me.cmdReferralDelete.Size = New System.Drawing.Size(28, 38)
        Me.cmdReferralDelete.TabIndex = 149
        Me.cmdReferralDelete.UseVisualStyleBackColor = True
        Me.cmdReferralDelete.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdContact
        '
        Me.cmdContact.Location = New System.Drawing.Point(75, 224)
        Me.cmdContact.Name = "cmdContact"
        Me.cmdContact.Size = New System.Drawing.Size(70, 51)
        Me.cmdContact.TabIndex = 148
        Me.cmdContact.Text = "View" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Contact" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Information"
        Me.cmdContact.UseVisualStyleBackColor = True
        Me.cmdContact.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdContact.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(515, 612)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(85, 23)
        Me.cmdClose.TabIndex = 151
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdClose.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(1024, 612)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 150
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Black
        Me.lblHeader.Location = New System.Drawing.Point(68, 20)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(1003, 24)
        Me.lblHeader.TabIndex = 154
        Me.lblHeader.Tag = Nothing
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblHeader.Value = "Discharge Referrals"
        Me.lblHeader.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblHeader.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdEditReferral
        '
        Me.cmdEditReferral.Location = New System.Drawing.Point(75, 150)
        Me.cmdEditReferral.Name = "cmdEditReferral"
        Me.cmdEditReferral.Size = New System.Drawing.Size(70, 33)
        Me.cmdEditReferral.TabIndex = 155
        Me.cmdEditReferral.Text = "Edit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Referral"
        Me.cmdEditReferral.UseVisualStyleBackColor = True
        Me.cmdEditReferral.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEditReferral.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'frmInfantReferrals
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1115, 666)
        Me.Controls.Add(Me.cmdEditReferral)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.cmdReferralDelete)
        Me.Controls.Add(Me.cmdContact)
        Me.Controls.Add(Me.grdMedStaff)
        Me.Controls.Add(Me.grdLongTermProviders)
        Me.Controls.Add(Me.grdInfantReferrals)
        Me.Name = "frmInfantReferrals"
        Me.Text = "Discharge Referrals"
        CType(Me.grdInfantReferrals, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdLongTermProviders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMedStaff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdReferralDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEditReferral, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdInfantReferrals As ISOGrid
    Public WithEvents grdLongTermProviders As ISOGrid
    Public WithEvents grdMedStaff As ISOGrid
    Public WithEvents cmdReferralDelete As ISOButton
    Public WithEvents cmdContact As ISOButton
    Public WithEvents cmdClose As ISOButton
    Protected WithEvents cmdHelp As ISOButton
    Protected WithEvents lblHeader As ISOLabel
    Public WithEvents cmdEditReferral As ISOButton

End Class
End Namespace
