Namespace Flowsheet
Partial Class frmFlowsheet
    Inherits Garvefen.NNM.frmNNMPtBase
    Implements Garvefen.NNM.ISupportsClinicalDataMenu

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'txtOtherTubes
        '
        Me.txtOtherTubes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtOtherTubes.BackColor = System.Drawing.Color.White
        Me.txtOtherTubes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOtherTubes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherTubes.Location = New System.Drawing.Point(470, 18)
        Me.txtOtherTubes.Name = "txtOtherTubes"
        Me.txtOtherTubes.ReadOnly = True
        Me.txtOtherTubes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOtherTubes.Size = New System.Drawing.Size(50, 18)
        Me.txtOtherTubes.TabIndex = 124
        Me.txtOtherTubes.Tag = Nothing
        Me.txtOtherTubes.Value = ""
        Me.txtOtherTubes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel21
        '
        Me.IsoLabel21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel21.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel21.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel21.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel21.Location = New System.Drawing.Point(351, 20)
        Me.IsoLabel21.Name = "IsoLabel21"
        Me.IsoLabel21.Size = New System.Drawing.Size(118, 14)
        Me.IsoLabel21.TabIndex = 125
        Me.IsoLabel21.Tag = Nothing
        Me.IsoLabel21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel21.Value = "Other Drainage Tubes:"
        Me.IsoLabel21.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel21.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtChestTubeL
        '
        Me.txtChestTubeL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChestTubeL.BackColor = System.Drawing.Color.White
        Me.txtChestTubeL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtChestTubeL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChestTubeL.Location = New System.Drawing.Point(665, 18)
        Me.txtChestTubeL.Name = "txtChestTubeL"
        Me.txtChestTubeL.ReadOnly = True
        Me.txtChestTubeL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChestTubeL.Size = New System.Drawing.Size(50, 18)
        Me.txtChestTubeL.TabIndex = 122
        Me.txtChestTubeL.Tag = Nothing
        Me.txtChestTubeL.Value = ""
        Me.txtChestTubeL.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel20
        '
        Me.IsoLabel20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel20.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel20.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel20.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel20.Location = New System.Drawing.Point(546, 20)
        Me.IsoLabel20.Name = "IsoLabel20"
        Me.IsoLabel20.Size = New System.Drawing.Size(118, 14)
        Me.IsoLabel20.TabIndex = 123
        Me.IsoLabel20.Tag = Nothing
        Me.IsoLabel20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel20.Value = "Chest Tube Collect - L:"
        Me.IsoLabel20.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel20.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtChestTubeR
        '
        Me.txtChestTubeR.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChestTubeR.BackColor = System.Drawing.Color.White
        Me.txtChestTubeR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtChestTubeR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChestTubeR.Location = New System.Drawing.Point(856, 18)
        Me.txtChestTubeR.Name = "txtChestTubeR"
        Me.txtChestTubeR.ReadOnly = True
        Me.txtChestTubeR.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtChestTubeR.Size = New System.Drawing.Size(50, 18)
        Me.txtChestTubeR.TabIndex = 120
        Me.txtChestTubeR.Tag = Nothing
        Me.txtChestTubeR.Value = ""
        Me.txtChestTubeR.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel18
        '
        Me.IsoLabel18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel18.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel18.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel18.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel18.Location = New System.Drawing.Point(737, 20)
        Me.IsoLabel18.Name = "IsoLabel18"
        Me.IsoLabel18.Size = New System.Drawing.Size(118, 14)
        Me.IsoLabel18.TabIndex = 121
        Me.IsoLabel18.Tag = Nothing
        Me.IsoLabel18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel18.Value = "Chest Tube Collect - R:"
        Me.IsoLabel18.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel18.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblUrineAsOf
        '
        Me.lblUrineAsOf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUrineAsOf.BackColor = System.Drawing.Color.Transparent
        Me.lblUrineAsOf.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUrineAsOf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUrineAsOf.ForeColor = System.Drawing.Color.Black
        Me.lblUrineAsOf.Location = New System.Drawing.Point(140, 56)
        Me.lblUrineAsOf.Name = "lblUrineAsOf"
        Me.lblUrineAsOf.Size = New System.Drawing.Size(249, 14)
        Me.lblUrineAsOf.TabIndex = 119
        Me.lblUrineAsOf.Tag = Nothing
        Me.lblUrineAsOf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUrineAsOf.Value = "No output entries for time period."
        Me.lblUrineAsOf.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblUrineAsOf.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtUrinePerHour
        '
        Me.txtUrinePerHour.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUrinePerHour.BackColor = System.Drawing.Color.White
        Me.txtUrinePerHour.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUrinePerHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUrinePerHour.Location = New System.Drawing.Point(87, 55)
        Me.txtUrinePerHour.Name = "txtUrinePerHour"
        Me.txtUrinePerHour.ReadOnly = True
        Me.txtUrinePerHour.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtUrinePerHour.Size = New System.Drawing.Size(50, 18)
        Me.txtUrinePerHour.TabIndex = 117
        Me.txtUrinePerHour.Tag = Nothing
        Me.txtUrinePerHour.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel19
        '
        Me.IsoLabel19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel19.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel19.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel19.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel19.Location = New System.Drawing.Point(5, 57)
        Me.IsoLabel19.Name = "IsoLabel19"
        Me.IsoLabel19.Size = New System.Drawing.Size(81, 14)
        Me.IsoLabel19.TabIndex = 118
        Me.IsoLabel19.Tag = Nothing
        Me.IsoLabel19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel19.Value = "Urine ml/kg/hr:"
        Me.IsoLabel19.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel19.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtUrine24
        '
        Me.txtUrine24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUrine24.BackColor = System.Drawing.Color.White
        Me.txtUrine24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUrine24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUrine24.Location = New System.Drawing.Point(87, 26)
        Me.txtUrine24.Name = "txtUrine24"
        Me.txtUrine24.ReadOnly = True
        Me.txtUrine24.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtUrine24.Size = New System.Drawing.Size(50, 18)
        Me.txtUrine24.TabIndex = 104
        Me.txtUrine24.Tag = Nothing
        Me.txtUrine24.Value = ""
        Me.txtUrine24.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel17
        '
        Me.IsoLabel17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel17.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel17.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel17.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel17.Location = New System.Drawing.Point(5, 28)
        Me.IsoLabel17.Name = "IsoLabel17"
        Me.IsoLabel17.Size = New System.Drawing.Size(81, 14)
        Me.IsoLabel17.TabIndex = 105
        Me.IsoLabel17.Tag = Nothing
        Me.IsoLabel17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel17.Value = "Urine:"
        Me.IsoLabel17.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel17.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpNrsOutputs
        '
        Me.grpNrsOutputs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpNrsOutputs.Controls.Add(Me.cmdNutritionCalculatorOutputs)
        Me.grpNrsOutputs.Controls.Add(Me.lblNrsOutputsComments)
        Me.grpNrsOutputs.Controls.Add(Me.cmdViewCommentsNrsOutputs)
        Me.grpNrsOutputs.Controls.Add(Me.txtCommentsNrsOutputs)
        Me.grpNrsOutputs.Controls.Add(Me.cmdCancelNrsOutputs)
        Me.grpNrsOutputs.Controls.Add(Me.cmdSaveNrsOutputs)
        Me.grpNrsOutputs.Controls.Add(Me.cmdReviseNrsOutputs)
        Me.grpNrsOutputs.Controls.Add(Me.cmdNewNrsOutputs)
        Me.grpNrsOutputs.Controls.Add(Me.cmdShowRevisedNrsOutputs)
        Me.grpNrsOutputs.Location = New System.Drawing.Point(2, 3)
        Me.grpNrsOutputs.Name = "grpNrsOutputs"
        Me.grpNrsOutputs.Size = New System.Drawing.Size(985, 442)
        Me.grpNrsOutputs.TabIndex = 3
        Me.grpNrsOutputs.TabStop = False
        '
        'cmdNutritionCalculatorOutputs
        '
        Me.cmdNutritionCalculatorOutputs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNutritionCalculatorOutputs.AssociatedGrid = Nothing
        Me.cmdNutritionCalculatorOutputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNutritionCalculatorOutputs.Location = New System.Drawing.Point(841, 407)
        Me.cmdNutritionCalculatorOutputs.Name = "cmdNutritionCalculatorOutputs"
        Me.cmdNutritionCalculatorOutputs.Size = New System.Drawing.Size(127, 26)
        Me.cmdNutritionCalculatorOutputs.TabIndex = 120
        Me.cmdNutritionCalculatorOutputs.Text = "Nutrition Calculator"
        Me.cmdNutritionCalculatorOutputs.UseVisualStyleBackColor = True
        Me.cmdNutritionCalculatorOutputs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNutritionCalculatorOutputs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblNrsOutputsComments
        '
        Me.lblNrsOutputsComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNrsOutputsComments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsOutputsComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsOutputsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsOutputsComments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsOutputsComments.Location = New System.Drawing.Point(20, 355)
        Me.lblNrsOutputsComments.Name = "lblNrsOutputsComments"
        Me.lblNrsOutputsComments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsOutputsComments.TabIndex = 21
        Me.lblNrsOutputsComments.Tag = Nothing
        Me.lblNrsOutputsComments.Value = "Comments for:"
        Me.lblNrsOutputsComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsOutputsComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewCommentsNrsOutputs
        '
        Me.cmdViewCommentsNrsOutputs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewCommentsNrsOutputs.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsOutputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsOutputs.Location = New System.Drawing.Point(51, 407)
        Me.cmdViewCommentsNrsOutputs.Name = "cmdViewCommentsNrsOutputs"
        Me.cmdViewCommentsNrsOutputs.Size = New System.Drawing.Size(144, 26)
        Me.cmdViewCommentsNrsOutputs.TabIndex = 16
        Me.cmdViewCommentsNrsOutputs.Text = "View Output Comments"
        Me.cmdViewCommentsNrsOutputs.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsOutputs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsOutputs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsOutputs
        '
        Me.txtCommentsNrsOutputs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentsNrsOutputs.BackColor = System.Drawing.Color.White
        Me.txtCommentsNrsOutputs.Location = New System.Drawing.Point(17, 371)
        Me.txtCommentsNrsOutputs.MaxLength = 2000
        Me.txtCommentsNrsOutputs.Name = "txtCommentsNrsOutputs"
        Me.txtCommentsNrsOutputs.ReadOnly = True
        Me.txtCommentsNrsOutputs.Size = New System.Drawing.Size(951, 22)
        Me.txtCommentsNrsOutputs.TabIndex = 13
        '
        'cmdCancelNrsOutputs
        '
        Me.cmdCancelNrsOutputs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsOutputs.AssociatedGrid = Nothing
        Me.cmdCancelNrsOutputs.Enabled = False
        Me.cmdCancelNrsOutputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsOutputs.Location = New System.Drawing.Point(630, 408)
        Me.cmdCancelNrsOutputs.Name = "cmdCancelNrsOutputs"
        Me.cmdCancelNrsOutputs.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancelNrsOutputs.TabIndex = 11
        Me.cmdCancelNrsOutputs.Text = "Cancel"
        Me.cmdCancelNrsOutputs.UseVisualStyleBackColor = True
        Me.cmdCancelNrsOutputs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsOutputs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsOutputs
        '
        Me.cmdSaveNrsOutputs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsOutputs.AssociatedGrid = Nothing
        Me.cmdSaveNrsOutputs.Enabled = False
        Me.cmdSaveNrsOutputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsOutputs.Location = New System.Drawing.Point(541, 408)
        Me.cmdSaveNrsOutputs.Name = "cmdSaveNrsOutputs"
        Me.cmdSaveNrsOutputs.Size = New System.Drawing.Size(81, 25)
        Me.cmdSaveNrsOutputs.TabIndex = 10
        Me.cmdSaveNrsOutputs.Text = "Save"
        Me.cmdSaveNrsOutputs.UseVisualStyleBackColor = True
        Me.cmdSaveNrsOutputs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsOutputs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsOutputs
        '
        Me.cmdReviseNrsOutputs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsOutputs.AssociatedGrid = Nothing
        Me.cmdReviseNrsOutputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsOutputs.Location = New System.Drawing.Point(452, 408)
        Me.cmdReviseNrsOutputs.Name = "cmdReviseNrsOutputs"
        Me.cmdReviseNrsOutputs.Size = New System.Drawing.Size(81, 25)
        Me.cmdReviseNrsOutputs.TabIndex = 9
        Me.cmdReviseNrsOutputs.Text = "Revise"
        Me.cmdReviseNrsOutputs.UseVisualStyleBackColor = True
        Me.cmdReviseNrsOutputs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsOutputs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsOutputs
        '
        Me.cmdNewNrsOutputs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsOutputs.AssociatedGrid = Nothing
        Me.cmdNewNrsOutputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsOutputs.Location = New System.Drawing.Point(363, 408)
        Me.cmdNewNrsOutputs.Name = "cmdNewNrsOutputs"
        Me.cmdNewNrsOutputs.Size = New System.Drawing.Size(81, 25)
        Me.cmdNewNrsOutputs.TabIndex = 8
        Me.cmdNewNrsOutputs.Text = "New"
        Me.cmdNewNrsOutputs.UseVisualStyleBackColor = True
        Me.cmdNewNrsOutputs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsOutputs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsOutputs
        '
        Me.cmdShowRevisedNrsOutputs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsOutputs.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsOutputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsOutputs.Location = New System.Drawing.Point(201, 408)
        Me.cmdShowRevisedNrsOutputs.Name = "cmdShowRevisedNrsOutputs"
        Me.cmdShowRevisedNrsOutputs.Size = New System.Drawing.Size(99, 25)
        Me.cmdShowRevisedNrsOutputs.TabIndex = 7
        Me.cmdShowRevisedNrsOutputs.Text = "Show Revised"
        Me.cmdShowRevisedNrsOutputs.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsOutputs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsOutputs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabNrsAssessCVResps
        '
        Me.tabNrsAssessCVResps.Controls.Add(Me.grpNrsAssessCVResps)
        Me.tabNrsAssessCVResps.Location = New System.Drawing.Point(2, 40)
        Me.tabNrsAssessCVResps.Name = "tabNrsAssessCVResps"
        Me.tabNrsAssessCVResps.Size = New System.Drawing.Size(989, 529)
        Me.tabNrsAssessCVResps.TabIndex = 7
        Me.tabNrsAssessCVResps.Tag = "7"
        Me.tabNrsAssessCVResps.Text = "Assess 1"
        '
        'grpNrsAssessCVResps
        '
        Me.grpNrsAssessCVResps.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpNrsAssessCVResps.Controls.Add(Me.lblNrsAssessCVRespsComments)
        Me.grpNrsAssessCVResps.Controls.Add(Me.cmdViewCommentsNrsAssessCVResps)
        Me.grpNrsAssessCVResps.Controls.Add(Me.txtCommentsNrsAssessCVResps)
        Me.grpNrsAssessCVResps.Controls.Add(Me.cmdCancelNrsAssessCVResps)
        Me.grpNrsAssessCVResps.Controls.Add(Me.cmdSaveNrsAssessCVResps)
        Me.grpNrsAssessCVResps.Controls.Add(Me.cmdReviseNrsAssessCVResps)
        Me.grpNrsAssessCVResps.Controls.Add(Me.cmdNewNrsAssessCVResps)
        Me.grpNrsAssessCVResps.Controls.Add(Me.cmdShowRevisedNrsAssessCVResps)
        Me.grpNrsAssessCVResps.Location = New System.Drawing.Point(2, 3)
        Me.grpNrsAssessCVResps.Name = "grpNrsAssessCVResps"
        Me.grpNrsAssessCVResps.Size = New System.Drawing.Size(985, 523)
        Me.grpNrsAssessCVResps.TabIndex = 4
        Me.grpNrsAssessCVResps.TabStop = False
        '
        'lblNrsAssessCVRespsComments
        '
        Me.lblNrsAssessCVRespsComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNrsAssessCVRespsComments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsAssessCVRespsComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsAssessCVRespsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsAssessCVRespsComments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsAssessCVRespsComments.Location = New System.Drawing.Point(17, 436)
        Me.lblNrsAssessCVRespsComments.Name = "lblNrsAssessCVRespsComments"
        Me.lblNrsAssessCVRespsComments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsAssessCVRespsComments.TabIndex = 21
        Me.lblNrsAssessCVRespsComments.Tag = Nothing
        Me.lblNrsAssessCVRespsComments.Value = "Comments for:"
        Me.lblNrsAssessCVRespsComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsAssessCVRespsComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewCommentsNrsAssessCVResps
        '
        Me.cmdViewCommentsNrsAssessCVResps.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewCommentsNrsAssessCVResps.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsAssessCVResps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsAssessCVResps.Location = New System.Drawing.Point(131, 488)
        Me.cmdViewCommentsNrsAssessCVResps.Name = "cmdViewCommentsNrsAssessCVResps"
        Me.cmdViewCommentsNrsAssessCVResps.Size = New System.Drawing.Size(144, 26)
        Me.cmdViewCommentsNrsAssessCVResps.TabIndex = 16
        Me.cmdViewCommentsNrsAssessCVResps.Text = "View Assess 1 Comments"
        Me.cmdViewCommentsNrsAssessCVResps.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsAssessCVResps.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsAssessCVResps.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsAssessCVResps
        '
        Me.txtCommentsNrsAssessCVResps.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentsNrsAssessCVResps.BackColor = System.Drawing.Color.White
        Me.txtCommentsNrsAssessCVResps.Location = New System.Drawing.Point(17, 452)
        Me.txtCommentsNrsAssessCVResps.MaxLength = 2000
        Me.txtCommentsNrsAssessCVResps.Name = "txtCommentsNrsAssessCVResps"
        Me.txtCommentsNrsAssessCVResps.ReadOnly = True
        Me.txtCommentsNrsAssessCVResps.Size = New System.Drawing.Size(951, 22)
        Me.txtCommentsNrsAssessCVResps.TabIndex = 13
        '
        'cmdCancelNrsAssessCVResps
        '
        Me.cmdCancelNrsAssessCVResps.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsAssessCVResps.AssociatedGrid = Nothing
        Me.cmdCancelNrsAssessCVResps.Enabled = False
        Me.cmdCancelNrsAssessCVResps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsAssessCVResps.Location = New System.Drawing.Point(710, 489)
        Me.cmdCancelNrsAssessCVResps.Name = "cmdCancelNrsAssessCVResps"
        Me.cmdCancelNrsAssessCVResps.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancelNrsAssessCVResps.TabIndex = 11
        Me.cmdCancelNrsAssessCVResps.Text = "Cancel"
        Me.cmdCancelNrsAssessCVResps.UseVisualStyleBackColor = True
        Me.cmdCancelNrsAssessCVResps.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsAssessCVResps.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsAssessCVResps
        '
        Me.cmdSaveNrsAssessCVResps.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsAssessCVResps.AssociatedGrid = Nothing
        Me.cmdSaveNrsAssessCVResps.Enabled = False
        Me.cmdSaveNrsAssessCVResps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsAssessCVResps.Location = New System.Drawing.Point(621, 489)
        Me.cmdSaveNrsAssessCVResps.Name = "cmdSaveNrsAssessCVResps"
        Me.cmdSaveNrsAssessCVResps.Size = New System.Drawing.Size(81, 25)
        Me.cmdSaveNrsAssessCVResps.TabIndex = 10
        Me.cmdSaveNrsAssessCVResps.Text = "Save"
        Me.cmdSaveNrsAssessCVResps.UseVisualStyleBackColor = True
        Me.cmdSaveNrsAssessCVResps.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsAssessCVResps.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsAssessCVResps
        '
        Me.cmdReviseNrsAssessCVResps.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsAssessCVResps.AssociatedGrid = Nothing
        Me.cmdReviseNrsAssessCVResps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsAssessCVResps.Location = New System.Drawing.Point(532, 489)
        Me.cmdReviseNrsAssessCVResps.Name = "cmdReviseNrsAssessCVResps"
        Me.cmdReviseNrsAssessCVResps.Size = New System.Drawing.Size(81, 25)
        Me.cmdReviseNrsAssessCVResps.TabIndex = 9
        Me.cmdReviseNrsAssessCVResps.Text = "Revise"
        Me.cmdReviseNrsAssessCVResps.UseVisualStyleBackColor = True
        Me.cmdReviseNrsAssessCVResps.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsAssessCVResps.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsAssessCVResps
        '
        Me.cmdNewNrsAssessCVResps.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsAssessCVResps.AssociatedGrid = Nothing
        Me.cmdNewNrsAssessCVResps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsAssessCVResps.Location = New System.Drawing.Point(443, 489)
        Me.cmdNewNrsAssessCVResps.Name = "cmdNewNrsAssessCVResps"
        Me.cmdNewNrsAssessCVResps.Size = New System.Drawing.Size(81, 25)
        Me.cmdNewNrsAssessCVResps.TabIndex = 8
        Me.cmdNewNrsAssessCVResps.Text = "New"
        Me.cmdNewNrsAssessCVResps.UseVisualStyleBackColor = True
        Me.cmdNewNrsAssessCVResps.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsAssessCVResps.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsAssessCVResps
        '
        Me.cmdShowRevisedNrsAssessCVResps.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsAssessCVResps.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsAssessCVResps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsAssessCVResps.Location = New System.Drawing.Point(281, 489)
        Me.cmdShowRevisedNrsAssessCVResps.Name = "cmdShowRevisedNrsAssessCVResps"
        Me.cmdShowRevisedNrsAssessCVResps.Size = New System.Drawing.Size(99, 25)
        Me.cmdShowRevisedNrsAssessCVResps.TabIndex = 7
        Me.cmdShowRevisedNrsAssessCVResps.Text = "Show Revised"
        Me.cmdShowRevisedNrsAssessCVResps.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsAssessCVResps.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsAssessCVResps.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabNrsAssessments
        '
        Me.tabNrsAssessments.Controls.Add(Me.grpNrsAssessments)
        Me.tabNrsAssessments.Location = New System.Drawing.Point(2, 40)
        Me.tabNrsAssessments.Name = "tabNrsAssessments"
        Me.tabNrsAssessments.Size = New System.Drawing.Size(989, 529)
        Me.tabNrsAssessments.TabIndex = 8
        Me.tabNrsAssessments.Tag = "8"
        Me.tabNrsAssessments.Text = "Assess 2"
        '
        'grpNrsAssessments
        '
        Me.grpNrsAssessments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpNrsAssessments.BackColor = System.Drawing.SystemColors.Control
        Me.grpNrsAssessments.Controls.Add(Me.lblNrsAssessmentsComments)
        Me.grpNrsAssessments.Controls.Add(Me.cmdViewCommentsNrsAssessments)
        Me.grpNrsAssessments.Controls.Add(Me.txtCommentsNrsAssessments)
        Me.grpNrsAssessments.Controls.Add(Me.cmdCancelNrsAssessments)
        Me.grpNrsAssessments.Controls.Add(Me.cmdSaveNrsAssessments)
        Me.grpNrsAssessments.Controls.Add(Me.cmdReviseNrsAssessments)
        Me.grpNrsAssessments.Controls.Add(Me.cmdNewNrsAssessments)
        Me.grpNrsAssessments.Controls.Add(Me.cmdShowRevisedNrsAssessments)
        Me.grpNrsAssessments.Location = New System.Drawing.Point(2, 3)
        Me.grpNrsAssessments.Name = "grpNrsAssessments"
        Me.grpNrsAssessments.Size = New System.Drawing.Size(985, 523)
        Me.grpNrsAssessments.TabIndex = 1
        Me.grpNrsAssessments.TabStop = False
        '
        'lblNrsAssessmentsComments
        '
        Me.lblNrsAssessmentsComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNrsAssessmentsComments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsAssessmentsComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsAssessmentsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsAssessmentsComments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsAssessmentsComments.Location = New System.Drawing.Point(25, 432)
        Me.lblNrsAssessmentsComments.Name = "lblNrsAssessmentsComments"
        Me.lblNrsAssessmentsComments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsAssessmentsComments.TabIndex = 21
        Me.lblNrsAssessmentsComments.Tag = Nothing
        Me.lblNrsAssessmentsComments.Value = "Comments for:"
        Me.lblNrsAssessmentsComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsAssessmentsComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewCommentsNrsAssessments
        '
        Me.cmdViewCommentsNrsAssessments.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewCommentsNrsAssessments.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsAssessments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsAssessments.Location = New System.Drawing.Point(139, 489)
        Me.cmdViewCommentsNrsAssessments.Name = "cmdViewCommentsNrsAssessments"
        Me.cmdViewCommentsNrsAssessments.Size = New System.Drawing.Size(144, 26)
        Me.cmdViewCommentsNrsAssessments.TabIndex = 17
        Me.cmdViewCommentsNrsAssessments.Text = "View Assess 2 Comments"
        Me.cmdViewCommentsNrsAssessments.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsAssessments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsAssessments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsAssessments
        '
        Me.txtCommentsNrsAssessments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentsNrsAssessments.Location = New System.Drawing.Point(25, 448)
        Me.txtCommentsNrsAssessments.MaxLength = 2000
        Me.txtCommentsNrsAssessments.Name = "txtCommentsNrsAssessments"
        Me.txtCommentsNrsAssessments.ReadOnly = True
        Me.txtCommentsNrsAssessments.Size = New System.Drawing.Size(947, 22)
        Me.txtCommentsNrsAssessments.TabIndex = 13
        '
        'cmdCancelNrsAssessments
        '
        Me.cmdCancelNrsAssessments.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsAssessments.AssociatedGrid = Nothing
        Me.cmdCancelNrsAssessments.Enabled = False
        Me.cmdCancelNrsAssessments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsAssessments.Location = New System.Drawing.Point(716, 489)
        Me.cmdCancelNrsAssessments.Name = "cmdCancelNrsAssessments"
        Me.cmdCancelNrsAssessments.Size = New System.Drawing.Size(83, 26)
        Me.cmdCancelNrsAssessments.TabIndex = 11
        Me.cmdCancelNrsAssessments.Text = "Cancel"
        Me.cmdCancelNrsAssessments.UseVisualStyleBackColor = True
        Me.cmdCancelNrsAssessments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsAssessments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsAssessments
        '
        Me.cmdSaveNrsAssessments.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsAssessments.AssociatedGrid = Nothing
        Me.cmdSaveNrsAssessments.Enabled = False
        Me.cmdSaveNrsAssessments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsAssessments.Location = New System.Drawing.Point(629, 489)
        Me.cmdSaveNrsAssessments.Name = "cmdSaveNrsAssessments"
        Me.cmdSaveNrsAssessments.Size = New System.Drawing.Size(83, 26)
        Me.cmdSaveNrsAssessments.TabIndex = 10
        Me.cmdSaveNrsAssessments.Text = "Save"
        Me.cmdSaveNrsAssessments.UseVisualStyleBackColor = True
        Me.cmdSaveNrsAssessments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsAssessments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsAssessments
        '
        Me.cmdReviseNrsAssessments.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsAssessments.AssociatedGrid = Nothing
        Me.cmdReviseNrsAssessments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsAssessments.Location = New System.Drawing.Point(540, 489)
        Me.cmdReviseNrsAssessments.Name = "cmdReviseNrsAssessments"
        Me.cmdReviseNrsAssessments.Size = New System.Drawing.Size(83, 26)
        Me.cmdReviseNrsAssessments.TabIndex = 9
        Me.cmdReviseNrsAssessments.Text = "Revise"
        Me.cmdReviseNrsAssessments.UseVisualStyleBackColor = True
        Me.cmdReviseNrsAssessments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsAssessments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsAssessments
        '
        Me.cmdNewNrsAssessments.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsAssessments.AssociatedGrid = Nothing
        Me.cmdNewNrsAssessments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsAssessments.Location = New System.Drawing.Point(451, 489)
        Me.cmdNewNrsAssessments.Name = "cmdNewNrsAssessments"
        Me.cmdNewNrsAssessments.Size = New System.Drawing.Size(83, 26)
        Me.cmdNewNrsAssessments.TabIndex = 8
        Me.cmdNewNrsAssessments.Text = "New"
        Me.cmdNewNrsAssessments.UseVisualStyleBackColor = True
        Me.cmdNewNrsAssessments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsAssessments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsAssessments
        '
        Me.cmdShowRevisedNrsAssessments.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsAssessments.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsAssessments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsAssessments.Location = New System.Drawing.Point(289, 489)
        Me.cmdShowRevisedNrsAssessments.Name = "cmdShowRevisedNrsAssessments"
        Me.cmdShowRevisedNrsAssessments.Size = New System.Drawing.Size(99, 26)
        Me.cmdShowRevisedNrsAssessments.TabIndex = 7
        Me.cmdShowRevisedNrsAssessments.Text = "Show Revised"
        Me.cmdShowRevisedNrsAssessments.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsAssessments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsAssessments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabNrsNursingCares
        '
        Me.tabNrsNursingCares.Controls.Add(Me.grpNrsWounds)
        Me.tabNrsNursingCares.Controls.Add(Me.grpNrsNursingCares)
        Me.tabNrsNursingCares.Location = New System.Drawing.Point(2, 40)
        Me.tabNrsNursingCares.Name = "tabNrsNursingCares"
        Me.tabNrsNursingCares.Size = New System.Drawing.Size(989, 529)
        Me.tabNrsNursingCares.TabIndex = 9
        Me.tabNrsNursingCares.Tag = "9"
        Me.tabNrsNursingCares.Text = "Nursing Care"
        '
        'grpNrsWounds
        '
        Me.grpNrsWounds.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNrsWounds.BackColor = System.Drawing.SystemColors.Control
        Me.grpNrsWounds.Controls.Add(Me.lblNrsWounds1Comments)
        Me.grpNrsWounds.Controls.Add(Me.cmdViewCommentsNrsWounds)
        Me.grpNrsWounds.Controls.Add(Me.cmdShowRevisedNrsWounds)
        Me.grpNrsWounds.Controls.Add(Me.cmdCancelNrsWounds)
        Me.grpNrsWounds.Controls.Add(Me.cmdSaveNrsWounds)
        Me.grpNrsWounds.Controls.Add(Me.cmdReviseNrsWounds)
        Me.grpNrsWounds.Controls.Add(Me.cmdNewNrsWounds)
        Me.grpNrsWounds.Controls.Add(Me.txtCommentsNrsWounds)
        Me.grpNrsWounds.Location = New System.Drawing.Point(595, 3)
        Me.grpNrsWounds.Name = "grpNrsWounds"
        Me.grpNrsWounds.Size = New System.Drawing.Size(392, 446)
        Me.grpNrsWounds.TabIndex = 6
        Me.grpNrsWounds.TabStop = False
        '
        'lblNrsWounds1Comments
        '
        Me.lblNrsWounds1Comments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNrsWounds1Comments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsWounds1Comments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsWounds1Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsWounds1Comments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsWounds1Comments.Location = New System.Drawing.Point(23, 324)
        Me.lblNrsWounds1Comments.Name = "lblNrsWounds1Comments"
        Me.lblNrsWounds1Comments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsWounds1Comments.TabIndex = 30
        Me.lblNrsWounds1Comments.Tag = Nothing
        Me.lblNrsWounds1Comments.Value = "Comments:"
        Me.lblNrsWounds1Comments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsWounds1Comments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewCommentsNrsWounds
        '
        Me.cmdViewCommentsNrsWounds.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewCommentsNrsWounds.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsWounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsWounds.Location = New System.Drawing.Point(36, 382)
        Me.cmdViewCommentsNrsWounds.Name = "cmdViewCommentsNrsWounds"
        Me.cmdViewCommentsNrsWounds.Size = New System.Drawing.Size(144, 26)
        Me.cmdViewCommentsNrsWounds.TabIndex = 29
        Me.cmdViewCommentsNrsWounds.Text = "View Wound Comments"
        Me.cmdViewCommentsNrsWounds.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsWounds.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsWounds.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsWounds
        '
        Me.cmdShowRevisedNrsWounds.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsWounds.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsWounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsWounds.Location = New System.Drawing.Point(224, 382)
        Me.cmdShowRevisedNrsWounds.Name = "cmdShowRevisedNrsWounds"
        Me.cmdShowRevisedNrsWounds.Size = New System.Drawing.Size(99, 25)
        Me.cmdShowRevisedNrsWounds.TabIndex = 27
        Me.cmdShowRevisedNrsWounds.Text = "Show Revised"
        Me.cmdShowRevisedNrsWounds.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsWounds.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsWounds.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancelNrsWounds
        '
        Me.cmdCancelNrsWounds.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsWounds.AssociatedGrid = Nothing
        Me.cmdCancelNrsWounds.Enabled = False
        Me.cmdCancelNrsWounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsWounds.Location = New System.Drawing.Point(288, 414)
        Me.cmdCancelNrsWounds.Name = "cmdCancelNrsWounds"
        Me.cmdCancelNrsWounds.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancelNrsWounds.TabIndex = 25
        Me.cmdCancelNrsWounds.Text = "Cancel"
        Me.cmdCancelNrsWounds.UseVisualStyleBackColor = True
        Me.cmdCancelNrsWounds.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsWounds.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsWounds
        '
        Me.cmdSaveNrsWounds.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsWounds.AssociatedGrid = Nothing
        Me.cmdSaveNrsWounds.Enabled = False
        Me.cmdSaveNrsWounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsWounds.Location = New System.Drawing.Point(201, 414)
        Me.cmdSaveNrsWounds.Name = "cmdSaveNrsWounds"
        Me.cmdSaveNrsWounds.Size = New System.Drawing.Size(81, 25)
        Me.cmdSaveNrsWounds.TabIndex = 24
        Me.cmdSaveNrsWounds.Text = "Save"
        Me.cmdSaveNrsWounds.UseVisualStyleBackColor = True
        Me.cmdSaveNrsWounds.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsWounds.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsWounds
        '
        Me.cmdReviseNrsWounds.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsWounds.AssociatedGrid = Nothing
        Me.cmdReviseNrsWounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsWounds.Location = New System.Drawing.Point(112, 414)
        Me.cmdReviseNrsWounds.Name = "cmdReviseNrsWounds"
        Me.cmdReviseNrsWounds.Size = New System.Drawing.Size(81, 25)
        Me.cmdReviseNrsWounds.TabIndex = 23
        Me.cmdReviseNrsWounds.Text = "Revise"
        Me.cmdReviseNrsWounds.UseVisualStyleBackColor = True
        Me.cmdReviseNrsWounds.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsWounds.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsWounds
        '
        Me.cmdNewNrsWounds.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsWounds.AssociatedGrid = Nothing
        Me.cmdNewNrsWounds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsWounds.Location = New System.Drawing.Point(23, 414)
        Me.cmdNewNrsWounds.Name = "cmdNewNrsWounds"
        Me.cmdNewNrsWounds.Size = New System.Drawing.Size(81, 25)
        Me.cmdNewNrsWounds.TabIndex = 22
        Me.cmdNewNrsWounds.Text = "New"
        Me.cmdNewNrsWounds.UseVisualStyleBackColor = True
        Me.cmdNewNrsWounds.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsWounds.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsWounds
        '
        Me.txtCommentsNrsWounds.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentsNrsWounds.BackColor = System.Drawing.Color.White
        Me.txtCommentsNrsWounds.Location = New System.Drawing.Point(22, 340)
        Me.txtCommentsNrsWounds.MaxLength = 2000
        Me.txtCommentsNrsWounds.Name = "txtCommentsNrsWounds"
        Me.txtCommentsNrsWounds.ReadOnly = True
        Me.txtCommentsNrsWounds.Size = New System.Drawing.Size(348, 22)
        Me.txtCommentsNrsWounds.TabIndex = 21
        '
        'grpNrsNursingCares
        '
        Me.grpNrsNursingCares.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpNrsNursingCares.BackColor = System.Drawing.SystemColors.Control
    End Sub

End Class
End Namespace
