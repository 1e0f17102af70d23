Imports Garvefen.NNM

Namespace Flowsheet

Partial Class frmFlowsheet
    Inherits Garvefen.NNM.frmNNMPtBase
    Implements Garvefen.NNM.ISupportsClinicalDataMenu

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFlowsheet))
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.txtWeightPrevious.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWeightPrevious.Size = New System.Drawing.Size(50, 18)
        Me.txtWeightPrevious.TabIndex = 104
        Me.txtWeightPrevious.Tag = Nothing
        Me.txtWeightPrevious.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel9
        '
        Me.IsoLabel9.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.IsoLabel9.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel9.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel9.Location = New System.Drawing.Point(21, 54)
        Me.IsoLabel9.Name = "IsoLabel9"
        Me.IsoLabel9.Size = New System.Drawing.Size(81, 14)
        Me.IsoLabel9.TabIndex = 105
        Me.IsoLabel9.Tag = Nothing
        Me.IsoLabel9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel9.Value = "Previous"
        Me.IsoLabel9.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel9.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtWeightCurrent
        '
        Me.txtWeightCurrent.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.txtWeightCurrent.BackColor = System.Drawing.Color.White
        Me.txtWeightCurrent.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWeightCurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeightCurrent.Location = New System.Drawing.Point(103, 30)
        Me.txtWeightCurrent.Name = "txtWeightCurrent"
        Me.txtWeightCurrent.ReadOnly = True
        Me.txtWeightCurrent.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtWeightCurrent.Size = New System.Drawing.Size(50, 18)
        Me.txtWeightCurrent.TabIndex = 102
        Me.txtWeightCurrent.Tag = Nothing
        Me.txtWeightCurrent.Value = ""
        Me.txtWeightCurrent.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel8
        '
        Me.IsoLabel8.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.IsoLabel8.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel8.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel8.Location = New System.Drawing.Point(21, 32)
        Me.IsoLabel8.Name = "IsoLabel8"
        Me.IsoLabel8.Size = New System.Drawing.Size(81, 14)
        Me.IsoLabel8.TabIndex = 103
        Me.IsoLabel8.Tag = Nothing
        Me.IsoLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel8.Value = "Current"
        Me.IsoLabel8.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel8.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpTodayFluids
        '
        Me.grpTodayFluids.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.grpTodayFluids.BackColor = System.Drawing.Color.Transparent
        Me.grpTodayFluids.Controls.Add(Me.lblNoWorkingWeight2)
        Me.grpTodayFluids.Controls.Add(Me.lblFluidTargetAsOf)
        Me.grpTodayFluids.Controls.Add(Me.lblFluidTarget)
        Me.grpTodayFluids.Controls.Add(Me.cmdRecordTarget)
        Me.grpTodayFluids.Controls.Add(Me.txtFluidsTotal)
        Me.grpTodayFluids.Controls.Add(Me.IsoLabel4)
        Me.grpTodayFluids.Controls.Add(Me.txtFluidsOral)
        Me.grpTodayFluids.Controls.Add(Me.IsoLabel3)
        Me.grpTodayFluids.Controls.Add(Me.txtFluidsBloodProduct)
        Me.grpTodayFluids.Controls.Add(Me.IsoLabel2)
        Me.grpTodayFluids.Controls.Add(Me.txtFluidsLipids)
        Me.grpTodayFluids.Controls.Add(Me.IsoLabel1)
        Me.grpTodayFluids.Controls.Add(Me.txtFluidsIVs)
        Me.grpTodayFluids.Controls.Add(Me.IsoLabel7)
        Me.grpTodayFluids.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTodayFluids.Location = New System.Drawing.Point(2, 340)
        Me.grpTodayFluids.Name = "grpTodayFluids"
        Me.grpTodayFluids.Size = New System.Drawing.Size(197, 182)
        Me.grpTodayFluids.TabIndex = 6
        Me.grpTodayFluids.TabStop = False
        Me.grpTodayFluids.Text = "Fluids for Today (ml)"
        '
        'lblNoWorkingWeight2
        '
        Me.lblNoWorkingWeight2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lblNoWorkingWeight2.BackColor = System.Drawing.Color.Transparent
        Me.lblNoWorkingWeight2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNoWorkingWeight2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoWorkingWeight2.ForeColor = System.Drawing.Color.Red
        Me.lblNoWorkingWeight2.Location = New System.Drawing.Point(40, 136)
        Me.lblNoWorkingWeight2.Name = "lblNoWorkingWeight2"
        Me.lblNoWorkingWeight2.Size = New System.Drawing.Size(148, 46)
        Me.lblNoWorkingWeight2.TabIndex = 122
        Me.lblNoWorkingWeight2.Tag = Nothing
        Me.lblNoWorkingWeight2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNoWorkingWeight2.Value = "Since there is no working weight fluid totals will not be calculated"
        Me.lblNoWorkingWeight2.Visible = False
        Me.lblNoWorkingWeight2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblFluidTargetAsOf
        '
        Me.lblFluidTargetAsOf.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lblFluidTargetAsOf.BackColor = System.Drawing.Color.Transparent
        Me.lblFluidTargetAsOf.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblFluidTargetAsOf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFluidTargetAsOf.ForeColor = System.Drawing.Color.Black
        Me.lblFluidTargetAsOf.Location = New System.Drawing.Point(-6, 154)
        Me.lblFluidTargetAsOf.Name = "lblFluidTargetAsOf"
        Me.lblFluidTargetAsOf.Size = New System.Drawing.Size(143, 15)
        Me.lblFluidTargetAsOf.TabIndex = 112
        Me.lblFluidTargetAsOf.Tag = Nothing
        Me.lblFluidTargetAsOf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblFluidTargetAsOf.Value = "12/31/15 23:59"
        Me.lblFluidTargetAsOf.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblFluidTargetAsOf.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblFluidTarget
        '
        Me.lblFluidTarget.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.lblFluidTarget.BackColor = System.Drawing.Color.Transparent
        Me.lblFluidTarget.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblFluidTarget.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFluidTarget.ForeColor = System.Drawing.Color.Black
        Me.lblFluidTarget.Location = New System.Drawing.Point(-6, 140)
        Me.lblFluidTarget.Name = "lblFluidTarget"
        Me.lblFluidTarget.Size = New System.Drawing.Size(143, 15)
        Me.lblFluidTarget.TabIndex = 111
        Me.lblFluidTarget.Tag = Nothing
        Me.lblFluidTarget.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblFluidTarget.Value = "Target: xx ml/kg/24hrs" & vbCrLf
        Me.lblFluidTarget.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblFluidTarget.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdRecordTarget
        '
        Me.cmdRecordTarget.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdRecordTarget.AssociatedGrid = Nothing
        Me.cmdRecordTarget.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecordTarget.Location = New System.Drawing.Point(6, 90)
        Me.cmdRecordTarget.Name = "cmdRecordTarget"
        Me.cmdRecordTarget.Size = New System.Drawing.Size(54, 35)
        Me.cmdRecordTarget.TabIndex = 110
        Me.cmdRecordTarget.Text = "Record Target"
        Me.cmdRecordTarget.UseVisualStyleBackColor = True
        Me.cmdRecordTarget.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdRecordTarget.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFluidsTotal
        '
        Me.txtFluidsTotal.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.txtFluidsTotal.BackColor = System.Drawing.Color.White
        Me.txtFluidsTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFluidsTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFluidsTotal.Location = New System.Drawing.Point(138, 112)
        Me.txtFluidsTotal.Name = "txtFluidsTotal"
        Me.txtFluidsTotal.ReadOnly = True
        Me.txtFluidsTotal.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFluidsTotal.Size = New System.Drawing.Size(50, 18)
        Me.txtFluidsTotal.TabIndex = 108
        Me.txtFluidsTotal.Tag = Nothing
        Me.txtFluidsTotal.Value = ""
        Me.txtFluidsTotal.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel4
        '
        Me.IsoLabel4.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.IsoLabel4.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel4.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel4.Location = New System.Drawing.Point(37, 114)
        Me.IsoLabel4.Name = "IsoLabel4"
        Me.IsoLabel4.Size = New System.Drawing.Size(100, 14)
        Me.IsoLabel4.TabIndex = 109
        Me.IsoLabel4.Tag = Nothing
        Me.IsoLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel4.Value = "Total"
        Me.IsoLabel4.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel4.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFluidsOral
        '
        Me.txtFluidsOral.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.txtFluidsOral.BackColor = System.Drawing.Color.White
        Me.txtFluidsOral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFluidsOral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFluidsOral.Location = New System.Drawing.Point(138, 88)
        Me.txtFluidsOral.Name = "txtFluidsOral"
        Me.txtFluidsOral.ReadOnly = True
        Me.txtFluidsOral.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFluidsOral.Size = New System.Drawing.Size(50, 18)
        Me.txtFluidsOral.TabIndex = 106
        Me.txtFluidsOral.Tag = Nothing
        Me.txtFluidsOral.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel3
        '
        Me.IsoLabel3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.IsoLabel3.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel3.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel3.Location = New System.Drawing.Point(37, 90)
        Me.IsoLabel3.Name = "IsoLabel3"
        Me.IsoLabel3.Size = New System.Drawing.Size(100, 14)
        Me.IsoLabel3.TabIndex = 107
        Me.IsoLabel3.Tag = Nothing
        Me.IsoLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel3.Value = "Oral/NG/GT"
        Me.IsoLabel3.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel3.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFluidsBloodProduct
        '
        Me.txtFluidsBloodProduct.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.txtFluidsBloodProduct.BackColor = System.Drawing.Color.White
        Me.txtFluidsBloodProduct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFluidsBloodProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFluidsBloodProduct.Location = New System.Drawing.Point(138, 64)
        Me.txtFluidsBloodProduct.Name = "txtFluidsBloodProduct"
        Me.txtFluidsBloodProduct.ReadOnly = True
        Me.txtFluidsBloodProduct.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFluidsBloodProduct.Size = New System.Drawing.Size(50, 18)
        Me.txtFluidsBloodProduct.TabIndex = 104
        Me.txtFluidsBloodProduct.Tag = Nothing
        Me.txtFluidsBloodProduct.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel2
        '
        Me.IsoLabel2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.IsoLabel2.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel2.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel2.Location = New System.Drawing.Point(37, 66)
        Me.IsoLabel2.Name = "IsoLabel2"
        Me.IsoLabel2.Size = New System.Drawing.Size(100, 14)
        Me.IsoLabel2.TabIndex = 105
        Me.IsoLabel2.Tag = Nothing
        Me.IsoLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel2.Value = "Blood Products"
        Me.IsoLabel2.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFluidsLipids
        '
        Me.txtFluidsLipids.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.txtFluidsLipids.BackColor = System.Drawing.Color.White
        Me.txtFluidsLipids.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFluidsLipids.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFluidsLipids.Location = New System.Drawing.Point(138, 40)
        Me.txtFluidsLipids.Name = "txtFluidsLipids"
        Me.txtFluidsLipids.ReadOnly = True
        Me.txtFluidsLipids.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFluidsLipids.Size = New System.Drawing.Size(50, 18)
        Me.txtFluidsLipids.TabIndex = 102
        Me.txtFluidsLipids.Tag = Nothing
        Me.txtFluidsLipids.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel1
        '
        Me.IsoLabel1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.IsoLabel1.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel1.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel1.Location = New System.Drawing.Point(37, 42)
        Me.IsoLabel1.Name = "IsoLabel1"
        Me.IsoLabel1.Size = New System.Drawing.Size(100, 14)
        Me.IsoLabel1.TabIndex = 103
        Me.IsoLabel1.Tag = Nothing
        Me.IsoLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel1.Value = "Lipids"
        Me.IsoLabel1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtFluidsIVs
        '
        Me.txtFluidsIVs.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.txtFluidsIVs.BackColor = System.Drawing.Color.White
        Me.txtFluidsIVs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFluidsIVs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFluidsIVs.Location = New System.Drawing.Point(138, 16)
        Me.txtFluidsIVs.Name = "txtFluidsIVs"
        Me.txtFluidsIVs.ReadOnly = True
        Me.txtFluidsIVs.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFluidsIVs.Size = New System.Drawing.Size(50, 18)
        Me.txtFluidsIVs.TabIndex = 100
        Me.txtFluidsIVs.Tag = Nothing
        Me.txtFluidsIVs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel7
        '
        Me.IsoLabel7.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.IsoLabel7.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel7.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel7.Location = New System.Drawing.Point(37, 18)
        Me.IsoLabel7.Name = "IsoLabel7"
        Me.IsoLabel7.Size = New System.Drawing.Size(100, 14)
        Me.IsoLabel7.TabIndex = 101
        Me.IsoLabel7.Tag = Nothing
        Me.IsoLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel7.Value = "IVs"
        Me.IsoLabel7.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel7.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpNrsIVEntries
        '
        Me.grpNrsIVEntries.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.grpNrsIVEntries.BackColor = System.Drawing.SystemColors.Control
        Me.grpNrsIVEntries.Controls.Add(Me.grdDropDown)
        Me.grpNrsIVEntries.Controls.Add(Me.lblNrsIVEntriesComments)
        Me.grpNrsIVEntries.Controls.Add(Me.cmdViewCommentsNrsIVEntries)
        Me.grpNrsIVEntries.Controls.Add(Me.cmdShowRevisedNrsIVEntries)
        Me.grpNrsIVEntries.Controls.Add(Me.cmdCancelNrsIVEntries)
        Me.grpNrsIVEntries.Controls.Add(Me.cmdSaveNrsIVEntries)
        Me.grpNrsIVEntries.Controls.Add(Me.cmdReviseNrsIVEntries)
        Me.grpNrsIVEntries.Controls.Add(Me.cmdNewNrsIVEntries)
        Me.grpNrsIVEntries.Controls.Add(Me.txtCommentsNrsIVEntries)
        Me.grpNrsIVEntries.Location = New System.Drawing.Point(525, 3)
        Me.grpNrsIVEntries.Name = "grpNrsIVEntries"
        Me.grpNrsIVEntries.Size = New System.Drawing.Size(456, 519)
        Me.grpNrsIVEntries.TabIndex = 5
        Me.grpNrsIVEntries.TabStop = False
        '
        'grdDropDown
        '
        Me.grdDropDown.AllowColMove = False
        Me.grdDropDown.AllowColSelect = False
        Me.grdDropDown.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.grdDropDown.AllowSort = False
        Me.grdDropDown.AlternatingRows = False
        Me.grdDropDown.CaptionStyle = Style1
        Me.grdDropDown.ColumnCaptionHeight = 17
        Me.grdDropDown.ColumnFooterHeight = 17
        Me.grdDropDown.DisplayMember = "CodeDescription"
        Me.grdDropDown.EmptyRows = True
        Me.grdDropDown.EvenRowStyle = Style2
        Me.grdDropDown.ExtendRightColumn = True
        Me.grdDropDown.FetchRowStyles = False
        Me.grdDropDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDropDown.FooterStyle = Style3
        Me.grdDropDown.HeadingStyle = Style4
        Me.grdDropDown.HighLightRowStyle = Style5
        Me.grdDropDown.Images.Add(CType(resources.GetObject("grdDropDown.Images"), System.Drawing.Image))
        Me.grdDropDown.Location = New System.Drawing.Point(440, 473)
        Me.grdDropDown.Name = "grdDropDown"
        Me.grdDropDown.OddRowStyle = Style6
        Me.grdDropDown.RecordSelectorStyle = Style7
        Me.grdDropDown.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.grdDropDown.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.[Single]
        Me.grdDropDown.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdDropDown.ScrollTips = False
        Me.grdDropDown.Size = New System.Drawing.Size(266, 184)
        Me.grdDropDown.Style = Style8
        Me.grdDropDown.TabIndex = 16
        Me.grdDropDown.ValueMember = "Code"
        Me.grdDropDown.Visible = False
        Me.grdDropDown.PropBag = resources.GetString("grdDropDown.PropBag")
        '
        'lblNrsIVEntriesComments
        '
        Me.lblNrsIVEntriesComments.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblNrsIVEntriesComments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsIVEntriesComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsIVEntriesComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsIVEntriesComments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsIVEntriesComments.Location = New System.Drawing.Point(22, 397)
        Me.lblNrsIVEntriesComments.Name = "lblNrsIVEntriesComments"
        Me.lblNrsIVEntriesComments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsIVEntriesComments.TabIndex = 30
        Me.lblNrsIVEntriesComments.Tag = Nothing
        Me.lblNrsIVEntriesComments.Value = "Comments for:"
        Me.lblNrsIVEntriesComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsIVEntriesComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewCommentsNrsIVEntries
        '
        Me.cmdViewCommentsNrsIVEntries.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewCommentsNrsIVEntries.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsIVEntries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsIVEntries.Location = New System.Drawing.Point(55, 455)
        Me.cmdViewCommentsNrsIVEntries.Name = "cmdViewCommentsNrsIVEntries"
        Me.cmdViewCommentsNrsIVEntries.Size = New System.Drawing.Size(144, 26)
        Me.cmdViewCommentsNrsIVEntries.TabIndex = 29
        Me.cmdViewCommentsNrsIVEntries.Text = "View IV Entries Comments"
        Me.cmdViewCommentsNrsIVEntries.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsIVEntries.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsIVEntries.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsIVEntries
        '
        Me.cmdShowRevisedNrsIVEntries.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsIVEntries.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsIVEntries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsIVEntries.Location = New System.Drawing.Point(235, 455)
        Me.cmdShowRevisedNrsIVEntries.Name = "cmdShowRevisedNrsIVEntries"
        Me.cmdShowRevisedNrsIVEntries.Size = New System.Drawing.Size(99, 25)
        Me.cmdShowRevisedNrsIVEntries.TabIndex = 27
        Me.cmdShowRevisedNrsIVEntries.Text = "Show Revised"
        Me.cmdShowRevisedNrsIVEntries.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsIVEntries.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsIVEntries.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancelNrsIVEntries
        '
        Me.cmdCancelNrsIVEntries.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsIVEntries.AssociatedGrid = Nothing
        Me.cmdCancelNrsIVEntries.Enabled = False
        Me.cmdCancelNrsIVEntries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsIVEntries.Location = New System.Drawing.Point(311, 487)
        Me.cmdCancelNrsIVEntries.Name = "cmdCancelNrsIVEntries"
        Me.cmdCancelNrsIVEntries.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancelNrsIVEntries.TabIndex = 25
        Me.cmdCancelNrsIVEntries.Text = "Cancel"
        Me.cmdCancelNrsIVEntries.UseVisualStyleBackColor = True
        Me.cmdCancelNrsIVEntries.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsIVEntries.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsIVEntries
        '
        Me.cmdSaveNrsIVEntries.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsIVEntries.AssociatedGrid = Nothing
        Me.cmdSaveNrsIVEntries.Enabled = False
        Me.cmdSaveNrsIVEntries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsIVEntries.Location = New System.Drawing.Point(222, 487)
        Me.cmdSaveNrsIVEntries.Name = "cmdSaveNrsIVEntries"
        Me.cmdSaveNrsIVEntries.Size = New System.Drawing.Size(81, 25)
        Me.cmdSaveNrsIVEntries.TabIndex = 24
        Me.cmdSaveNrsIVEntries.Text = "Save"
        Me.cmdSaveNrsIVEntries.UseVisualStyleBackColor = True
        Me.cmdSaveNrsIVEntries.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsIVEntries.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsIVEntries
        '
        Me.cmdReviseNrsIVEntries.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsIVEntries.AssociatedGrid = Nothing
        Me.cmdReviseNrsIVEntries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsIVEntries.Location = New System.Drawing.Point(133, 487)
        Me.cmdReviseNrsIVEntries.Name = "cmdReviseNrsIVEntries"
        Me.cmdReviseNrsIVEntries.Size = New System.Drawing.Size(81, 25)
        Me.cmdReviseNrsIVEntries.TabIndex = 23
        Me.cmdReviseNrsIVEntries.Text = "Revise"
        Me.cmdReviseNrsIVEntries.UseVisualStyleBackColor = True
        Me.cmdReviseNrsIVEntries.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsIVEntries.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsIVEntries
        '
        Me.cmdNewNrsIVEntries.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsIVEntries.AssociatedGrid = Nothing
        Me.cmdNewNrsIVEntries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsIVEntries.Location = New System.Drawing.Point(44, 487)
        Me.cmdNewNrsIVEntries.Name = "cmdNewNrsIVEntries"
        Me.cmdNewNrsIVEntries.Size = New System.Drawing.Size(81, 25)
        Me.cmdNewNrsIVEntries.TabIndex = 22
        Me.cmdNewNrsIVEntries.Text = "New"
        Me.cmdNewNrsIVEntries.UseVisualStyleBackColor = True
        Me.cmdNewNrsIVEntries.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsIVEntries.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsIVEntries
        '
        Me.txtCommentsNrsIVEntries.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtCommentsNrsIVEntries.BackColor = System.Drawing.Color.White
        Me.txtCommentsNrsIVEntries.Location = New System.Drawing.Point(22, 413)
        Me.txtCommentsNrsIVEntries.MaxLength = 2000
        Me.txtCommentsNrsIVEntries.Name = "txtCommentsNrsIVEntries"
        Me.txtCommentsNrsIVEntries.ReadOnly = True
        Me.txtCommentsNrsIVEntries.Size = New System.Drawing.Size(424, 23)
        Me.txtCommentsNrsIVEntries.TabIndex = 21
        '
        'grpNrsIVs
        '
        Me.grpNrsIVs.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.grpNrsIVs.BackColor = System.Drawing.SystemColors.Control
        Me.grpNrsIVs.Controls.Add(Me.cmdViewCommentsNrsIVs)
        Me.grpNrsIVs.Controls.Add(Me.cmdShowRevisedNrsIVs)
        Me.grpNrsIVs.Controls.Add(Me.cmdSaveNrsIVs)
        Me.grpNrsIVs.Controls.Add(Me.cmdCancelNrsIVs)
        Me.grpNrsIVs.Controls.Add(Me.cmdStopIV)
        Me.grpNrsIVs.Controls.Add(Me.cmdReviseNrsIVs)
        Me.grpNrsIVs.Controls.Add(Me.cmdNewNrsIVs)
        Me.grpNrsIVs.Controls.Add(Me.txtCommentsNrsIVs)
        Me.grpNrsIVs.Controls.Add(Me.lblNrsIVsComments)
        Me.grpNrsIVs.Location = New System.Drawing.Point(2, 3)
        Me.grpNrsIVs.Name = "grpNrsIVs"
        Me.grpNrsIVs.Size = New System.Drawing.Size(521, 331)
        Me.grpNrsIVs.TabIndex = 3
        Me.grpNrsIVs.TabStop = False
        '
        'cmdViewCommentsNrsIVs
        '
        Me.cmdViewCommentsNrsIVs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewCommentsNrsIVs.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsIVs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsIVs.Location = New System.Drawing.Point(68, 288)
        Me.cmdViewCommentsNrsIVs.Name = "cmdViewCommentsNrsIVs"
        Me.cmdViewCommentsNrsIVs.Size = New System.Drawing.Size(66, 35)
        Me.cmdViewCommentsNrsIVs.TabIndex = 32
        Me.cmdViewCommentsNrsIVs.Text = "View IV Comments"
        Me.cmdViewCommentsNrsIVs.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsIVs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsIVs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsIVs
        '
        Me.cmdShowRevisedNrsIVs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsIVs.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsIVs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsIVs.Location = New System.Drawing.Point(11, 288)
        Me.cmdShowRevisedNrsIVs.Name = "cmdShowRevisedNrsIVs"
        Me.cmdShowRevisedNrsIVs.Size = New System.Drawing.Size(54, 35)
        Me.cmdShowRevisedNrsIVs.TabIndex = 31
        Me.cmdShowRevisedNrsIVs.Text = "Show All"
        Me.cmdShowRevisedNrsIVs.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsIVs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsIVs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsIVs
        '
        Me.cmdSaveNrsIVs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsIVs.AssociatedGrid = Nothing
        Me.cmdSaveNrsIVs.Enabled = False
        Me.cmdSaveNrsIVs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsIVs.Location = New System.Drawing.Point(363, 293)
        Me.cmdSaveNrsIVs.Name = "cmdSaveNrsIVs"
        Me.cmdSaveNrsIVs.Size = New System.Drawing.Size(74, 25)
        Me.cmdSaveNrsIVs.TabIndex = 30
        Me.cmdSaveNrsIVs.Text = "Save"
        Me.cmdSaveNrsIVs.UseVisualStyleBackColor = True
        Me.cmdSaveNrsIVs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsIVs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancelNrsIVs
        '
        Me.cmdCancelNrsIVs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsIVs.AssociatedGrid = Nothing
        Me.cmdCancelNrsIVs.Enabled = False
        Me.cmdCancelNrsIVs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsIVs.Location = New System.Drawing.Point(438, 293)
        Me.cmdCancelNrsIVs.Name = "cmdCancelNrsIVs"
        Me.cmdCancelNrsIVs.Size = New System.Drawing.Size(74, 25)
        Me.cmdCancelNrsIVs.TabIndex = 29
        Me.cmdCancelNrsIVs.Text = "Cancel"
        Me.cmdCancelNrsIVs.UseVisualStyleBackColor = True
        Me.cmdCancelNrsIVs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsIVs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdStopIV
        '
        Me.cmdStopIV.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdStopIV.AssociatedGrid = Nothing
        Me.cmdStopIV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStopIV.Location = New System.Drawing.Point(297, 293)
        Me.cmdStopIV.Name = "cmdStopIV"
        Me.cmdStopIV.Size = New System.Drawing.Size(59, 25)
        Me.cmdStopIV.TabIndex = 28
        Me.cmdStopIV.Text = "Stop IV"
        Me.cmdStopIV.UseVisualStyleBackColor = True
        Me.cmdStopIV.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdStopIV.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsIVs
        '
        Me.cmdReviseNrsIVs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsIVs.AssociatedGrid = Nothing
        Me.cmdReviseNrsIVs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsIVs.Location = New System.Drawing.Point(223, 293)
        Me.cmdReviseNrsIVs.Name = "cmdReviseNrsIVs"
        Me.cmdReviseNrsIVs.Size = New System.Drawing.Size(73, 25)
        Me.cmdReviseNrsIVs.TabIndex = 27
        Me.cmdReviseNrsIVs.Text = "Revise IV"
        Me.cmdReviseNrsIVs.UseVisualStyleBackColor = True
        Me.cmdReviseNrsIVs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsIVs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsIVs
        '
        Me.cmdNewNrsIVs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsIVs.AssociatedGrid = Nothing
        Me.cmdNewNrsIVs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsIVs.Location = New System.Drawing.Point(146, 293)
        Me.cmdNewNrsIVs.Name = "cmdNewNrsIVs"
        Me.cmdNewNrsIVs.Size = New System.Drawing.Size(76, 25)
        Me.cmdNewNrsIVs.TabIndex = 26
        Me.cmdNewNrsIVs.Text = "Start New IV"
        Me.cmdNewNrsIVs.UseVisualStyleBackColor = True
        Me.cmdNewNrsIVs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsIVs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsIVs
        '
        Me.txtCommentsNrsIVs.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtCommentsNrsIVs.BackColor = System.Drawing.Color.White
        Me.txtCommentsNrsIVs.Location = New System.Drawing.Point(22, 259)
        Me.txtCommentsNrsIVs.MaxLength = 2000
        Me.txtCommentsNrsIVs.Name = "txtCommentsNrsIVs"
        Me.txtCommentsNrsIVs.ReadOnly = True
        Me.txtCommentsNrsIVs.Size = New System.Drawing.Size(493, 23)
        Me.txtCommentsNrsIVs.TabIndex = 21
        '
        'lblNrsIVsComments
        '
        Me.lblNrsIVsComments.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblNrsIVsComments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsIVsComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsIVsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsIVsComments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsIVsComments.Location = New System.Drawing.Point(22, 243)
        Me.lblNrsIVsComments.Name = "lblNrsIVsComments"
        Me.lblNrsIVsComments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsIVsComments.TabIndex = 20
        Me.lblNrsIVsComments.Tag = Nothing
        Me.lblNrsIVsComments.Value = "Comments for:"
        Me.lblNrsIVsComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsIVsComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabNrsVitals1
        '
        Me.tabNrsVitals1.Controls.Add(Me.grpNrsVitals1)
        Me.tabNrsVitals1.Location = New System.Drawing.Point(2, 40)
        Me.tabNrsVitals1.Name = "tabNrsVitals1"
        Me.tabNrsVitals1.Size = New System.Drawing.Size(989, 529)
        Me.tabNrsVitals1.TabIndex = 1
        Me.tabNrsVitals1.Tag = "1"
        Me.tabNrsVitals1.Text = "Vitals 1"
        '
        'grpNrsVitals1
        '
        Me.grpNrsVitals1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpNrsVitals1.BackColor = System.Drawing.SystemColors.Control
        Me.grpNrsVitals1.Controls.Add(Me.CmdScorSum)
        Me.grpNrsVitals1.Controls.Add(Me.lblNrsVitals1Comments)
        Me.grpNrsVitals1.Controls.Add(Me.txtCommentsNrsVitals1)
        Me.grpNrsVitals1.Controls.Add(Me.cmdCancelNrsVitals1)
        Me.grpNrsVitals1.Controls.Add(Me.cmdSaveNrsVitals1)
        Me.grpNrsVitals1.Controls.Add(Me.cmdReviseNrsVitals1)
        Me.grpNrsVitals1.Controls.Add(Me.cmdNewNrsVitals1)
        Me.grpNrsVitals1.Controls.Add(Me.cmdShowRevisedNrsVitals1)
        Me.grpNrsVitals1.Controls.Add(Me.cmdViewCommentsNrsVitals1)
        Me.grpNrsVitals1.Location = New System.Drawing.Point(2, 3)
        Me.grpNrsVitals1.Name = "grpNrsVitals1"
        Me.grpNrsVitals1.Size = New System.Drawing.Size(985, 523)
        Me.grpNrsVitals1.TabIndex = 0
        Me.grpNrsVitals1.TabStop = False
        '
        'CmdScorSum
        '
        Me.CmdScorSum.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CmdScorSum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdScorSum.Location = New System.Drawing.Point(759, 487)
        Me.CmdScorSum.Name = "CmdScorSum"
        Me.CmdScorSum.Size = New System.Drawing.Size(105, 23)
        Me.CmdScorSum.TabIndex = 148
        Me.CmdScorSum.Text = "Scoring Summary"
        Me.CmdScorSum.UseVisualStyleBackColor = True
        Me.CmdScorSum.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.CmdScorSum.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblNrsVitals1Comments
        '
        Me.lblNrsVitals1Comments.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.lblNrsVitals1Comments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsVitals1Comments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsVitals1Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsVitals1Comments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsVitals1Comments.Location = New System.Drawing.Point(15, 433)
        Me.lblNrsVitals1Comments.Name = "lblNrsVitals1Comments"
        Me.lblNrsVitals1Comments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsVitals1Comments.TabIndex = 22
        Me.lblNrsVitals1Comments.Tag = Nothing
        Me.lblNrsVitals1Comments.Value = "Comments for:"
        Me.lblNrsVitals1Comments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsVitals1Comments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsVitals1
        '
        Me.txtCommentsNrsVitals1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtCommentsNrsVitals1.BackColor = System.Drawing.Color.White
        Me.txtCommentsNrsVitals1.Location = New System.Drawing.Point(15, 449)
        Me.txtCommentsNrsVitals1.MaxLength = 2000
        Me.txtCommentsNrsVitals1.Name = "txtCommentsNrsVitals1"
        Me.txtCommentsNrsVitals1.ReadOnly = True
        Me.txtCommentsNrsVitals1.Size = New System.Drawing.Size(956, 22)
        Me.txtCommentsNrsVitals1.TabIndex = 21
        '
        'cmdCancelNrsVitals1
        '
        Me.cmdCancelNrsVitals1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsVitals1.AssociatedGrid = Nothing
        Me.cmdCancelNrsVitals1.Enabled = False
        Me.cmdCancelNrsVitals1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsVitals1.Location = New System.Drawing.Point(594, 486)
        Me.cmdCancelNrsVitals1.Name = "cmdCancelNrsVitals1"
        Me.cmdCancelNrsVitals1.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancelNrsVitals1.TabIndex = 19
        Me.cmdCancelNrsVitals1.Text = "Cancel"
        Me.cmdCancelNrsVitals1.UseVisualStyleBackColor = True
        Me.cmdCancelNrsVitals1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsVitals1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsVitals1
        '
        Me.cmdSaveNrsVitals1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsVitals1.AssociatedGrid = Nothing
        Me.cmdSaveNrsVitals1.Enabled = False
        Me.cmdSaveNrsVitals1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsVitals1.Location = New System.Drawing.Point(505, 486)
        Me.cmdSaveNrsVitals1.Name = "cmdSaveNrsVitals1"
        Me.cmdSaveNrsVitals1.Size = New System.Drawing.Size(81, 25)
        Me.cmdSaveNrsVitals1.TabIndex = 18
        Me.cmdSaveNrsVitals1.Text = "Save"
        Me.cmdSaveNrsVitals1.UseVisualStyleBackColor = True
        Me.cmdSaveNrsVitals1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsVitals1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsVitals1
        '
        Me.cmdReviseNrsVitals1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsVitals1.AssociatedGrid = Nothing
        Me.cmdReviseNrsVitals1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsVitals1.Location = New System.Drawing.Point(416, 486)
        Me.cmdReviseNrsVitals1.Name = "cmdReviseNrsVitals1"
        Me.cmdReviseNrsVitals1.Size = New System.Drawing.Size(81, 25)
        Me.cmdReviseNrsVitals1.TabIndex = 17
        Me.cmdReviseNrsVitals1.Text = "Revise"
        Me.cmdReviseNrsVitals1.UseVisualStyleBackColor = True
        Me.cmdReviseNrsVitals1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsVitals1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsVitals1
        '
        Me.cmdNewNrsVitals1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsVitals1.AssociatedGrid = Nothing
        Me.cmdNewNrsVitals1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsVitals1.Location = New System.Drawing.Point(327, 486)
        Me.cmdNewNrsVitals1.Name = "cmdNewNrsVitals1"
        Me.cmdNewNrsVitals1.Size = New System.Drawing.Size(81, 25)
        Me.cmdNewNrsVitals1.TabIndex = 16
        Me.cmdNewNrsVitals1.Text = "New"
        Me.cmdNewNrsVitals1.UseVisualStyleBackColor = True
        Me.cmdNewNrsVitals1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsVitals1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsVitals1
        '
        Me.cmdShowRevisedNrsVitals1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsVitals1.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsVitals1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsVitals1.Location = New System.Drawing.Point(165, 486)
        Me.cmdShowRevisedNrsVitals1.Name = "cmdShowRevisedNrsVitals1"
        Me.cmdShowRevisedNrsVitals1.Size = New System.Drawing.Size(99, 25)
        Me.cmdShowRevisedNrsVitals1.TabIndex = 15
        Me.cmdShowRevisedNrsVitals1.Text = "Show Revised"
        Me.cmdShowRevisedNrsVitals1.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsVitals1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsVitals1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewCommentsNrsVitals1
        '
        Me.cmdViewCommentsNrsVitals1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
    End Sub

    Friend WithEvents txtWeightPrevious As C1.Win.C1Input.C1TextBox
    Friend WithEvents IsoLabel9 As C1.Win.C1Input.C1Label
    Friend WithEvents txtWeightCurrent As C1.Win.C1Input.C1TextBox
    Friend WithEvents IsoLabel8 As C1.Win.C1Input.C1Label
    Friend WithEvents grpTodayFluids As System.Windows.Forms.GroupBox
    Friend WithEvents lblNoWorkingWeight2 As C1.Win.C1Input.C1Label
    Friend WithEvents lblFluidTargetAsOf As C1.Win.C1Input.C1Label
    Friend WithEvents lblFluidTarget As C1.Win.C1Input.C1Label
    Private WithEvents cmdRecordTarget As ISOFSButton
    Friend WithEvents txtFluidsTotal As C1.Win.C1Input.C1TextBox
    Private WithEvents IsoLabel4 As C1.Win.C1Input.C1Label
    Friend WithEvents txtFluidsOral As C1.Win.C1Input.C1TextBox
    Private WithEvents IsoLabel3 As C1.Win.C1Input.C1Label
    Friend WithEvents txtFluidsBloodProduct As C1.Win.C1Input.C1TextBox
    Private WithEvents IsoLabel2 As C1.Win.C1Input.C1Label
    Friend WithEvents txtFluidsLipids As C1.Win.C1Input.C1TextBox
    Private WithEvents IsoLabel1 As C1.Win.C1Input.C1Label
    Friend WithEvents txtFluidsIVs As C1.Win.C1Input.C1TextBox
    Private WithEvents IsoLabel7 As C1.Win.C1Input.C1Label
    Private WithEvents grpNrsIVEntries As System.Windows.Forms.GroupBox
    Friend WithEvents grdDropDown As C1.Win.C1TrueDBGrid.C1TrueDBDropdown
    Private WithEvents lblNrsIVEntriesComments As C1.Win.C1Input.C1Label
    Private WithEvents cmdViewCommentsNrsIVEntries As ISOFSButton
    Private WithEvents cmdShowRevisedNrsIVEntries As ISOFSButton
    Private WithEvents cmdCancelNrsIVEntries As ISOFSButton
    Private WithEvents cmdSaveNrsIVEntries As ISOFSButton
    Private WithEvents cmdReviseNrsIVEntries As ISOFSButton
    Private WithEvents cmdNewNrsIVEntries As ISOFSButton
    Private WithEvents txtCommentsNrsIVEntries As System.Windows.Forms.TextBox
    Private WithEvents grpNrsIVs As System.Windows.Forms.GroupBox
    Private WithEvents cmdViewCommentsNrsIVs As ISOFSButton
    Private WithEvents cmdShowRevisedNrsIVs As ISOFSButton
    Private WithEvents cmdSaveNrsIVs As ISOFSButton
    Private WithEvents cmdCancelNrsIVs As ISOFSButton
    Private WithEvents cmdStopIV As ISOFSButton
    Private WithEvents cmdReviseNrsIVs As ISOFSButton
    Private WithEvents cmdNewNrsIVs As ISOFSButton
    Private WithEvents txtCommentsNrsIVs As System.Windows.Forms.TextBox
    Private WithEvents lblNrsIVsComments As C1.Win.C1Input.C1Label
    Private WithEvents tabNrsVitals1 As System.Windows.Forms.TabPage
    Private WithEvents grpNrsVitals1 As System.Windows.Forms.GroupBox
    Private WithEvents CmdScorSum As Garvefen.ISOButton
    Private WithEvents lblNrsVitals1Comments As C1.Win.C1Input.C1Label
    Private WithEvents txtCommentsNrsVitals1 As System.Windows.Forms.TextBox
    Private WithEvents cmdCancelNrsVitals1 As ISOFSButton
    Private WithEvents cmdSaveNrsVitals1 As ISOFSButton
    Private WithEvents cmdReviseNrsVitals1 As ISOFSButton
    Private WithEvents cmdNewNrsVitals1 As ISOFSButton
    Private WithEvents cmdShowRevisedNrsVitals1 As ISOFSButton
    Private WithEvents cmdViewCommentsNrsVitals1 As ISOFSButton
End Class

End Namespace
