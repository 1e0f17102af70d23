Namespace Flowsheet
Partial Class frmFlowsheet
    Inherits Garvefen.NNM.frmNNMPtBase
    Implements Garvefen.NNM.ISupportsClinicalDataMenu

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'cmdViewCommentsNrsVitals1
        '
        Me.cmdViewCommentsNrsVitals1.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsVitals1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsVitals1.Location = New System.Drawing.Point(15, 486)
        Me.cmdViewCommentsNrsVitals1.Name = "cmdViewCommentsNrsVitals1"
        Me.cmdViewCommentsNrsVitals1.Size = New System.Drawing.Size(144, 25)
        Me.cmdViewCommentsNrsVitals1.TabIndex = 14
        Me.cmdViewCommentsNrsVitals1.Text = "View Vitals 1 Comments"
        Me.cmdViewCommentsNrsVitals1.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsVitals1.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsVitals1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabNrsVitals
        '
        Me.tabNrsVitals.BackColor = System.Drawing.SystemColors.Control
        Me.tabNrsVitals.Controls.Add(Me.grpNrsVitals)
        Me.tabNrsVitals.Location = New System.Drawing.Point(2, 40)
        Me.tabNrsVitals.Name = "tabNrsVitals"
        Me.tabNrsVitals.Size = New System.Drawing.Size(989, 529)
        Me.tabNrsVitals.TabIndex = 2
        Me.tabNrsVitals.Tag = "2"
        Me.tabNrsVitals.Text = "Vitals 2"
        '
        'grpNrsVitals
        '
        Me.grpNrsVitals.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNrsVitals.Controls.Add(Me.cmdBloodGases)
        Me.grpNrsVitals.Controls.Add(Me.lblNrsVitalsComments)
        Me.grpNrsVitals.Controls.Add(Me.cmdViewCommentsNrsVitals)
        Me.grpNrsVitals.Controls.Add(Me.txtCommentsNrsVitals)
        Me.grpNrsVitals.Controls.Add(Me.cmdCancelNrsVitals)
        Me.grpNrsVitals.Controls.Add(Me.cmdSaveNrsVitals)
        Me.grpNrsVitals.Controls.Add(Me.cmdReviseNrsVitals)
        Me.grpNrsVitals.Controls.Add(Me.cmdNewNrsVitals)
        Me.grpNrsVitals.Controls.Add(Me.cmdShowRevisedNrsVitals)
        Me.grpNrsVitals.Location = New System.Drawing.Point(2, 3)
        Me.grpNrsVitals.Name = "grpNrsVitals"
        Me.grpNrsVitals.Size = New System.Drawing.Size(985, 523)
        Me.grpNrsVitals.TabIndex = 2
        Me.grpNrsVitals.TabStop = False
        '
        'cmdBloodGases
        '
        Me.cmdBloodGases.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdBloodGases.AssociatedGrid = Nothing
        Me.cmdBloodGases.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBloodGases.Location = New System.Drawing.Point(850, 489)
        Me.cmdBloodGases.Name = "cmdBloodGases"
        Me.cmdBloodGases.Size = New System.Drawing.Size(81, 25)
        Me.cmdBloodGases.TabIndex = 22
        Me.cmdBloodGases.Text = "Blood Gases"
        Me.cmdBloodGases.UseVisualStyleBackColor = True
        Me.cmdBloodGases.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdBloodGases.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblNrsVitalsComments
        '
        Me.lblNrsVitalsComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNrsVitalsComments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsVitalsComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsVitalsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsVitalsComments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsVitalsComments.Location = New System.Drawing.Point(20, 436)
        Me.lblNrsVitalsComments.Name = "lblNrsVitalsComments"
        Me.lblNrsVitalsComments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsVitalsComments.TabIndex = 21
        Me.lblNrsVitalsComments.Tag = Nothing
        Me.lblNrsVitalsComments.Value = "Comments for:"
        Me.lblNrsVitalsComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsVitalsComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewCommentsNrsVitals
        '
        Me.cmdViewCommentsNrsVitals.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewCommentsNrsVitals.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsVitals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsVitals.Location = New System.Drawing.Point(131, 488)
        Me.cmdViewCommentsNrsVitals.Name = "cmdViewCommentsNrsVitals"
        Me.cmdViewCommentsNrsVitals.Size = New System.Drawing.Size(144, 26)
        Me.cmdViewCommentsNrsVitals.TabIndex = 16
        Me.cmdViewCommentsNrsVitals.Text = "View Vitals 2 Comments"
        Me.cmdViewCommentsNrsVitals.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsVitals.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsVitals.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsVitals
        '
        Me.txtCommentsNrsVitals.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentsNrsVitals.BackColor = System.Drawing.Color.White
        Me.txtCommentsNrsVitals.Location = New System.Drawing.Point(17, 452)
        Me.txtCommentsNrsVitals.MaxLength = 2000
        Me.txtCommentsNrsVitals.Name = "txtCommentsNrsVitals"
        Me.txtCommentsNrsVitals.ReadOnly = True
        Me.txtCommentsNrsVitals.Size = New System.Drawing.Size(951, 22)
        Me.txtCommentsNrsVitals.TabIndex = 13
        '
        'cmdCancelNrsVitals
        '
        Me.cmdCancelNrsVitals.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsVitals.AssociatedGrid = Nothing
        Me.cmdCancelNrsVitals.Enabled = False
        Me.cmdCancelNrsVitals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsVitals.Location = New System.Drawing.Point(710, 489)
        Me.cmdCancelNrsVitals.Name = "cmdCancelNrsVitals"
        Me.cmdCancelNrsVitals.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancelNrsVitals.TabIndex = 11
        Me.cmdCancelNrsVitals.Text = "Cancel"
        Me.cmdCancelNrsVitals.UseVisualStyleBackColor = True
        Me.cmdCancelNrsVitals.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsVitals.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsVitals
        '
        Me.cmdSaveNrsVitals.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsVitals.AssociatedGrid = Nothing
        Me.cmdSaveNrsVitals.Enabled = False
        Me.cmdSaveNrsVitals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsVitals.Location = New System.Drawing.Point(621, 489)
        Me.cmdSaveNrsVitals.Name = "cmdSaveNrsVitals"
        Me.cmdSaveNrsVitals.Size = New System.Drawing.Size(81, 25)
        Me.cmdSaveNrsVitals.TabIndex = 10
        Me.cmdSaveNrsVitals.Text = "Save"
        Me.cmdSaveNrsVitals.UseVisualStyleBackColor = True
        Me.cmdSaveNrsVitals.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsVitals.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsVitals
        '
        Me.cmdReviseNrsVitals.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsVitals.AssociatedGrid = Nothing
        Me.cmdReviseNrsVitals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsVitals.Location = New System.Drawing.Point(532, 489)
        Me.cmdReviseNrsVitals.Name = "cmdReviseNrsVitals"
        Me.cmdReviseNrsVitals.Size = New System.Drawing.Size(81, 25)
        Me.cmdReviseNrsVitals.TabIndex = 9
        Me.cmdReviseNrsVitals.Text = "Revise"
        Me.cmdReviseNrsVitals.UseVisualStyleBackColor = True
        Me.cmdReviseNrsVitals.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsVitals.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsVitals
        '
        Me.cmdNewNrsVitals.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsVitals.AssociatedGrid = Nothing
        Me.cmdNewNrsVitals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsVitals.Location = New System.Drawing.Point(443, 489)
        Me.cmdNewNrsVitals.Name = "cmdNewNrsVitals"
        Me.cmdNewNrsVitals.Size = New System.Drawing.Size(81, 25)
        Me.cmdNewNrsVitals.TabIndex = 8
        Me.cmdNewNrsVitals.Text = "New"
        Me.cmdNewNrsVitals.UseVisualStyleBackColor = True
        Me.cmdNewNrsVitals.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsVitals.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsVitals
        '
        Me.cmdShowRevisedNrsVitals.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsVitals.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsVitals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsVitals.Location = New System.Drawing.Point(281, 489)
        Me.cmdShowRevisedNrsVitals.Name = "cmdShowRevisedNrsVitals"
        Me.cmdShowRevisedNrsVitals.Size = New System.Drawing.Size(99, 25)
        Me.cmdShowRevisedNrsVitals.TabIndex = 7
        Me.cmdShowRevisedNrsVitals.Text = "Show Revised"
        Me.cmdShowRevisedNrsVitals.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsVitals.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsVitals.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabNrsMonitors
        '
        Me.tabNrsMonitors.Controls.Add(Me.grpNrsMonitors)
        Me.tabNrsMonitors.Location = New System.Drawing.Point(2, 40)
        Me.tabNrsMonitors.Name = "tabNrsMonitors"
        Me.tabNrsMonitors.Size = New System.Drawing.Size(989, 529)
        Me.tabNrsMonitors.TabIndex = 3
        Me.tabNrsMonitors.Tag = "3"
        Me.tabNrsMonitors.Text = "Monitors"
        '
        'grpNrsMonitors
        '
        Me.grpNrsMonitors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNrsMonitors.Controls.Add(Me.lblNrsMonitorsComments)
        Me.grpNrsMonitors.Controls.Add(Me.txtCommentsNrsMonitors)
        Me.grpNrsMonitors.Controls.Add(Me.cmdCancelNrsMonitors)
        Me.grpNrsMonitors.Controls.Add(Me.cmdSaveNrsMonitors)
        Me.grpNrsMonitors.Controls.Add(Me.cmdReviseNrsMonitors)
        Me.grpNrsMonitors.Controls.Add(Me.cmdNewNrsMonitors)
        Me.grpNrsMonitors.Controls.Add(Me.cmdShowRevisedNrsMonitors)
        Me.grpNrsMonitors.Controls.Add(Me.cmdViewCommentsNrsMonitors)
        Me.grpNrsMonitors.Location = New System.Drawing.Point(2, 3)
        Me.grpNrsMonitors.Name = "grpNrsMonitors"
        Me.grpNrsMonitors.Size = New System.Drawing.Size(985, 523)
        Me.grpNrsMonitors.TabIndex = 3
        Me.grpNrsMonitors.TabStop = False
        '
        'lblNrsMonitorsComments
        '
        Me.lblNrsMonitorsComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNrsMonitorsComments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsMonitorsComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsMonitorsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsMonitorsComments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsMonitorsComments.Location = New System.Drawing.Point(20, 436)
        Me.lblNrsMonitorsComments.Name = "lblNrsMonitorsComments"
        Me.lblNrsMonitorsComments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsMonitorsComments.TabIndex = 21
        Me.lblNrsMonitorsComments.Tag = Nothing
        Me.lblNrsMonitorsComments.Value = "Comments for:"
        Me.lblNrsMonitorsComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsMonitorsComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsMonitors
        '
        Me.txtCommentsNrsMonitors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentsNrsMonitors.BackColor = System.Drawing.Color.White
        Me.txtCommentsNrsMonitors.Location = New System.Drawing.Point(17, 452)
        Me.txtCommentsNrsMonitors.MaxLength = 2000
        Me.txtCommentsNrsMonitors.Name = "txtCommentsNrsMonitors"
        Me.txtCommentsNrsMonitors.ReadOnly = True
        Me.txtCommentsNrsMonitors.Size = New System.Drawing.Size(951, 22)
        Me.txtCommentsNrsMonitors.TabIndex = 13
        '
        'cmdCancelNrsMonitors
        '
        Me.cmdCancelNrsMonitors.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsMonitors.AssociatedGrid = Nothing
        Me.cmdCancelNrsMonitors.Enabled = False
        Me.cmdCancelNrsMonitors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsMonitors.Location = New System.Drawing.Point(710, 489)
        Me.cmdCancelNrsMonitors.Name = "cmdCancelNrsMonitors"
        Me.cmdCancelNrsMonitors.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancelNrsMonitors.TabIndex = 11
        Me.cmdCancelNrsMonitors.Text = "Cancel"
        Me.cmdCancelNrsMonitors.UseVisualStyleBackColor = True
        Me.cmdCancelNrsMonitors.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsMonitors.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsMonitors
        '
        Me.cmdSaveNrsMonitors.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsMonitors.AssociatedGrid = Nothing
        Me.cmdSaveNrsMonitors.Enabled = False
        Me.cmdSaveNrsMonitors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsMonitors.Location = New System.Drawing.Point(621, 489)
        Me.cmdSaveNrsMonitors.Name = "cmdSaveNrsMonitors"
        Me.cmdSaveNrsMonitors.Size = New System.Drawing.Size(81, 25)
        Me.cmdSaveNrsMonitors.TabIndex = 10
        Me.cmdSaveNrsMonitors.Text = "Save"
        Me.cmdSaveNrsMonitors.UseVisualStyleBackColor = True
        Me.cmdSaveNrsMonitors.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsMonitors.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsMonitors
        '
        Me.cmdReviseNrsMonitors.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsMonitors.AssociatedGrid = Nothing
        Me.cmdReviseNrsMonitors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsMonitors.Location = New System.Drawing.Point(532, 489)
        Me.cmdReviseNrsMonitors.Name = "cmdReviseNrsMonitors"
        Me.cmdReviseNrsMonitors.Size = New System.Drawing.Size(81, 25)
        Me.cmdReviseNrsMonitors.TabIndex = 9
        Me.cmdReviseNrsMonitors.Text = "Revise"
        Me.cmdReviseNrsMonitors.UseVisualStyleBackColor = True
        Me.cmdReviseNrsMonitors.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsMonitors.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsMonitors
        '
        Me.cmdNewNrsMonitors.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsMonitors.AssociatedGrid = Nothing
        Me.cmdNewNrsMonitors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsMonitors.Location = New System.Drawing.Point(443, 489)
        Me.cmdNewNrsMonitors.Name = "cmdNewNrsMonitors"
        Me.cmdNewNrsMonitors.Size = New System.Drawing.Size(81, 25)
        Me.cmdNewNrsMonitors.TabIndex = 8
        Me.cmdNewNrsMonitors.Text = "New"
        Me.cmdNewNrsMonitors.UseVisualStyleBackColor = True
        Me.cmdNewNrsMonitors.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsMonitors.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsMonitors
        '
        Me.cmdShowRevisedNrsMonitors.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsMonitors.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsMonitors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsMonitors.Location = New System.Drawing.Point(281, 489)
        Me.cmdShowRevisedNrsMonitors.Name = "cmdShowRevisedNrsMonitors"
        Me.cmdShowRevisedNrsMonitors.Size = New System.Drawing.Size(99, 25)
        Me.cmdShowRevisedNrsMonitors.TabIndex = 7
        Me.cmdShowRevisedNrsMonitors.Text = "Show Revised"
        Me.cmdShowRevisedNrsMonitors.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsMonitors.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsMonitors.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewCommentsNrsMonitors
        '
        Me.cmdViewCommentsNrsMonitors.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewCommentsNrsMonitors.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsMonitors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsMonitors.Location = New System.Drawing.Point(131, 489)
        Me.cmdViewCommentsNrsMonitors.Name = "cmdViewCommentsNrsMonitors"
        Me.cmdViewCommentsNrsMonitors.Size = New System.Drawing.Size(144, 25)
        Me.cmdViewCommentsNrsMonitors.TabIndex = 6
        Me.cmdViewCommentsNrsMonitors.Text = "View Monitors Comments"
        Me.cmdViewCommentsNrsMonitors.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsMonitors.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsMonitors.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabO2View
        '
        Me.tabO2View.Controls.Add(Me.lblOI)
        Me.tabO2View.Controls.Add(Me.lblAaDO2)
        Me.tabO2View.Controls.Add(Me.grpO2View)
        Me.tabO2View.Controls.Add(Me.cmdBloodGasesO2View)
        Me.tabO2View.Location = New System.Drawing.Point(2, 40)
        Me.tabO2View.Name = "tabO2View"
        Me.tabO2View.Size = New System.Drawing.Size(989, 529)
        Me.tabO2View.TabIndex = 4
        Me.tabO2View.Tag = "4"
        Me.tabO2View.Text = "O2 Therapy View"
        '
        'lblOI
        '
        Me.lblOI.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblOI.BackColor = System.Drawing.Color.Transparent
        Me.lblOI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblOI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOI.ForeColor = System.Drawing.Color.Navy
        Me.lblOI.Location = New System.Drawing.Point(172, 504)
        Me.lblOI.Name = "lblOI"
        Me.lblOI.Size = New System.Drawing.Size(325, 19)
        Me.lblOI.TabIndex = 154
        Me.lblOI.Tag = Nothing
        Me.lblOI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOI.Value = "OI: Not Available for this time"
        Me.lblOI.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblAaDO2
        '
        Me.lblAaDO2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblAaDO2.BackColor = System.Drawing.Color.Transparent
        Me.lblAaDO2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAaDO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAaDO2.ForeColor = System.Drawing.Color.Navy
        Me.lblAaDO2.Location = New System.Drawing.Point(172, 483)
        Me.lblAaDO2.Name = "lblAaDO2"
        Me.lblAaDO2.Size = New System.Drawing.Size(325, 19)
        Me.lblAaDO2.TabIndex = 153
        Me.lblAaDO2.Tag = Nothing
        Me.lblAaDO2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAaDO2.Value = "As DO2: Not Available for this time"
        Me.lblAaDO2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpO2View
        '
        Me.grpO2View.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpO2View.BackColor = System.Drawing.SystemColors.Control
        Me.grpO2View.Location = New System.Drawing.Point(2, 3)
        Me.grpO2View.Name = "grpO2View"
        Me.grpO2View.Size = New System.Drawing.Size(985, 477)
        Me.grpO2View.TabIndex = 24
        Me.grpO2View.TabStop = False
        '
        'cmdBloodGasesO2View
        '
        Me.cmdBloodGasesO2View.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdBloodGasesO2View.AssociatedGrid = Nothing
        Me.cmdBloodGasesO2View.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBloodGasesO2View.Location = New System.Drawing.Point(734, 498)
        Me.cmdBloodGasesO2View.Name = "cmdBloodGasesO2View"
        Me.cmdBloodGasesO2View.Size = New System.Drawing.Size(81, 25)
        Me.cmdBloodGasesO2View.TabIndex = 23
        Me.cmdBloodGasesO2View.Text = "Blood Gases"
        Me.cmdBloodGasesO2View.UseVisualStyleBackColor = True
        Me.cmdBloodGasesO2View.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdBloodGasesO2View.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabNrsIntakes
        '
        Me.tabNrsIntakes.Controls.Add(Me.lblFeedingPreference)
        Me.tabNrsIntakes.Controls.Add(Me.grpIntakeTotals)
        Me.tabNrsIntakes.Controls.Add(Me.grpNrsIntakes)
        Me.tabNrsIntakes.Location = New System.Drawing.Point(2, 40)
        Me.tabNrsIntakes.Name = "tabNrsIntakes"
        Me.tabNrsIntakes.Size = New System.Drawing.Size(989, 529)
        Me.tabNrsIntakes.TabIndex = 5
        Me.tabNrsIntakes.Tag = "5"
        Me.tabNrsIntakes.Text = "Intake"
        '
        'lblFeedingPreference
        '
        Me.lblFeedingPreference.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFeedingPreference.BackColor = System.Drawing.Color.Transparent
        Me.lblFeedingPreference.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblFeedingPreference.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeedingPreference.ForeColor = System.Drawing.Color.Blue
        Me.lblFeedingPreference.Location = New System.Drawing.Point(762, 493)
        Me.lblFeedingPreference.Name = "lblFeedingPreference"
        Me.lblFeedingPreference.Size = New System.Drawing.Size(213, 33)
        Me.lblFeedingPreference.TabIndex = 113
        Me.lblFeedingPreference.Tag = Nothing
        Me.lblFeedingPreference.Value = "Feeding Preference: Not found"
        Me.lblFeedingPreference.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'grpIntakeTotals
        '
        Me.grpIntakeTotals.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpIntakeTotals.Location = New System.Drawing.Point(752, 3)
        Me.grpIntakeTotals.Name = "grpIntakeTotals"
        Me.grpIntakeTotals.Size = New System.Drawing.Size(235, 471)
        Me.grpIntakeTotals.TabIndex = 2
        Me.grpIntakeTotals.TabStop = False
        '
        'grpNrsIntakes
        '
        Me.grpNrsIntakes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNrsIntakes.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grpNrsIntakes.Controls.Add(Me.cmdNutritionCalculatorIntakes)
        Me.grpNrsIntakes.Controls.Add(Me.lblNrsIntakesComments)
        Me.grpNrsIntakes.Controls.Add(Me.txtCommentsNrsIntakes)
        Me.grpNrsIntakes.Controls.Add(Me.cmdCancelNrsIntakes)
        Me.grpNrsIntakes.Controls.Add(Me.cmdSaveNrsIntakes)
        Me.grpNrsIntakes.Controls.Add(Me.cmdReviseNrsIntakes)
        Me.grpNrsIntakes.Controls.Add(Me.cmdNewNrsIntakes)
        Me.grpNrsIntakes.Controls.Add(Me.cmdShowRevisedNrsIntakes)
        Me.grpNrsIntakes.Controls.Add(Me.cmdViewCommentsNrsIntakes)
        Me.grpNrsIntakes.Location = New System.Drawing.Point(2, 3)
        Me.grpNrsIntakes.Name = "grpNrsIntakes"
        Me.grpNrsIntakes.Size = New System.Drawing.Size(747, 523)
        Me.grpNrsIntakes.TabIndex = 1
        Me.grpNrsIntakes.TabStop = False
        '
        'cmdNutritionCalculatorIntakes
        '
        Me.cmdNutritionCalculatorIntakes.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNutritionCalculatorIntakes.AssociatedGrid = Nothing
        Me.cmdNutritionCalculatorIntakes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNutritionCalculatorIntakes.Location = New System.Drawing.Point(638, 482)
        Me.cmdNutritionCalculatorIntakes.Name = "cmdNutritionCalculatorIntakes"
        Me.cmdNutritionCalculatorIntakes.Size = New System.Drawing.Size(76, 33)
        Me.cmdNutritionCalculatorIntakes.TabIndex = 119
        Me.cmdNutritionCalculatorIntakes.Text = "Nutrition Calculator"
        Me.cmdNutritionCalculatorIntakes.UseVisualStyleBackColor = True
        Me.cmdNutritionCalculatorIntakes.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNutritionCalculatorIntakes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'lblNrsIntakesComments
        '
        Me.lblNrsIntakesComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNrsIntakesComments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsIntakesComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsIntakesComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsIntakesComments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsIntakesComments.Location = New System.Drawing.Point(18, 433)
        Me.lblNrsIntakesComments.Name = "lblNrsIntakesComments"
        Me.lblNrsIntakesComments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsIntakesComments.TabIndex = 22
        Me.lblNrsIntakesComments.Tag = Nothing
        Me.lblNrsIntakesComments.Value = "Comments for:"
        Me.lblNrsIntakesComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsIntakesComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsIntakes
        '
        Me.txtCommentsNrsIntakes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentsNrsIntakes.BackColor = System.Drawing.Color.White
        Me.txtCommentsNrsIntakes.Location = New System.Drawing.Point(15, 449)
        Me.txtCommentsNrsIntakes.MaxLength = 2000
        Me.txtCommentsNrsIntakes.Name = "txtCommentsNrsIntakes"
        Me.txtCommentsNrsIntakes.ReadOnly = True
        Me.txtCommentsNrsIntakes.Size = New System.Drawing.Size(718, 22)
        Me.txtCommentsNrsIntakes.TabIndex = 21
        '
        'cmdCancelNrsIntakes
        '
        Me.cmdCancelNrsIntakes.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsIntakes.AssociatedGrid = Nothing
        Me.cmdCancelNrsIntakes.Enabled = False
        Me.cmdCancelNrsIntakes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsIntakes.Location = New System.Drawing.Point(545, 486)
        Me.cmdCancelNrsIntakes.Name = "cmdCancelNrsIntakes"
        Me.cmdCancelNrsIntakes.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancelNrsIntakes.TabIndex = 19
        Me.cmdCancelNrsIntakes.Text = "Cancel"
        Me.cmdCancelNrsIntakes.UseVisualStyleBackColor = True
        Me.cmdCancelNrsIntakes.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsIntakes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsIntakes
        '
        Me.cmdSaveNrsIntakes.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsIntakes.AssociatedGrid = Nothing
        Me.cmdSaveNrsIntakes.Enabled = False
        Me.cmdSaveNrsIntakes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsIntakes.Location = New System.Drawing.Point(461, 486)
        Me.cmdSaveNrsIntakes.Name = "cmdSaveNrsIntakes"
        Me.cmdSaveNrsIntakes.Size = New System.Drawing.Size(81, 25)
        Me.cmdSaveNrsIntakes.TabIndex = 18
        Me.cmdSaveNrsIntakes.Text = "Save"
        Me.cmdSaveNrsIntakes.UseVisualStyleBackColor = True
        Me.cmdSaveNrsIntakes.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsIntakes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsIntakes
        '
        Me.cmdReviseNrsIntakes.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsIntakes.AssociatedGrid = Nothing
        Me.cmdReviseNrsIntakes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsIntakes.Location = New System.Drawing.Point(377, 486)
        Me.cmdReviseNrsIntakes.Name = "cmdReviseNrsIntakes"
        Me.cmdReviseNrsIntakes.Size = New System.Drawing.Size(81, 25)
        Me.cmdReviseNrsIntakes.TabIndex = 17
        Me.cmdReviseNrsIntakes.Text = "Revise"
        Me.cmdReviseNrsIntakes.UseVisualStyleBackColor = True
        Me.cmdReviseNrsIntakes.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsIntakes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsIntakes
        '
        Me.cmdNewNrsIntakes.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsIntakes.AssociatedGrid = Nothing
        Me.cmdNewNrsIntakes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsIntakes.Location = New System.Drawing.Point(293, 486)
        Me.cmdNewNrsIntakes.Name = "cmdNewNrsIntakes"
        Me.cmdNewNrsIntakes.Size = New System.Drawing.Size(81, 25)
        Me.cmdNewNrsIntakes.TabIndex = 16
        Me.cmdNewNrsIntakes.Text = "New"
        Me.cmdNewNrsIntakes.UseVisualStyleBackColor = True
        Me.cmdNewNrsIntakes.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsIntakes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsIntakes
        '
        Me.cmdShowRevisedNrsIntakes.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsIntakes.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsIntakes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsIntakes.Location = New System.Drawing.Point(171, 486)
        Me.cmdShowRevisedNrsIntakes.Name = "cmdShowRevisedNrsIntakes"
        Me.cmdShowRevisedNrsIntakes.Size = New System.Drawing.Size(99, 25)
        Me.cmdShowRevisedNrsIntakes.TabIndex = 15
        Me.cmdShowRevisedNrsIntakes.Text = "Show Revised"
        Me.cmdShowRevisedNrsIntakes.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsIntakes.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsIntakes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewCommentsNrsIntakes
        '
        Me.cmdViewCommentsNrsIntakes.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewCommentsNrsIntakes.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsIntakes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsIntakes.Location = New System.Drawing.Point(34, 486)
        Me.cmdViewCommentsNrsIntakes.Name = "cmdViewCommentsNrsIntakes"
        Me.cmdViewCommentsNrsIntakes.Size = New System.Drawing.Size(131, 25)
        Me.cmdViewCommentsNrsIntakes.TabIndex = 14
        Me.cmdViewCommentsNrsIntakes.Text = "View Intake Comments"
        Me.cmdViewCommentsNrsIntakes.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsIntakes.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsIntakes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabNrsOutputs
        '
        Me.tabNrsOutputs.Controls.Add(Me.grpOutputTotals)
        Me.tabNrsOutputs.Controls.Add(Me.grpNrsOutputs)
        Me.tabNrsOutputs.Location = New System.Drawing.Point(2, 40)
        Me.tabNrsOutputs.Name = "tabNrsOutputs"
        Me.tabNrsOutputs.Size = New System.Drawing.Size(989, 529)
        Me.tabNrsOutputs.TabIndex = 6
        Me.tabNrsOutputs.Tag = "6"
        Me.tabNrsOutputs.Text = "Output"
        '
        'grpOutputTotals
        '
        Me.grpOutputTotals.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.grpOutputTotals.Controls.Add(Me.lblOutputNoWorkingWeight)
        Me.grpOutputTotals.Controls.Add(Me.txtTubesCalcTotal)
        Me.grpOutputTotals.Controls.Add(Me.IsoLabel23)
        Me.grpOutputTotals.Controls.Add(Me.dtEndTubes)
        Me.grpOutputTotals.Controls.Add(Me.IsoLabel22)
        Me.grpOutputTotals.Controls.Add(Me.Label10)
        Me.grpOutputTotals.Controls.Add(Me.dtStartTubes)
        Me.grpOutputTotals.Controls.Add(Me.txtOtherTubes)
        Me.grpOutputTotals.Controls.Add(Me.IsoLabel21)
        Me.grpOutputTotals.Controls.Add(Me.txtChestTubeL)
        Me.grpOutputTotals.Controls.Add(Me.IsoLabel20)
        Me.grpOutputTotals.Controls.Add(Me.txtChestTubeR)
        Me.grpOutputTotals.Controls.Add(Me.IsoLabel18)
        Me.grpOutputTotals.Controls.Add(Me.lblUrineAsOf)
        Me.grpOutputTotals.Controls.Add(Me.txtUrinePerHour)
        Me.grpOutputTotals.Controls.Add(Me.IsoLabel19)
        Me.grpOutputTotals.Controls.Add(Me.txtUrine24)
        Me.grpOutputTotals.Controls.Add(Me.IsoLabel17)
        Me.grpOutputTotals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpOutputTotals.Location = New System.Drawing.Point(30, 448)
        Me.grpOutputTotals.Name = "grpOutputTotals"
        Me.grpOutputTotals.Size = New System.Drawing.Size(929, 80)
        Me.grpOutputTotals.TabIndex = 4
        Me.grpOutputTotals.TabStop = False
        Me.grpOutputTotals.Text = "24 Hour Running Totals"
        '
        'lblOutputNoWorkingWeight
        '
        Me.lblOutputNoWorkingWeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutputNoWorkingWeight.BackColor = System.Drawing.Color.Transparent
        Me.lblOutputNoWorkingWeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblOutputNoWorkingWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutputNoWorkingWeight.ForeColor = System.Drawing.Color.Red
        Me.lblOutputNoWorkingWeight.Location = New System.Drawing.Point(306, 43)
        Me.lblOutputNoWorkingWeight.Name = "lblOutputNoWorkingWeight"
        Me.lblOutputNoWorkingWeight.Size = New System.Drawing.Size(207, 31)
        Me.lblOutputNoWorkingWeight.TabIndex = 132
        Me.lblOutputNoWorkingWeight.Tag = Nothing
        Me.lblOutputNoWorkingWeight.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblOutputNoWorkingWeight.Value = "Since there is no working weight totals will not be calculated"
        Me.lblOutputNoWorkingWeight.Visible = False
        Me.lblOutputNoWorkingWeight.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtTubesCalcTotal
        '
        Me.txtTubesCalcTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTubesCalcTotal.BackColor = System.Drawing.Color.White
        Me.txtTubesCalcTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTubesCalcTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTubesCalcTotal.Location = New System.Drawing.Point(856, 56)
        Me.txtTubesCalcTotal.Name = "txtTubesCalcTotal"
        Me.txtTubesCalcTotal.ReadOnly = True
        Me.txtTubesCalcTotal.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTubesCalcTotal.Size = New System.Drawing.Size(50, 18)
        Me.txtTubesCalcTotal.TabIndex = 131
        Me.txtTubesCalcTotal.Tag = Nothing
        Me.txtTubesCalcTotal.Value = ""
        Me.txtTubesCalcTotal.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel23
        '
        Me.IsoLabel23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel23.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel23.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel23.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel23.Location = New System.Drawing.Point(835, 55)
        Me.IsoLabel23.Name = "IsoLabel23"
        Me.IsoLabel23.Size = New System.Drawing.Size(20, 14)
        Me.IsoLabel23.TabIndex = 130
        Me.IsoLabel23.Tag = Nothing
        Me.IsoLabel23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel23.Value = "is"
        Me.IsoLabel23.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel23.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtEndTubes
        '
        Me.dtEndTubes.AllowSpinLoop = False
        Me.dtEndTubes.BackColor = System.Drawing.Color.White
        Me.dtEndTubes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtEndTubes.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtEndTubes.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtEndTubes.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.dtEndTubes.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtEndTubes.CustomFormat = "HH:mm"
        Me.dtEndTubes.DateTimeInput = False
        Me.dtEndTubes.DisplayFormat.EmptyAsNull = False
        Me.dtEndTubes.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndTubes.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtEndTubes.DisplayFormat.NullText = "__:__"
        Me.dtEndTubes.EditFormat.EmptyAsNull = False
        Me.dtEndTubes.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndTubes.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtEndTubes.EditFormat.NullText = "__:__"
        Me.dtEndTubes.EditMask = "Z0:M0"
        Me.dtEndTubes.EmptyAsNull = True
        Me.dtEndTubes.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtEndTubes.ErrorInfo.ShowErrorMessage = False
        Me.dtEndTubes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtEndTubes.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtEndTubes.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtEndTubes.Location = New System.Drawing.Point(778, 54)
        Me.dtEndTubes.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.dtEndTubes.Name = "dtEndTubes"
        Me.dtEndTubes.NullText = "__:__"
        Me.dtEndTubes.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtEndTubes.Size = New System.Drawing.Size(56, 18)
        Me.dtEndTubes.TabIndex = 129
        Me.dtEndTubes.Tag = Nothing
        Me.dtEndTubes.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        Me.dtEndTubes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'IsoLabel22
        '
        Me.IsoLabel22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsoLabel22.BackColor = System.Drawing.Color.Transparent
        Me.IsoLabel22.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.IsoLabel22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IsoLabel22.ForeColor = System.Drawing.Color.Black
        Me.IsoLabel22.Location = New System.Drawing.Point(757, 57)
        Me.IsoLabel22.Name = "IsoLabel22"
        Me.IsoLabel22.Size = New System.Drawing.Size(20, 14)
        Me.IsoLabel22.TabIndex = 128
        Me.IsoLabel22.Tag = Nothing
        Me.IsoLabel22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsoLabel22.Value = " to"
        Me.IsoLabel22.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.IsoLabel22.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(526, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(173, 15)
        Me.Label10.TabIndex = 127
        Me.Label10.Tag = Nothing
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.Value = "Other Drainage Tubes Output from"
        Me.Label10.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.Label10.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'dtStartTubes
        '
        Me.dtStartTubes.AllowSpinLoop = False
        Me.dtStartTubes.BackColor = System.Drawing.Color.White
        Me.dtStartTubes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dtStartTubes.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
        Me.dtStartTubes.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dtStartTubes.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.System
        Me.dtStartTubes.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.dtStartTubes.CustomFormat = "HH:mm"
        Me.dtStartTubes.DateTimeInput = False
        Me.dtStartTubes.DisplayFormat.EmptyAsNull = False
        Me.dtStartTubes.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartTubes.DisplayFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartTubes.DisplayFormat.NullText = "__:__"
        Me.dtStartTubes.EditFormat.EmptyAsNull = False
        Me.dtStartTubes.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartTubes.EditFormat.Inherit = CType(196, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStartTubes.EditFormat.NullText = "__:__"
        Me.dtStartTubes.EditMask = "Z0:M0"
        Me.dtStartTubes.EmptyAsNull = True
        Me.dtStartTubes.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
        Me.dtStartTubes.ErrorInfo.ShowErrorMessage = False
        Me.dtStartTubes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtStartTubes.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtStartTubes.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.dtStartTubes.Location = New System.Drawing.Point(700, 54)
        Me.dtStartTubes.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("Z"c, True, "012", False, False), New C1.Win.C1Input.CustomPlaceholder("M"c, True, "012345", False, False)})
        Me.dtStartTubes.Name = "dtStartTubes"
        Me.dtStartTubes.NullText = "__:__"
        Me.dtStartTubes.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        Me.dtStartTubes.Size = New System.Drawing.Size(56, 18)
        Me.dtStartTubes.TabIndex = 126
        Me.dtStartTubes.Tag = Nothing
        Me.dtStartTubes.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        Me.dtStartTubes.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
    End Sub

End Class
End Namespace
